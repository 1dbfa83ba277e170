''' <summary>
''' The file types a report is written as.
''' </summary>
Public Enum ReportFileType
    Html = 0
    Doc = 1
    Txt = 2
End Enum

''' <summary>
''' Turns the HTML report into the chosen file type.
''' </summary>
Public Class ReportConverter
    Public Shared Function GetRandomTempHtmlPath() As String
        Return Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".html")
    End Function

    ''' <summary>
    ''' HTML is copied; a Word document is the HTML saved under that name, which Word opens; plain
    ''' text is the HTML without its tags, a line a row and a tab between cells.
    ''' </summary>
    Public Shared Sub GenerateReportFileFromHTML(ByVal htmlFile As String, ByVal savePath As String, ByVal fileType As ReportFileType)
        If fileType = ReportFileType.Txt Then
            Dim text As String = File.ReadAllText(htmlFile)
            text = Regex.Replace(text, "\s*\r?\n\s*", "")
            text = Regex.Replace(text, "<head>.*?</head>", "", RegexOptions.IgnoreCase)
            text = Regex.Replace(text, "</td>", vbTab, RegexOptions.IgnoreCase)
            text = Regex.Replace(text, "<br>|<hr>|</tr>|</p>|</h\d>|</table>", vbCrLf, RegexOptions.IgnoreCase)
            text = WebUtility.HtmlDecode(Regex.Replace(text, "<[^>]*>", ""))
            File.WriteAllText(savePath, text)
        Else
            File.Copy(htmlFile, savePath, True)
        End If
    End Sub
End Class

Public Class ReportUtilities
    Public Shared Sub ACADMsgBox(ByVal message As String, ByVal owner As IWin32Window)
        MessageBox.Show(owner, message, "Rail Turnout Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Opens the file with its default program, or says on the command line that none can.</summary>
    Public Shared Sub OpenFileByDefaultBrowser(ByVal path As String)
        Try
            Process.Start(path)
        Catch
            Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage(vbLf & "No program could open " & path & vbLf)
        End Try
    End Sub
End Class

Public Class ReportApplication
    ''' <summary>The host's COM land database of the active drawing.</summary>
    Public Shared ReadOnly Property AeccXDatabase() As AECC.Interop.Land.AeccDatabase
        Get
            Dim aeccApplication As Object = Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication.GetInterfaceObject("AeccXUiLand.AeccApplication")
            Return aeccApplication.ActiveDocument.Database
        End Get
    End Property
End Class

Public Class ReportFormat
    ''' <summary>
    ''' The value to the drawing's precision and rounding: 1234.5678 with precision 3 is "1234.568"
    ''' (normal), "1234.568" (up) or "1234.567" (truncate). With showSign, a sign setting of always
    ''' puts "+" before values that are not negative, and none leaves the sign out. Each mode first
    ''' rounds |value| x 10^precision to 6 places, so 1.005 (stored a hair below) gives "1.01".
    ''' </summary>
    Public Shared Function FormatDistance(ByVal value As Double, ByVal unit As Integer, ByVal precision As Integer, ByVal rounding As AECC.Interop.Land.AeccRoundingType, ByVal sign As AECC.Interop.Land.AeccSignType, ByVal showSign As Boolean) As String
        Dim factor As Double = Math.Pow(10, precision)
        Dim rounded As Double
        Select Case rounding
            Case AECC.Interop.Land.AeccRoundingType.aeccRoundingUp
                rounded = Math.Sign(value) * Math.Ceiling(Math.Round(Math.Abs(value) * factor, 6)) / factor
            Case AECC.Interop.Land.AeccRoundingType.aeccRoundingTruncate
                rounded = Math.Sign(value) * Math.Floor(Math.Round(Math.Abs(value) * factor, 6)) / factor
            Case Else
                rounded = Math.Sign(value) * Math.Round(Math.Round(Math.Abs(value) * factor, 6), MidpointRounding.AwayFromZero) / factor
        End Select
        Dim text As String = Math.Abs(rounded).ToString("F" & precision, Globalization.CultureInfo.InvariantCulture)
        If showSign AndAlso sign = AECC.Interop.Land.AeccSignType.aeccSignNone Then Return text
        If rounded < 0 Then Return "-" & text
        If showSign AndAlso sign = AECC.Interop.Land.AeccSignType.aeccSignAlways Then Return "+" & text
        Return text
    End Function
End Class
