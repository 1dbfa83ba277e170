/*
 * Turns ticked Civil 3D feature lines into AutoCAD 3D polylines. Each export method builds the set
 * of ticked names from the settings held in XMLUtils.dwg, walks the feature lines of one corridor
 * or site, and passes the points of every match to AddPolyline. AddPolyline appends a simple open
 * Polyline3d to the given block table record inside the caller's transaction and returns its id,
 * which the export method adds to polysToJoin. Nothing is committed here, so the polylines exist
 * only once the caller commits tr.
 */
using System.Collections.Generic;
using System.Linq;

using AcDbBaseMgd = Autodesk.AutoCAD.DatabaseServices;
using AcGe = Autodesk.AutoCAD.Geometry;
using C3DDb = Autodesk.Civil.DatabaseServices;

namespace Autodesk.Consulting.Civil3D.UKIE_ExportForConstruction
{
    /// <summary>
    /// Makes a 3D polyline in model space for each ticked feature line of a corridor or site.
    /// A feature line counts as ticked in its own corridor's or site's saved entry, or in the
    /// &lt;All Corridors&gt; or &lt;All Sites&gt; entry.
    /// </summary>
    public static class C3DFunctions
    {
        public static void ExportCorridorFeatureLines(AcDbBaseMgd.ObjectIdCollection polysToJoin, AcDbBaseMgd.ObjectIdCollection polysToErase, AcDbBaseMgd.Transaction tr, C3DDb.Corridor corridor)
        {
            AcDbBaseMgd.BlockTableRecord btr = (AcDbBaseMgd.BlockTableRecord)tr.GetObject(AcDbBaseMgd.SymbolUtilityServices.GetBlockModelSpaceId(corridor.Database), AcDbBaseMgd.OpenMode.ForWrite);
            // Merges this corridor's saved ticks with those of the <All Corridors> entry. For
            // example, [ETW] on Main Road plus [Crown] on <All Corridors> exports both codes from
            // Main Road. A name listed twice does no harm, since the list is only asked Contains.
            List<string> ticked = Ticked(XMLUtils.dwg.Corridors.Where(c => c.Name == corridor.Name || c.Name == "<All Corridors>").Select(c => c.FeatureLine));

            foreach (C3DDb.Baseline baseline in corridor.Baselines)
            {
                foreach (C3DDb.FeatureLineCollection featureLines in baseline.MainBaselineFeatureLines.FeatureLineCollectionMap)
                {
                    foreach (C3DDb.CorridorFeatureLine featureLine in featureLines)
                    {
                        // Corridor lines are matched by their code name, so every line in every
                        // baseline whose code is ticked is exported, one polyline per line.
                        if (ticked.Contains(featureLine.CodeName))
                        {
                            polysToJoin.Add(AddPolyline(tr, btr, featureLine.FeatureLinePoints.Select(p => p.XYZ)));
                        }
                    }
                }
            }
        }

        public static void ExportSiteFeatureLines(AcDbBaseMgd.ObjectIdCollection polysToJoin, AcDbBaseMgd.ObjectIdCollection polysToErase, AcDbBaseMgd.Transaction tr, AcDbBaseMgd.BlockTableRecord btr, C3DDb.Site site)
        {
            List<string> ticked = Ticked(XMLUtils.dwg.Sites.Where(s => s.Name == site.Name || s.Name == "<All Sites>").Select(s => s.FeatureLine));

            foreach (AcDbBaseMgd.ObjectId featureLineId in site.GetFeatureLineIds())
            {
                C3DDb.FeatureLine featureLine = (C3DDb.FeatureLine)tr.GetObject(featureLineId, AcDbBaseMgd.OpenMode.ForRead);
                // Site lines are matched by their name, not by a code as corridor lines are.
                if (ticked.Contains(featureLine.Name))
                {
                    polysToJoin.Add(AddPolyline(tr, btr, featureLine.GetPoints(C3DDb.FeatureLinePointType.AllPoints).Cast<AcGe.Point3d>()));
                }
            }
        }

        private static List<string> Ticked(IEnumerable<List<string>> savedLists)
        {
            // An entry saved without any ticked line has a null list and adds nothing.
            return savedLists.Where(l => l != null).SelectMany(l => l).ToList();
        }

        private static AcDbBaseMgd.ObjectId AddPolyline(AcDbBaseMgd.Transaction tr, AcDbBaseMgd.BlockTableRecord btr, IEnumerable<AcGe.Point3d> points)
        {
            AcGe.Point3dCollection vertices = new AcGe.Point3dCollection();
            foreach (AcGe.Point3d point in points)
            {
                vertices.Add(point);
            }

            AcDbBaseMgd.Polyline3d poly = new AcDbBaseMgd.Polyline3d(AcDbBaseMgd.Poly3dType.SimplePoly, vertices, false);
            AcDbBaseMgd.ObjectId polyId = btr.AppendEntity(poly);
            tr.AddNewlyCreatedDBObject(poly, true);
            if (XMLUtils.dwg.UseExistingAutoCADLayer)
            {
                poly.Layer = XMLUtils.dwg.AutoCADLayer;
            }
            return polyId;
        }
    }
}
