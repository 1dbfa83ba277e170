// Stand-in for the road and rail design host's Autodesk.Civil.* API and the AECC.Interop.Land COM
// objects: the members the plug-ins call, read from the stand-in's drawing file.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.Geometry;
using AcadEntity = Autodesk.AutoCAD.DatabaseServices.Entity;
using AcApp = Autodesk.AutoCAD.ApplicationServices.Core.Application;

namespace Autodesk.Civil.ApplicationServices
{
    using Autodesk.Civil.DatabaseServices;

    public static class CivilApplication
    {
        public static CivilDocument ActiveDocument => new CivilDocument(AcApp.DocumentManager.MdiActiveDocument.Database);
    }

    public sealed class CivilDocument
    {
        private readonly Database db;
        internal CivilDocument(Database db) { this.db = db; }

        public CorridorCollection CorridorCollection => new CorridorCollection(db.All<Corridor>().Select(c => c.ObjectId));

        public ObjectIdCollection GetSiteIds() => Ids.Of(db.All<Site>().Select(s => s.ObjectId));
    }

    public sealed class CorridorCollection : IEnumerable<ObjectId>
    {
        private readonly List<ObjectId> ids;
        internal CorridorCollection(IEnumerable<ObjectId> ids) { this.ids = ids.ToList(); }
        public int Count => ids.Count;
        public IEnumerator<ObjectId> GetEnumerator() => ids.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    internal static class Ids
    {
        internal static ObjectIdCollection Of(IEnumerable<ObjectId> ids)
        {
            var c = new ObjectIdCollection();
            foreach (var id in ids) c.Add(id);
            return c;
        }
    }
}

namespace Autodesk.Civil.DatabaseServices
{
    using Autodesk.Civil.ApplicationServices;

    public abstract class Entity : AcadEntity
    {
        public string Name { get; set; } = "";
        internal override void Write(XElement e) { base.Write(e); e.SetAttributeValue("name", Name); }
        internal override void Read(XElement e) { base.Read(e); Name = (string)e.Attribute("name") ?? ""; }

        internal static string Points(IEnumerable<Point3d> points) => string.Join(";", points.Select(Format));
        internal static List<Point3d> Points(string text)
            => (text ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(ParsePoint).ToList();
        internal static double Number(XElement e, string name)
            => double.Parse((string)e.Attribute(name) ?? "0", CultureInfo.InvariantCulture);
    }

    public class FeatureLineCodeInfo
    {
        internal FeatureLineCodeInfo(string codeName) { CodeName = codeName; }
        public string CodeName { get; }
    }

    public class FeatureLineCodeInfoCollection : List<FeatureLineCodeInfo> { }

    public class FeatureLinePoint
    {
        internal FeatureLinePoint(Point3d xyz) { XYZ = xyz; }
        public Point3d XYZ { get; }
    }

    public class FeatureLinePointCollection : List<FeatureLinePoint> { }

    public class CorridorFeatureLine
    {
        internal CorridorFeatureLine(string codeName, IEnumerable<Point3d> points)
        {
            CodeName = codeName;
            FeatureLinePoints = new FeatureLinePointCollection();
            FeatureLinePoints.AddRange(points.Select(p => new FeatureLinePoint(p)));
        }
        public string CodeName { get; }
        public FeatureLinePointCollection FeatureLinePoints { get; }
    }

    public class FeatureLineCollection : List<CorridorFeatureLine> { }
    public class FeatureLineCollectionMap : List<FeatureLineCollection> { }

    public class BaselineFeatureLines
    {
        internal BaselineFeatureLines(FeatureLineCollectionMap map) { FeatureLineCollectionMap = map; }
        public FeatureLineCollectionMap FeatureLineCollectionMap { get; }
    }

    public class Baseline
    {
        internal Baseline(BaselineFeatureLines lines) { MainBaselineFeatureLines = lines; }
        public BaselineFeatureLines MainBaselineFeatureLines { get; }
    }

    public class BaselineCollection : List<Baseline> { }

    /// <summary>In the file: a Baseline element per baseline, a FeatureLine element (code, points) per feature line.</summary>
    public sealed class Corridor : Entity
    {
        private XElement baselines = new XElement("b");

