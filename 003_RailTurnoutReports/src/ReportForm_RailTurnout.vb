' Shows a modal Civil 3D dialog that builds an HTML setting-out report for rail turnouts and
' converts it to the chosen output file. On load it reads every turnout once. It fills the turnout
' combo and pools the critical point names, with their type codes, into a checkable list. Choosing
' a turnout fills its main and diverted alignments and their profiles, and keeps those drawing
' objects in control Tags. The Add button copies the current choice into a six-cell row of the
' process list, carrying the objects in the cells' Tags. Creating the report walks the rows in one
' transaction and reopens each tagged object through Reopened. For each ticked critical point it
' writes the coordinates, stations and profile elevations, with labels passed through Translate
' and a comma-separated language resource.
Imports Autodesk
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil.DatabaseServices
Imports System.IO
Public Class ReportForm_RailTurnout
    Public Sub New()
        'This call is required by the designer.
        Call InitializeComponent()
    End Sub
    ''' <summary>
    ''' Runs this report
    ''' </summary>
    Public Shared Sub Run()
        ' The dialog opens only when CanOpen finds at least one turnout, because the load code
        ' selects index 0 of the turnout combo, which would throw on an empty list; otherwise a
        ' message box shows and nothing opens.
        If CanOpen() Then
            ' ShowModalDialog shows the form modally over the AutoCAD window, so Run returns only
            ' after the dialog closes.
            Autodesk.AutoCAD.ApplicationServices.Application.ShowModalDialog(New RailTurnoutReports.ReportForm_RailTurnout)
        Else
            MsgBox("There are no 'Turnouts' in this drawing!", MsgBoxStyle.Critical, "Unable to Run")
        End If
    End Sub

    ''' <summary>
    ''' Determines if this report can be opened
    ''' </summary>
    Public Shared Function CanOpen() As Boolean
        ' The database is read from the active document on each call, so the answer follows
        ' whichever drawing is current when Run is invoked.
        Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

        ' Does a quick check of whether there are any Turnouts in the drawing
        Dim result As Boolean = True
        If Turnout.GetAllTurnoutIds(db).Count < 1 Then
            result = False
        End If
        Return result
    End Function

#Region "Properties"

    ' Settings
    Dim ctlSavePath As CtrlSaveReportFile

    ' ProgressBar
    Dim ctlProgressBar As CtrlProgressBar

#End Region


