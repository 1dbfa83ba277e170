''' <summary>
''' The host starts the sign insertion tool with the command UKIE_SIGNS.
''' </summary>
Public Class SignCommands
    <Autodesk.AutoCAD.Runtime.CommandMethod("UKIE_SIGNS")>
    Public Sub UKIE_SIGNS()
        Autodesk.AutoCAD.ApplicationServices.Application.ShowModelessDialog(New FrontEndSignGUI)
    End Sub
End Class
