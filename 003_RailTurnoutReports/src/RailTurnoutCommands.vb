''' <summary>
''' The host starts the rail turnout report with the command UKIE_TURNOUT_REPORT.
''' </summary>
Public Class RailTurnoutCommands
    <Autodesk.AutoCAD.Runtime.CommandMethod("UKIE_TURNOUT_REPORT")>
    Public Sub UKIE_TURNOUT_REPORT()
        ReportForm_RailTurnout.Run()
    End Sub
End Class
