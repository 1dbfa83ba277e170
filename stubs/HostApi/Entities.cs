// Stand-in for the CAD host's symbol tables and entities: only the members that the plug-ins call.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using Autodesk.AutoCAD.Colors;
using Autodesk.AutoCAD.Geometry;
using Autodesk.AutoCAD.GraphicsInterface;

namespace Autodesk.AutoCAD.DatabaseServices
{
    public abstract class SymbolTable : DBObject, IEnumerable<ObjectId>
    {
        public bool Has(string key) => Find(key) != null;

        /// <summary>
        /// A missing key throws InvalidOperationException here, whereas the host throws its own
        /// Autodesk.AutoCAD.Runtime.Exception with a key-not-found status, so a catch written for
        /// the host's exception type does not see this one.
        /// </summary>
        public ObjectId this[string key] => Find(key)?.ObjectId ?? throw new InvalidOperationException("eKeyNotFound: " + key);

        public ObjectId Add(SymbolTableRecord value) => db.AddObject(value, this).ObjectId;

        private SymbolTableRecord Find(string key)
            => Live.Select(id => (SymbolTableRecord)db.Find(id.Handle)).FirstOrDefault(r => string.Equals(r.Name, key, StringComparison.OrdinalIgnoreCase));

        public IEnumerator<ObjectId> GetEnumerator() => Live.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public sealed class BlockTable : SymbolTable { }
    public sealed class LayerTable : SymbolTable { }
    public sealed class TextStyleTable : SymbolTable { }

    public abstract class SymbolTableRecord : DBObject
    {
        private string name = "";
        public string Name { get => name; set { Touch(); name = value; } }
        internal override void Write(XElement e) => e.SetAttributeValue("name", name);
        internal override void Read(XElement e) => name = (string)e.Attribute("name") ?? "";
    }

    public sealed class LayerTableRecord : SymbolTableRecord
    {
        public Color Color { get; set; } = Color.FromColorIndex(ColorMethod.ByAci, 7);
        internal override void Write(XElement e) { base.Write(e); e.SetAttributeValue("color", Color); }
        internal override void Read(XElement e) { base.Read(e); Color = Color.Parse((string)e.Attribute("color") ?? "7"); }
    }

    public sealed class TextStyleTableRecord : SymbolTableRecord
    {
        public FontDescriptor Font { get; set; }
        internal override void Write(XElement e) { base.Write(e); e.SetAttributeValue("font", Font.TypeFace); }
        internal override void Read(XElement e) { base.Read(e); Font = new FontDescriptor((string)e.Attribute("font"), false, false, 0, 0); }
    }

    public sealed class BlockTableRecord : SymbolTableRecord, IEnumerable<ObjectId>
    {
        public const string ModelSpace = "*Model_Space";
        public const string PaperSpace = "*Paper_Space";

        public string Comments { get; set; } = "";
        public BlockScaling BlockScaling { get; set; }
        public bool IsDynamicBlock { get; internal set; }

        public ObjectId AppendEntity(Entity entity) => db.AddObject(entity, this).ObjectId;

        public IEnumerator<ObjectId> GetEnumerator() => Live.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();

        internal override void Write(XElement e)
        {
            base.Write(e);
            e.SetAttributeValue("comments", Comments);
            e.SetAttributeValue("scaling", BlockScaling);
            e.SetAttributeValue("dynamic", IsDynamicBlock ? "1" : null);
        }

        internal override void Read(XElement e)
        {
            base.Read(e);
            Comments = (string)e.Attribute("comments") ?? "";
            BlockScaling = (BlockScaling)Enum.Parse(typeof(BlockScaling), (string)e.Attribute("scaling") ?? "Any");
            IsDynamicBlock = (string)e.Attribute("dynamic") == "1";
        }
    }

    public abstract class Entity : DBObject
    {
        private string layer = "0";
        private Color color = Color.FromColorIndex(ColorMethod.ByLayer, 256);