        public BaselineCollection Baselines
        {
            get
            {
                var result = new BaselineCollection();
                foreach (var b in baselines.Elements("Baseline"))
                {
                    var lines = new FeatureLineCollection();
                    lines.AddRange(b.Elements("FeatureLine").Select(f => new CorridorFeatureLine((string)f.Attribute("code"), Points((string)f.Attribute("points")))));
                    result.Add(new Baseline(new BaselineFeatureLines(new FeatureLineCollectionMap { lines })));
                }
                return result;
            }
        }

        public FeatureLineCodeInfoCollection FeatureLineCodeInfos
        {
            get
            {
                var codes = new FeatureLineCodeInfoCollection();
                codes.AddRange(baselines.Descendants("FeatureLine").Select(f => (string)f.Attribute("code")).Distinct().Select(c => new FeatureLineCodeInfo(c)));
                return codes;
            }
        }

        internal override void Write(XElement e) { base.Write(e); e.Add(baselines.Elements()); }
        internal override void Read(XElement e) { base.Read(e); baselines = new XElement("b", e.Elements("Baseline")); }
    }

    /// <summary>A site owns its feature lines.</summary>
    public sealed class Site : Entity
    {
        public ObjectIdCollection GetFeatureLineIds() => Ids.Of(Live.Where(id => db.Find(id.Handle) is FeatureLine));
    }

    public enum FeatureLinePointType { PIPoint = 1, ElevationPoint = 2, AllPoints = 3 }

    public sealed class FeatureLine : Entity
    {
        private List<Point3d> points = new List<Point3d>();

        /// <summary>
        /// The type argument is ignored in this stub, so every stored point comes back whatever is
        /// asked, whereas Civil 3D returns only the PI points, only the elevation points or both,
        /// as the type selects.
        /// </summary>
        public Point3dCollection GetPoints(FeatureLinePointType type)
        {
            var c = new Point3dCollection();
            c.AddRange(points);
            return c;
        }

        internal override void Write(XElement e) { base.Write(e); e.SetAttributeValue("points", Points(points)); }
        internal override void Read(XElement e) { base.Read(e); points = Points((string)e.Attribute("points")); }
    }

    /// <summary>A polyline alignment (points x,y) whose stations start at start; it owns its profiles.</summary>
    public sealed class Alignment : Entity
    {
        private List<Point3d> points = new List<Point3d>();
        private double start;

        public ObjectIdCollection GetProfileIds() { CheckReadEnabled(); return Ids.Of(Live.Where(id => db.Find(id.Handle) is Profile)); }

        /// <summary>Station and offset (right positive) of the nearest perpendicular foot; throws when none falls on the alignment.</summary>
        public void StationOffset(double easting, double northing, ref double station, ref double offset)
        {
            CheckReadEnabled();
            double along = start, best = double.MaxValue;
            bool found = false;
            for (int i = 0; i + 1 < points.Count; i++)
            {
                Point3d a = points[i], b = points[i + 1];
                double dx = b.X - a.X, dy = b.Y - a.Y, length = Math.Sqrt(dx * dx + dy * dy);
                double t = ((easting - a.X) * dx + (northing - a.Y) * dy) / length;
                double side = ((easting - a.X) * dy - (northing - a.Y) * dx) / length;
                if (t >= -1e-9 && t <= length + 1e-9 && Math.Abs(side) < best)
                {
                    best = Math.Abs(side);
                    station = along + t;
                    offset = side;
                    found = true;
                }
                along += length;
            }
            if (!found) throw new ArgumentException("The point is not beside the alignment.");
        }

        /// <summary>
        /// Station equations are not applied in this stub: the raw station is always shown as
        /// thousands plus metres to two places, so 1234.567 gives 1+234.57, whereas Civil 3D
        /// applies the alignment's station equations and the drawing's station format.
        /// </summary>
        public string GetStationStringWithEquations(double rawStation)
        {
            CheckReadEnabled();
            var hundredths = (long)Math.Round(rawStation * 100);
            return (hundredths / 100000) + "+" + (hundredths % 100000 / 100.0).ToString("000.00", CultureInfo.InvariantCulture);
        }

        internal override void Write(XElement e)
        {
            base.Write(e);
            e.SetAttributeValue("points", Points(points));
            e.SetAttributeValue("start", start.ToString("R", CultureInfo.InvariantCulture));
        }

        internal override void Read(XElement e) { base.Read(e); points = Points((string)e.Attribute("points")); start = Number(e, "start"); }
    }

    /// <summary>A profile by its PVIs (station,elevation pairs), straight between them.</summary>
    public sealed class Profile : Entity
    {
        private List<Point3d> pvis = new List<Point3d>();

