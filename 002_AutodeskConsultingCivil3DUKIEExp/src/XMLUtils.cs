using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;

using AcApMgdApp = Autodesk.AutoCAD.ApplicationServices;

namespace Autodesk.Consulting.Civil3D.UKIE_ExportForConstruction
{
    /// <summary>
    /// The export settings of one drawing: the options, the selected corridor and site, and the
    /// ticked feature lines of each corridor and site.
    /// </summary>
    public class XMLDrawing
    {
        public bool UseExistingAutoCADLayer { get; set; }
        public string AutoCADLayer { get; set; }
        public bool JoinAutoCADPolylines { get; set; }
        public bool SaveNewDrawing { get; set; }
        public string SaveNewDrawingName { get; set; } = "";
        public bool Export2DDrawing { get; set; }
        public bool OpenDrawing { get; set; }
        public string SelectedCorridor { get; set; }
        public string SelectedSite { get; set; }
        public List<XMLCorridor> Corridors { get; set; } = new List<XMLCorridor>();
        public List<XMLSite> Sites { get; set; } = new List<XMLSite>();
    }

    /// <summary>A corridor and the codes of its ticked feature lines.</summary>
    public class XMLCorridor
    {
        public string Name { get; set; }
        public List<string> FeatureLine { get; set; }
    }

    /// <summary>A site and the names of its ticked feature lines.</summary>
    public class XMLSite
    {
        public string Name { get; set; }
        public List<string> FeatureLine { get; set; }
    }

    /// <summary>
    /// Keeps the settings in an XML file beside the drawing, named after it (road.dwg: road.xml).
    /// </summary>
    public static class XMLUtils
    {
        public static XMLDrawing dwg = new XMLDrawing();

        private static readonly XmlSerializer serializer = new XmlSerializer(typeof(XMLDrawing));

        public static string SettingsFileName(AcApMgdApp.Document acDoc)
        {
            return Path.ChangeExtension(acDoc.Name, "xml");
        }

        /// <summary>The saved settings, or the defaults with empty lists when there are none.</summary>
        public static XMLDrawing ReadXMLFileContents(AcApMgdApp.Document acDoc)
        {
            if (!File.Exists(SettingsFileName(acDoc)))
            {
                return new XMLDrawing();
            }
            using (StreamReader reader = new StreamReader(SettingsFileName(acDoc)))
            {
                return (XMLDrawing)serializer.Deserialize(reader);
            }
        }

        public static void UpdateXMLFileContents(ComboBox cmbCorridors, ComboBox cmbSites, XMLDrawing dwg, AcApMgdApp.Document acDoc)
        {
            dwg.SelectedCorridor = cmbCorridors.SelectedItem?.ToString();
            dwg.SelectedSite = cmbSites.SelectedItem?.ToString();
            using (StreamWriter writer = new StreamWriter(SettingsFileName(acDoc)))
            {
                serializer.Serialize(writer, dwg);
            }
        }
    }
}
