/*
 * Runs inside a Civil 3D drawing and exports corridor and site feature lines as polylines, then
 * optionally joins them and saves them to new 3D and 2D drawings. Every option and tick is kept in
 * XMLUtils.dwg, which Load reads from the drawing and BtnExport_Click writes back after the
 * export. The static acDoc, acDbDoc, civDoc and acEditor must be set before the form is shown,
 * because Load and the export read them directly; FormClosed clears most of them. BtnExport_Click
 * is the main path: C3DFunctions collects polyline ids into polysToJoin, which JoinPolyLines
 * shrinks, the save methods clone into new databases and the erase methods remove afterwards.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using System.Reflection;
using System.Linq;

using AcDbBaseMgd = Autodesk.AutoCAD.DatabaseServices;
using AcApDbMgd = Autodesk.AutoCAD.DatabaseServices;
using AcApMgdApp = Autodesk.AutoCAD.ApplicationServices;
using AcAp = Autodesk.AutoCAD.ApplicationServices.Core;
using AcRt = Autodesk.AutoCAD.Runtime;
using AcGe = Autodesk.AutoCAD.Geometry;

namespace Autodesk.Consulting.Civil3D.UKIE_ExportForConstruction
{

    public partial class UKIE_EFC : Form
    {
        // members available throughout
        public static AcApMgdApp.Document acDoc;
        /// <summary>
        /// Transactions are started from acDoc while layer, block table and cloning ids come from
        /// this database, so the two are expected to describe the same drawing.
        /// </summary>
        public static AcDbBaseMgd.Database acDbDoc;
        public static Autodesk.AutoCAD.EditorInput.Editor acEditor;
        /// <summary>
        /// Supplies CorridorCollection and GetSiteIds, which fill the combo boxes and list boxes
        /// and drive the export loops.
        /// </summary>
        public static Autodesk.Civil.ApplicationServices.CivilDocument civDoc;

        public static List<string> corridorList = null;
        public static List<string> corridorFeatureLineList = null;
        public static List<string> siteList = null;
        public static List<string> siteFeatureLineList = null;

        public string labelExport = "Exporting...";

        /// <summary>
        /// Form constructor
        /// </summary>
        public UKIE_EFC()
        {
            // This wires every control event to the handlers below, so setting control values in
            // code during Load also runs those handlers.
            InitializeComponent();
        }

        private void UKIE_EFC_Load(object sender, EventArgs e)
        {
            // This has to come first: every later step in Load and every handler reads or writes
            // XMLUtils.dwg.
            XMLUtils.dwg = XMLUtils.ReadXMLFileContents(acDoc);

            // the drawing's layers for "Use Existing AutoCAD Layer"
            using (AcApDbMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
            {
                // cmbLayer is Sorted, so layer names appear alphabetically whatever their order in
                // the layer table.
                AcDbBaseMgd.LayerTable layers = (AcDbBaseMgd.LayerTable)tr.GetObject(acDbDoc.LayerTableId, AcApDbMgd.OpenMode.ForRead);
                foreach (AcDbBaseMgd.ObjectId layerId in layers)
                {
                    cmbLayer.Items.Add(((AcDbBaseMgd.LayerTableRecord)tr.GetObject(layerId, AcApDbMgd.OpenMode.ForRead)).Name);
                }
                tr.Commit();
            }

            // The combo boxes are filled before the validation and the selections below. Filling
            // them also adds an XML entry for each drawing corridor and site, so the selection
            // handlers find a record to read.
            UpdateCorridorCombobox();
            UpdateSiteCombobox();
            ValidateAllCorridorsAndSitesInXML();
            // Assigning Checked raises CheckedChanged only when the value actually changes. If a
            // saved option is false, that handler never runs and its dependent controls keep their
            // default enabled state. The next two lines set the enabled state explicitly for that
            // reason.
            UpdateFormFromDrawingObject();
            cmbLayer.Enabled = chkLayer.Checked;
            // The chained assignment gives all four controls the same value,
            // chkSaveNewDrawing.Checked.
            txtFileSave.Enabled = btnFileSave.Enabled = chkOpenDrawing.Enabled = chk2DExport.Enabled = chkSaveNewDrawing.Checked;

            // selecting the saved corridor and site fills the feature line lists through their handlers
            cmbCorridors.SelectedItem = cmbCorridors.Items.Contains(XMLUtils.dwg.SelectedCorridor ?? "") ? XMLUtils.dwg.SelectedCorridor : "<All Corridors>";
            // A saved name that is no longer in the drawing, or a null one turned into "" here, is
            // not found in the items, so the selection falls back to the "<All ...>" entry.
            cmbSites.SelectedItem = cmbSites.Items.Contains(XMLUtils.dwg.SelectedSite ?? "") ? XMLUtils.dwg.SelectedSite : "<All Sites>";
        }

        /// <summary>
        /// Pushes saved settings into the controls. Each assignment that changes a value runs that
        /// control's handler, which writes the same value back into XMLUtils.dwg and toggles
        /// dependent controls.
        /// </summary>
        private void UpdateFormFromDrawingObject()
        {
            // Checkbox - Use existing AutoCAD Layer 
            this.chkLayer.Checked = XMLUtils.dwg.UseExistingAutoCADLayer;
            this.cmbLayer.SelectedItem = XMLUtils.dwg.AutoCADLayer;

            // Checkbox - Join AutoCAD Polylines
            this.chkJoin.Checked = XMLUtils.dwg.JoinAutoCADPolylines;

            // Checkbox - Save in New Drawing
            this.chkSaveNewDrawing.Checked = XMLUtils.dwg.SaveNewDrawing;
            // No handler here copies typed text back into the settings. Only BtnFileSave_Click
            // writes SaveNewDrawingName.
            this.txtFileSave.Text = XMLUtils.dwg.SaveNewDrawingName;

            // Checkbox - Export a 2D Drawing
            this.chk2DExport.Checked = XMLUtils.dwg.Export2DDrawing;

            // Checkbox - Open the Drawing
            this.chkOpenDrawing.Checked = XMLUtils.dwg.OpenDrawing;
        }

        /// <summary>
        /// The list is refilled before ticks are reapplied, because clearing the items drops all
        /// check states. SetItemChecked does not raise SelectedIndexChanged, so reapplying ticks
        /// does not re-add names to the stored list.
        /// </summary>
        private void CmbCorridors_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (XMLUtils.dwg.Corridors != null)
            {
                UpdateCorridorFeatureLineListbox(cmbCorridors.SelectedItem.ToString());
                UpdateCheckListBoxesFromCorridorList(cmbCorridors, lstCorridorFeatureLines);
            }
        }

        /// <summary>
        /// The site list is refilled even when Sites is null. Only the reapplying of ticks is
        /// guarded.
        /// </summary>
        private void CmbSites_SelectedIndexChanged(object sender, EventArgs e)
        {
            UpdateSiteFeatureLineListbox(cmbSites.SelectedItem.ToString(), true);
            if (XMLUtils.dwg.Sites != null)
            {
                UpdateCheckListBoxesFromSiteList(cmbSites, lstSiteFeatureLines);
            }
        }

        /// <summary>
        /// Mirrors a click in the corridor list into the XMLCorridor whose Name equals the combo
        /// selection. A checked item adds its name, an unchecked one removes it. With "&lt;All
        /// Corridors&gt;" selected, the record is the pseudo entry created by
        /// ValidateAllCorridorsAndSitesInXML. For example, ticking "ETW" while corridor "C1" is
        /// selected adds "ETW" to C1's FeatureLine.
        /// </summary>
        private void LstCorridorFeatureLines_SelectedIndexChanged(object sender, EventArgs e)
        {
            foreach (XMLCorridor c in XMLUtils.dwg.Corridors)
            {
                if (c.Name == cmbCorridors.SelectedItem.ToString())
                {
                    if (c.FeatureLine == null)
                    {
                        c.FeatureLine = new List<string>();
                    }

                    if (lstCorridorFeatureLines.GetItemCheckState(lstCorridorFeatureLines.SelectedIndex) == CheckState.Checked)
                    {
                        c.FeatureLine.Add(lstCorridorFeatureLines.SelectedItem.ToString());
                    }
                    else
                    {
                        c.FeatureLine.Remove(lstCorridorFeatureLines.SelectedItem.ToString());
                    }
                    // Keeps the stored names in alphabetical order after each add or remove.
                    c.FeatureLine.Sort();
                }
            }
        }

        /// <summary>
        /// This is the same logic for sites. The designer attaches it to the list's
        /// SelectedValueChanged event rather than SelectedIndexChanged.
        /// </summary>
        private void LstSiteFeatureLines_SelectedIndexChanged(object sender, EventArgs e)
        {
            foreach (XMLSite s in XMLUtils.dwg.Sites)
            {
                if (s.Name == cmbSites.SelectedItem.ToString())
                {
                    if (s.FeatureLine == null)
                    {
                        s.FeatureLine = new List<string>();
                    }

                    if (lstSiteFeatureLines.GetItemCheckState(lstSiteFeatureLines.SelectedIndex) == CheckState.Checked)
                    {
                        s.FeatureLine.Add(lstSiteFeatureLines.SelectedItem.ToString());
                    }
                    else
                    {
                        s.FeatureLine.Remove(lstSiteFeatureLines.SelectedItem.ToString());
                    }
                    s.FeatureLine.Sort();
                }
            }
        }

        /// <summary>
        /// Without these pseudo records, the click handlers would find no entry named "&lt;All
        /// Corridors&gt;" or "&lt;All Sites&gt;", and ticks made under those selections would be
        /// stored nowhere.
        /// </summary>
        private void ValidateAllCorridorsAndSitesInXML()
        {
            // make sure <All Corridors> and <All Sites> entries exist in the XML lists
            string allCorridors = "<All Corridors>";
            // Entries are added only when none exists, which keeps names unique. The
            // SingleOrDefault lookups elsewhere throw if two entries share a name.
            if (XMLUtils.dwg.Corridors.SingleOrDefault(s => s.Name == allCorridors) == null)
            {
              XMLUtils.dwg.Corridors.Add(new XMLCorridor()
              {
                  Name = allCorridors
              });
            }
                
            string allSites = "<All Sites>";
            if (XMLUtils.dwg.Sites.SingleOrDefault(s => s.Name == allSites) == null)
            {
              XMLUtils.dwg.Sites.Add(new XMLSite()
              {
                  Name = allSites
              });
            }
        }

        /// <summary>
        /// cmbCorridors is not Sorted, so "&lt;All Corridors&gt;" stays at index 0 and the
        /// corridors follow the collection's order.
        /// </summary>
        private void UpdateCorridorCombobox()
        {
            cmbCorridors.Items.Clear();
            cmbCorridors.Items.Add("<All Corridors>"); // first item in the list

            using (AcApDbMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
            {
                foreach (AcApDbMgd.ObjectId corridorId in civDoc.CorridorCollection)
                {
                    Autodesk.Civil.DatabaseServices.Corridor corridor = tr.GetObject(corridorId, AcApDbMgd.OpenMode.ForRead) as Autodesk.Civil.DatabaseServices.Corridor;

                    cmbCorridors.Items.Add(corridor.Name);

                    // maintain class list as well
                    var search = corridor.Name;
                    // Only names missing from the settings are added, so entries and ticks saved
                    // earlier are kept. Entries for corridors that no longer exist are not removed
                    // here.
                    var s = XMLUtils.dwg.Corridors.SingleOrDefault(f => f.Name == search);
                    if (s == null)
                    {
                        XMLUtils.dwg.Corridors.Add(new XMLCorridor()
                        {
                            Name = corridor.Name
                        });
                    }
                }
                tr.Commit();
            }
        }

        /// <summary>
        /// Fills the corridor list with feature line code names for one corridor name or for
        /// "&lt;All Corridors&gt;". For example, corridor A with codes {Top, ETW} and B with {ETW,
        /// Daylight} under "&lt;All Corridors&gt;" give Daylight, ETW, Top, each once, because the
        /// list box is Sorted. alLayers records the names already listed.
        /// </summary>
        private void UpdateCorridorFeatureLineListbox(string str)
        {
            lstCorridorFeatureLines.Items.Clear();
            using (AcApDbMgd.Transaction acTrans = acDoc.TransactionManager.StartTransaction())
            {
                List<string> alLayers = new List<string>();

                foreach (AcApDbMgd.ObjectId cID in civDoc.CorridorCollection)
                {
                    Autodesk.Civil.DatabaseServices.Corridor corridor = acTrans.GetObject(cID, AcApDbMgd.OpenMode.ForRead) as Autodesk.Civil.DatabaseServices.Corridor;
                    Autodesk.Civil.DatabaseServices.FeatureLineCodeInfoCollection fls = corridor.FeatureLineCodeInfos;

                    // For "<All Corridors>" code names from every corridor are added, each once
                    // however many corridors share it.
                    if (str == "<All Corridors>")
                    {
                        foreach (Autodesk.Civil.DatabaseServices.FeatureLineCodeInfo fl in fls)
                        {
                            if (alLayers.Contains(fl.CodeName)) { continue; }
                            lstCorridorFeatureLines.Items.Add(fl.CodeName);
                            alLayers.Add(fl.CodeName);
                        }
                    }
                    else if (corridor.Name == str)
                    {
                        // A single corridor's codes are added without the duplicate check.
                        foreach (Autodesk.Civil.DatabaseServices.FeatureLineCodeInfo fl in fls)
                        {
                            lstCorridorFeatureLines.Items.Add(fl.CodeName);
                        }
                    }
                }
                acTrans.Commit();
            }
        }

        /// <summary>
        /// Only ever sets ticks, never clears them, so it relies on the list having just been
        /// refilled with every item unchecked. For example, stored {"ETW"} against items Daylight,
        /// ETW, Top ticks index 1 only.
        /// </summary>
        private void UpdateCheckListBoxesFromCorridorList(ComboBox cmb, CheckedListBox chk)
        {
            var search = cmb.SelectedItem.ToString();

            XMLCorridor s = XMLUtils.dwg.Corridors.SingleOrDefault(f => f.Name == search);
            if (s != null)
            {
                if (s.FeatureLine != null)
                {
                    for (int intCounter = 0; intCounter < chk.Items.Count; intCounter++)
                    {
                        if (s.FeatureLine.Contains(chk.Items[intCounter].ToString()))
                        {
                            chk.SetItemChecked(intCounter, true);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Lists feature line names from one site, or from all sites for "&lt;All Sites&gt;".
        /// Feature lines with an empty name are skipped when HideUnnamedFeatureLines is true, which
        /// is what the only caller here passes.
        /// </summary>
        private void UpdateSiteFeatureLineListbox(string str, bool HideUnnamedFeatureLines = true)
        {
            lstSiteFeatureLines.Items.Clear();
            using (AcApDbMgd.Transaction acTrans = acDoc.TransactionManager.StartTransaction())
            {
                List<string> NoDuplicates = new List<string>();
                foreach (AcApDbMgd.ObjectId siteId in civDoc.GetSiteIds())
                {
                    Autodesk.Civil.DatabaseServices.Site site = acTrans.GetObject(siteId, AcApDbMgd.OpenMode.ForRead) as Autodesk.Civil.DatabaseServices.Site;
                    AcApDbMgd.ObjectIdCollection fls = site.GetFeatureLineIds();

                    // Under "<All Sites>", NoDuplicates is shared across every site, so a name
                    // used in two sites appears once. For a single named site, two lines with the
                    // same name both appear.
                    if (str == "<All Sites>")
                    {
                        foreach (AcApDbMgd.ObjectId fl in fls)
                        {
                            Autodesk.Civil.DatabaseServices.FeatureLine featureLine = acTrans.GetObject(fl, AcApDbMgd.OpenMode.ForRead) as Autodesk.Civil.DatabaseServices.FeatureLine;
                            if (HideUnnamedFeatureLines && featureLine.Name == "")
                            {
                                continue;
                            }
                            else
                            {
                                // NoDuplicates spans every site, so a name is listed once.
                                if (NoDuplicates.Contains(featureLine.Name) == false)
                                {
                                    lstSiteFeatureLines.Items.Add(featureLine.Name);
                                    NoDuplicates.Add(featureLine.Name);

                                }
                            }
                        }
                    }
                    else if (site.Name == str)
                    {
                        foreach (AcApDbMgd.ObjectId fl in fls)
                        {
                            Autodesk.Civil.DatabaseServices.FeatureLine featureLine = acTrans.GetObject(fl, AcApDbMgd.OpenMode.ForRead) as Autodesk.Civil.DatabaseServices.FeatureLine;
                            if (HideUnnamedFeatureLines && featureLine.Name == "")
                            {
                                continue;
                            }

                            lstSiteFeatureLines.Items.Add(featureLine.Name);
                        }
                    }
                }
                acTrans.Commit();
            }
        }

        /// <summary>
        /// This follows the same pattern as UpdateCorridorCombobox. The list is unsorted with
        /// "&lt;All Sites&gt;" first, and any site missing from the settings gets an XMLSite entry.
        /// </summary>
        private void UpdateSiteCombobox()
        {
            cmbSites.Items.Clear();
            cmbSites.Items.Add("<All Sites>");

            using (AcApDbMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
            {
                foreach (AcApDbMgd.ObjectId siteId in civDoc.GetSiteIds())
                {
                    Autodesk.Civil.DatabaseServices.Site site = tr.GetObject(siteId, AcApDbMgd.OpenMode.ForRead) as Autodesk.Civil.DatabaseServices.Site;
                    cmbSites.Items.Add(site.Name);

                    // maintain class list as well
                    var search = site.Name;
                    var s = XMLUtils.dwg.Sites.SingleOrDefault(f => f.Name == search);
                    if (s == null)
                    {
                        XMLUtils.dwg.Sites.Add(new XMLSite()
                        {
                            Name = site.Name
                        });
                    }

                }
                tr.Commit();
            }
        }

        /// <summary>
        /// This is the site counterpart of UpdateCheckListBoxesFromCorridorList. It only adds
        /// ticks, for names stored in the matching XMLSite.
        /// </summary>
        private void UpdateCheckListBoxesFromSiteList(ComboBox cmb, CheckedListBox chk)
        {
            var search = cmb.SelectedItem.ToString();

            XMLSite s = XMLUtils.dwg.Sites.SingleOrDefault(f => f.Name == search);
            if (s != null)
            {
                if (s.FeatureLine != null)
                {
                    for (int intCounter = 0; intCounter < chk.Items.Count; intCounter++)
                    {
                        if (s.FeatureLine.Contains(chk.Items[intCounter].ToString()))
                        {
                            chk.SetItemChecked(intCounter, true);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The layer combo is usable only while the checkbox is ticked, and the choice is saved
        /// into the settings.
        /// </summary>
        private void ChkLayer_CheckedChanged(object sender, EventArgs e)
        {
            if (chkLayer.Checked)
            {
                cmbLayer.Enabled = true;
            }
            else
            {
                cmbLayer.Enabled = false;
            }
            XMLUtils.dwg.UseExistingAutoCADLayer = chkLayer.Checked;
        }

        private void ChkJoin_CheckedChanged(object sender, EventArgs e)
        {
            XMLUtils.dwg.JoinAutoCADPolylines = chkJoin.Checked;
        }

        /// <summary>
        /// Unticking also clears chkOpenDrawing, which raises its handler and sets OpenDrawing to
        /// false. chk2DExport is only disabled and keeps its checked value.
        /// </summary>
        private void ChkSaveNewDrawing_CheckedChanged(object sender, EventArgs e)
        {
            if (chkSaveNewDrawing.Checked)
            {
                txtFileSave.Enabled = true;
                btnFileSave.Enabled = true;
                chkOpenDrawing.Enabled = true;
                chk2DExport.Enabled = true;
            }
            else
            {
                txtFileSave.Enabled = false;
                btnFileSave.Enabled = false;
                chkOpenDrawing.Checked = false;
                chkOpenDrawing.Enabled = false;              
                chk2DExport.Enabled = false;
            }
            XMLUtils.dwg.SaveNewDrawing = chkSaveNewDrawing.Checked;
        }

        private void Chk2DExport_CheckedChanged(object sender, EventArgs e)
        {
            XMLUtils.dwg.Export2DDrawing = chk2DExport.Checked;
        }

        private void ChkOpenDrawing_CheckedChanged(object sender, EventArgs e)
        {
            XMLUtils.dwg.OpenDrawing = chkOpenDrawing.Checked;
        }

        /// <summary>
        /// Runs the whole export. It validates the target path, exports the selected corridors and
        /// sites inside one locked transaction, then optionally joins, saves and erases the
        /// polylines. Finally it saves the settings, optionally opens the new drawing and closes
        /// the form.
        /// </summary>
        private void BtnExport_Click(object sender, EventArgs e)
        {
            // Only an empty path is refused here. Other invalid paths fail later in SaveAs and are
            // reported there.
            if (chkSaveNewDrawing.Checked && txtFileSave.Text=="") { 
                MessageBox.Show("Specify name and location for the new drawing.", "New Drawing Name", MessageBoxButtons.OK, MessageBoxIcon.Warning);             
                return; 
            }

            // Answering No returns before anything changes, with the form still visible.
            if (chkSaveNewDrawing.Checked && File.Exists(txtFileSave.Text))
            {
                if (MessageBox.Show("The drawing '" + txtFileSave.Text + "' already exists and will be overwritted. Is this OK? ", "Confirmation", MessageBoxButtons.YesNo) == DialogResult.No)
                { return; }
            }            

            // Hide keeps the form instance alive, so the failure path below can Show it again.
            Hide();

            AcRt.ProgressMeter pm = new AcRt.ProgressMeter();
            pm.Start("Export for Construction");
            // The limit equals six ProgressUp steps of 10000 ticks each, which is every step on
            // the success path. The failure path stops the meter after two.
            pm.SetLimit(60000);
            ProgressUp(ref pm, 10000);

            //create an ObjectIdCollection for the polylines
            AcDbBaseMgd.ObjectIdCollection polysToJoin = new AcDbBaseMgd.ObjectIdCollection();
            // polysToJoin2D collects the temporary 2D copies made for the 2D drawing.
            // polysToRemove is scratch space for JoinPolyLines. polysToErase is handed to
            // C3DFunctions and emptied when joining.
            AcDbBaseMgd.ObjectIdCollection polysToJoin2D = new AcDbBaseMgd.ObjectIdCollection();
            AcDbBaseMgd.ObjectIdCollection polysToRemove = new AcDbBaseMgd.ObjectIdCollection();
            AcDbBaseMgd.ObjectIdCollection polysToErase = new AcDbBaseMgd.ObjectIdCollection();

            try
            {
                // Model space is opened for write below, so the document stays locked for the
                // whole export transaction.
                using (AcApMgdApp.DocumentLock Lock = acDoc.LockDocument())
                {
                    using (AcDbBaseMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
                    {
                        AcDbBaseMgd.BlockTable bt = (AcDbBaseMgd.BlockTable)tr.GetObject(acDbDoc.BlockTableId, AcApDbMgd.OpenMode.ForRead);
                        AcDbBaseMgd.BlockTableRecord btr = (AcDbBaseMgd.BlockTableRecord)tr.GetObject(bt[AcDbBaseMgd.BlockTableRecord.ModelSpace], AcDbBaseMgd.OpenMode.ForWrite);

                        //go through each corridor for matches
                        foreach (AcDbBaseMgd.ObjectId cID in civDoc.CorridorCollection)
                        {
                            Autodesk.Civil.DatabaseServices.Corridor corridor = tr.GetObject(cID, AcApDbMgd.OpenMode.ForRead) as Autodesk.Civil.DatabaseServices.Corridor;

                            // With a named corridor, only the corridor whose name matches is
                            // exported. With "<All Corridors>", every corridor is passed on.
                            if (cmbCorridors.SelectedItem.ToString() != "<All Corridors>")
                            { //if corridor selected match name to rw corridor and export
                                if (corridor.Name == cmbCorridors.SelectedItem.ToString())
                                {
                                    // Every later step reads the exported polyline ids from
                                    // polysToJoin, so this call is what fills that collection.
                                    C3DFunctions.ExportCorridorFeatureLines(polysToJoin, polysToErase, tr, corridor);
                                }
                            }
                            else if (cmbCorridors.SelectedItem.ToString() == "<All Corridors>")
                            { //if <All Corridors> export everything
                                C3DFunctions.ExportCorridorFeatureLines(polysToJoin, polysToErase, tr, corridor);
                            }
                        } // next cID
                        ProgressUp(ref pm, 10000);

                        //go through each site for matches
                        foreach (AcDbBaseMgd.ObjectId sID in civDoc.GetSiteIds())
                        {
                            Autodesk.Civil.DatabaseServices.Site site = tr.GetObject(sID, AcApDbMgd.OpenMode.ForRead) as Autodesk.Civil.DatabaseServices.Site;
                            
                            if (cmbSites.SelectedItem.ToString() != "<All Sites>")
                            { //if site selected match name to rw site and export
                                if (site.Name == cmbSites.SelectedItem.ToString())
                                {
                                    // Unlike the corridor export, the site export also receives
                                    // the model space record opened for write above.
                                    C3DFunctions.ExportSiteFeatureLines(polysToJoin, polysToErase, tr, btr, site);
                                }
                            }
                            else if (cmbSites.SelectedItem.ToString() == "<All Sites>")
                            { //if <All sites> export everything
                                C3DFunctions.ExportSiteFeatureLines(polysToJoin, polysToErase, tr, btr, site);
                            }
                        } // next sID

                        // If anything throws before this commit, the transaction is disposed
                        // uncommitted and the catch below returns.
                        tr.Commit();
                        ProgressUp(ref pm, 10000);
                    }
                }
            }
            catch (System.Exception error)
            {
                // Nothing was exported, so the form comes back instead of going on to a
                // completed export.
                MessageBox.Show(error.Message);
                pm.Stop();
                Show();
                return;
            }

            //Join Polylines if enabled
            if (chkJoin.Checked) { JoinPolyLines(polysToJoin, polysToErase, polysToRemove); }
            ProgressUp(ref pm, 10000);

            //Save to new AutoCAD drawing if enabled           
            if (chkSaveNewDrawing.Checked)
            {              
                // The result gates the erase below. A failed 3D save leaves the exported polylines
                // in the current drawing.
                bool saved3D = SaveNewAutoCADDrawing3D(polysToJoin);
                if (chk2DExport.Checked) { SaveNewAutoCADDrawing2D(polysToJoin, polysToJoin2D); }
                // The exported 3D polylines are erased from the host drawing only when the new
                // drawing was saved; otherwise, or without that option, they stay in the current
                // drawing as the export result.
                if (saved3D) { Erase3DPolylineObjects(polysToJoin); } //remove exported objects from the host drawing post export
                // The 2D polylines were only temporary copies in the host drawing, so they are
                // removed whether or not the 2D save succeeded. Without 2D export, the collection
                // is empty and nothing happens.
                Erase2DPolylineObjects(polysToJoin2D); //Clean up for above
            }
            ProgressUp(ref pm, 10000);

            // Settings are written only after a completed export, together with the current
            // corridor and site selections.
            XMLUtils.UpdateXMLFileContents(cmbCorridors, cmbSites, XMLUtils.dwg, acDoc);
            acEditor.WriteMessage("Export for Construction Completed");

            if (chkOpenDrawing.Checked)
            {
                OpenNewAutoCADDrawing();
            }
            ProgressUp(ref pm, 10000);

            pm.Stop();
            // Closing runs UKIE_EFC_FormClosed, which clears the static document fields.
            Close();
        }

        /// <summary>
        /// Merges polylines on the same layer. For each id still in polysToJoin, it tries to join
        /// every other same-layer polyline into it, erases each one it absorbs, and records them in
        /// polysToRemove. After each pass they are removed from polysToJoin. For example, A, B and
        /// C on layer "X" whose ends meet end up as A alone in polysToJoin.
        /// </summary>
        private void JoinPolyLines(AcDbBaseMgd.ObjectIdCollection polysToJoin, AcDbBaseMgd.ObjectIdCollection polysToErase, AcDbBaseMgd.ObjectIdCollection polysToRemove)
        {
            // The collection is emptied here, so nothing it held from the export step is carried
            // past the join.
            polysToErase.Clear();

            try
            {
                // A copy is walked, since joined polylines leave polysToJoin during the loop.
                foreach (AcDbBaseMgd.ObjectId pID in polysToJoin.Cast<AcDbBaseMgd.ObjectId>().ToList())
                {
                    // This skips ids already absorbed and removed in an earlier pass.
                    if (!polysToJoin.Contains(pID)) { continue; }
                    using (AcApMgdApp.DocumentLock Lock = acDoc.LockDocument())
                    {
                        using (AcDbBaseMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
                        {
                            AcDbBaseMgd.Entity polyA = (AcDbBaseMgd.Entity)tr.GetObject(pID, AcApDbMgd.OpenMode.ForRead);

                            for (var i = 0; i < polysToJoin.Count; i++)
                            {
                                // A pair that cannot be joined throws from JoinEntity. An id
                                // erased earlier in this pass is still listed until cleanup, so
                                // opening it throws as well. Either way, the catch moves on to the
                                // next candidate.
                                try //note, these could be removed as ObjectId might produce NULL objects
                                {
                                    AcDbBaseMgd.ObjectId pIDB = polysToJoin[i];
                                    AcDbBaseMgd.Entity polyB = (AcDbBaseMgd.Entity)tr.GetObject(pIDB, AcApDbMgd.OpenMode.ForRead);

                                    // A polyline is never joined to itself, and layers must match
                                    // exactly.
                                    if (pIDB != pID && polyA.Layer == polyB.Layer)
                                    {
                                        using (AcDbBaseMgd.Transaction tr2 = acDoc.TransactionManager.StartTransaction())
                                        {
                                            //Join both polyA and polyB
                                            AcDbBaseMgd.Entity iFl = (AcDbBaseMgd.Entity)tr2.GetObject(pID, AcApDbMgd.OpenMode.ForWrite);
                                            // polyA is reopened for write in the nested
                                            // transaction and grows to include polyB.
                                            iFl.JoinEntity(polyB);

                                            //Erase the joined polyline from the drawing
                                            polyB.UpgradeOpen();
                                            polyB.Erase();
                                            polysToRemove.Add(pIDB); //picked for exclusion purpose

                                            tr2.Commit();
                                        }
                                    }
                                }
                                catch { continue; }
                            }

                            tr.Commit();
                        }
                    }

                    // Do the clean up
                    foreach (AcDbBaseMgd.ObjectId obj in polysToRemove)
                    {
                        // Absorbed ids leave polysToJoin only after the whole pass, so the index
                        // loop above is not disturbed while it runs.
                        polysToJoin.Remove(obj);
                    }
                    polysToRemove.Clear();
                }
            }
            catch (System.Exception error)
            {
                // A failure here keeps every polyline that was not yet joined, and the export
                // continues.
                MessageBox.Show(error.Message + " Joining Plines", "Error Joining Polylines", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Copies the polylines in polysToJoin into a fresh database and saves it at the path in
        /// txtFileSave. It returns true only if the save completed.
        /// </summary>
        private bool SaveNewAutoCADDrawing3D(AcDbBaseMgd.ObjectIdCollection polysToJoin)
        {
            //create the new drawing
            try
            {              
                AcDbBaseMgd.Database db = acDbDoc;  //active database

                // The arguments build a default drawing that has no document or editor. It exists
                // only to receive the clones, and it is disposed after saving.
                using (AcDbBaseMgd.Database newDb = new AcDbBaseMgd.Database(true, true))
                {
                    AcDbBaseMgd.ObjectId newDbModelSpaceId = AcDbBaseMgd.SymbolUtilityServices.GetBlockModelSpaceId(newDb);   //get the newb dbs modelspaceId.

                    AcDbBaseMgd.IdMapping mapping = new AcDbBaseMgd.IdMapping(); //init the idmapping
                    // With DuplicateRecordCloning.Ignore, records such as layers that already
                    // exist in the new drawing keep their existing definitions.
                    db.WblockCloneObjects(polysToJoin, newDbModelSpaceId, mapping, AcDbBaseMgd.DuplicateRecordCloning.Ignore, false); //wblock(clone) ALL the objects from the active to the new one.

                    // SaveAs overwrites an existing file at this path; BtnExport_Click asks for
                    // confirmation before reaching here. Any failure here is reported and returns
                    // false, so the exported polylines stay in the host drawing.
                    newDb.SaveAs(txtFileSave.Text, AcDbBaseMgd.DwgVersion.Current); //save the database
                }
            }
            catch (System.Exception error)
            {
                MessageBox.Show(error.Message + " Error occurred while creating the new drawing file!", "Error Creating Drawing", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Builds flattened 2D copies of the 3D polylines inside the host drawing, then clones
        /// those copies into a second new drawing named after the 3D one.
        /// </summary>
        private void SaveNewAutoCADDrawing2D(AcDbBaseMgd.ObjectIdCollection polysToJoin, AcDbBaseMgd.ObjectIdCollection polysToJoin2D)
        {
            //create 2D Polys and save to new AutoCAD drawing
            try
            {
                //create 2D Polys from 3D ones
                using (AcDbBaseMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
                {
                    try
                    {
                        // Each copy is made in its own nested transaction by
                        // Create2DPolyFrom3DPoly, which catches its own failures. A polyline that
                        // fails to convert is simply missing from polysToJoin2D.
                        foreach (AcDbBaseMgd.ObjectId pID in polysToJoin)
                        {
                            Create2DPolyFrom3DPoly(pID, ref polysToJoin2D);
                        }
                    }
                    catch
                    {
                    }
                    tr.Commit();
                }

                //get the active drawings details 
                AcDbBaseMgd.Database db = acDbDoc;  //active database

                //create the new drawing
                using (AcDbBaseMgd.Database newDb = new AcDbBaseMgd.Database(true, true))
                {
                    // Find modelspace
                    AcDbBaseMgd.ObjectId newDbModelSpaceId = AcDbBaseMgd.SymbolUtilityServices.GetBlockModelSpaceId(newDb);   //get the newb dbs modelspaceId.

                    // Add polylines to new drawing
                    AcDbBaseMgd.IdMapping mapping = new AcDbBaseMgd.IdMapping(); //init the idmapping

                    // For example, "C:\out\road.dwg" becomes "C:\out\road_2D.dwg" in the same
                    // folder.
                    string filepath2D = Path.GetDirectoryName(txtFileSave.Text) +@"\"+ Path.GetFileNameWithoutExtension(txtFileSave.Text) + "_2D" + Path.GetExtension(txtFileSave.Text);
                    db.WblockCloneObjects(polysToJoin2D, newDbModelSpaceId, mapping, AcDbBaseMgd.DuplicateRecordCloning.Ignore, false); //wblock(clone) ALL the objects from the active to the new one.

                    newDb.SaveAs(filepath2D, AcDbBaseMgd.DwgVersion.Current); //save the database
                }
            }
            catch (System.Exception error)
            {
                MessageBox.Show(error.Message + " Error occurred while creating the new drawing file!", "Error Creating 2D Drawing", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Erases the exported 3D polylines from the host drawing after the 3D save. A failed cast
        /// or erase ends the loop, and the erasures already made are still committed.
        /// </summary>
        private void Erase3DPolylineObjects(AcDbBaseMgd.ObjectIdCollection polysToJoin)
        {

            using (AcApMgdApp.DocumentLock docLock = acDoc.LockDocument())
            {
                using (AcDbBaseMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
                {
                    try
                    {
                        foreach (AcDbBaseMgd.ObjectId pID in polysToJoin)
                        {

                            AcDbBaseMgd.Polyline3d PolylineToErase;
                            PolylineToErase = (AcDbBaseMgd.Polyline3d)tr.GetObject(pID, AcApDbMgd.OpenMode.ForWrite);
                            PolylineToErase.Erase();
                        }
                    }
                    catch
                    {
                    }

                    tr.Commit();
                }
            }

        }

        /// <summary>
        /// Erases the temporary 2D copies with the same all-or-stop loop: the first failure ends
        /// it, and earlier erasures are committed.
        /// </summary>
        private void Erase2DPolylineObjects(AcDbBaseMgd.ObjectIdCollection polysToJoin2D)
        {

            using (AcApMgdApp.DocumentLock docLock = acDoc.LockDocument())
            {
                using (AcDbBaseMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
                {
                    try
                    {
                        foreach (AcDbBaseMgd.ObjectId pID in polysToJoin2D)
                        {
                            AcDbBaseMgd.Polyline PolylineToErase = (AcDbBaseMgd.Polyline)tr.GetObject(pID, AcApDbMgd.OpenMode.ForWrite);
                            PolylineToErase.Erase();
                        }
                    }
                    catch
                    {
                    }

                    tr.Commit();
                }
            }

        }

        /// <summary>
        /// Projects one 3D polyline onto the XY plane as a new lightweight polyline on the same
        /// layer in model space. For example, a vertex at (100, 200, 35.5) becomes (100, 200). The
        /// new id is recorded only after the entity is appended, so a failure adds nothing to
        /// polysToJoin2D.
        /// </summary>
        private void Create2DPolyFrom3DPoly(AcDbBaseMgd.ObjectId oID, ref AcDbBaseMgd.ObjectIdCollection polysToJoin2D)
        {
            using (AcApMgdApp.DocumentLock docLock = acDoc.LockDocument())
            {
                using (AcDbBaseMgd.Transaction tr = acDoc.TransactionManager.StartTransaction())
                {
                    try
                    {
                        //get the polyline
                        AcDbBaseMgd.Polyline3d poly3d = (AcDbBaseMgd.Polyline3d)tr.GetObject(oID, AcApDbMgd.OpenMode.ForRead);

                        // get the blocktable
                        AcDbBaseMgd.BlockTable bt = (AcDbBaseMgd.BlockTable)tr.GetObject(acDbDoc.BlockTableId, AcApDbMgd.OpenMode.ForRead);

                        AcDbBaseMgd.BlockTableRecord btr = (AcDbBaseMgd.BlockTableRecord)tr.GetObject(bt[AcDbBaseMgd.BlockTableRecord.ModelSpace], AcApDbMgd.OpenMode.ForWrite);

                        // create a nex polyline and set the database defaults
                        AcDbBaseMgd.Polyline polyLine2D = new AcDbBaseMgd.Polyline();
                        polyLine2D.SetDatabaseDefaults(); //set database default for the polyline
                        polyLine2D.Layer = poly3d.Layer;
                        polyLine2D.Plinegen = true; //set plinegen so it updates in the ltspa correctly

                        int counter = 0;

                        // get the 3d vertice
                        foreach (AcDbBaseMgd.ObjectId vID in poly3d)  //foreach vertex in the 3d polyline
                        {
                            AcDbBaseMgd.PolylineVertex3d vertex = (AcDbBaseMgd.PolylineVertex3d)tr.GetObject(vID, AcApDbMgd.OpenMode.ForRead);

                            // Bulge 0 and widths 0 give straight segments of zero width. counter
                            // appends each vertex at the end, in the 3D polyline's order.
                            polyLine2D.AddVertexAt(counter, new AcGe.Point2d(vertex.Position.X, vertex.Position.Y), 0, 0, 0);
                            counter = counter + 1;

                        }

                        btr.AppendEntity(polyLine2D);
                        tr.AddNewlyCreatedDBObject(polyLine2D, true);
                        polysToJoin2D.Add(polyLine2D.ObjectId);
                    }
                    catch
                    {
                    }

                    tr.Commit();
                }
            }

        }

        /// <summary>
        /// Opens the saved 3D drawing, not the _2D one. ZoomExtents is then invoked through
        /// reflection on the COM application object, where it acts on the active document.
        /// </summary>
        private void OpenNewAutoCADDrawing()
        {
            //open the new drawing
            AcApMgdApp.DocumentCollection dm = AcAp.Application.DocumentManager;
            if (File.Exists(txtFileSave.Text))
            {
                AcApMgdApp.DocumentCollectionExtension.Open(dm, txtFileSave.Text, false);
                object o = AcApMgdApp.Application.AcadApplication;
                Type t = o.GetType();
                t.InvokeMember("ZoomExtents", BindingFlags.InvokeMethod, null, o, null);
            }
            else
            {
                // This path is reached when the 3D file was never written, for example because its
                // save failed.
                dm.MdiActiveDocument.Editor.WriteMessage("File " + txtFileSave.Text + " does not exist.\n");
            }
        }

        private void BtnFileSave_Click(object sender, EventArgs e)
        {
            // Cancelling the dialog leaves the text box and the saved name as they were.
            saveFileDialog1.FileName = "";
            saveFileDialog1.Filter = "AutoCAD Drawing (*.dwg)|*.dwg";
            saveFileDialog1.DefaultExt = "dwg";
            // A new name is stored only when the dialog returns OK.
            if (saveFileDialog1.ShowDialog() != DialogResult.OK) { return; }

            txtFileSave.Text = saveFileDialog1.FileName;

            XMLUtils.dwg.SaveNewDrawingName = saveFileDialog1.FileName;
        }

        private void CmbLayer_SelectedIndexChanged(object sender, EventArgs e)
        {
            // This stores the combo's Text rather than the selected item.
            XMLUtils.dwg.AutoCADLayer = cmbLayer.Text;
        }

        /// <summary>
        /// Advances the meter one tick per iteration. The default 10000 is one sixth of the limit
        /// set in BtnExport_Click.
        /// </summary>
        private void ProgressUp(ref AcRt.ProgressMeter PassPM, int count = 10000)
        {
            for (int I = 0; I < count; I++) { PassPM.MeterProgress(); }
        }

        /// <summary>
        /// After this, the form cannot load again until the static fields are reassigned. acEditor
        /// is not cleared here.
        /// </summary>
        private void UKIE_EFC_FormClosed(object sender, FormClosedEventArgs e)
        {
            acDbDoc = null;
            acDoc = null;
            civDoc = null;
        }
    }

}