#Region "Form Events"

    ''' <summary>
    ''' Initializes the form
    ''' </summary>
    Private Sub ReportForm_RailTurnout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

            ' Settings Groupbox
            ctlSavePath = New CtrlSaveReportFile(TextBox_SaveReport, Button_Save)

            ' Initialise ProgressBar
            ctlProgressBar = New CtrlProgressBar
            ' The progress controls are handed to the helper here so that
            ' Button_CreateReport_Click can later drive ProgressBegin, PerformStep and
            ' ProgressEnd.
            ctlProgressBar.Initialize(ProgressBar_Creating, GroupBox_Progress)

            ' Initialise combo and list controls
            Dim ptSequence As New Dictionary(Of String, Integer)

            'Get all the turnouts in the database
            Dim idsAl As ObjectIdCollection = Autodesk.Civil.DatabaseServices.Turnout.GetAllTurnoutIds(db)

            Dim tr As Transaction
            Dim id As ObjectId
            Dim Turnout As Turnout

            ' Load languages
            For Each language In GetLanguages(My.Resources.LanguageResources.translations)
                ' The languages come from the first line of the translations resource. Index 0 is
                ' selected at once, so Translate has a language before any label is rendered.
                ComboBoxLingo.Items.Add(language)
            Next
            ComboBoxLingo.SelectedIndex = 0
            ' One transaction covers the reading of every turnout. The objects read here only
            ' supply names and critical points and are not kept.
            tr = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
            Using tr
                For Each id In idsAl
                    Turnout = TryCast(tr.GetObject(id, OpenMode.ForRead), Turnout)

                    ' The combo entries and the TurnoutListings keys are the same names, which is
                    ' how later handlers map a selection back to its ObjectId.
                    ComboBoxTurnouts.Items.Add(Turnout.Name)
                    ' Dictionary.Add throws on a name already present, so a second turnout with
                    ' the same name ends the loading at the Catch, with the later turnouts, the
                    ' critical list and the sort left unfilled.
                    TurnoutListings.Add(Turnout.Name, Turnout.ObjectId)
                    'Get the critical points for the given turnout so we can find what is in it
                    Dim points = Turnout.GetCriticalPoints("default")
                    'Add the critical points to the dictionary (ptSequence)
                    For Each ptcName In points
                        ' The first turnout that names a critical point fixes its type code. The
                        ' same name in later turnouts is skipped, so each name appears once across
                        ' all turnouts.
                        If Not ptSequence.ContainsKey(ptcName) Then
                            ptSequence.Add(ptcName, Turnout.GetCriticalPointType("default", ptcName))
                        End If
                    Next

                Next
            End Using

            ' Selecting the first turnout raises SelectedValueChanged, which fills the alignment
            ' boxes and profile combos. This has to come after TurnoutListings is filled, because
            ' that handler looks the name up there.
            ComboBoxTurnouts.SelectedIndex = 0

            For Each kvp As KeyValuePair(Of String, Integer) In ptSequence
                ' Trim long names for display, full name added as a tool-tip
                Dim sDisp As String = Trim(Strings.Left(kvp.Key, 25))
                ' Find, end add criticals to list
                Dim lvItem As New System.Windows.Forms.ListViewItem(sDisp)
                ' A 30-character name gives a 25-character sDisp that differs from the key, so the
                ' shown text becomes its first 22 characters plus '...', again 25 in all. The full
                ' name stays in ToolTipText, which AppendReport uses for its lookups.
                If sDisp <> kvp.Key Then
                    lvItem = New System.Windows.Forms.ListViewItem(Strings.Left(sDisp, 22) & "...") 'add elipsis to truncated names
                End If
                ' The Tag keeps the type code for the sort below. Points with code 0 start
                ' unticked and all others start ticked.
                lvItem.Tag = kvp.Value
                lvItem.ToolTipText = kvp.Key
                lvItem.Checked = IIf(kvp.Value = 0, False, True)
                ListViewCriticals.Items.Add(lvItem)
            Next

            ' Sort list view items
            For i As Integer = 0 To ListViewCriticals.Items.Count - 2
                For i2 As Integer = 0 To ListViewCriticals.Items.Count - 2 - i
                    If CInt(ListViewCriticals.Items(i2).Tag) > CInt(ListViewCriticals.Items(i2 + 1).Tag) And CInt(ListViewCriticals.Items(i2 + 1).Tag) <> 0 Then
                        Dim litem As ListViewItem = ListViewCriticals.Items(i2).Clone
                        ListViewCriticals.Items(i2) = ListViewCriticals.Items(i2 + 1).Clone
                        ListViewCriticals.Items(i2 + 1) = litem
                    End If
                Next
            Next

        Catch
            MsgBox("Error during form load", MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs) Handles ButtonAdd.Click
        Try

            ' Add turnout to list
            Dim lvToProcessItems(5) As String

            ' The six cells hold, in order, the turnout name, turnout model, main alignment, main
            ' profile, diverted alignment and diverted profile. AppendReport reads them by these
            ' positions.
            lvToProcessItems(0) = ComboBoxTurnouts.Text


            ' The lookup is keyed by SelectedItem rather than by the text. With nothing selected,
            ' ToString throws and the Catch shows the message.
            Dim TurnoutId As ObjectId = TurnoutListings(ComboBoxTurnouts.SelectedItem.ToString)
            Dim tr As Transaction
            Dim Turnout As Turnout

            ' This transaction exists only to read the model name.
            tr = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
            Using tr
                Turnout = TryCast(tr.GetObject(TurnoutId, OpenMode.ForRead), Turnout)

                lvToProcessItems(1) = Turnout.TurnoutModelName

            End Using

            lvToProcessItems(2) = [TextBoxMainLine].Text  'mainline
            lvToProcessItems(3) = ComboBoxMainLineProfile.Text  'mainline profile
            lvToProcessItems(4) = [TextBoxDiverted].Text  'DivertedAlignment
            lvToProcessItems(5) = ComboBoxDivertedProfile.Text  'DivertedProfile
            Dim lvToProcessItem As New ListViewItem(lvToProcessItems)
            ' These Tags copy the drawing objects that the selection handlers stored. Those
            ' objects were read in transactions that have since ended, so AppendReport reopens
            ' them. The model cell has no object.
            lvToProcessItem.SubItems(0).Tag = ComboBoxTurnouts.Tag 'turnouts
            lvToProcessItem.SubItems(1).Tag = Nothing 'turnouts model
            lvToProcessItem.SubItems(2).Tag = TextBoxMainLine.Tag 'mainlinealignment
            lvToProcessItem.SubItems(3).Tag = ComboBoxMainLineProfile.Tag  'mainline profile
            lvToProcessItem.SubItems(4).Tag = TextBoxDiverted.Tag  'DivertedAlignment
            lvToProcessItem.SubItems(5).Tag = ComboBoxDivertedProfile.Tag  'DivertedProfile


            ' Check if item already in list
            Dim bAdd As Boolean = True
            ' A row counts as a duplicate only when all six texts equal the string array kept in
            ' its Tag. The same turnout with a different profile is therefore added as a new row.
            If ListViewToProcess.Items.Count > 0 Then
                For Each lvItm As ListViewItem In ListViewToProcess.Items
                    ' Compare every cell with every cell
                    Dim bMatchA As Boolean = True
                    For i As Integer = 0 To 5
                        If Not (lvToProcessItems(i) = lvItm.Tag(i)) Then
                            bMatchA = False
                        End If
                    Next
                    ' Already in list if all items match
                    If bMatchA Then
                        bAdd = False
                    End If
                Next
            End If

            If bAdd Then
                Dim lvi As ListViewItem = ListViewToProcess.Items.Add(lvToProcessItem)
                ' The string array is kept in the row Tag for the duplicate check of later
                ' additions.
                lvi.Tag = lvToProcessItems
            End If

        Catch ex As System.Exception
            MsgBox("Error adding turnout to list: " & ex.Message(), MsgBoxStyle.Critical, "Error")
        End Try
    End Sub
#End Region


#Region "Write Sections to HTML"

    ''' <summary>
    ''' Write Section details.
    ''' </summary>
    ''' <param name="ReportingItem"></param>
    ''' <param name="oHtmlWriter"></param>
    ''' <remarks></remarks>
    Private Sub AppendReport(ByVal ReportingItem As ListViewItem, ByVal oHtmlWriter As ReportWriter)

        ' Or evaluates both sides. If either is Nothing, nothing is written for this row.
        If ReportingItem Is Nothing Or oHtmlWriter Is Nothing Then Exit Sub

        ' SubItems(0).Tag holds the Turnout object stored by ButtonAdd. Cells 2 to 5 hold the
        ' alignments and profiles in the same layout. Each is opened again in the report's
        ' transaction.
        Dim Turnout As Turnout = TryCast(Reopened(ReportingItem.SubItems(0).Tag), Turnout)


        ' Each turnout section opens with a rule. Small borderless tables follow for the header,
        ' turnout, main line and diverted line, and then comes the bordered critical point table.
        oHtmlWriter.RenderHr()

        'Draw the header table
        oHtmlWriter.TableBegin("0", "100%")

        oHtmlWriter.TrBegin()
        oHtmlWriter.RenderTd(Translate("Turnout Information") & ": ", True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.TrEnd()

        oHtmlWriter.TrBegin()
        ' The name from cell 0 is shown with the catalog name from the reopened turnout and the
        ' model name stored in cell 1, for example 'T1 (Cat:Model)'.
        oHtmlWriter.RenderTd(ReportingItem.SubItems(0).Text & " (" & Turnout.CatalogName & ":" & ReportingItem.SubItems(1).Text & ")", False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.TrEnd()


        oHtmlWriter.TableEnd()

        'Draw the Parameters Table

        oHtmlWriter.TableBegin("0", "100%")


        oHtmlWriter.TrBegin()
        oHtmlWriter.RenderTd(Translate("Turnout Details") & ": ", True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)

        oHtmlWriter.TrEnd()
        oHtmlWriter.TrBegin()
        ' Side and direction are printed as their enum names through ToString, so they are not
        ' translated.
        oHtmlWriter.RenderTd(Translate("Side") & ": <font color = 'blue'>" & Turnout.TurnoutSide.ToString() & "</font>  " & Translate("Direction") & ":  <font color = 'blue'>" & Turnout.TurnoutDirection.ToString() & "</font>", False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.TrEnd()
        oHtmlWriter.TableEnd()

        oHtmlWriter.TableBegin("0", "100%")
        oHtmlWriter.TrBegin()
        oHtmlWriter.RenderTd(Translate("MainLine Details") & ": ", True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)

        oHtmlWriter.TrEnd()
        oHtmlWriter.TrBegin()
        oHtmlWriter.RenderTd(Translate("Alignment") & ": <font color = 'blue'>" & ReportingItem.SubItems(2).Text & "</font>  " & Translate("Profile") & ":  <font color = 'blue'>" & ReportingItem.SubItems(3).Text & "</font>", False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.TrEnd()
        oHtmlWriter.TableEnd()

        oHtmlWriter.TableBegin("0", "100%")
        oHtmlWriter.TrBegin()
        oHtmlWriter.RenderTd(Translate("Diverted Details") & ":", True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)

        oHtmlWriter.TrEnd()
        oHtmlWriter.TrBegin()
        oHtmlWriter.RenderTd(Translate("Alignment") & ": <font color = 'blue'>" & ReportingItem.SubItems(4).Text & "</font>  " & Translate("Profile") & ":  <font color = 'blue'>" & ReportingItem.SubItems(5).Text & "</font>", False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.TrEnd()
        oHtmlWriter.TableEnd()

        ' Write Critical Point details for each alignment
        oHtmlWriter.RenderBr()
        ' The points table has a border and five columns: name, easting, northing, and main and
        ' diverted station with elevation.
        oHtmlWriter.TableBegin("1", "100%")
        oHtmlWriter.TrBegin()
        oHtmlWriter.RenderTd(Translate("Point"), True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.RenderTd(Translate("Easting"), True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.RenderTd(Translate("Northing"), True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.RenderTd(Translate("Mainline") & " " & Translate("Station") & " (" & Translate("Elevation") & ")", True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.RenderTd(Translate("Diverted") & " " & Translate("Station") & " (" & Translate("Elevation") & ")", True, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
        oHtmlWriter.TrEnd()

        ' A missing Tolerance parameter, or a value TryParse cannot read, leaves dTolerance at 0.
        ' The tests below treat 0 as no limit.
        Dim aAllParameters As String() = Turnout.GetCustomParameters()
        Dim dTolerance As Double = 0.0
        If aAllParameters.Contains("Tolerance") Then
            Double.TryParse(Turnout.GetCustomParameterValue("Tolerance").ToString(), dTolerance)
        End If

        'Draw the critical points table rows.  Use the ListViewCriticals
        For Each ptlsv As System.Windows.Forms.ListViewItem In ListViewCriticals.CheckedItems
            ' The rows follow the order and ticks of ListViewCriticals, which is shared by every
            ' turnout. A ticked name that this turnout lacks in its default set is skipped, since
            ' the list pools names from all turnouts. ToolTipText is used because the display text
            ' may be cut.
            If Turnout.GetCriticalPoints("default").Contains(ptlsv.ToolTipText) Then

                Dim dCurrStation, dCurrOffset As Double
                ' Both stations start as NaN, so a failed or out-of-tolerance projection leads to
                ' no elevation lookup below.
                Dim dMainStation As Double = Double.NaN
                Dim dDivStation As Double = Double.NaN
                dCurrStation = Double.NaN
                dCurrOffset = Double.NaN
                oHtmlWriter.TrBegin()
                oHtmlWriter.RenderTd(ptlsv.ToolTipText, False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim ptLocation As Autodesk.AutoCAD.Geometry.Point2d = Turnout.GetCriticalPointLocation("default", ptlsv.ToolTipText)
                oHtmlWriter.RenderTd(FormatCoordSettings(ptLocation.X), False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)
                oHtmlWriter.RenderTd(FormatCoordSettings(ptLocation.Y), False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim oMainAlign As Alignment = TryCast(Reopened(ReportingItem.SubItems(2).Tag), Alignment)
                Dim sStation As String = "---"
                Dim bOffsetError As Boolean = False
                Try
                    ' With a tolerance of 0.05, an offset of 0.03 gives the station string, while
                    ' an offset of 0.2 sets bOffsetError and keeps '---'. A throw falls to the
                    ' empty Catch with '---' and bOffsetError still False.
                    oMainAlign.StationOffset(ptLocation.X, ptLocation.Y, dCurrStation, dCurrOffset)
                    If Math.Abs(dCurrOffset) <= dTolerance Or dTolerance = 0 Then
                        sStation = oMainAlign.GetStationStringWithEquations(dCurrStation)
                        dMainStation = dCurrStation
                    Else
                        bOffsetError = True
                        sStation = "---"
                    End If

                Catch
                End Try

                Dim oDivAlign As Alignment = TryCast(Reopened(ReportingItem.SubItems(4).Tag), Alignment)
                Dim sDivStation As String = "---"

                Try
                    ' This call overwrites dCurrStation and dCurrOffset. The red 'Tolerance
                    ' exceeded' text appears only when both the main and the diverted offsets
                    ' exceed the tolerance; a diverted miss alone keeps '---'.
                    oDivAlign.StationOffset(ptLocation.X, ptLocation.Y, dCurrStation, dCurrOffset)
                    If Math.Abs(dCurrOffset) <= dTolerance Or dTolerance = 0 Then
                        sDivStation = oDivAlign.GetStationStringWithEquations(dCurrStation)
                        dDivStation = dCurrStation
                    Else
                        If bOffsetError = True Then
                            sDivStation = "<font color = 'red'>" & Translate("Tolerance exceeded") & "</font>"
                        End If


                    End If
                Catch
                End Try

                'Write the Station and elevation
                Dim ElevationPartOfMainStr As String = " ( - )"
                ' The suffix ' ( - )' stays when a station was found and the profile is 'None'. A
                ' '---' station drops the suffix. A station together with a named profile replaces
                ' it with the profile elevation at that station.
                If sStation = "---" Then
                    ElevationPartOfMainStr = ""
                End If
                If Not (Double.IsNaN(dMainStation)) And ReportingItem.SubItems(3).Text <> "None" Then
                    Dim profSec As Profile = TryCast(Reopened(ReportingItem.SubItems(3).Tag), Profile)
                    ElevationPartOfMainStr = " (" & FormatElevSettings(profSec.ElevationAt(dMainStation)) & ")"
                End If
                oHtmlWriter.RenderTd(sStation & ElevationPartOfMainStr, False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)

                ' The same rule applies to the diverted column. After 'Tolerance exceeded' the
                ' station is still NaN, so ' ( - )' follows the red text.
                Dim ElevationPartOfDivStr As String = " ( - )"
                If sDivStation = "---" Then
                    ElevationPartOfDivStr = ""
                End If
                If Not (Double.IsNaN(dDivStation)) And ReportingItem.SubItems(5).Text <> "None" Then
                    Dim profSec As Profile = TryCast(Reopened(ReportingItem.SubItems(5).Tag), Profile)
                    ElevationPartOfDivStr = " (" & FormatElevSettings(profSec.ElevationAt(dDivStation)) & ")"
                End If
                oHtmlWriter.RenderTd(sDivStation & ElevationPartOfDivStr, False, "left", Nothing, Nothing, Nothing, Nothing, Nothing)


                oHtmlWriter.TrEnd()
            End If
        Next
        oHtmlWriter.TableEnd()
        oHtmlWriter.RenderBr()


    End Sub

    ''' <summary>
    ''' Opens a drawing object kept in a Tag again in the running transaction, since the one that
    ''' read it has ended. Nothing stays Nothing.
    ''' </summary>
    Private Function Reopened(Tagged As DBObject) As DBObject
        If Tagged Is Nothing Then Return Nothing
        ' ObjectId.GetObject opens through the database's top transaction, so each caller wraps
        ' its calls in a started transaction. WriteHtmlReport does this around AppendReport, and
        ' the profile handlers do it around their lookups.
        Return Tagged.ObjectId.GetObject(OpenMode.ForRead)
    End Function
#End Region


#Region "Form Settings"

    Private Sub Button_Help_Click(sender As Object, e As EventArgs) Handles Button_Help.Click
        openHelp()
    End Sub
    Private Sub ReportForm_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        openHelp()
    End Sub

    Private Sub Button_Done_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Done.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Validates the report inputs and creates the report
    ''' </summary>
    Private Sub Button_CreateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_CreateReport.Click


        ' Validate that at least one critical point has been ticked
        If ListViewCriticals.CheckedItems.Count = 0 Then
            ' Both checks return before the progress bar is shown and before any temporary path is
            ' taken.
            ReportUtilities.ACADMsgBox("Please tick at least one critical point", Nothing)
            Exit Sub
        End If

        ' Validate that at least one turnout has been added
        If ListViewToProcess.Items.Count = 0 Then
            ReportUtilities.ACADMsgBox("Please add at least one turnout by clicking the '+' button", Nothing)
            Exit Sub
        End If

        ' Show the progressbar and get the maximum number of steps required
        ctlProgressBar.ProgressBegin(ListViewToProcess.Items.Count)

        ' Gets a file for the Html report
        Dim sHtmlFile As String = ReportConverter.GetRandomTempHtmlPath

        ' Creates an HTML report in a temporary file
        WriteHtmlReport(sHtmlFile)

        ' Converts the HTML to the final report (to a Word Doc, etc)
        ReportConverter.GenerateReportFileFromHTML(sHtmlFile, ctlSavePath.SavePath, ctlSavePath.ReportFileType)

        ' Hide the progressbar
        ctlProgressBar.ProgressEnd()

        ' Open the saved report
        ReportUtilities.OpenFileByDefaultBrowser(ctlSavePath.SavePath)

    End Sub

    ''' <summary>
    ''' Write Sections information
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <remarks></remarks>
    Private Sub WriteHtmlReport(ByVal fileName As String)

        ' Creates an empty report
        Dim oHtmlWriter As New ReportWriter(fileName)

        ' Initialise the report
        oHtmlWriter.HtmlBegin()
        ' The report title is written both as the page header and as the centred H1, and it is not
        ' passed through Translate.
        oHtmlWriter.RenderHeader("Detailed Geometry - Rail Turnout Setting Out Report")
        oHtmlWriter.BodyBegin()

        ' Write report name
        oHtmlWriter.RenderH("Detailed Geometry - Rail Turnout Setting Out Report", 1, "center")

        ' Write working folder
        oHtmlWriter.RenderUserSetting()

        ' Write date
        oHtmlWriter.RenderDateInfo()

        ' Iterate through all turnouts & write the report details, in one transaction that
        ' the drawing objects are read in
        Using tr As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
            ' Rows are reported in list order, which the move buttons can change. One PerformStep
            ' per row matches the count passed to ProgressBegin.
            For Each lviSec As System.Windows.Forms.ListViewItem In ListViewToProcess.Items
                AppendReport(lviSec, oHtmlWriter)
                ctlProgressBar.PerformStep()
            Next
        End Using

        oHtmlWriter.BodyEnd()
        oHtmlWriter.HtmlEnd()
    End Sub


    ''' <summary>
    ''' Gets the default increment to use depending on the Distance Unit chosen in AutoCAD Civil 3D
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetDefaultIncrement() As Decimal

        ' The default increment depends on the Distance Type.
        Dim aeccDistanceType As AECC.Interop.Land.AeccCoordinateUnitType = CType(1, AECC.Interop.Land.AeccCoordinateUnitType)
        Try
            ' If the ambient distance unit cannot be read, enum value 1 from above remains. Only
            ' value 3 returns 50; every other value returns 20.
            aeccDistanceType = ReportApplication.AeccXDatabase.Settings.DrawingSettings.AmbientSettings.DistanceSettings.Unit.Value
        Catch ex As Exception
            ' Use default value
        End Try

        If aeccDistanceType = CType(3, AECC.Interop.Land.AeccCoordinateUnitType) Then
            Return 50
        End If

        Return 20

    End Function


    Private Sub openHelp()
    End Sub