        /// <summary>Refuses a layer that the drawing's layer table lacks; an entity in no drawing yet is checked against the active one.</summary>
        public string Layer
        {
            get => layer;
            set
            {
                var d = db ?? ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument?.Database;
                // As with the table indexer, a layer that is not in the table throws
                // InvalidOperationException here rather than the host's Runtime.Exception.
                if (d != null && !((LayerTable)d.Find(d.LayerTableId.Handle)).Has(value)) throw new InvalidOperationException("eKeyNotFound: " + value);
                Touch();
                layer = value;
            }
        }
        public Color Color { get => color; set { Touch(); color = value; } }
        internal bool GraphicsModified;

        /// <summary>
        /// Only resets the layer to "0" and leaves the color as it is; the host instead takes
        /// layer, color, linetype and the other entity defaults from the database's current
        /// settings, so its layer is the current layer, not necessarily "0".
        /// </summary>
        public void SetDatabaseDefaults() { layer = "0"; }
        public void RecordGraphicsModified(bool setModified) { GraphicsModified = setModified; }
        public virtual void TransformBy(Matrix3d transform) { Touch(); }
        public virtual void JoinEntity(Entity secondaryEntity) => throw new InvalidOperationException("eNotApplicable");

        internal override void Write(XElement e)
        {
            e.SetAttributeValue("layer", layer);
            e.SetAttributeValue("color", color);
        }

        internal override void Read(XElement e)
        {
            layer = (string)e.Attribute("layer") ?? "0";
            color = Color.Parse((string)e.Attribute("color"));
        }

        /// <summary>A copied entity brings its layer along when the other drawing lacks it.</summary>
        internal override void Remap(Database source)
        {
            var layers = (LayerTable)db.Find(db.LayerTableId.Handle);
            var sourceLayers = (LayerTable)source.Find(source.LayerTableId.Handle);
            if (!layers.Has(layer) && sourceLayers.Has(layer))
                db.CloneInto(source.Find(sourceLayers[layer].Handle), layers);
        }

        internal static string Format(Point3d p) => string.Join(",", new[] { p.X, p.Y, p.Z }.Select(v => v.ToString("R", CultureInfo.InvariantCulture)));

        internal static Point3d ParsePoint(string text)
        {
            var v = (text ?? "0,0,0").Split(',').Select(s => double.Parse(s, CultureInfo.InvariantCulture)).ToList();
            return new Point3d(v[0], v[1], v.Count > 2 ? v[2] : 0);
        }
    }

    public abstract class Curve : Entity { }

    public class DBText : Entity
    {
        private long style;
        public Point3d Position { get; set; }
        public double Height { get; set; } = 1;
        public string TextString { get; set; } = "";
        public ObjectId TextStyleId { get => style == 0 ? ObjectId.Null : new ObjectId(db, style); set { Touch(); style = value.IsNull ? 0 : value.Handle; } }

        /// <summary>
        /// Empty here; in the host this recomputes the text's position from its alignment point and
        /// justification, which this stub does not model.
        /// </summary>
        public void AdjustAlignment(Database alternateDatabaseToUse) { }

        public override void TransformBy(Matrix3d transform)
        {
            base.TransformBy(transform);
            Position = transform.Apply(Position);
            Height *= transform.Factor;
        }

        internal override void Write(XElement e)
        {
            base.Write(e);
            e.SetAttributeValue("position", Format(Position));
            e.SetAttributeValue("height", Height.ToString("R", CultureInfo.InvariantCulture));
            e.SetAttributeValue("text", TextString);
            e.SetAttributeValue("style", style == 0 ? null : style.ToString("X"));
        }

        internal override void Read(XElement e)
        {
            base.Read(e);
            Position = ParsePoint((string)e.Attribute("position"));
            Height = double.Parse((string)e.Attribute("height") ?? "1", CultureInfo.InvariantCulture);
            TextString = (string)e.Attribute("text") ?? "";
            style = Convert.ToInt64((string)e.Attribute("style") ?? "0", 16);
        }