        public double ElevationAt(double station)
        {
            CheckReadEnabled();
            for (int i = 0; i + 1 < pvis.Count; i++)
                if (station >= pvis[i].X - 1e-9 && station <= pvis[i + 1].X + 1e-9)
                    return pvis[i].Y + (pvis[i + 1].Y - pvis[i].Y) * (station - pvis[i].X) / (pvis[i + 1].X - pvis[i].X);
            throw new ArgumentException("The station is outside the profile.");
        }

        internal override void Write(XElement e) { base.Write(e); e.SetAttributeValue("pvis", Points(pvis)); }
        internal override void Read(XElement e) { base.Read(e); pvis = Points((string)e.Attribute("pvis")); }
    }

    public enum TurnoutCriticalPointType
    {
        Custom = 0, StockRailJoint = 1, PointOfSwitch = 2, HeelOfBlade = 3, PointOfIntersection = 4, PointOfFrog = 5,
        HeelOfFrogOnMain = 6, HeelOfFrogOnDiverted = 7, LastLongTieOnMain = 8, LastLongTieOnDiverted = 9,
        EndOfTurnoutOnMain = 10, EndOfTurnoutOnDiverted = 11, HeelOfSwitch = 12,
    }

    public enum TurnoutSideType { Left = 0, Right = 1 }
    public enum TurnoutDirectionType { Forward = 0, Backward = 1 }

    /// <summary>One entry, "default": Point elements (name, type, x, y) and Parameter elements (name, value).</summary>
    public sealed class Turnout : Entity
    {
        private XElement data = new XElement("t");
        /// <summary>What the turnout holds, read while it is open.</summary>
        private XElement Data { get { CheckReadEnabled(); return data; } }

        public static ObjectIdCollection GetAllTurnoutIds(Database database) => Ids.Of(database.All<Turnout>().Select(t => t.ObjectId));

        public string TurnoutModelName => (string)Data.Attribute("model");
        public string CatalogName => (string)Data.Attribute("catalog");
        public TurnoutSideType TurnoutSide => (TurnoutSideType)Enum.Parse(typeof(TurnoutSideType), (string)Data.Attribute("side"));
        public TurnoutDirectionType TurnoutDirection => (TurnoutDirectionType)Enum.Parse(typeof(TurnoutDirectionType), (string)Data.Attribute("direction"));
        public ObjectId MainAlignmentId => new ObjectId(db, Convert.ToInt64((string)Data.Attribute("main"), 16));

        public ObjectId GetDivertedAlignmentId(string entryName) { Entry(entryName); return new ObjectId(db, Convert.ToInt64((string)Data.Attribute("diverted"), 16)); }
        public IList<string> GetCriticalPoints(string entryName) => Entry(entryName).Select(p => (string)p.Attribute("name")).ToList();
        public TurnoutCriticalPointType GetCriticalPointType(string entryName, string criticalPointName) => (TurnoutCriticalPointType)(int)Point(entryName, criticalPointName).Attribute("type");

        public Point2d GetCriticalPointLocation(string entryName, string criticalPointName)
        {
            var p = Point(entryName, criticalPointName);
            return new Point2d(Number(p, "x"), Number(p, "y"));
        }

        public string[] GetCustomParameters() => Data.Elements("Parameter").Select(p => (string)p.Attribute("name")).ToArray();
        /// <summary>A numeric value comes back as a Double, any other as its text.</summary>
        public object GetCustomParameterValue(string parameterName)
        {
            var text = (string)Data.Elements("Parameter").FirstOrDefault(p => (string)p.Attribute("name") == parameterName)?.Attribute("value")
                       ?? throw new ArgumentException("No parameter " + parameterName);
            return double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out var number) ? (object)number : text;
        }

        private IEnumerable<XElement> Entry(string entryName)
            => entryName == "default" ? Data.Elements("Point") : throw new ArgumentException("No entry " + entryName);

        private XElement Point(string entryName, string name)
            => Entry(entryName).FirstOrDefault(p => (string)p.Attribute("name") == name) ?? throw new ArgumentException("No critical point " + name);

