''' <summary>
''' Writes an HTML report to a file: the calls add to the page in order, and HtmlEnd writes it.
''' </summary>
Public Class ReportWriter
    Private ReadOnly m_FileName As String
    ''' <summary>
    ''' The whole page builds up in memory, and nothing reaches the disk until HtmlEnd.
    ''' </summary>
    Private ReadOnly m_Html As New StringBuilder

    Public Sub New(ByVal fileName As String)
        m_FileName = fileName
    End Sub

    ''' <summary>
    ''' Calls are expected in the order HtmlBegin, RenderHeader, BodyBegin, content, BodyEnd,
    ''' HtmlEnd, because each one only appends at the end.
    ''' </summary>
    Public Sub HtmlBegin()
        m_Html.AppendLine("<!DOCTYPE html>").AppendLine("<html>")
    End Sub

    Public Sub HtmlEnd()
        m_Html.AppendLine("</html>")
        ' The file is overwritten, and Encoding.UTF8 writes a byte order mark that agrees with the
        ' header's meta charset.
        File.WriteAllText(m_FileName, m_Html.ToString(), Encoding.UTF8)
    End Sub

    Public Sub RenderHeader(ByVal title As String)
        ' The title is inserted as given, so it is HTML. The plain text conversion drops the whole
        ' head, title included.
        m_Html.AppendLine("<head><meta charset=""utf-8""><title>" & title & "</title></head>")
    End Sub

    Public Sub BodyBegin()
        m_Html.AppendLine("<body style=""font-family: Arial, sans-serif"">")
    End Sub

    Public Sub BodyEnd()
        m_Html.AppendLine("</body>")
    End Sub

    Public Sub RenderH(ByVal text As String, ByVal level As Integer, ByVal align As String)
        ' For example, ("Report", 2, "center") gives <h2 align="center">Report</h2>. The plain
        ' text conversion turns the closing tag into a line break.
        m_Html.AppendLine("<h" & level & " align=""" & align & """>" & text & "</h" & level & ">")
    End Sub

    ''' <summary>The drawing the report was made from.</summary>
    Public Sub RenderUserSetting()
        ' This reads the document active at the moment of the call.
        m_Html.AppendLine("<p>Drawing: " & Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Name & "</p>")
    End Sub

    Public Sub RenderDateInfo()
        ' "F" is the full date and time pattern of the thread's current culture.
        m_Html.AppendLine("<p>Date: " & DateTime.Now.ToString("F") & "</p>")
    End Sub

    Public Sub RenderHr()
        m_Html.AppendLine("<hr>")
    End Sub

    Public Sub RenderBr()
        m_Html.AppendLine("<br>")
    End Sub

    Public Sub TableBegin(ByVal border As String, ByVal width As String)
        m_Html.AppendLine("<table border=""" & border & """ width=""" & width & """>")
    End Sub

    Public Sub TableEnd()
        m_Html.AppendLine("</table>")
    End Sub

    Public Sub TrBegin()
        ' No line break is written after <tr>, so a row's cells stay on one line and TrEnd ends
        ' it.
        m_Html.Append("<tr>")
    End Sub

    Public Sub TrEnd()
        m_Html.AppendLine("</tr>")
    End Sub

    ''' <summary>A cell; the text is HTML. Attributes passed as Nothing are left out.</summary>
    Public Sub RenderTd(ByVal text As String, ByVal bold As Boolean, ByVal align As String, ByVal valign As String, ByVal width As String, ByVal colspan As String, ByVal rowspan As String, ByVal bgcolor As String)
        m_Html.Append("<td")
        ' The attributes always come out in this fixed order. For example, ("50.000", False,
        ' "left", Nothing, ...) gives <td align="left">50.000</td>.
        For Each attribute In {("align", align), ("valign", valign), ("width", width), ("colspan", colspan), ("rowspan", rowspan), ("bgcolor", bgcolor)}
            If attribute.Item2 IsNot Nothing Then m_Html.Append(" " & attribute.Item1 & "=""" & attribute.Item2 & """")
        Next
        m_Html.Append(">").Append(If(bold, "<b>" & text & "</b>", text)).Append("</td>")
    End Sub
End Class