        /// <summary>A copied text keeps its style by name; the style is brought along when missing.</summary>
        internal override void Remap(Database source)
        {
            base.Remap(source);
            if (style == 0) return;
            var name = ((TextStyleTableRecord)source.Find(style)).Name;
            var styles = (TextStyleTable)db.Find(db.TextStyleTableId.Handle);
            style = (styles.Has(name) ? styles[name] : db.CloneInto(source.Find(style), styles).ObjectId).Handle;
        }
    }

    public class AttributeDefinition : DBText
    {
        public string Tag { get; set; } = "";
        internal override void Write(XElement e) { base.Write(e); e.SetAttributeValue("tag", Tag); }
        internal override void Read(XElement e) { base.Read(e); Tag = (string)e.Attribute("tag") ?? ""; }
    }

    public class AttributeReference : DBText
    {
        public string Tag { get; set; } = "";

        /// <summary>Copies the definition's values, placed and sized by the reference's transform.</summary>
        public void SetAttributeFromBlock(AttributeDefinition attributeDefinition, Matrix3d blockTransform)
        {
            Tag = attributeDefinition.Tag;
            TextString = attributeDefinition.TextString;
            TextStyleId = attributeDefinition.TextStyleId;
            Layer = attributeDefinition.Layer;
            Color = attributeDefinition.Color;
            Position = blockTransform.Apply(attributeDefinition.Position);
            Height = attributeDefinition.Height * blockTransform.Factor;
        }

        internal override void Write(XElement e) { base.Write(e); e.SetAttributeValue("tag", Tag); }
        internal override void Read(XElement e) { base.Read(e); Tag = (string)e.Attribute("tag") ?? ""; }
    }

    public class AttributeCollection : IEnumerable<ObjectId>
    {
        private readonly BlockReference reference;
        internal AttributeCollection(BlockReference reference) { this.reference = reference; }
        public int Count => reference.Live.Count();
        public ObjectId AppendAttribute(AttributeReference attributeReference)
            => reference.db.AddObject(attributeReference, reference).ObjectId;
        public IEnumerator<ObjectId> GetEnumerator() => reference.Live.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class BlockReference : Entity
    {
        private long block;
        private BlockReference() { }

        public BlockReference(Point3d position, ObjectId blockTableRecord)
        {
            Position = position;
            block = blockTableRecord.Handle;
        }

        public Point3d Position { get; set; }
        public Scale3d ScaleFactors { get; set; } = new Scale3d(1);
        public ObjectId BlockTableRecord => new ObjectId(db, block);
        public string Name => ((BlockTableRecord)db.Find(block)).Name;
        public Matrix3d BlockTransform => new Matrix3d(ScaleFactors, Position);
        public AttributeCollection AttributeCollection => new AttributeCollection(this);

        public override void TransformBy(Matrix3d transform)
        {
            base.TransformBy(transform);
            Position = transform.Apply(Position);
            ScaleFactors = new Scale3d(ScaleFactors.X * transform.Factor, ScaleFactors.Y * transform.Factor, ScaleFactors.Z * transform.Factor);
        }

        internal override void Write(XElement e)
        {
            base.Write(e);
            e.SetAttributeValue("block", block.ToString("X"));
            e.SetAttributeValue("position", Format(Position));
            e.SetAttributeValue("scale", Format(new Point3d(ScaleFactors.X, ScaleFactors.Y, ScaleFactors.Z)));
        }

        internal override void Read(XElement e)
        {
            base.Read(e);
            block = Convert.ToInt64((string)e.Attribute("block"), 16);
            Position = ParsePoint((string)e.Attribute("position"));
            var s = ParsePoint((string)e.Attribute("scale") ?? "1,1,1");
            ScaleFactors = new Scale3d(s.X, s.Y, s.Z);
        }

        /// <summary>A copied reference brings its block definition along when missing.</summary>
        internal override void Remap(Database source)
        {
            base.Remap(source);
            block = db.CloneBlock((BlockTableRecord)source.Find(block), DuplicateRecordCloning.Ignore).Handle;
        }
    }

