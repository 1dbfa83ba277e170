' Loads a catalogue of road signs from drawing files in a shared data folder and lets the user
' filter, preview, size and insert them into the active drawing. On load, each BASE drawing is
' read with its matching text file, and each directional block is repeated once per directional
' style, all into FullPartsListing. UpdateListViewBox then filters that list into the list view.
' Each row's third column stores the sign's position in FullPartsListing, and the selection
' handler uses it to read the sign back, put it on ButtonInsert.Tag and set up the size controls.
' Insertion reads that tag and TextBoxManual, checks the text styles, asks for a point and inserts
' the sign.
Imports System.IO
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Windows.Data
Imports Autodesk.AutoCAD.ApplicationServices
Imports System.StringComparer
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.EditorInput
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Windows.Media.Imaging 'dll needs to be added a reference from PresentationCore.dll
Imports System.Drawing

Public Class FrontEndSignGUI

    ''' <summary>
    ''' Receives the file name of each BASE drawing found on load, "BASE" prefix and extension
    ''' included.
    ''' </summary>
    Public ListOfSchedules As New List(Of String)
    ''' <summary>
    ''' Every sign the form can show. An item's position is the key written into list view subitem 2
    ''' and read back by the selection handler, so the items must not be reordered or removed after
    ''' Load, or the keys would point at the wrong sign.
    ''' </summary>
    Public FullPartsListing As New List(Of SignInfo)
    Public DirectionalListing As New List(Of SignInfo)
    Public TxtDB As New List(Of SignInfo)
    ''' <summary>
    ''' Folder that Load and PreviewImagesFromBaseFiles scan for BASE*.dwg, each with a same-named
    ''' .txt beside it, and for the DIRECTIONALBASE drawing.
    ''' </summary>
    Public BaseDirectory As String =
        HostApplicationServices.Current.AllUsersRootFolder + "Data\RoadSign\UK\DWG\2D"
    ''' <summary>
    ''' Folder of preview bitmaps named after block names, read through ImageList and written by
    ''' both preview routines.
    ''' </summary>
    Public ImageLocation As String =
                                           HostApplicationServices.Current.AllUsersRootFolder + "Data\RoadSign\UK\Images\2D"
    ''' <summary>
    ''' Field initialisers run in declaration order, so ImageLocation is already set when
    ''' GenerateImageList reads it; this list is built once when the form is created and is not
    ''' rebuilt here.
    ''' </summary>
    Public ImageList As List(Of KeyValuePair(Of String, String)) = GenerateImageList(ImageLocation)
    ''' <summary>
    ''' Each style supplies a Name, an Index and three x-height values, which are used to expand
    ''' directional blocks and to build the "UK-Sch12-" schedule entries.
    ''' </summary>
    Public DirectionalStyles As List(Of DirectionalStyle) = GenerateDirectionalStyles()

    ''' <summary>
    ''' Order matters here: the combo boxes and FullPartsListing are filled from the BASE drawings
    ''' and then from the directional drawing, and only then is the list view populated.
    ''' </summary>
    Private Sub FrontEndSignGUI_Load(sender As Object, e As EventArgs) Handles Me.Load
        ListOfSchedules.Clear()
        TxtDB.Clear()
        FullPartsListing.Clear()
        ComboBoxSCHEDULES.Items.Add("All")
        ComboBoxSCHEDULES.Text = ComboBoxSCHEDULES.Items(0).ToString
        ComboBoxShape.Items.Add("All")
        ComboBoxShape.Items.Add("Variable Plate")
        ComboBoxShape.Text = ComboBoxShape.Items(0).ToString
        Dim di As New DirectoryInfo(BaseDirectory)
        Dim aryFi As FileInfo() = di.GetFiles("BASE*.dwg")
        For Each fi As FileInfo In aryFi
            ListOfSchedules.Add(fi.Name)
            ' Drops the five-character "BASE-" prefix and the four-character ".dwg" suffix, for
            ' example "BASE-ABC.dwg" (12 characters) gives Mid(name, 6, 3) = "ABC", which
            ' UpdateListViewBox later turns back into the path "\BASE-ABC.DWG".
            Dim ScheduleName As String = Mid(fi.Name, 6, Len(fi.Name) - 9)
            ' Replaces the last three characters "dwg" with "txt", so each drawing is paired with
            ' its same-named text file, whose entries CompileData matches against blocks.
            Dim sign_rng As List(Of SignInfo) = GenerateDBTxt(Strings.Left(fi.FullName, Len(fi.FullName) - 3) & "txt")
            For Each sign In sign_rng
                ' FindString does a case-insensitive prefix match, so a shape is not added when
                ' some existing item starts with it; this removes duplicates, but it would also
                ' skip "Circ" if "Circle" were already listed.
                If ComboBoxShape.FindString(sign.Shape) = -1 Then
                    ComboBoxShape.Items.Add(sign.Shape)
                End If
            Next
            ComboBoxSCHEDULES.Items.Add(ScheduleName)
            ' Reads the drawing into a side database that is not opened in the editor, so the
            ' blocks can be listed without switching documents.
            Using db As New Database(False, False)
                db.ReadDwgFile(fi.FullName, IO.FileShare.Read, True, "")
                Using tr As Transaction = db.TransactionManager.StartTransaction
                    Using BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                        For Each objId In BT
                            Using btr As BlockTableRecord = tr.GetObject(objId, OpenMode.ForRead)
                                ' Names starting with "*" belong to anonymous and layout blocks
                                ' such as model space, so only named sign blocks go on.
                                If Strings.Left(btr.Name, 1) = "*" Then
                                    Continue For
                                End If
                                ' A block that CompileData cannot match gives Nothing and is left
                                ' out of the catalogue.
                                Dim aSignInfo As SignInfo = CompileData(sign_rng, btr)
                                If IsNothing(aSignInfo) Then
                                    Continue For
                                End If

                                FullPartsListing.Add(aSignInfo)
                            End Using
                        Next
                    End Using
                End Using
            End Using
        Next
        ' Adds one schedule entry per style; UpdateListViewBox recognises these by their first
        ' eight characters and strips the "UK-Sch12-" prefix by taking the text from character 10.
        For Each style In DirectionalStyles
            ComboBoxSCHEDULES.Items.Add("UK-Sch12-" & style.Name)
        Next
        ' Element 0 is taken without checking, so with no matching file the empty array index
        ' throws and the rest of Load does not run.
        Dim FiRemoteBase As FileInfo = di.GetFiles("DIRECTIONALBASE*.dwg")(0) 'There should be only one remote file - so will just take the first
        Using db As New Database(False, False)
            db.ReadDwgFile(FiRemoteBase.FullName, IO.FileShare.Read, True, "")
            Using tr As Transaction = db.TransactionManager.StartTransaction
                Using BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                    For Each objId In BT
                        Using btr As BlockTableRecord = tr.GetObject(objId, OpenMode.ForRead)
                            Dim SignName As String = btr.Name
                            If Strings.Left(SignName, 1) = "*" Then
                                Continue For
                            End If
                            ' Each directional block is repeated for every style, so N blocks and
                            ' S styles give up to N×S catalogue entries, less the combinations
                            ' skipped below.
                            For Each dirstyle In DirectionalStyles
                                ' Uses the third and fourth hyphen-separated parts of the block
                                ' name, so "A-B-C-D" with a style Index of 3 gives the PartName
                                ' "DS3-C-D"; a name with fewer than four parts throws.
                                Dim aryNameSplit As String() = SignName.Split("-"c)
                                Dim PartName As String =
                                    "DS" & dirstyle.Index & "-" & aryNameSplit(2) & "-" & aryNameSplit(3)
                                If aryNameSplit(2) = "M" And
                                   (dirstyle.Name = "Parking" Or dirstyle.Name = "Tourist" Or
                                    dirstyle.Name = "GoodsVehicle" Or dirstyle.Name = "Pedestrian") Then
                                    'We do not have a defined size and cannot proceed
                                    Continue For
                                End If


                                ' The order is step, minimum, maximum, and the selection and
                                ' insert handlers read Sizes(0), Sizes(1) and Sizes(2) in exactly
                                ' that sense.
                                Dim sizes As New List(Of String)

                                sizes.Add(dirstyle.StepXHeight)
                                sizes.Add(dirstyle.MinXHeight)
                                sizes.Add(dirstyle.MaxXHeight)
                                ' The shape "Directional" is the marker that the selection, filter
                                ' and insert code test. Container holds the directional drawing's
                                ' path, so schedule filtering by BASE path never matches these
                                ' entries, and they are matched by style index instead.
                                Dim ainfo As New SignInfo (PartName,
                                                           SignName,
                                                           btr.Comments & " (" & dirstyle.Name & ")",
                                                           sizes, "sw", "Directional", FiRemoteBase.FullName, 1, Nothing,
                                                           btr.BlockScaling = BlockScaling.Uniform, dirstyle.Name)
                                FullPartsListing.Add(ainfo)
                            Next
                        End Using
                    Next
                End Using
            End Using
        End Using

        ' Starts with no filters; UpdateSelection True selects the first row, which fires the
        ' selection handler and fills the preview and size controls.
        UpdateListViewBox("All", "All", "", True)

    End Sub

    Private Sub ListViewBlocks_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles ListViewBlocks.SelectedIndexChanged
        ' Acts only on a single selection; when the list is cleared and the selection is lost, the
        ' controls keep their previous values.
        If ListViewBlocks.SelectedItems.Count = 1 Then

            PictureBoxBlockThumbNail.Image =
                GrabImageFromFolderBasedOnBlockName(ListViewBlocks.SelectedItems(0).Text, ImageList)
            ' Subitem 2 holds the FullPartsListing position as text, which is converted to an
            ' integer when used as an index.
            Dim index As String = ListViewBlocks.SelectedItems(0).SubItems(2).Text
            Dim sizes As List(Of String)
            Dim typ As String
            Dim TmpSignInfo As SignInfo = FullPartsListing(index)

            sizes = CType(TmpSignInfo.Sizes, List(Of String))
                typ = TmpSignInfo.Type
            ComboBoxSize.Tag = TmpSignInfo.InitialScale
            LabelDeclaredShape.Text = TmpSignInfo.Shape
            ' The selected sign is carried to ButtonInsert_Click through the button's Tag.
            ButtonInsert.Tag = TmpSignInfo
            ' Directional signs take a continuous size from the slider, and the other signs take
            ' one of their listed sizes. Free typing is enabled only for directional signs, though
            ' double-clicking LabelSize enables it for any sign.
            TrackBarSliderSize.Visible = (TmpSignInfo.Shape = "Directional")
            ComboBoxSize.Visible = Not TrackBarSliderSize.Visible
            TextBoxManual.Enabled = TrackBarSliderSize.Visible
            If ComboBoxSize.Visible Then
                ComboBoxSize.Items.Clear()
                ComboBoxSize.Items.AddRange(sizes.ToArray)
                ' Keeps the sign's initial scale if it is one of the listed sizes, and otherwise
                ' falls back to the first size; an empty size list would throw at Item(0).
                If ComboBoxSize.Items.Contains(CStr(TmpSignInfo.InitialScale)) Then
                    ComboBoxSize.Text = TmpSignInfo.InitialScale
                Else
                    ComboBoxSize.Text = sizes.Item(0)
                End If
                TextBoxManual.Text = ComboBoxSize.Text
            Else
                ' The slider holds only integers, so every value is doubled to allow half steps: a
                ' minimum of 50, a maximum of 100 and a step of 12.5 give Minimum 100, Maximum
                ' 200, SmallChange 25 and TickFrequency 100, and the text box shows 100/2 = 50.
                TrackBarSliderSize.Minimum = 2 * TmpSignInfo.Sizes(1)
                TrackBarSliderSize.Maximum = 2 * TmpSignInfo.Sizes(2)
                TrackBarSliderSize.SmallChange = 2 * TmpSignInfo.Sizes(0)
                TrackBarSliderSize.TickFrequency = 8 * TmpSignInfo.Sizes(0)
                TrackBarSliderSize.Value = TrackBarSliderSize.Minimum
                TextBoxManual.Text = TrackBarSliderSize.Value / 2
            End If

            ' A single size of 1 with an initial scale of 1 means the block is used exactly as
            ' drawn.
            If TmpSignInfo.InitialScale = 1.0 And sizes.Count = 1 _
            And CDbl(sizes(0)) = 1 Then
                LabelOrginalUnits.Text = "As Drawn"
                LabelSizedAs.Text = "One Fixed Size"
            ElseIf typ.ToLower = "mm" Or typ.ToLower = "xht" Then
                LabelOrginalUnits.Text = "Metre\Millimetre"
                If typ.ToLower = "mm" Then
                    LabelSizedAs.Text = "External Dimension"
                Else
                    LabelSizedAs.Text = "x-height (xht) in mm"
                End If
            ElseIf typ.ToLower = "sw" Then
                LabelOrginalUnits.Text = "Stoke Width (xht/4)"
                LabelSizedAs.Text = "x-height (xht) in mm"
            Else
                LabelOrginalUnits.Text = "Unknown"
                LabelSizedAs.Text = "x-height of text (xht)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Encodes the WPF bitmap as BMP into memory and decodes it as a GDI+ image; the stream is left
    ''' open because a GDI+ image made from a stream needs that stream for as long as the image
    ''' lives.
    ''' </summary>
    Private Function ImageSourcetoGDI(src As BitmapSource) As Drawing.Image
        Dim ImageStream As New MemoryStream()

        Dim bme As New BmpBitmapEncoder
        bme.Frames.Add(BitmapFrame.Create(src))
        bme.Save(ImageStream)
        ImageStream.Flush()

        Return Image.FromStream(ImageStream)
    End Function


    ''' <summary>
    ''' Renders a thumbnail of each matched block straight from the BASE drawings' side databases,
    ''' without inserting anything, and writes it as &lt;block name&gt;.bmp, replacing any existing
    ''' file.
    ''' </summary>
    Private Sub PreviewImagesFromBaseFiles(sender As Object, e As EventArgs)


        Dim di As New DirectoryInfo(BaseDirectory)
        Dim aryFi As FileInfo() = di.GetFiles("BASE*.dwg")

        For Each fi As FileInfo In aryFi
            Dim sign_rng As List(Of SignInfo) = GenerateDBTxt(Strings.Left(fi.FullName, Len(fi.FullName) - 3) & "txt")
            Using db As New Database(False, False)
                db.ReadDwgFile(fi.FullName, IO.FileShare.Read, True, "")
                Using tr As Transaction = db.TransactionManager.StartTransaction
                    Dim BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                    For Each objId In BT
                        Dim btr As BlockTableRecord = tr.GetObject(objId, OpenMode.ForRead)
                        Dim blockname As String = btr.Name
                        If Strings.Left(blockname, 1) = "*" Then
                            Continue For
                        End If
                        Dim aSignInfo As SignInfo = CompileData(sign_rng, btr)
                        If IsNothing(aSignInfo) Then
                            Continue For
                        End If
                        ' The returned WPF bitmap is converted with ImageSourcetoGDI so that it
                        ' can be saved as a file.
                        Dim newBitMap As BitmapSource =
                                CMLContentSearchPreviews.GetBlockTRThumbnail(btr)
                        Dim imageout As Image = ImageSourcetoGDI(newBitMap)
                        Dim filename As String = ImageLocation + "\" + blockname + ".bmp"
                        If File.Exists(filename) Then
                            File.Delete(filename)
                        End If
                        imageout.Save(filename)
                        imageout.Dispose()
                    Next
                End Using
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Validates the chosen size against the sign's specification, makes sure the text styles
    ''' exist, then hides the form while the user picks the insertion point.
    ''' </summary>
    Private Sub ButtonInsert_Click(sender As Object, e As EventArgs) Handles ButtonInsert.Click
        If IsNothing(ButtonInsert.Tag) Then
            MsgBox("Select a part number from the listview box")
            Exit Sub
        End If
        Dim selectedSign As SignInfo = ButtonInsert.Tag
        ' The text is converted to Double implicitly, so non-numeric text, such as the designer
        ' default "XXX", is refused first.
        If Not IsNumeric(TextBoxManual.Text) Then
            MsgBox("Enter the size as a number")
            Exit Sub
        End If
        ' Option Strict is off, so the already validated text converts to Double on assignment.
        Dim SignMaxSize As Double =
                TextBoxManual.Text
        ' Directional sizes are checked against the range Sizes(1) to Sizes(2). Other signs must
        ' match a listed size as text after converting through Double, so "600.0" becomes "600"
        ' and matches a listed "600". AndAlso shows the prompt only when the size is out of
        ' specification, and answering No cancels.
        If selectedSign.Shape = "Directional" Then
            'directional signs have pre build block each with a scale so we will need to work in out and add the scale
            If (SignMaxSize < selectedSign.Sizes(1) Or
                SignMaxSize > selectedSign.Sizes(2)) _
                        AndAlso MsgBox(
                    "The size chosen is outside specification. Are you sure you wish to use it?",
                    vbYesNo, "UKIE Warning") = vbNo _
            Then Exit Sub
        ElseIf Not CType(selectedSign.Sizes, List(Of String)).Contains(
        CType(SignMaxSize, String)) _
            AndAlso
            MsgBox("The size chosen is outside specification. Are you sure you wish to use it?",
                   vbYesNo, "UKIE Warning") = vbNo Then
            Exit Sub
        End If

        Dim doc As Document = Core.Application.DocumentManager.MdiActiveDocument
        Dim ED As Editor = doc.Editor
        ' Runs before insertion so that the text styles the inserted blocks may use already exist
        ' in the target drawing.
        CheckTransportStyles(doc)
        ' Hidden so that the drawing window can take the point pick; the form is shown again
        ' whether or not a point was chosen.
        Me.Hide()
        Dim pntOpt As PromptPointOptions = New PromptPointOptions("Choose an insertion point:")
        Dim pntRes As PromptPointResult = ED.GetPoint(pntOpt)
        ' The size goes through as the same string form that was checked against the list.
        If pntRes.Status = PromptStatus.OK Then InsertRemoteBlockIntoDrawing(doc, selectedSign, ED, pntRes.Value, CType(SignMaxSize, String), DirectionalStyles)
        Me.Show()
    End Sub

    ''' <summary>
    ''' Adds any of the three TRANSPORT text styles that are missing from the drawing. When all
    ''' three exist, the transaction is disposed without Commit and nothing changes. Any exception,
    ''' including a font that cannot be resolved, shows the font warning instead of propagating.
    ''' </summary>
    Private Sub CheckTransportStyles(CurrentDrawing As Document)
        Try
            Dim db As Database = CurrentDrawing.Database
                Using StyleCheck As Transaction = CurrentDrawing.Database.TransactionManager.StartTransaction
                    Using StyleTable As TextStyleTable = StyleCheck.GetObject(db.TextStyleTableId, OpenMode.ForRead)
                        ' "And" evaluates all three Has calls; the table is opened for write only
                        ' when at least one style is missing.
                        If Not (StyleTable.Has("TRANSPORTHEAVY") And
                                StyleTable.Has("TRANSPORTMEDIUM") And
                                StyleTable.Has("TRANSPORTMOTORWAY")) Then

                            ' Switches the table from read to write, as Add requires.
                            StyleTable.UpgradeOpen()
                            If Not StyleTable.Has("TRANSPORTHEAVY") Then
                                Dim TrafficStyle As TextStyleTableRecord = New TextStyleTableRecord()
                                TrafficStyle.Name = "TRANSPORTHEAVY"
                                ' The arguments are the typeface name, bold, italic, character set
                                ' and pitch-and-family; the named typeface must be installed for
                                ' the style to render as intended.
                                TrafficStyle.Font = New Autodesk.AutoCAD.GraphicsInterface.FontDescriptor("UKIE-TRANSPORT HEAVY",
                                    False,
                                    False,
                                    0,
                                    0)
                                ' Add puts the record in the table, and AddNewlyCreatedDBObject
                                ' hands it to the transaction, so the single Commit below saves
                                ' all added styles together.
                                StyleTable.Add(TrafficStyle)
                                StyleCheck.AddNewlyCreatedDBObject(TrafficStyle, True)
                            End If
                            If Not StyleTable.Has("TRANSPORTMEDIUM") Then
                                Dim TrafficStyle As TextStyleTableRecord = New TextStyleTableRecord()
                                TrafficStyle.Name = "TRANSPORTMEDIUM"
                                TrafficStyle.Font = New Autodesk.AutoCAD.GraphicsInterface.FontDescriptor("UKIE-TRANSPORT MEDIUM",
                                    False,
                                    False,
                                    0,
                                    0)
                                StyleTable.Add(TrafficStyle)
                                StyleCheck.AddNewlyCreatedDBObject(TrafficStyle, True)
                            End If

                            If Not StyleTable.Has("TRANSPORTMOTORWAY") Then
                                Dim TrafficStyle As TextStyleTableRecord = New TextStyleTableRecord()
                                TrafficStyle.Name = "TRANSPORTMOTORWAY"
                                TrafficStyle.Font = New Autodesk.AutoCAD.GraphicsInterface.FontDescriptor("UKIE-TRANSPORT MOTORWAY",
                                    False,
                                    False,
                                    0,
                                    0)
                                StyleTable.Add(TrafficStyle)
                                StyleCheck.AddNewlyCreatedDBObject(TrafficStyle, True)
                            End If
                            StyleCheck.Commit()
                        End If
                    End Using
                End Using
        Catch
            MsgBox(("Font Error!: UKIE specific windows fonts and\or AutoCAD text styles maybe missing?"),
                   vbExclamation,
                   "Font Error")
        End Try

    End Sub

    ''' <summary>
    ''' Re-runs the filter with the current schedule, shape and search text.
    ''' </summary>
    Private Sub ButtonFind_Click(sender As Object, e As EventArgs) Handles ButtonFind.Click
        UpdateListViewBox(ComboBoxSCHEDULES.Text, ComboBoxShape.Text, TextBoxFreeSearch.Text)
    End Sub

    ''' <summary>
    ''' Rebuilds the list view from FullPartsListing, keeping only signs that pass all three
    ''' filters. When UpdateSelection is True, it also restores the previous selection if that row
    ''' is still listed, or else selects the first row.
    ''' </summary>
    Private Sub UpdateListViewBox(Schedule As String, Shape As String, FreeSearch As String,
                                  Optional UpdateSelection As Boolean = True)
        ' Remembers the FullPartsListing position of the current selection, defaulting to 0, so
        ' that the same sign can be reselected after the rebuild.
        Dim PreviousID As Integer = 0
        If ListViewBlocks.Items.Count > 0 And ListViewBlocks.SelectedItems.Count > 0 Then
            PreviousID = ListViewBlocks.SelectedItems(0).SubItems(2).Text
        End If
        ListViewBlocks.Items.Clear()
        ComboBoxSCHEDULES.Enabled = True
        ComboBoxShape.Enabled = True
        Dim PartIDFound As Boolean = False

        For Each Sign In FullPartsListing
            Dim MatSched As Boolean = True
            Dim BasePartPath As String = Nothing
            ' A "UK-Sch12-" schedule selects directional entries by style index, while any other
            ' schedule compares the sign's Container path with the BASE file built from the
            ' schedule name.
            If Schedule <> "All" Then
                If Strings.Left(Schedule, 8).ToUpper = "UK-SCH12" And
                   Sign.Shape = "Directional" Then
                    ' For example, "UK-Sch12-Parking" gives "Parking".
                    Dim seldir = Mid(Schedule, 10) 'Take the rest of the string after the "UK-Sch12-" prefix
                    ' Reads the third character of a part id such as "DS3-C-D", so only a
                    ' single-digit style index can match; a style name that is not found makes
                    ' FindIndex return -1, and the lookup then throws.
                    Dim dirindex As Double =
                            CDbl(Mid(CType(Sign.PartId, String), 3, 1))
                    MatSched = (dirindex = DirectionalStyles _
                        (DirectionalStyles.FindIndex(Function(item)
                                                         Return (item.Name = seldir)
                                                     End Function)) _
                      .Index) ' We select the base file on shape, unless direction is selected when we need to over-ride it
                Else
                    ' For example, the schedule "ABC" gives the path BaseDirectory +
                    ' "\BASE-ABC.DWG". Both sides are upper-cased, so differences in letter case
                    ' do not matter, and directional entries, whose Container is the directional
                    ' file, never match here.
                    BasePartPath = BaseDirectory.ToUpper + ("\BASE-" + Schedule + ".DWG").ToUpper
                    MatSched = Sign.Container.toUpper = BasePartPath
                End If
            End If
            Dim MatShape As Boolean = True
            If Shape <> "All" Then
                ' For directional entries, "Variable Plate" means a part id containing "-G-"; for
                ' any other pairing, the shape names are compared without regard to case.
                If Sign.Shape = "Directional" And
                   Shape = "Variable Plate" Then
                    MatShape = Sign.PartId.ToString.Contains(("-G-"))
                Else
                    MatShape = (Sign.Shape.toupper() = Shape.ToUpper)
                End If
            End If
            Dim MatFree As Boolean = True
            ' An empty search matches everything; otherwise the text may appear anywhere in the
            ' description or the part id, in any case.
            If FreeSearch <> "" Then
                MatFree = (Sign.Description.ToUpper.Contains(FreeSearch.ToUpper) Or
                           Sign.PartId().toupper.contains(FreeSearch.ToUpper))
            End If
            If MatSched And MatShape And MatFree Then
                Dim lvi As New ListViewItem
                ' IndexOf returns the first equal item's position, which becomes the key the
                ' selection handler reads back.
                Dim index = FullPartsListing.IndexOf(Sign)
                lvi.Text = Sign.PartId
                lvi.SubItems.Add(Sign.Description)
                lvi.SubItems.Add(CType(index, String))
                ListViewBlocks.Items.Add(lvi)
                If index = PreviousID Then PartIDFound = True
            End If
        Next
        ' Typing in the search box passes False, so the list view does not take focus and typing
        ' can continue; the Insert button's state is also left as it was.
        If UpdateSelection Then
            If ListViewBlocks.Items.Count > 0 Then
                ButtonInsert.Enabled = True
                If PartIDFound Then
                    For Each item As ListViewItem In ListViewBlocks.Items
                        If item.SubItems(2).Text = PreviousID Then
                            item.Selected = True
                            Exit For
                        End If
                    Next
                Else
                    ' Selecting a row fires the selection handler, which refreshes the preview,
                    ' the size controls and ButtonInsert.Tag.
                    ListViewBlocks.Items(0).Selected = True
                End If
                ListViewBlocks.Select()
            Else
                ' With no rows left, Insert is disabled, but Tag still holds the last selected
                ' sign.
                ButtonInsert.Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Re-filters whenever the schedule changes.
    ''' </summary>
    Private Sub ComboBoxSCHEDULES_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles ComboBoxSCHEDULES.SelectedIndexChanged
        UpdateListViewBox(ComboBoxSCHEDULES.Text, ComboBoxShape.Text, TextBoxFreeSearch.Text)
    End Sub

    ''' <summary>
    ''' Re-filters whenever the shape changes.
    ''' </summary>
    Private Sub ComboBoxShape_SelectedIndexChanged(sender As Object, e As EventArgs _
                                                   ) Handles ComboBoxShape.SelectedIndexChanged
        UpdateListViewBox(ComboBoxSCHEDULES.Text, ComboBoxShape.Text, TextBoxFreeSearch.Text)
    End Sub

    ''' <summary>
    ''' Re-filters on every keystroke without moving focus or the selection.
    ''' </summary>
    Private Sub TextBoxFreeSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFreeSearch.TextChanged
        UpdateListViewBox(ComboBoxSCHEDULES.Text, ComboBoxShape.Text, TextBoxFreeSearch.Text, False)
    End Sub

    ''' <summary>
    ''' Re-filters with the current schedule, shape and search text.
    ''' </summary>
    Private Sub ComboBoxDirectional_SelectedIndexChanged(sender As Object, e As EventArgs)


        UpdateListViewBox(ComboBoxSCHEDULES.Text, ComboBoxShape.Text, TextBoxFreeSearch.Text)
    End Sub

    ''' <summary>
    ''' Halves the slider's doubled integer back to the real size, for example 125 gives 62.5.
    ''' </summary>
    Private Sub TrackBarSliderSize_Scroll(sender As Object, e As EventArgs) Handles TrackBarSliderSize.Scroll
        TextBoxManual.Text = TrackBarSliderSize.Value / 2
    End Sub

    ''' <summary>
    ''' Copies the chosen size into TextBoxManual, the only place ButtonInsert_Click reads the size
    ''' from.
    ''' </summary>
    Private Sub ComboBoxSize_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles ComboBoxSize.SelectedIndexChanged
        TextBoxManual.Text = ComboBoxSize.Text
    End Sub

    ''' <summary>
    ''' First inserts every catalogue entry into the active drawing at size "1", spaced 0.1 apart
    ''' along X, so that each block definition exists there. It then renders a thumbnail of each
    ''' definition whose name equals a part id. This modifies the active drawing.
    ''' </summary>
    Private Sub ButtonPreviewImages_Click(sender As Object, e As EventArgs) Handles ButtonPreviewImages.Click
        MsgBox("This may take a while")


        Me.Hide()

        Dim doc As Document = Core.Application.DocumentManager.MdiActiveDocument
        Dim ED As Editor = doc.Editor
        Dim x As Double = 0
        For Each partInfo As SignInfo In FullPartsListing
            InsertRemoteBlockIntoDrawing(doc, partInfo, ED, New Autodesk.AutoCAD.Geometry.Point3d(x, 0, 0), CStr(1), DirectionalStyles)
            x += 0.1
            ' Repaints and pumps window messages during the long loop, so the screen and form keep
            ' responding.
            Core.Application.UpdateScreen

            System.Windows.Forms.Application.DoEvents
        Next
        MsgBox("Inserted all blocks. will now created images")
        Using tr As Transaction = doc.TransactionManager.StartTransaction()
            Dim db As Database = doc.Database
                Using BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                    For Each objId In BT
                        Using btr As BlockTableRecord = tr.GetObject(objId, OpenMode.ForRead)
                            Dim BlkName = btr.Name
                            If Strings.Left(BlkName, 1) = "*" Then Continue For
                            For Each partInfo As SignInfo In FullPartsListing
                                ' Only definitions named exactly like a part id get a bitmap;
                                ' other blocks in the drawing are passed over.
                                If BlkName = partInfo.PartId Then
                                    Dim newBitMap As BitmapSource =
                                    CMLContentSearchPreviews.GetBlockTRThumbnail(btr)
                                    Dim imageout As Image = ImageSourcetoGDI(newBitMap)
                                    Dim filename As String = ImageLocation & "\" & BlkName & ".bmp"
                                    If File.Exists(filename) Then
                                        File.Delete(filename)
                                    End If
                                    imageout.Save(filename)
                                    imageout.Dispose()
                                End If
                            Next
                        End Using
                    Next
                End Using
        End Using
        Me.Show()
    End Sub


    Private Sub TextBoxManual_TextChanged(sender As Object, e As EventArgs) Handles TextBoxManual.TextChanged

    End Sub

    ''' <summary>
    ''' Allows a size to be typed for a fixed-size sign; a size that is not listed still needs
    ''' confirmation at insert.
    ''' </summary>
    Private Sub LabelSize_DoubleClick(sender As Object, e As EventArgs) Handles LabelSize.DoubleClick
        TextBoxManual.Enabled = True
    End Sub

    ''' <summary>
    ''' Lets the user add the text styles to the active drawing without inserting a sign.
    ''' </summary>
    Private Sub ButtonAddTextStyles_Click(sender As Object, e As EventArgs) Handles ButtonAddTextStyles.Click
        CheckTransportStyles(Core.Application.DocumentManager.MdiActiveDocument)
    End Sub

End Class
