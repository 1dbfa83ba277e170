/*
 * Exercises the export form end to end. Each test gets a fresh temp folder holding a copy of
 * export.dwg named road.dwg, opened as the active document, so road.xml is absent at the start.
 * FormDriver runs the UKIE_EFC command and hands the shown form to the test's drive action, which
 * works the controls by name. Afterwards the test reads polylines from the active database or from
 * saved files. Parallel runs are turned off because the active document and XMLUtils.dwg are
 * static and shared by every test.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.AutoCAD.ApplicationServices;
using Application = Autodesk.AutoCAD.ApplicationServices.Application;
using Autodesk.AutoCAD.DatabaseServices;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Autodesk.Consulting.Civil3D.UKIE_ExportForConstruction.Tests
{
    /// <summary>
    /// The export jobs through the UKIE_EFC command and the form's own controls, on a copy of the
    /// sample drawing opened through the host's stand-in.
    /// </summary>
    public class ExportTests
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so each test has its own GUID-named folder.
        /// </summary>
        private readonly string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName;
        private readonly string drawing;
        private readonly FormDriver driver = new FormDriver();

        public ExportTests()
        {
            drawing = Path.Combine(folder, "road.dwg");
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "export.dwg"), drawing);
            DocumentCollectionExtension.Open(Application.DocumentManager, drawing, false);
        }

        /// <summary>
        /// An assertion that fails inside drive is rethrown by the driver once the command has
        /// returned.
        /// </summary>
        private void Export(Action<UKIE_EFC> drive) => driver.Run<UKIE_EFC>(() => new ExportCommands().ExportForConstruction(), drive);

        /// <summary>
        /// Searches nested containers too; Single fails when the name is missing or repeated.
        /// </summary>
        private static T C<T>(Form form, string name) where T : Control => FormDriver.Control<T>(form, name);

        /// <summary>
        /// ComboBox and ListBox keep different item collection types, both of them IList; a
        /// CheckedListBox is a ListBox, so it takes the second branch.
        /// </summary>
        private static List<string> Items(Control list) => ((System.Collections.IList)(list is ComboBox c ? (object)c.Items : ((ListBox)list).Items)).Cast<object>().Select(o => o.ToString()).ToList();

        /// <summary>Ticks or unticks an item the way a click does: the check changes, then the selection.</summary>
        private static void Tick(CheckedListBox list, string item, bool ticked)
        {
            int index = list.Items.IndexOf(item);
            list.SetItemChecked(index, ticked);
            // Setting SelectedIndex to its current value raises no change event, so an item that
            // is already selected is first left for another one (index 1 if it is the first, else
            // 0). The list must therefore hold at least two items.
            if (list.SelectedIndex == index) list.SelectedIndex = index == 0 ? 1 : 0;
            list.SelectedIndex = index;
        }

        /// <summary>The 3D polylines of a drawing's model space, each as its layer and its vertices.</summary>
        private static List<(string Layer, List<(double, double, double)> Points)> Polylines(Database db)
        {
            using (var tr = db.TransactionManager.StartTransaction())
            {
                var ms = (BlockTableRecord)tr.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(db), OpenMode.ForRead);
                return ms.Cast<ObjectId>().Select(id => tr.GetObject(id, OpenMode.ForRead)).OfType<Polyline3d>()
                    .Select(p => (p.Layer, p.Cast<ObjectId>().Select(v => ((PolylineVertex3d)tr.GetObject(v, OpenMode.ForRead)).Position).Select(v => (v.X, v.Y, v.Z)).ToList()))
                    .ToList();
            }
        }

        private static Database Read(string file)
        {
            // A separate database without a document reads the file as it is saved on disk, not
            // the drawing held open in memory.
            var db = new Database(false, true);
            db.ReadDwgFile(file, FileShare.Read, true, "");
            return db;
        }

        [Fact]
        public void OpenListsCorridorsSitesLayersAndFeatureLines()
        {
            Export(form =>
            {
                // The <All Corridors> and <All Sites> entries lead their lists, and <All
                // Corridors> is the one chosen at first.
                Assert.Equal(new[] { "<All Corridors>", "Main Road", "Side Road" }, Items(C<ComboBox>(form, "cmbCorridors")));
                Assert.Equal(new[] { "<All Sites>", "Site 1" }, Items(C<ComboBox>(form, "cmbSites")));
                Assert.Equal(new[] { "0", "C-EXPORT", "C-KERB", "C-TOPO" }, Items(C<ComboBox>(form, "cmbLayer")));
                Assert.Equal("<All Corridors>", C<ComboBox>(form, "cmbCorridors").Text);
                // With <All Corridors> chosen, the list shows the codes of all corridors, ETW only
                // once even though both corridors have it.
                Assert.Equal(new[] { "Back_Curb", "Crown", "ETW" }, Items(C<CheckedListBox>(form, "lstCorridorFeatureLines")));
                // the unnamed site feature line is hidden
                Assert.Equal(new[] { "Kerb A", "Kerb B", "Pond" }, Items(C<CheckedListBox>(form, "lstSiteFeatureLines")));
                // The layer box starts disabled; the restore test shows it enabled once chkLayer
                // was saved as ticked.
                Assert.False(C<ComboBox>(form, "cmbLayer").Enabled);
                Assert.False(C<TextBox>(form, "txtFileSave").Enabled);
            });
        }

        [Fact]
        public void ChoosingACorridorOrSiteListsItsFeatureLinesAndRecordsTicks()
        {
            Export(form =>
            {
                var corridors = C<ComboBox>(form, "cmbCorridors");
                var lines = C<CheckedListBox>(form, "lstCorridorFeatureLines");
                corridors.SelectedItem = "Main Road";
                // Main Road on its own has only Crown and ETW.
                Assert.Equal(new[] { "Crown", "ETW" }, Items(lines));

                Tick(lines, "Crown", true);
                Tick(lines, "ETW", true);
                // Ticks are written straight into XMLUtils.dwg under the chosen corridor's own
                // entry, in the order ticked, and an untick removes the name.
                Assert.Equal(new[] { "Crown", "ETW" }, XMLUtils.dwg.Corridors.Single(c => c.Name == "Main Road").FeatureLine);
                Tick(lines, "Crown", false);
                Assert.Equal(new[] { "ETW" }, XMLUtils.dwg.Corridors.Single(c => c.Name == "Main Road").FeatureLine);

                // the ticks come back when the corridor is chosen again
                corridors.SelectedItem = "Side Road";
                // Side Road's entry holds no ticks.
                Assert.Empty(lines.CheckedItems);
                corridors.SelectedItem = "Main Road";
                Assert.Equal(new[] { "ETW" }, lines.CheckedItems.Cast<string>());

                C<ComboBox>(form, "cmbSites").SelectedItem = "Site 1";
                var siteLines = C<CheckedListBox>(form, "lstSiteFeatureLines");
                Tick(siteLines, "Kerb B", true);
                // Site ticks likewise go into the chosen site's own entry.
                Assert.Equal(new[] { "Kerb B" }, XMLUtils.dwg.Sites.Single(s => s.Name == "Site 1").FeatureLine);
            });
        }

        [Fact]
        public void ExportMakes3DPolylinesOfTheTickedFeatureLinesOnTheChosenLayer()
        {
            Export(form =>
            {
                // ETW is ticked under <All Corridors>, so it is exported from both corridors,
                // while Pond is ticked for Site 1 only, which makes three polylines.
                Tick(C<CheckedListBox>(form, "lstCorridorFeatureLines"), "ETW", true);
                C<ComboBox>(form, "cmbSites").SelectedItem = "Site 1";
                Tick(C<CheckedListBox>(form, "lstSiteFeatureLines"), "Pond", true);
                C<CheckBox>(form, "chkLayer").Checked = true;
                C<ComboBox>(form, "cmbLayer").SelectedItem = "C-EXPORT";
                C<Button>(form, "btnExport").PerformClick();
            });

            var polylines = Polylines(Application.DocumentManager.MdiActiveDocument.Database);
            Assert.Equal(3, polylines.Count);
            Assert.All(polylines, p => Assert.Equal("C-EXPORT", p.Layer));
            Assert.Equal((50.0, 0.0, 10.5), polylines[0].Points[1]);
            Assert.Equal(new[] { 3, 2, 3 }, polylines.Select(p => p.Points.Count));
        }

        [Fact]
        public void JoinMakesOnePolylineOfLinesThatMeetEndToEnd()
        {
            Export(form =>
            {
                // With the default <All Corridors> and <All Sites> entries, five polylines are
                // made: ETW of each corridor and three site lines.
                Tick(C<CheckedListBox>(form, "lstCorridorFeatureLines"), "ETW", true);
                Tick(C<CheckedListBox>(form, "lstSiteFeatureLines"), "Kerb A", true);
                Tick(C<CheckedListBox>(form, "lstSiteFeatureLines"), "Kerb B", true);
                Tick(C<CheckedListBox>(form, "lstSiteFeatureLines"), "Pond", true);
                C<CheckBox>(form, "chkJoin").Checked = true;
                C<Button>(form, "btnExport").PerformClick();
            });

            var polylines = Polylines(Application.DocumentManager.MdiActiveDocument.Database).Select(p => p.Points).ToList();
            Assert.Equal(3, polylines.Count);
            // The two ETW lines, of three and two vertices meeting at one end, become one line of
            // four vertices from (0, 0, 10) to (150, 20, 12). Two of the three site lines are
            // joined, leaving three polylines in all.
            Assert.Contains(polylines, p => p.Count == 4 && p.Contains((0, 0, 10)) && p.Contains((150, 20, 12)));
            Assert.Contains(polylines, p => p.Count == 3 && p.Contains((0, -10, 9)) && p.Contains((80, -12, 9.7)));
        }

        [Fact]
        public void SaveInANewDrawingWithA2DDrawingBesideItAndOpenIt()
        {
            // The target folder must exist; the next test shows that a missing folder keeps the
            // export in the current drawing.
            var target = Path.Combine(folder, "out", "construction.dwg");
            Directory.CreateDirectory(Path.GetDirectoryName(target));
            Export(form =>
            {
                Tick(C<CheckedListBox>(form, "lstCorridorFeatureLines"), "Crown", true);
                C<CheckBox>(form, "chkSaveNewDrawing").Checked = true;
                C<TextBox>(form, "txtFileSave").Text = target;
                C<CheckBox>(form, "chk2DExport").Checked = true;
                C<CheckBox>(form, "chkOpenDrawing").Checked = true;
                C<Button>(form, "btnExport").PerformClick();
            });

            Assert.Empty(Polylines(Read(drawing)));
            // Only one corridor has Crown, so the new drawing holds a single polyline.
            Assert.Equal(new[] { (0.0, 5.0, 10.2), (100.0, 5.0, 11.2) }, Polylines(Read(target)).Single().Points);
            // The 2D copy is written beside the target with _2D added to its name. It holds a 2D
            // Polyline whose second vertex keeps the x and y (100, 5) of the 3D vertex (100, 5,
            // 11.2).
            var flat = Read(Path.Combine(folder, "out", "construction_2D.dwg"));
            using (var tr = flat.TransactionManager.StartTransaction())
            {
                var ms = (BlockTableRecord)tr.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(flat), OpenMode.ForRead);
                var pline = ms.Cast<ObjectId>().Select(id => tr.GetObject(id, OpenMode.ForRead)).OfType<Polyline>().Single();
                Assert.Equal((100.0, 5.0), (pline.GetPoint2dAt(1).X, pline.GetPoint2dAt(1).Y));
            }
            Assert.Equal(target, Application.DocumentManager.MdiActiveDocument.Name);
        }

        [Fact]
        public void MistakesInTheNewDrawingNameExportNothing()
        {
            var existing = Path.Combine(folder, "existing.dwg");
            File.WriteAllText(existing, "keep");
            // Every message box in this test is answered No, including the one about the existing
            // file.
            driver.Answer = DialogResult.No;
            Export(form =>
            {
                Tick(C<CheckedListBox>(form, "lstCorridorFeatureLines"), "ETW", true);
                C<CheckBox>(form, "chkSaveNewDrawing").Checked = true;
                C<Button>(form, "btnExport").PerformClick();
                Assert.True(form.Visible);
                C<TextBox>(form, "txtFileSave").Text = existing;
                // Answering No for existing.dwg leaves that file as it was and makes no polylines.
                C<Button>(form, "btnExport").PerformClick();
                Assert.Empty(Polylines(Application.DocumentManager.MdiActiveDocument.Database));
                // A drawing that cannot be saved keeps the export in the current drawing.
                C<TextBox>(form, "txtFileSave").Text = Path.Combine(folder, "missing", "new.dwg");
                C<Button>(form, "btnExport").PerformClick();
            });

            Assert.Equal("Specify name and location for the new drawing.", driver.Messages[0]);
            Assert.Contains("already exists", driver.Messages[1]);
            Assert.Contains("Error occurred while creating the new drawing file!", driver.Messages[2]);
            Assert.Equal("keep", File.ReadAllText(existing));
            // Two polylines, because ETW ticked under <All Corridors> is found in both corridors.
            Assert.Equal(2, Polylines(Application.DocumentManager.MdiActiveDocument.Database).Count);
        }

        [Fact]
        public void OptionsSelectionsAndTicksAreRestoredOnTheNextOpen()
        {
            Export(form =>
            {
                C<ComboBox>(form, "cmbCorridors").SelectedItem = "Side Road";
                Tick(C<CheckedListBox>(form, "lstCorridorFeatureLines"), "Back_Curb", true);
                C<CheckBox>(form, "chkJoin").Checked = true;
                C<CheckBox>(form, "chkLayer").Checked = true;
                C<ComboBox>(form, "cmbLayer").SelectedItem = "C-TOPO";
                C<Button>(form, "btnExport").PerformClick();
            });
            // The second open must now read the options from road.xml, since the copy in memory is
            // emptied.
            XMLUtils.dwg = new XMLDrawing();

            Export(form =>
            {
                Assert.Equal("Side Road", C<ComboBox>(form, "cmbCorridors").Text);
                Assert.Equal(new[] { "Back_Curb" }, C<CheckedListBox>(form, "lstCorridorFeatureLines").CheckedItems.Cast<string>());
                Assert.True(C<CheckBox>(form, "chkJoin").Checked);
                Assert.True(C<ComboBox>(form, "cmbLayer").Enabled);
                Assert.Equal("C-TOPO", C<ComboBox>(form, "cmbLayer").Text);
            });
            // Two opens still leave a single <All Corridors> entry and a single <All Sites> entry.
            Assert.Single(XMLUtils.dwg.Corridors, c => c.Name == "<All Corridors>");
            Assert.Single(XMLUtils.dwg.Sites, c => c.Name == "<All Sites>");
        }

        [Fact]
        public void ATickInACorridorsOwnEntryExportsOnlyThatCorridorsLines()
        {
            Export(form =>
            {
                // The tick stays only in Side Road's entry; the <All Corridors> entry chosen again
                // holds none.
                C<ComboBox>(form, "cmbCorridors").SelectedItem = "Side Road";
                Tick(C<CheckedListBox>(form, "lstCorridorFeatureLines"), "ETW", true);
                C<ComboBox>(form, "cmbCorridors").SelectedItem = "<All Corridors>";
                C<Button>(form, "btnExport").PerformClick();
            });

            // Only Side Road's ETW is exported, though Main Road has an ETW line too.
            Assert.Equal(new[] { (100.0, 0.0, 11.0), (150.0, 20.0, 12.0) }, Polylines(Application.DocumentManager.MdiActiveDocument.Database).Single().Points);
        }

        [Fact]
        public void JoiningTakesOnlyLinesOnOneLayerThatShareAnEndPoint()
        {
            var db = Application.DocumentManager.MdiActiveDocument.Database;
            var polys = new ObjectIdCollection();
            using (var tr = db.TransactionManager.StartTransaction())
            {
                var ms = (BlockTableRecord)tr.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(db), OpenMode.ForWrite);
                foreach (var (layer, x0, x1) in new[] { ("C-TOPO", 10, 20), ("C-KERB", 0, 10), ("C-KERB", 20, 30), ("C-KERB", 10, 20), ("C-KERB", 30, 40),
                    ("C-EXPORT", 10, 20), ("C-EXPORT", 30, 40), ("C-EXPORT", 20, 30), ("C-EXPORT", 50, 60), ("C-EXPORT", 40, 50) })
                {
                    var points = new Autodesk.AutoCAD.Geometry.Point3dCollection { new Autodesk.AutoCAD.Geometry.Point3d(x0, 0, 0), new Autodesk.AutoCAD.Geometry.Point3d(x1, 0, 0) };
                    var pline = new Polyline3d(Poly3dType.SimplePoly, points, false);
                    polys.Add(ms.AppendEntity(pline));
                    pline.Layer = layer;
                }
                // Committed before the form opens, so the join finds these lines in the database.
                tr.Commit();
            }

            // JoinPolyLines is private to the form, so it is invoked by reflection while the form
            // is shown; the last two arguments are empty collections.
            Export(form => typeof(UKIE_EFC).GetMethod("JoinPolyLines", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                .Invoke(form, new object[] { polys, new ObjectIdCollection(), new ObjectIdCollection() }));

            var result = Polylines(db).Select(p => (p.Layer, p.Points.Count, p.Points.Min(v => v.Item1), p.Points.Max(v => v.Item1))).OrderBy(p => p.Layer).ToList();
            // Each layer's chain joins into one line: C-EXPORT gives 6 vertices from x 10 to 60
            // and C-KERB 5 vertices from 0 to 40. The C-TOPO line stays alone with 2 vertices,
            // though its ends touch lines on other layers.
            Assert.Equal(new[] { ("C-EXPORT", 6, 10.0, 60.0), ("C-KERB", 5, 0.0, 40.0), ("C-TOPO", 2, 10.0, 20.0) }, result);
            // The collection passed in is left holding three ids, as many as the polylines that
            // remain.
            Assert.Equal(3, polys.Count);
        }
    }
}
