// Stand-in for the CAD host's Autodesk.AutoCAD.Runtime, Geometry, Colors and GraphicsInterface
// namespaces: only the members that the plug-ins call, with plain working bodies.
using System;
using System.Collections.Generic;

namespace Autodesk.AutoCAD.Runtime
{
    public class DisposableWrapper : MarshalByRefObject, IDisposable
    {
        public bool IsDisposed { get; private set; }

        // As in the host, disposing a wrapper changes nothing that the drawing owns.
        public void Dispose()
        {
            if (IsDisposed) return;
            IsDisposed = true;
            DeleteUnmanagedObject();
        }

        protected virtual void DeleteUnmanagedObject() { }

        public static bool operator ==(DisposableWrapper a, DisposableWrapper b)
            => ReferenceEquals(a, b) || (!(a is null) && a.Equals(b));

        public static bool operator !=(DisposableWrapper a, DisposableWrapper b) => !(a == b);

        /// <summary>
        /// Equality is reference identity here; the host's wrapper compares the native object it
        /// wraps, so two wrappers of the same drawing object are equal there but not here.
        /// </summary>
        public override bool Equals(object obj) => ReferenceEquals(this, obj);
        public override int GetHashCode() => base.GetHashCode();
    }

    public class RXObject : DisposableWrapper
    {
        public static RXClass GetClass(Type type) => RXClass.For(type);
    }

    public sealed class RXClass : RXObject
    {
        private static readonly Dictionary<Type, RXClass> classes = new Dictionary<Type, RXClass>();
        private readonly Type type;
        private RXClass(Type type) { this.type = type; }

        internal static RXClass For(Type type)
        {
            lock (classes)
            {
                if (!classes.TryGetValue(type, out var c)) classes[type] = c = new RXClass(type);
                return c;
            }
        }

        /// <summary>
        /// Prefixes the .NET class name, so DBText gives AcDbDBText and Polyline3d gives
        /// AcDbPolyline3d, where the host reports AcDbText and AcDb3dPolyline.
        /// </summary>
        public string Name => "AcDb" + type.Name;
    }

    [AttributeUsage(AttributeTargets.Method, AllowMultiple = true)]
    public sealed class CommandMethodAttribute : Attribute
    {
        public CommandMethodAttribute(string globalName) { GlobalName = globalName; }
        public string GlobalName { get; }
    }

    public class ProgressMeter : DisposableWrapper
    {
        private int limit, position;
        /// <summary>
        /// Shows no meter and only writes the text to the console, unlike the host, which displays
        /// its progress in the status bar; position only counts up to the limit.
        /// </summary>
        public void Start(string displayString) { position = 0; Console.WriteLine(displayString); }
        public void SetLimit(int max) { limit = max; }
        public void MeterProgress() { if (position < limit) position++; }
        public void Stop() { position = limit; }
    }
}

namespace Autodesk.AutoCAD.Geometry
{
    public struct Point2d
    {
        public Point2d(double x, double y) { X = x; Y = y; }
        public double X { get; }
        public double Y { get; }
        public override string ToString() => $"({X},{Y})";
    }

    public struct Point3d
    {
        public Point3d(double x, double y, double z) { X = x; Y = y; Z = z; }
        public double X { get; }
        public double Y { get; }
        public double Z { get; }
        public static Point3d Origin => new Point3d(0, 0, 0);
        public double DistanceTo(Point3d p) => Math.Sqrt((X - p.X) * (X - p.X) + (Y - p.Y) * (Y - p.Y) + (Z - p.Z) * (Z - p.Z));
        /// <summary>
        /// A fixed tolerance of 1e-9 is used; the host's IsEqualTo uses the global tolerance, whose
        /// default equal-point value is 1e-10.
        /// </summary>
        public bool IsEqualTo(Point3d p) => DistanceTo(p) < 1e-9;
        public override string ToString() => $"({X},{Y},{Z})";
    }

    public class Point3dCollection : List<Point3d> { }

    public struct Scale3d
    {
        public Scale3d(double factor) : this(factor, factor, factor) { }
        public Scale3d(double x, double y, double z) { X = x; Y = y; Z = z; }
        public double X { get; }
        public double Y { get; }
        public double Z { get; }
    }

    /// <summary>Scaling about a point followed by a translation; all that the plug-ins build.</summary>
    public struct Matrix3d
    {
        private readonly Scale3d scale;
        private readonly Point3d offset;
        internal Matrix3d(Scale3d scale, Point3d offset) { this.scale = scale; this.offset = offset; }

        public static Matrix3d Scaling(double scaleAll, Point3d center)
            => new Matrix3d(new Scale3d(scaleAll), new Point3d(center.X * (1 - scaleAll), center.Y * (1 - scaleAll), center.Z * (1 - scaleAll)));

        internal double Factor => scale.X;
        internal Point3d Apply(Point3d p)
            => new Point3d(p.X * scale.X + offset.X, p.Y * scale.Y + offset.Y, p.Z * scale.Z + offset.Z);
    }
}

namespace Autodesk.AutoCAD.Colors
{
    public enum ColorMethod { ByBlock = 193, ByLayer = 192, ByColor = 194, ByAci = 195, None = 200 }

    public sealed class Color
    {
        private Color(ColorMethod method, short index, byte r, byte g, byte b)
        { ColorMethod = method; ColorIndex = index; Red = r; Green = g; Blue = b; }

        public static Color FromRgb(byte red, byte green, byte blue) => new Color(ColorMethod.ByColor, 0, red, green, blue);
        public static Color FromColorIndex(ColorMethod colorMethod, short colorIndex) => new Color(colorMethod, colorIndex, 0, 0, 0);

        public ColorMethod ColorMethod { get; }
        public short ColorIndex { get; }
        public byte Red { get; }
        public byte Green { get; }
        public byte Blue { get; }

        public override string ToString()
            => ColorMethod == ColorMethod.ByColor ? $"{Red},{Green},{Blue}" : ColorMethod == ColorMethod.ByLayer ? "BYLAYER" : ColorIndex.ToString();

        internal static Color Parse(string text)
        {
            if (string.IsNullOrEmpty(text) || text == "BYLAYER") return FromColorIndex(ColorMethod.ByLayer, 256);
            var parts = text.Split(',');
            return parts.Length == 3 ? FromRgb(byte.Parse(parts[0]), byte.Parse(parts[1]), byte.Parse(parts[2]))
                                     : FromColorIndex(ColorMethod.ByAci, short.Parse(text));
        }
    }
}

namespace Autodesk.AutoCAD.GraphicsInterface
{
    public struct FontDescriptor
    {
        public FontDescriptor(string typeface, bool bold, bool italic, int characterSet, int pitchAndFamily)
        { TypeFace = typeface; Bold = bold; Italic = italic; CharacterSet = characterSet; PitchAndFamily = pitchAndFamily; }
        public string TypeFace { get; }
        public bool Bold { get; }
        public bool Italic { get; }
        public int CharacterSet { get; }
        public int PitchAndFamily { get; }
    }
}
