Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrontEndSignGUI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PictureBoxBlockThumbNail = New System.Windows.Forms.PictureBox()
        Me.ComboBoxShape = New System.Windows.Forms.ComboBox()
        Me.TextBoxFreeSearch = New System.Windows.Forms.TextBox()
        Me.ComboBoxSCHEDULES = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSize = New System.Windows.Forms.ComboBox()
        Me.LabelSize = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonFind = New System.Windows.Forms.Button()
        Me.ButtonInsert = New System.Windows.Forms.Button()
        Me.ListViewBlocks = New System.Windows.Forms.ListView()
        Me.PartID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Description = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SignListID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBoxManual = New System.Windows.Forms.TextBox()
        Me.TrackBarSliderSize = New System.Windows.Forms.TrackBar()
        Me.LabelDeclaredShape = New System.Windows.Forms.Label()
        Me.LabelSizedAs = New System.Windows.Forms.Label()
        Me.LabelOrginalUnits = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtonPreviewImages = New System.Windows.Forms.Button()
        Me.ButtonAddTextStyles = New System.Windows.Forms.Button()
        CType(Me.PictureBoxBlockThumbNail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TrackBarSliderSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBoxBlockThumbNail
        '
        Me.PictureBoxBlockThumbNail.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBoxBlockThumbNail.Location = New System.Drawing.Point(22, 30)
        Me.PictureBoxBlockThumbNail.Name = "PictureBoxBlockThumbNail"
        Me.PictureBoxBlockThumbNail.Size = New System.Drawing.Size(199, 124)
        Me.PictureBoxBlockThumbNail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxBlockThumbNail.TabIndex = 1
        Me.PictureBoxBlockThumbNail.TabStop = False
        '
        'ComboBoxShape
        '
        Me.ComboBoxShape.FormattingEnabled = True
        Me.ComboBoxShape.Location = New System.Drawing.Point(328, 21)
        Me.ComboBoxShape.Name = "ComboBoxShape"
        Me.ComboBoxShape.Size = New System.Drawing.Size(115, 21)
        Me.ComboBoxShape.TabIndex = 2
        '
        'TextBoxFreeSearch
        '
        Me.TextBoxFreeSearch.Location = New System.Drawing.Point(540, 23)
        Me.TextBoxFreeSearch.Name = "TextBoxFreeSearch"
        Me.TextBoxFreeSearch.Size = New System.Drawing.Size(154, 20)
        Me.TextBoxFreeSearch.TabIndex = 3
        '
        'ComboBoxSCHEDULES
        '
        Me.ComboBoxSCHEDULES.FormattingEnabled = True
        Me.ComboBoxSCHEDULES.Location = New System.Drawing.Point(73, 22)
        Me.ComboBoxSCHEDULES.Name = "ComboBoxSCHEDULES"
        Me.ComboBoxSCHEDULES.Size = New System.Drawing.Size(195, 21)
        Me.ComboBoxSCHEDULES.TabIndex = 5
        '
        'ComboBoxSize
        '
        Me.ComboBoxSize.FormattingEnabled = True
        Me.ComboBoxSize.Location = New System.Drawing.Point(67, 231)
        Me.ComboBoxSize.Name = "ComboBoxSize"
        Me.ComboBoxSize.Size = New System.Drawing.Size(100, 21)
        Me.ComboBoxSize.TabIndex = 6
        '
        'LabelSize
        '
        Me.LabelSize.AutoSize = True
        Me.LabelSize.Location = New System.Drawing.Point(19, 235)
        Me.LabelSize.Name = "LabelSize"
        Me.LabelSize.Size = New System.Drawing.Size(27, 13)
        Me.LabelSize.TabIndex = 7
        Me.LabelSize.Text = "Size"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(284, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Shape"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(457, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Free Text Filter"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Schedule"
        '
        'ButtonFind
        '
        Me.ButtonFind.Location = New System.Drawing.Point(641, 456)
        Me.ButtonFind.Name = "ButtonFind"
        Me.ButtonFind.Size = New System.Drawing.Size(75, 24)
        Me.ButtonFind.TabIndex = 11
        Me.ButtonFind.Text = "FIND"
        Me.ButtonFind.UseVisualStyleBackColor = True
        '
        'ButtonInsert
        '
        Me.ButtonInsert.Location = New System.Drawing.Point(22, 277)
        Me.ButtonInsert.Name = "ButtonInsert"
        Me.ButtonInsert.Size = New System.Drawing.Size(199, 24)
        Me.ButtonInsert.TabIndex = 12
        Me.ButtonInsert.Text = "INSERT"
        Me.ButtonInsert.UseVisualStyleBackColor = True
        '
        'ListViewBlocks
        '
        Me.ListViewBlocks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.PartID, Me.Description, Me.SignListID})
        Me.ListViewBlocks.FullRowSelect = True
        Me.ListViewBlocks.HideSelection = False
        Me.ListViewBlocks.Location = New System.Drawing.Point(16, 30)
        Me.ListViewBlocks.MultiSelect = False
        Me.ListViewBlocks.Name = "ListViewBlocks"
        Me.ListViewBlocks.Size = New System.Drawing.Size(433, 271)
        Me.ListViewBlocks.TabIndex = 13
        Me.ListViewBlocks.UseCompatibleStateImageBehavior = False
        Me.ListViewBlocks.View = System.Windows.Forms.View.Details
        '
        'PartID
        '
        Me.PartID.Text = "Designation"
        Me.PartID.Width = 110
        '
        'Description
        '
        Me.Description.Text = "Description"
        Me.Description.Width = 310
        '
        'SignListID
        '
        Me.SignListID.Text = "SignListID"
        Me.SignListID.Width = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ComboBoxShape)
        Me.GroupBox1.Controls.Add(Me.TextBoxFreeSearch)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSCHEDULES)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(717, 60)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Criteria"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBoxManual)
        Me.GroupBox2.Controls.Add(Me.TrackBarSliderSize)
        Me.GroupBox2.Controls.Add(Me.LabelDeclaredShape)
        Me.GroupBox2.Controls.Add(Me.LabelSizedAs)
        Me.GroupBox2.Controls.Add(Me.LabelOrginalUnits)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.PictureBoxBlockThumbNail)
        Me.GroupBox2.Controls.Add(Me.ComboBoxSize)
        Me.GroupBox2.Controls.Add(Me.LabelSize)
        Me.GroupBox2.Controls.Add(Me.ButtonInsert)
        Me.GroupBox2.Location = New System.Drawing.Point(493, 76)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(244, 317)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sign to be inserted"
        '
        'TextBoxManual
        '
        Me.TextBoxManual.Location = New System.Drawing.Point(184, 232)
        Me.TextBoxManual.Name = "TextBoxManual"
        Me.TextBoxManual.Size = New System.Drawing.Size(37, 20)
        Me.TextBoxManual.TabIndex = 19
        Me.TextBoxManual.Text = "XXX"
        Me.TextBoxManual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TrackBarSliderSize
        '
        Me.TrackBarSliderSize.Location = New System.Drawing.Point(52, 226)
        Me.TrackBarSliderSize.Maximum = 350
        Me.TrackBarSliderSize.Minimum = 100
        Me.TrackBarSliderSize.Name = "TrackBarSliderSize"
        Me.TrackBarSliderSize.Size = New System.Drawing.Size(126, 45)
        Me.TrackBarSliderSize.TabIndex = 22
        Me.TrackBarSliderSize.TickFrequency = 50
        Me.TrackBarSliderSize.Value = 100
        '
        'LabelDeclaredShape
        '
        Me.LabelDeclaredShape.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDeclaredShape.Location = New System.Drawing.Point(96, 194)
        Me.LabelDeclaredShape.Name = "LabelDeclaredShape"
        Me.LabelDeclaredShape.Size = New System.Drawing.Size(125, 13)
        Me.LabelDeclaredShape.TabIndex = 20
        Me.LabelDeclaredShape.Text = "Circle"
        Me.LabelDeclaredShape.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSizedAs
        '
        Me.LabelSizedAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSizedAs.Location = New System.Drawing.Point(96, 177)
        Me.LabelSizedAs.Name = "LabelSizedAs"
        Me.LabelSizedAs.Size = New System.Drawing.Size(125, 13)
        Me.LabelSizedAs.TabIndex = 19
        Me.LabelSizedAs.Text = "x-ht in millimetres"
        Me.LabelSizedAs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelOrginalUnits
        '
        Me.LabelOrginalUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelOrginalUnits.Location = New System.Drawing.Point(96, 160)
        Me.LabelOrginalUnits.Name = "LabelOrginalUnits"
        Me.LabelOrginalUnits.Size = New System.Drawing.Size(125, 13)
        Me.LabelOrginalUnits.TabIndex = 18
        Me.LabelOrginalUnits.Text = "Metre\Millimetres"
        Me.LabelOrginalUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(19, 194)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Shape:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 177)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Sized as:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Original Units:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListViewBlocks)
        Me.GroupBox3.Location = New System.Drawing.Point(22, 76)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(465, 317)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Available Signs"
        '
        'ButtonPreviewImages
        '
        Me.ButtonPreviewImages.Location = New System.Drawing.Point(148, 456)
        Me.ButtonPreviewImages.Name = "ButtonPreviewImages"
        Me.ButtonPreviewImages.Size = New System.Drawing.Size(220, 24)
        Me.ButtonPreviewImages.TabIndex = 18
        Me.ButtonPreviewImages.Text = "Preview Images from SignInfo"
        Me.ButtonPreviewImages.UseVisualStyleBackColor = True
        '
        'ButtonAddTextStyles
        '
        Me.ButtonAddTextStyles.Location = New System.Drawing.Point(493, 501)
        Me.ButtonAddTextStyles.Name = "ButtonAddTextStyles"
        Me.ButtonAddTextStyles.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAddTextStyles.TabIndex = 19
        Me.ButtonAddTextStyles.Text = "Button2"
        Me.ButtonAddTextStyles.UseVisualStyleBackColor = True
        '
        'FrontEndSignGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 401)
        Me.Controls.Add(Me.ButtonAddTextStyles)
        Me.Controls.Add(Me.ButtonPreviewImages)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonFind)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrontEndSignGUI"
        Me.Text = "UKIE 2D Sign Insertion Tool"
        CType(Me.PictureBoxBlockThumbNail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TrackBarSliderSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBoxBlockThumbNail As PictureBox
    Friend WithEvents ComboBoxShape As ComboBox
    Friend WithEvents TextBoxFreeSearch As TextBox
    Friend WithEvents ComboBoxSCHEDULES As ComboBox
    Friend WithEvents ComboBoxSize As ComboBox
    Friend WithEvents LabelSize As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ButtonFind As Button
    Friend WithEvents ButtonInsert As Button
    Public WithEvents ListViewBlocks As ListView
    Friend WithEvents PartID As ColumnHeader
    Friend WithEvents Description As ColumnHeader
    Friend WithEvents SignListID As ColumnHeader
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents LabelDeclaredShape As Label
    Friend WithEvents LabelSizedAs As Label
    Friend WithEvents LabelOrginalUnits As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TrackBarSliderSize As TrackBar
    Friend WithEvents ButtonPreviewImages As Button
    Friend WithEvents TextBoxManual As TextBox
    Friend WithEvents ButtonAddTextStyles As Button
End Class
