<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportForm_RailTurnout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportForm_RailTurnout))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonMoveTurnoutDown = New System.Windows.Forms.Button()
        Me.ButtonMoveTurnoutUp = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxDivertedProfile = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBoxMainLineProfile = New System.Windows.Forms.ComboBox()
        Me.ButtonPickTurnout = New System.Windows.Forms.Button()
        Me.ListViewToProcess = New System.Windows.Forms.ListView()
        Me.ColumnHeaderTurnout = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderTurnoutModel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderMainlineAlignment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderMainlineProfile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderDivertedAlignment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderDivertedProfile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonMoveDown = New System.Windows.Forms.Button()
        Me.ButtonMoveUp = New System.Windows.Forms.Button()
        Me.ListViewCriticals = New System.Windows.Forms.ListView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxDiverted = New System.Windows.Forms.TextBox()
        Me.TextBoxMainLine = New System.Windows.Forms.TextBox()
        Me.ComboBoxTurnouts = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxLingo = New System.Windows.Forms.ComboBox()
        Me.GroupBox_Progress = New System.Windows.Forms.GroupBox()
        Me.ProgressBar_Creating = New System.Windows.Forms.ProgressBar()
        Me.Button_CreateReport = New System.Windows.Forms.Button()
        Me.Button_Help = New System.Windows.Forms.Button()
        Me.Button_Done = New System.Windows.Forms.Button()
        Me.GroupBox_Settings = New System.Windows.Forms.GroupBox()
        Me.Button_Save = New System.Windows.Forms.Button()
        Me.TextBox_SaveReport = New System.Windows.Forms.TextBox()
        Me.Label_SaveTo = New System.Windows.Forms.Label()
        Me.GroupBox_ReportDesc = New System.Windows.Forms.GroupBox()
        Me.Label_ReportDesc = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox_Progress.SuspendLayout()
        Me.GroupBox_Settings.SuspendLayout()
        Me.GroupBox_ReportDesc.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.ButtonMoveTurnoutDown)
        Me.GroupBox1.Controls.Add(Me.ButtonMoveTurnoutUp)
        Me.GroupBox1.Controls.Add(Me.ButtonDelete)
        Me.GroupBox1.Controls.Add(Me.ButtonAdd)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ComboBoxDivertedProfile)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ComboBoxMainLineProfile)
        Me.GroupBox1.Controls.Add(Me.ButtonPickTurnout)
        Me.GroupBox1.Controls.Add(Me.ListViewToProcess)
        Me.GroupBox1.Controls.Add(Me.ButtonMoveDown)
        Me.GroupBox1.Controls.Add(Me.ButtonMoveUp)
        Me.GroupBox1.Controls.Add(Me.ListViewCriticals)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextBoxDiverted)
        Me.GroupBox1.Controls.Add(Me.TextBoxMainLine)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTurnouts)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ButtonMoveTurnoutDown
        '
        resources.ApplyResources(Me.ButtonMoveTurnoutDown, "ButtonMoveTurnoutDown")
        Me.ButtonMoveTurnoutDown.Name = "ButtonMoveTurnoutDown"
        Me.ButtonMoveTurnoutDown.UseVisualStyleBackColor = True
        '
        'ButtonMoveTurnoutUp
        '
        resources.ApplyResources(Me.ButtonMoveTurnoutUp, "ButtonMoveTurnoutUp")
        Me.ButtonMoveTurnoutUp.Name = "ButtonMoveTurnoutUp"
        Me.ButtonMoveTurnoutUp.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        resources.ApplyResources(Me.ButtonDelete, "ButtonDelete")
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonAdd
        '
        resources.ApplyResources(Me.ButtonAdd, "ButtonAdd")
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'ComboBoxDivertedProfile
        '
        Me.ComboBoxDivertedProfile.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxDivertedProfile, "ComboBoxDivertedProfile")
        Me.ComboBoxDivertedProfile.Name = "ComboBoxDivertedProfile"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ComboBoxMainLineProfile
        '
        Me.ComboBoxMainLineProfile.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxMainLineProfile, "ComboBoxMainLineProfile")
        Me.ComboBoxMainLineProfile.Name = "ComboBoxMainLineProfile"
        '
        'ButtonPickTurnout
        '
        Me.ButtonPickTurnout.BackColor = System.Drawing.SystemColors.ActiveBorder
        resources.ApplyResources(Me.ButtonPickTurnout, "ButtonPickTurnout")
        Me.ButtonPickTurnout.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtonPickTurnout.FlatAppearance.BorderSize = 20
        Me.ButtonPickTurnout.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.ButtonPickTurnout.Name = "ButtonPickTurnout"
        Me.ButtonPickTurnout.UseVisualStyleBackColor = False
        '
        'ListViewToProcess
        '
        resources.ApplyResources(Me.ListViewToProcess, "ListViewToProcess")
        Me.ListViewToProcess.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderTurnout, Me.ColumnHeaderTurnoutModel, Me.ColumnHeaderMainlineAlignment, Me.ColumnHeaderMainlineProfile, Me.ColumnHeaderDivertedAlignment, Me.ColumnHeaderDivertedProfile})
        Me.ListViewToProcess.FullRowSelect = True
        Me.ListViewToProcess.MultiSelect = False
        Me.ListViewToProcess.Name = "ListViewToProcess"
        Me.ListViewToProcess.UseCompatibleStateImageBehavior = False
        Me.ListViewToProcess.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderTurnout
        '
        resources.ApplyResources(Me.ColumnHeaderTurnout, "ColumnHeaderTurnout")
        '
        'ColumnHeaderTurnoutModel
        '
        resources.ApplyResources(Me.ColumnHeaderTurnoutModel, "ColumnHeaderTurnoutModel")
        '
        'ColumnHeaderMainlineAlignment
        '
        resources.ApplyResources(Me.ColumnHeaderMainlineAlignment, "ColumnHeaderMainlineAlignment")
        '
        'ColumnHeaderMainlineProfile
        '
        resources.ApplyResources(Me.ColumnHeaderMainlineProfile, "ColumnHeaderMainlineProfile")
        '
        'ColumnHeaderDivertedAlignment
        '
        resources.ApplyResources(Me.ColumnHeaderDivertedAlignment, "ColumnHeaderDivertedAlignment")
        '
        'ColumnHeaderDivertedProfile
        '
        resources.ApplyResources(Me.ColumnHeaderDivertedProfile, "ColumnHeaderDivertedProfile")
        '
        'ButtonMoveDown
        '
        resources.ApplyResources(Me.ButtonMoveDown, "ButtonMoveDown")
        Me.ButtonMoveDown.Name = "ButtonMoveDown"
        Me.ButtonMoveDown.UseVisualStyleBackColor = True
        '
        'ButtonMoveUp
        '
        resources.ApplyResources(Me.ButtonMoveUp, "ButtonMoveUp")
        Me.ButtonMoveUp.Name = "ButtonMoveUp"
        Me.ButtonMoveUp.UseVisualStyleBackColor = True
        '
        'ListViewCriticals
        '
        resources.ApplyResources(Me.ListViewCriticals, "ListViewCriticals")
        Me.ListViewCriticals.AutoArrange = False
        Me.ListViewCriticals.CheckBoxes = True
        Me.ListViewCriticals.MultiSelect = False
        Me.ListViewCriticals.Name = "ListViewCriticals"
        Me.ListViewCriticals.ShowItemToolTips = True
        Me.ListViewCriticals.UseCompatibleStateImageBehavior = False
        Me.ListViewCriticals.View = System.Windows.Forms.View.List
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TextBoxDiverted
        '
        resources.ApplyResources(Me.TextBoxDiverted, "TextBoxDiverted")
        Me.TextBoxDiverted.Name = "TextBoxDiverted"
        '
        'TextBoxMainLine
        '
        resources.ApplyResources(Me.TextBoxMainLine, "TextBoxMainLine")
        Me.TextBoxMainLine.Name = "TextBoxMainLine"
        '
        'ComboBoxTurnouts
        '
        Me.ComboBoxTurnouts.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxTurnouts, "ComboBoxTurnouts")
        Me.ComboBoxTurnouts.Name = "ComboBoxTurnouts"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'ComboBoxLingo
        '
        Me.ComboBoxLingo.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxLingo, "ComboBoxLingo")
        Me.ComboBoxLingo.Name = "ComboBoxLingo"
        '
        'GroupBox_Progress
        '
        resources.ApplyResources(Me.GroupBox_Progress, "GroupBox_Progress")
        Me.GroupBox_Progress.Controls.Add(Me.ProgressBar_Creating)
        Me.GroupBox_Progress.Name = "GroupBox_Progress"
        Me.GroupBox_Progress.TabStop = False
        '
        'ProgressBar_Creating
        '
        resources.ApplyResources(Me.ProgressBar_Creating, "ProgressBar_Creating")
        Me.ProgressBar_Creating.Name = "ProgressBar_Creating"
        Me.ProgressBar_Creating.Step = 1
        '
        'Button_CreateReport
        '
        resources.ApplyResources(Me.Button_CreateReport, "Button_CreateReport")
        Me.Button_CreateReport.Name = "Button_CreateReport"
        Me.Button_CreateReport.UseVisualStyleBackColor = True
        '
        'Button_Help
        '
        resources.ApplyResources(Me.Button_Help, "Button_Help")
        Me.Button_Help.Name = "Button_Help"
        Me.Button_Help.UseVisualStyleBackColor = True
        '
        'Button_Done
        '
        resources.ApplyResources(Me.Button_Done, "Button_Done")
        Me.Button_Done.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Done.Name = "Button_Done"
        Me.Button_Done.UseVisualStyleBackColor = True
        '
        'GroupBox_Settings
        '
        resources.ApplyResources(Me.GroupBox_Settings, "GroupBox_Settings")
        Me.GroupBox_Settings.Controls.Add(Me.Label6)
        Me.GroupBox_Settings.Controls.Add(Me.Button_Save)
        Me.GroupBox_Settings.Controls.Add(Me.ComboBoxLingo)
        Me.GroupBox_Settings.Controls.Add(Me.TextBox_SaveReport)
        Me.GroupBox_Settings.Controls.Add(Me.Label_SaveTo)
        Me.GroupBox_Settings.Name = "GroupBox_Settings"
        Me.GroupBox_Settings.TabStop = False
        '
        'Button_Save
        '
        resources.ApplyResources(Me.Button_Save, "Button_Save")
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'TextBox_SaveReport
        '
        resources.ApplyResources(Me.TextBox_SaveReport, "TextBox_SaveReport")
        Me.TextBox_SaveReport.Name = "TextBox_SaveReport"
        '
        'Label_SaveTo
        '
        resources.ApplyResources(Me.Label_SaveTo, "Label_SaveTo")
        Me.Label_SaveTo.Name = "Label_SaveTo"
        '
        'GroupBox_ReportDesc
        '
        resources.ApplyResources(Me.GroupBox_ReportDesc, "GroupBox_ReportDesc")
        Me.GroupBox_ReportDesc.Controls.Add(Me.Label_ReportDesc)
        Me.GroupBox_ReportDesc.Name = "GroupBox_ReportDesc"
        Me.GroupBox_ReportDesc.TabStop = False
        '
        'Label_ReportDesc
        '
        resources.ApplyResources(Me.Label_ReportDesc, "Label_ReportDesc")
        Me.Label_ReportDesc.Name = "Label_ReportDesc"
        '
        'ReportForm_RailTurnout
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Done
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox_Progress)
        Me.Controls.Add(Me.Button_CreateReport)
        Me.Controls.Add(Me.Button_Help)
        Me.Controls.Add(Me.Button_Done)
        Me.Controls.Add(Me.GroupBox_Settings)
        Me.Controls.Add(Me.GroupBox_ReportDesc)
        Me.MinimizeBox = False
        Me.Name = "ReportForm_RailTurnout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox_Progress.ResumeLayout(False)
        Me.GroupBox_Settings.ResumeLayout(False)
        Me.GroupBox_Settings.PerformLayout()
        Me.GroupBox_ReportDesc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Progress As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar_Creating As System.Windows.Forms.ProgressBar
    Friend WithEvents Button_CreateReport As System.Windows.Forms.Button
    Friend WithEvents Button_Help As System.Windows.Forms.Button
    Friend WithEvents Button_Done As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Settings As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Save As System.Windows.Forms.Button
    Friend WithEvents TextBox_SaveReport As System.Windows.Forms.TextBox
    Friend WithEvents Label_SaveTo As System.Windows.Forms.Label
    Friend WithEvents GroupBox_ReportDesc As System.Windows.Forms.GroupBox
    Friend WithEvents Label_ReportDesc As System.Windows.Forms.Label
    Friend WithEvents TextBoxDiverted As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMainLine As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxTurnouts As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListViewCriticals As System.Windows.Forms.ListView
    Friend WithEvents ButtonMoveUp As System.Windows.Forms.Button
    Friend WithEvents ButtonMoveDown As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDivertedProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMainLineProfile As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonPickTurnout As System.Windows.Forms.Button
    Friend WithEvents ListViewToProcess As ListView
    Friend WithEvents ButtonAdd As Button
    Friend WithEvents ButtonDelete As Button
    Friend WithEvents ColumnHeaderTurnout As ColumnHeader
    Friend WithEvents ColumnHeaderTurnoutModel As ColumnHeader
    Friend WithEvents ColumnHeaderMainlineAlignment As ColumnHeader
    Friend WithEvents ColumnHeaderMainlineProfile As ColumnHeader
    Friend WithEvents ColumnHeaderDivertedAlignment As ColumnHeader
    Friend WithEvents ColumnHeaderDivertedProfile As ColumnHeader
    Friend WithEvents ButtonMoveTurnoutDown As Button
    Friend WithEvents ButtonMoveTurnoutUp As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents ComboBoxLingo As ComboBox
End Class