#End Region

    Private Sub ComboBoxTurnouts_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBoxTurnouts.SelectedValueChanged

        Try
            Dim TurnoutId As ObjectId = TurnoutListings(ComboBoxTurnouts.SelectedItem.ToString)
            ' Both profile combos are rebuilt with 'None' first and their Tags cleared, so a
            ' profile chosen for an earlier turnout does not carry over.
            ComboBoxMainLineProfile.Items.Clear()
            ComboBoxMainLineProfile.Items.Add("None")
            ComboBoxMainLineProfile.Tag = Nothing
            ComboBoxDivertedProfile.Items.Clear()
            ComboBoxDivertedProfile.Items.Add("None")
            ComboBoxDivertedProfile.Tag = Nothing
            Dim tr As Transaction
            Dim Turnout As Turnout

            ' The turnout and both alignments are stored in control Tags for ButtonAdd. They
            ' outlive this transaction and are reopened wherever they are read again.
            tr = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
            Using tr
                Turnout = TryCast(tr.GetObject(TurnoutId, OpenMode.ForRead), Turnout)
                ComboBoxTurnouts.Tag = Turnout
                Dim mainalignmentId As ObjectId = Turnout.MainAlignmentId
                ' The diverted alignment comes from the "default" set, the same set name used for
                ' the critical points.
                Dim DivertedAlignmentId As ObjectId = Turnout.GetDivertedAlignmentId("default")

                Dim mainalignment As Alignment = TryCast(tr.GetObject(mainalignmentId, OpenMode.ForRead), Alignment)
                TextBoxMainLine.Tag = mainalignment
                TextBoxMainLine.Text = mainalignment.Name


                'Populate mainalignment profile view option with the alignment profiles
                Dim profIds As ObjectIdCollection = mainalignment.GetProfileIds
                If (profIds.Count > 0) Then
                    For Each profid As ObjectId In profIds
                        'Get the profile
                        Dim prof As Profile = TryCast(tr.GetObject(profid, OpenMode.ForRead), Profile)
                        ComboBoxMainLineProfile.Items.Add(prof.Name)

                    Next
                End If
                ' Selecting the last entry picks the alignment's last profile, or 'None' when it
                ' has no profiles. The index change runs
                ' ComboBoxMainLineProfile_SelectedIndexChanged, which needs TextBoxMainLine.Tag to
                ' be set above.
                ComboBoxMainLineProfile.SelectedIndex = ComboBoxMainLineProfile.Items.Count - 1


                Dim DivAlignment As Alignment = TryCast(tr.GetObject(DivertedAlignmentId, OpenMode.ForRead), Alignment)
                TextBoxDiverted.Tag = DivAlignment
                TextBoxDiverted.Text = DivAlignment.Name


                Dim diProfilesIds As ObjectIdCollection = DivAlignment.GetProfileIds
                'Populate Divertedalignment profile view option with the alignment profiles
                If (diProfilesIds.Count > 0) Then
                    For Each profid As ObjectId In diProfilesIds
                        'Get the profile
                        Dim Prof As Profile = TryCast(tr.GetObject(profid, OpenMode.ForRead), Profile)
                        ComboBoxDivertedProfile.Items.Add(Prof.Name)
                    Next
                End If
                ' This follows the main line: TextBoxDiverted.Tag must already be set when the
                ' index change runs its handler.
                ComboBoxDivertedProfile.SelectedIndex = ComboBoxDivertedProfile.Items.Count - 1

            End Using


        Catch
            MsgBox("Error selecting turnout", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub ButtonMoveUp_Click(sender As Object, e As EventArgs) Handles ButtonMoveUp.Click
        Try
            Dim itemNum As Integer
            ' Only a single selection moves. The clone goes in just above and the original is
            ' removed. For example, A,B,C with B selected becomes B',A,B,C and then B',A,C.
            If ListViewCriticals.SelectedItems.Count = 1 Then
                itemNum = ListViewCriticals.SelectedIndices(0)
                If itemNum >= 1 Then
                    Dim item As System.Windows.Forms.ListViewItem
                    item = ListViewCriticals.SelectedItems(0).Clone()
                    item.Selected = False  ' Mono's Clone copies the selection too, and the original must stay the one selected
                    ListViewCriticals.Items.Insert(itemNum - 1, item)
                    ListViewCriticals.SelectedItems(0).Remove()
                    item.Selected = True
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub ButtonMoveDown_Click(sender As Object, e As EventArgs) Handles ButtonMoveDown.Click
        Try
            Dim itemNum As Integer
            If ListViewCriticals.SelectedItems.Count = 1 Then
                itemNum = ListViewCriticals.SelectedIndices(0)
                ' The clone is inserted two places on, past the next item, before the original is
                ' removed. For example, A,B,C with A selected gives A,B,A',C and then B,A',C. The
                ' test keeps the last item in place.
                If itemNum + 2 <= ListViewCriticals.Items.Count Then
                    Dim item As ListViewItem
                    item = ListViewCriticals.SelectedItems(0).Clone()
                    item.Selected = False
                    ListViewCriticals.Items.Insert(itemNum + 2, item)
                    ListViewCriticals.SelectedItems(0).Remove()
                    item.Selected = True
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        ' Only the first selected row is removed.
        If ListViewToProcess.SelectedItems.Count > 0 Then
            ListViewToProcess.SelectedItems(0).Remove()
        End If
    End Sub

    Private Sub ButtonMoveTurnoutUp_Click(sender As Object, e As EventArgs) Handles ButtonMoveTurnoutUp.Click
        Try
            Dim itemNum As Integer
            ' The row itself is moved, not a clone: Mono's clone loses the cells' Tags that the
            ' report reads, and shows only the first cell.
            If ListViewToProcess.SelectedItems.Count = 1 Then
                ' The index is read before Remove, and the row goes back one place earlier. The
                ' first row cannot move.
                itemNum = ListViewToProcess.SelectedIndices(0)
                If itemNum >= 1 Then
                    Dim item As System.Windows.Forms.ListViewItem
                    item = ListViewToProcess.SelectedItems(0)
                    item.Remove()
                    ListViewToProcess.Items.Insert(itemNum - 1, item)
                    item.Selected = True
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub ButtonMoveTurnoutDown_Click(sender As Object, e As EventArgs) Handles ButtonMoveTurnoutDown.Click
        Try
            Dim itemNum As Integer
            If ListViewToProcess.SelectedItems.Count = 1 Then
                itemNum = ListViewToProcess.SelectedIndices(0)
                ' With A,B,C and A selected, Remove leaves B,C, and inserting at itemNum+1 gives
                ' B,A,C. The last row cannot move.
                If itemNum + 2 <= ListViewToProcess.Items.Count Then
                    Dim item As System.Windows.Forms.ListViewItem
                    item = ListViewToProcess.SelectedItems(0)
                    item.Remove()
                    ListViewToProcess.Items.Insert(itemNum + 1, item)
                    item.Selected = True
                End If
            End If
        Catch
        End Try
    End Sub
#Region "FormatNumbers"
    ''' <summary>
    ''' Formats the number with appropriate precision based on the Civil3D coordinate precision and units.
    ''' </summary>
    ''' <param name="dCoor">The number to be formatted</param>
    ''' <returns></returns>
    Private Shared Function FormatCoordSettings(ByVal dCoor As Double) As String
        Try
            ' Coordinates use the drawing's ambient coordinate unit, precision and rounding, with
            ' sign type fixed at enum value 1. If any of this throws, the value is formatted with
            ' three fixed decimals, so 1234.5 becomes '1234.500'.
            Dim setCor As AECC.Interop.Land.AeccSettingsCoordinate = ReportApplication.AeccXDatabase.Settings.GeneralSettings.AmbientSettings.CoordinateSettings
            Return ReportFormat.FormatDistance(dCoor, setCor.Unit.Value, setCor.Precision.Value, setCor.Rounding.Value, CType(1, AECC.Interop.Land.AeccSignType), True)
        Catch
            Return dCoor.ToString("F3")
        End Try
    End Function

    Private Shared Function FormatElevSettings(ByVal dDis As Double) As String
        Try
            ' Elevations use the profile ambient elevation settings, including their own sign
            ' setting, with the same three-decimal fallback.
            Dim setElev As AECC.Interop.Land.AeccSettingsElevation = ReportApplication.AeccXDatabase.Settings.ProfileSettings.AmbientSettings.ElevationSettings
            Return ReportFormat.FormatDistance(dDis, setElev.Unit.Value, setElev.Precision.Value, setElev.Rounding.Value, setElev.Sign.Value, True) ' Elev
        Catch
            Return dDis.ToString("F3")
        End Try
    End Function
#End Region


    Private Sub ButtonPickTurnout_Click(sender As Object, e As EventArgs) Handles ButtonPickTurnout.Click

        ' The form is hidden so the user can pick in the drawing. Me.Show runs afterwards whatever
        ' the outcome, since the Catch falls through to it.
        Me.Hide()

        Try
            ' Get the current document and database
            Dim doc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
            Dim ed As Editor = doc.Editor

            ' Create prompt options to select a turnout
            Dim peo As New PromptEntityOptions(vbLf & "Select a Turnout:")
            peo.SetRejectMessage(vbLf & "Selected entity is not a Turnout.")
            ' True limits the pick to the Turnout class exactly. Other entities get the reject
            ' message and the prompt is asked again.
            peo.AddAllowedClass(GetType(Turnout), True)


            ' Ask the user to select a turnout
            Dim per As PromptEntityResult = ed.GetEntity(peo)

            If per.Status = PromptStatus.OK Then
                Using tr As Transaction = doc.TransactionManager.StartTransaction
                    Dim id As ObjectId = per.ObjectId
                    ' Retrieve the selected turnout
                    Dim Turnout As Turnout = TryCast(tr.GetObject(id, OpenMode.ForRead), Turnout)

                    ' A name found in the combo is set as its Text, which selects that entry and
                    ' so refreshes the alignments and profiles.
                    If Not (Turnout Is Nothing) Then
                        ' Display the name of the selected turnout
                        ed.WriteMessage(vbLf & "Selected Turnout: " & Turnout.Name)
                        ' Check if selected turnout exists in ComboBoxTurnouts
                        If ComboBoxTurnouts.Items.Contains(Turnout.Name) Then
                            ' Update ComboBoxTurnouts
                            ComboBoxTurnouts.Text = Turnout.Name
                        End If
                    Else
                        ed.WriteMessage(vbLf & "The selected entity is not a valid Turnout.")
                    End If
                End Using
            Else
                ' A cancelled or failed pick lands here and leaves the current selection
                ' unchanged.
                ed.WriteMessage(vbLf & "No Turnout was selected.")
            End If
        Catch
            MsgBox("Error selecting turnout", MsgBoxStyle.Critical, "Error")
        End Try
        Me.Show()
    End Sub
#Region "LanguageFile"
    Private Function GetLanguages(LanguageFile As Byte()) As List(Of String)

        Try
            Dim language As String

            ' Only the first line of the resource is read, as a comma-separated list of language
            ' names; for example, 'A,B' gives two entries. An empty resource or any read error
            ' gives the single entry 'No Languages'.
            Using stream As Stream = New MemoryStream(LanguageFile)
                If stream.Length() = 0 Then
                    Return New List(Of String) From {"No Languages"}
                End If

                Using reader As New StreamReader(stream)

                    language = reader.ReadLine()
                End Using
            End Using

            Return language.Split(",").ToList
        Catch
            Return New List(Of String) From {"No Languages"}
        End Try

    End Function

    Private Function Translate(GenericTerm As String) As String
        Try
            ' Every call rereads the resource for the language currently shown in ComboBoxLingo.
            ' Any error returns the term unchanged, so a label still prints.
            Return GetTranslation(My.Resources.LanguageResources.translations, ComboBoxLingo.Text, GenericTerm)
        Catch
            Return GenericTerm
        End Try

    End Function
    Private Function GetTranslation(LanguageFile As Byte(), Language As String, GenericTerm As String) As String
        Try
            Using stream As Stream = New MemoryStream(LanguageFile)
                If stream.Length() = 0 Then
                    Return "Unknown Text"
                End If
                Using languageReader As New StreamReader(stream)

                    'Read in the languages
                    Dim languages As List(Of String) = languageReader.ReadLine().Split(",").ToList()

                    'Get language columns
                    Dim x As Integer = 0
                    For i As Integer = 0 To languages.Count - 1
                        If (languages(i).ToLower() = Language.ToLower()) Then
                            x = i
                            Exit For
                        End If

                    Next

                    'Get language output column
                    If (IsNothing(x)) Then
                        Return GenericTerm
                    End If
                    'Check for the match
                    Do While Not languageReader.EndOfStream
                        ' Each later line is a row of equivalent terms, and a term matching any
                        ' cell returns that row's cell in column x. For example, header 'A,B' with
                        ' 'b' selected and row 'Point,P2' turn 'point' into 'P2'. A row shorter
                        ' than x throws and the term is returned; no match also returns it.
                        Dim words As List(Of String) = languageReader.ReadLine().Split(",").ToList()

                        For i As Integer = 0 To words.Count - 1
                            If (words(i).ToLower() = GenericTerm.ToLower()) Then
                                Return words(x)
                            End If
                        Next

                    Loop
                End Using
            End Using
        Catch
            Return GenericTerm
        End Try
        Return GenericTerm
    End Function

    Private Sub ComboBoxDivertedProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxDivertedProfile.SelectedIndexChanged
        Try
            ' This runs on every index change, including the one set by the turnout handler. The
            ' profile is found by name among the diverted alignment's profiles.
            If Not (TextBoxDiverted.Tag = Nothing) Then
                Dim profIds As ObjectIdCollection
                ' The alignment is reopened in a short transaction only to list its profile ids.
                ' The second transaction below opens each profile.
                Using reading As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                    profIds = CType(Reopened(TextBoxDiverted.Tag), Alignment).GetProfileIds
                End Using
                ' The Tag is cleared first, so 'None' or an unmatched name leaves it Nothing, and
                ' ButtonAdd copies that into the row.
                ComboBoxDivertedProfile.Tag = Nothing
                If (profIds.Count > 0) Then
                    Dim tr As Transaction
                    tr = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                    Using tr
                        For Each profId As ObjectId In profIds
                            'Get the profile
                            Dim prof As Profile = TryCast(tr.GetObject(profId, OpenMode.ForRead), Profile)
                            If Not prof = Nothing AndAlso prof.Name = Me.ComboBoxDivertedProfile.Text Then
                                ComboBoxDivertedProfile.Tag = prof
                                Exit For
                            End If

                        Next
                    End Using
                End If
            End If
        Catch
        End Try

    End Sub

    Private Sub ComboBoxMainLineProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMainLineProfile.SelectedIndexChanged
        Try
            ' This mirrors the diverted handler for the main line alignment and
            ' ComboBoxMainLineProfile.
            If Not (TextBoxMainLine.Tag = Nothing) Then
                Dim profIds As ObjectIdCollection
                Using reading As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                    profIds = CType(Reopened(TextBoxMainLine.Tag), Alignment).GetProfileIds
                End Using
                ComboBoxMainLineProfile.Tag = Nothing
                If (profIds.Count > 0) Then
                    Dim tr As Transaction
                    tr = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                    Using tr
                        For Each profId As ObjectId In profIds
                            'Get the profile
                            Dim prof As Profile = TryCast(tr.GetObject(profId, OpenMode.ForRead), Profile)
                            If Not prof = Nothing AndAlso prof.Name = Me.ComboBoxMainLineProfile.Text Then
                                ComboBoxMainLineProfile.Tag = prof
                                Exit For
                            End If

                        Next
                    End Using
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Maps each turnout name shown in ComboBoxTurnouts to its ObjectId. It is filled once in Load
    ''' and read by ButtonAdd and by the turnout selection handler.
    ''' </summary>
    Public TurnoutListings As New Dictionary(Of String, ObjectId)
#End Region

End Class