        internal override void Write(XElement e) { base.Write(e); e.Add(data.Attributes(), data.Elements()); }
        internal override void Read(XElement e)
        {
            base.Read(e);
            data = new XElement("t", e.Attributes().Where(a => a.Name != "handle" && a.Name != "owner" && a.Name != "name" && a.Name != "layer" && a.Name != "color"), e.Elements());
        }
    }
}

namespace AECC.Interop.Land
{
    public enum AeccCoordinateUnitType { aeccCoordinateUnitFoot = 1, aeccCoordinateUnitMeter = 2 }
    public enum AeccRoundingType { aeccRoundingNormal = 0, aeccRoundingUp = 1, aeccRoundingTruncate = 2 }
    public enum AeccSignType { aeccSignNegative = 1, aeccSignAlways = 2, aeccSignNone = 3 }

    public class AeccSettingsValue<T>
    {
        internal AeccSettingsValue(T value) { Value = value; }
        public T Value { get; }
    }

    public class AeccSettingsCoordinate
    {
        internal AeccSettingsCoordinate(AeccDrawingSettings s, string prefix)
        {
            Unit = new AeccSettingsValue<AeccCoordinateUnitType>((AeccCoordinateUnitType)s.Get(prefix + "Unit", 2));
            Precision = new AeccSettingsValue<int>(s.Get(prefix + "Precision", 3));
            Rounding = new AeccSettingsValue<AeccRoundingType>((AeccRoundingType)s.Get(prefix + "Rounding", 0));
            Sign = new AeccSettingsValue<AeccSignType>((AeccSignType)s.Get(prefix + "Sign", 1));
        }
        public AeccSettingsValue<AeccCoordinateUnitType> Unit { get; }
        public AeccSettingsValue<int> Precision { get; }
        public AeccSettingsValue<AeccRoundingType> Rounding { get; }
        public AeccSettingsValue<AeccSignType> Sign { get; }
    }

    public class AeccSettingsElevation : AeccSettingsCoordinate
    {
        internal AeccSettingsElevation(AeccDrawingSettings s) : base(s, "elevation") { }
    }

    public class AeccSettingsDistance : AeccSettingsCoordinate
    {
        internal AeccSettingsDistance(AeccDrawingSettings s) : base(s, "distance") { }
    }

    public class AeccSettingsAmbient
    {
        internal AeccSettingsAmbient(AeccDrawingSettings s)
        {
            CoordinateSettings = new AeccSettingsCoordinate(s, "coordinate");
            ElevationSettings = new AeccSettingsElevation(s);
            DistanceSettings = new AeccSettingsDistance(s);
        }
        public AeccSettingsCoordinate CoordinateSettings { get; }
        public AeccSettingsElevation ElevationSettings { get; }
        public AeccSettingsDistance DistanceSettings { get; }
    }

    public class AeccSettingsGroup
    {
        internal AeccSettingsGroup(AeccDrawingSettings s) { AmbientSettings = new AeccSettingsAmbient(s); }
        public AeccSettingsAmbient AmbientSettings { get; }
    }

    public class AeccSettingsRoot
    {
        internal AeccSettingsRoot(AeccDrawingSettings s)
        {
            // All three properties share one group built from the same values in this stub, unlike
            // Civil 3D, where general, profile and drawing settings are separate objects with
            // their own values.
            GeneralSettings = ProfileSettings = DrawingSettings = new AeccSettingsGroup(s);
        }
        public AeccSettingsGroup GeneralSettings { get; }
        public AeccSettingsGroup ProfileSettings { get; }
        public AeccSettingsGroup DrawingSettings { get; }
    }

    /// <summary>The drawing's display settings in the file: attributes such as coordinatePrecision or elevationRounding.</summary>
    public sealed class AeccDrawingSettings : DBObject
    {
        private XElement values = new XElement("s");
        internal int Get(string name, int fallback) => (int?)values.Attribute(name) ?? fallback;
        internal override void Write(XElement e) => e.Add(values.Attributes());
        internal override void Read(XElement e) => values = new XElement("s", e.Attributes().Where(a => a.Name != "handle"));
    }

    public class AeccDatabase
    {
        private readonly Database db;
        internal AeccDatabase(Database db) { this.db = db; }
        public AeccSettingsRoot Settings => new AeccSettingsRoot(db.All<AeccDrawingSettings>().FirstOrDefault() ?? new AeccDrawingSettings());
    }

    public class AeccDocument
    {
        public AeccDatabase Database => new AeccDatabase(AcApp.DocumentManager.MdiActiveDocument.Database);
    }

    [ProgId("AeccXUiLand.AeccApplication")]
    public class AeccApplication
    {
        public AeccDocument ActiveDocument => new AeccDocument();
    }
}
