// The stand-in's drawing file: plain XML of its own, not the host's binary format.
//
//   <drawing>
//     <BlockTable handle="1" />
//     <BlockTableRecord handle="2" owner="1" name="*Model_Space" comments="" scaling="Any" />
//     <Polyline3d handle="9" owner="2" layer="ROAD" color="BYLAYER" />
//     <PolylineVertex3d handle="A" owner="9" position="0,0,0" />
//   </drawing>
//
// One element per object, named after its class, with its handle (hexadecimal) and the handle of
// the object that owns it; an owner comes before the objects it owns, in their order. The other
// attributes are the object's own values (see each class's Write and Read); references to other
// objects are handles. Objects that own nothing else and are owned by nothing (tables, corridors,
// sites, alignments, turnouts) have no owner attribute.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace Autodesk.AutoCAD.DatabaseServices
{
    internal static class DrawingFile
    {
        private static readonly Dictionary<string, Type> types = typeof(DrawingFile).Assembly.GetTypes()
            .Where(t => typeof(DBObject).IsAssignableFrom(t) && !t.IsAbstract)
            .ToDictionary(t => t.Name);

        internal static void Read(Database db, string fileName)
        {
            foreach (var e in XDocument.Load(fileName).Root.Elements())
            {
                var o = (DBObject)Activator.CreateInstance(types[e.Name.LocalName], true);
                o.Read(e);
                o.extensionDictionary = Hex(e, "xdict");
                db.AddObject(o, db.Find(Hex(e, "owner")), Hex(e, "handle"));
            }
        }

        internal static void Write(Database db, string fileName)
        {
            var root = new XElement("drawing");
            foreach (var o in db.objects.Values.Where(o => o.owner == 0 && !o.erased).ToList()) Add(root, o);
            new XDocument(root).Save(fileName);
        }

        private static void Add(XElement root, DBObject o)
        {
            var e = new XElement(o.GetType().Name, new XAttribute("handle", o.handle.ToString("X")));
            if (o.owner != 0) e.SetAttributeValue("owner", o.owner.ToString("X"));
            if (o.extensionDictionary != 0) e.SetAttributeValue("xdict", o.extensionDictionary.ToString("X"));
            o.Write(e);
            root.Add(e);
            foreach (var child in o.Live) Add(root, o.db.Find(child.Handle));
        }

        private static long Hex(XElement e, string name) => Convert.ToInt64((string)e.Attribute(name) ?? "0", 16);
    }
}
