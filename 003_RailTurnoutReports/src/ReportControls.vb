''' <summary>
''' The report file box and its "..." button: the path typed or picked, and the file type that its
''' extension names.
''' </summary>
Public Class CtrlSaveReportFile
    ''' <summary>
    ''' The text box is the only store of the path, so SavePath always returns whatever the user
    ''' last typed or picked.
    ''' </summary>
    Private ReadOnly m_TextBox As TextBox
    Private WithEvents m_Button As Button

    Public Sub New(ByVal textBox As TextBox, ByVal button As Button)
        m_TextBox = textBox
        m_Button = button
        ' An empty box gets "Rail Turnout Report.html" in the user's Documents folder, so the
        ' report type starts as Html.
        If m_TextBox.Text = "" Then
            m_TextBox.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Rail Turnout Report.html")
        End If
    End Sub

    Public ReadOnly Property SavePath() As String
        Get
            Return m_TextBox.Text
        End Get
    End Property

    Public ReadOnly Property ReportFileType() As ReportFileType
        Get
            ' The extension is compared in lower case, so "r.DOC" gives Doc. Any other extension,
            ' or none (such as "r.htm"), falls to Html.
            Select Case Path.GetExtension(SavePath).ToLower()
                Case ".doc"
                    Return ReportFileType.Doc
                Case ".txt"
                    Return ReportFileType.Txt
                Case Else
                    Return ReportFileType.Html
            End Select
        End Get
    End Property

    Private Sub m_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_Button.Click
        Using dialog As New SaveFileDialog
            dialog.Title = My.Resources.LocalizedStrings.FileDialog_Title_ReportFile
            dialog.Filter = My.Resources.LocalizedStrings.FileDialog_Filter_Html & "|" & My.Resources.LocalizedStrings.FileDialog_Filter_Doc & "|" & My.Resources.LocalizedStrings.FileDialog_Filter_Txt
            ' FilterIndex counts from 1 while the enum counts from 0, in the same Html, Doc, Txt
            ' order as the filter string. A .txt path therefore opens on filter 3.
            dialog.FilterIndex = ReportFileType + 1
            dialog.FileName = SavePath
            ' If the dialog is cancelled, the box keeps its old path.
            If dialog.ShowDialog() = DialogResult.OK Then
                m_TextBox.Text = dialog.FileName
            End If
        End Using
    End Sub
End Class

''' <summary>
''' The progress bar and its group box, shown while a report is written.
''' </summary>
Public Class CtrlProgressBar
    ''' <summary>
    ''' These fields are set by Initialize, which must run before ProgressBegin, PerformStep or
    ''' ProgressEnd.
    ''' </summary>
    Private m_ProgressBar As ProgressBar
    Private m_GroupBox As GroupBox

    Public Sub Initialize(ByVal progressBar As ProgressBar, ByVal groupBox As GroupBox)
        m_ProgressBar = progressBar
        m_GroupBox = groupBox
        m_GroupBox.Visible = False
    End Sub

    ''' <summary>
    ''' steps becomes Maximum. Each PerformStep adds the bar's Step value, so steps counts calls
    ''' only when Step is 1.
    ''' </summary>
    Public Sub ProgressBegin(ByVal steps As Integer)
        m_ProgressBar.Minimum = 0
        m_ProgressBar.Maximum = steps
        m_ProgressBar.Value = 0
        m_GroupBox.Visible = True
        ' Refresh paints the change now instead of waiting for the message loop to do it.
        m_GroupBox.Refresh()
    End Sub

    Public Sub PerformStep()
        m_ProgressBar.PerformStep()
        m_ProgressBar.Refresh()
    End Sub

    Public Sub ProgressEnd()
        ' Only the group is hidden. The bar keeps its value until the next ProgressBegin resets it
        ' to 0.
        m_GroupBox.Visible = False
    End Sub
End Class