    /// <summary>
    /// Only SimplePoly exists here; the host's enumeration also has the quadratic and cubic spline
    /// types.
    /// </summary>
    public enum Poly3dType { SimplePoly = 0 }

    public class PolylineVertex3d : Entity
    {
        private PolylineVertex3d() { }
        public PolylineVertex3d(Point3d position) { Position = position; }
        public Point3d Position { get; set; }
        internal override void Write(XElement e) => e.SetAttributeValue("position", Format(Position));
        internal override void Read(XElement e) => Position = ParsePoint((string)e.Attribute("position"));
    }

    /// <summary>Its vertices are objects of their own, owned by the polyline.</summary>
    public class Polyline3d : Curve, IEnumerable<ObjectId>
    {
        private List<Point3d> pending = new List<Point3d>();

        public Polyline3d() { }

        public Polyline3d(Poly3dType polyType, Point3dCollection vertices, bool closed)
        {
            // The polyType and closed arguments are ignored, so the polyline is never closed; the
            // host keeps both.
            pending.AddRange(vertices);
        }

        internal override void OnAdded()
        {
            foreach (var p in pending) AppendVertex(new PolylineVertex3d(p));
            pending = new List<Point3d>();
        }

        public ObjectId AppendVertex(PolylineVertex3d vertexToAppend) => db.AddObject(vertexToAppend, this).ObjectId;

        internal List<Point3d> Points => Live.Select(id => ((PolylineVertex3d)db.Find(id.Handle)).Position).ToList();

        public IEnumerator<ObjectId> GetEnumerator() => Live.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();

        /// <summary>Joins another 3D polyline that shares an end point with this one; throws otherwise.</summary>
        public override void JoinEntity(Entity secondaryEntity)
        {
            var other = (secondaryEntity as Polyline3d)?.Points ?? throw new InvalidOperationException("eNotApplicable");
            var mine = Points;
            List<Point3d> joined;
            if (mine.Last().IsEqualTo(other.First())) joined = mine.Concat(other.Skip(1)).ToList();
            else if (mine.Last().IsEqualTo(other.Last())) joined = mine.Concat(Enumerable.Reverse(other).Skip(1)).ToList();
            else if (mine.First().IsEqualTo(other.Last())) joined = other.Concat(mine.Skip(1)).ToList();
            else if (mine.First().IsEqualTo(other.First())) joined = Enumerable.Reverse(other).Concat(mine.Skip(1)).ToList();
            else throw new InvalidOperationException("eNotApplicable: the polylines share no end point");
            CheckWriteEnabled();
            Touch();
            foreach (var id in Live) db.Find(id.Handle).Erase();
            foreach (var p in joined) AppendVertex(new PolylineVertex3d(p));
        }
    }

    /// <summary>The lightweight 2D polyline keeps its vertices in itself.</summary>
    public class Polyline : Curve
    {
        private List<Point2d> vertices = new List<Point2d>();
        public bool Plinegen { get; set; }
        public int NumberOfVertices => vertices.Count;
        public Point2d GetPoint2dAt(int index) => vertices[index];

        public void AddVertexAt(int index, Point2d pt, double bulge, double startWidth, double endWidth)
        {
            // The bulge and both widths are dropped and never written, where the host stores them
            // for each vertex, so arcs and widths do not survive here.
            Touch();
            vertices = new List<Point2d>(vertices);
            vertices.Insert(index, pt);
        }

        internal override void Write(XElement e)
        {
            base.Write(e);
            e.SetAttributeValue("points", string.Join(";", vertices.Select(v => Format(new Point3d(v.X, v.Y, 0)))));
            e.SetAttributeValue("plinegen", Plinegen ? "1" : "0");
        }

        internal override void Read(XElement e)
        {
            base.Read(e);
            vertices = ((string)e.Attribute("points") ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(ParsePoint).Select(p => new Point2d(p.X, p.Y)).ToList();
            Plinegen = (string)e.Attribute("plinegen") == "1";
        }
    }
}
