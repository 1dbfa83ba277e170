/*
 * Registers the UKIE_EFC command, which stores the active document, its database, its editor and
 * the Civil 3D document in static fields of UKIE_EFC, then shows that form.
 */
using AcApMgdApp = Autodesk.AutoCAD.ApplicationServices;
using AcAp = Autodesk.AutoCAD.ApplicationServices.Core;
using AcRt = Autodesk.AutoCAD.Runtime;

namespace Autodesk.Consulting.Civil3D.UKIE_ExportForConstruction
{
    /// <summary>
    /// The host starts the export with the command UKIE_EFC.
    /// </summary>
    public class ExportCommands
    {
        [AcRt.CommandMethod("UKIE_EFC")]
        public void ExportForConstruction()
        {
            UKIE_EFC.acDoc = AcAp.Application.DocumentManager.MdiActiveDocument;
            UKIE_EFC.acDbDoc = UKIE_EFC.acDoc.Database;
            UKIE_EFC.acEditor = UKIE_EFC.acDoc.Editor;
            UKIE_EFC.civDoc = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument;
            // The fields are set before the form is created, so it works on the document that was
            // active when the command ran.
            AcApMgdApp.Application.ShowModelessDialog(new UKIE_EFC());
        }
    }
}
