<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The report jobs through the UKIE_TURNOUT_REPORT command and the dialog's own controls, on a copy
''' of the sample drawing opened through the host's stand-in, then the rules they rest on.
''' </summary>
Public Class TurnoutReportTests
    ''' <summary>
    ''' Every test instance gets a new folder, which holds its drawing copy and the reports it
    ''' writes.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    Private ReadOnly driver As New FormDriver

    Private Sub OpenDrawing(sample As String)
        Dim copy = Path.Combine(folder, sample)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sample), copy)
        Autodesk.AutoCAD.ApplicationServices.DocumentCollectionExtension.Open(Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager, copy, False)
    End Sub

    ''' <summary>
    ''' Every test runs the real command and then drives the dialog that the command shows.
    ''' </summary>
    Private Sub Report(drive As Action(Of ReportForm_RailTurnout), Optional sample As String = "turnouts.dwg")
        OpenDrawing(sample)
        driver.Run(Of ReportForm_RailTurnout)(Sub() Call New RailTurnoutCommands().UKIE_TURNOUT_REPORT(), drive)
    End Sub

    Private Shared Function C(Of T As Control)(form As Form, name As String) As T
        Return FormDriver.Find(Of T)(form, name)
    End Function

    ''' <summary>
    ''' Each item reads as its tooltip, plus "+" when it is ticked, so one list compares names and
    ''' ticks at once.
    ''' </summary>
    Private Shared Function Texts(list As ListView) As List(Of String)
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.ToolTipText & If(i.Checked, "+", "")).ToList()
    End Function

    ''' <summary>
    ''' Each row is its cells joined by "|".
    ''' </summary>
    Private Shared Function Rows(list As ListView) As List(Of String)
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    ''' <summary>
    ''' The turnout is added with whatever alignments and profiles are chosen at the time of the
    ''' click.
    ''' </summary>
    Private Shared Sub Add(form As Form, turnout As String)
        C(Of ComboBox)(form, "ComboBoxTurnouts").SelectedItem = turnout
        C(Of Button)(form, "ButtonAdd").PerformClick()
    End Sub

    Private Shared Function Combo(form As Form, name As String) As String
        Dim box = C(Of ComboBox)(form, name)
        ' The result looks like "item|item = current text".
        Return String.Join("|", box.Items.Cast(Of Object)) & " = " & box.Text
    End Function

    <Fact>
    Public Sub ADrawingWithoutTurnoutsSaysSo()
        ' The dialog must never appear for blank.dwg, and the only output is the message.
        Report(Sub(form) Assert.True(False, "no dialog expected"), "blank.dwg")

        Assert.Equal({"There are no 'Turnouts' in this drawing!"}, driver.Messages)
    End Sub

    <Fact>
    Public Sub OpenListsTurnoutsLanguagesAndCriticalPointsByType()
        Report(Sub(form)
                   ' The first turnout and English are selected on opening.
                   Assert.Equal("TO-01|TO-02 = TO-01", Combo(form, "ComboBoxTurnouts"))
                   Assert.Equal("English|Deutsch = English", Combo(form, "ComboBoxLingo"))
                   ' sorted by type, except that a type 0 point stops the items behind it moving past it
                   Assert.Equal({"Begin of Turnout+", "Point of Switch+", "Stray Point+", "End of Turnout+", "Custom Marker"}, Texts(C(Of ListView)(form, "ListViewCriticals")))
               End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingOrPickingATurnoutFillsItsAlignmentsAndProfiles()
        ' Two answers are queued for the pick prompt, and the pick button below reads them in
        ' order.
        Console.SetIn(New StringReader("30" & vbLf & "60" & vbLf))
        Report(Sub(form)
                   ' Choosing TO-02 fills both alignment boxes and lists each alignment's profiles
                   ' after None, with the FG profile chosen.
                   C(Of ComboBox)(form, "ComboBoxTurnouts").SelectedItem = "TO-02"
                   Assert.Equal(("Mainline", "Diverted 2"), (C(Of TextBox)(form, "TextBoxMainLine").Text, C(Of TextBox)(form, "TextBoxDiverted").Text))
                   Assert.Equal("None|Mainline EG|Mainline FG = Mainline FG", Combo(form, "ComboBoxMainLineProfile"))
                   Assert.Equal("None|Diverted 2 FG = Diverted 2 FG", Combo(form, "ComboBoxDivertedProfile"))

                   ' an alignment's handle is refused, then the turnout's is taken
                   C(Of Button)(form, "ButtonPickTurnout").PerformClick()
                   Assert.Equal("TO-01", C(Of ComboBox)(form, "ComboBoxTurnouts").Text)
                   ' The pick also refreshes the diverted alignment and its profile list for the
                   ' picked turnout.
                   Assert.Equal("Diverted 1", C(Of TextBox)(form, "TextBoxDiverted").Text)
                   Assert.Equal("None|Diverted 1 FG = Diverted 1 FG", Combo(form, "ComboBoxDivertedProfile"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TurnoutsAreAddedOnceMovedAndDeletedAndPointsMoved()
        Dim html = Path.Combine(folder, "moved.html")
        Report(Sub(form)
                   Dim turnouts = C(Of ListView)(form, "ListViewToProcess")
                   Add(form, "TO-01")
                   ' Adding TO-01 a second time with the same choices adds no row.
                   Add(form, "TO-01")
                   Add(form, "TO-02")
                   Assert.Equal({"TO-01|UIC60-300-1:9|Mainline|Mainline FG|Diverted 1|Diverted 1 FG", "TO-02|UIC60-500-1:12|Mainline|Mainline FG|Diverted 2|Diverted 2 FG"}, Rows(turnouts))
                   ' the same turnout with another profile is another row
                   C(Of ComboBox)(form, "ComboBoxTurnouts").SelectedItem = "TO-01"
                   C(Of ComboBox)(form, "ComboBoxMainLineProfile").SelectedItem = "Mainline EG"
                   C(Of Button)(form, "ButtonAdd").PerformClick()
                   ' The rows are now TO-01 FG, TO-02, TO-01 EG.
                   Assert.Equal(3, turnouts.Items.Count)

                   ' With TO-02 selected, Up gives [TO-02, TO-01 FG, TO-01 EG]. The selection
                   ' follows the moved row, so Down twice gives [TO-01 FG, TO-01 EG, TO-02].
                   turnouts.Items(1).Selected = True
                   C(Of Button)(form, "ButtonMoveTurnoutUp").PerformClick()
                   C(Of Button)(form, "ButtonMoveTurnoutDown").PerformClick()
                   C(Of Button)(form, "ButtonMoveTurnoutDown").PerformClick()
                   Assert.Equal({"TO-01", "TO-01", "TO-02"}, Rows(turnouts).Select(Function(r) r.Split("|"c)(0)))
                   Assert.Equal("Mainline EG", turnouts.Items(1).SubItems(3).Text)
                   ' Deleting the first row leaves [TO-01 EG, TO-02].
                   turnouts.Items(0).Selected = True
                   C(Of Button)(form, "ButtonDelete").PerformClick()
                   Assert.Equal(2, turnouts.Items.Count)

                   Dim points = C(Of ListView)(form, "ListViewCriticals")
                   ' Custom Marker moves up twice: [Begin, Switch, Custom, Stray, End]. Begin then
                   ' moves down, giving the order below.
                   points.Items(4).Selected = True
                   C(Of Button)(form, "ButtonMoveUp").PerformClick()
                   C(Of Button)(form, "ButtonMoveUp").PerformClick()
                   points.Items(0).Selected = True
                   C(Of Button)(form, "ButtonMoveDown").PerformClick()
                   Assert.Equal({"Point of Switch+", "Begin of Turnout+", "Custom Marker", "Stray Point+", "End of Turnout+"}, Texts(points))

                   ' a moved row keeps its cells and what they point at, so the report follows the new order
                   turnouts.Items(1).Selected = True
                   ' TO-02 moves above TO-01 EG.
                   C(Of Button)(form, "ButtonMoveTurnoutUp").PerformClick()
                   Assert.Equal({"TO-02|UIC60-500-1:12|Mainline|Mainline FG|Diverted 2|Diverted 2 FG", "TO-01|UIC60-300-1:9|Mainline|Mainline EG|Diverted 1|Diverted 1 FG"}, Rows(turnouts))
                   C(Of TextBox)(form, "TextBox_SaveReport").Text = html
                   C(Of Button)(form, "Button_CreateReport").PerformClick()
               End Sub)

        ' These are the turnout models in the order the report lists them.
        Dim models = Text.RegularExpressions.Regex.Matches(File.ReadAllText(html), "UK Rail:([^)]*)").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value)
        Assert.Equal({"UIC60-500-1:12", "UIC60-300-1:9"}, models)
        ' the profile chosen by hand gives the elevations
        Assert.Contains("0+050.00 (99.00)", File.ReadAllText(html))
    End Sub

    <Fact>
    Public Sub CreateReportChecksItsInputsThenWritesTheReport()
        Dim html = Path.Combine(folder, "report.html")
        ' a user's culture with a decimal comma still reads the tolerance as 0.25
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' A decimal comma culture is set for the run and restored in Finally, so later tests run
        ' under the original culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Report(Sub(form)
                       Dim points = C(Of ListView)(form, "ListViewCriticals")
                       ' With every point unticked the first Create is refused. With the points
                       ' ticked again but no turnout added, the second is refused too. Only the
                       ' third, with TO-01 added, writes the file.
                       Dim ticked = points.CheckedItems.Cast(Of ListViewItem).ToList()
                       ticked.ForEach(Sub(i) i.Checked = False)
                       C(Of Button)(form, "Button_CreateReport").PerformClick()
                       ticked.ForEach(Sub(i) i.Checked = True)
                       C(Of Button)(form, "Button_CreateReport").PerformClick()

                       Add(form, "TO-01")
                       C(Of TextBox)(form, "TextBox_SaveReport").Text = html
                       C(Of Button)(form, "Button_CreateReport").PerformClick()
                       C(Of Button)(form, "Button_Done").PerformClick()
                       ' Done closes the dialog.
                       Assert.False(form.Visible)
                   End Sub)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        ' Exactly two messages appear, so the successful Create shows none.
        Assert.Equal({"Please tick at least one critical point", "Please add at least one turnout by clicking the '+' button"}, driver.Messages)
        Dim written = File.ReadAllText(html)
        ' The point at (50, 0) is at station 50 on the mainline and at 0 on the diverted
        ' alignment. Both columns show the same elevation, 100.50.
        Assert.Contains("<td align=""left"">Begin of Turnout</td><td align=""left"">50.000</td><td align=""left"">0.000</td><td align=""left"">0+050.00 (100.50)</td><td align=""left"">0+000.00 (100.50)</td>", written)
        Assert.Contains("<td align=""left"">Point of Switch</td><td align=""left"">52.000</td><td align=""left"">0.000</td><td align=""left"">0+052.00 (100.52)</td><td align=""left"">0+001.99 (100.52)</td>", written)
        ' off the mainline by more than the tolerance: no mainline station
        Assert.Contains("<td align=""left"">End of Turnout</td><td align=""left"">90.000</td><td align=""left"">-4.000</td><td align=""left"">---</td><td align=""left"">0+040.20 (100.90)</td>", written)
        ' off both alignments
        Assert.Contains("<td align=""left"">Stray Point</td><td align=""left"">70.000</td><td align=""left"">5.000</td><td align=""left"">---</td><td align=""left""><font color = 'red'>Tolerance exceeded</font> ( - )</td>", written)
        ' Custom Marker was never ticked, so it is left out of the report.
        Assert.DoesNotContain("Custom Marker", written)
        Assert.Contains("UK Rail:UIC60-300-1:9", written)
    End Sub

    <Fact>
    Public Sub TheReportIsWrittenInTheChosenLanguageAndFileType()
        ' Both files come from one dialog session, and each path's extension picks its type.
        Dim text = Path.Combine(folder, "report.txt")
        Dim word = Path.Combine(folder, "report.doc")
        Report(Sub(form)
                   Add(form, "TO-02")
                   C(Of ComboBox)(form, "ComboBoxLingo").SelectedItem = "Deutsch"
                   C(Of TextBox)(form, "TextBox_SaveReport").Text = text
                   C(Of Button)(form, "Button_CreateReport").PerformClick()
                   C(Of TextBox)(form, "TextBox_SaveReport").Text = word
                   C(Of Button)(form, "Button_CreateReport").PerformClick()
               End Sub)

        Dim lines = File.ReadAllLines(text)
        ' Every </td> becomes a tab, so each text line ends with a tab after its last cell.
        Assert.Contains("Punkt" & vbTab & "Rechtswert" & vbTab & "Hochwert" & vbTab & "Stammgleis Station (Höhe)" & vbTab & "Zweiggleis Station (Höhe)" & vbTab, lines)
        ' no Tolerance parameter: every point gets its stations
        Assert.Contains("End of Turnout" & vbTab & "160.000" & vbTab & "6.000" & vbTab & "0+160.00 (101.60)" & vbTab & "0+040.45 (101.60)" & vbTab, lines)
        ' A .doc file is the HTML copied byte for byte.
        Assert.StartsWith("<!DOCTYPE html>", File.ReadAllText(word))
        Assert.Contains("Rechtswert", File.ReadAllText(word))
    End Sub

    <Fact>
    Public Sub DistancesAreRoundedAsTheDrawingSettingsSay()
        Dim normal = AECC.Interop.Land.AeccRoundingType.aeccRoundingNormal
        Dim negative = AECC.Interop.Land.AeccSignType.aeccSignNegative
        ' a value stored a hair below its midpoint still rounds away from zero
        Assert.Equal("1.01", ReportFormat.FormatDistance(1.005, 1, 2, normal, negative, False))
        ' Truncate: 1.009 x 100 = 100.9, floored to 100, giving -1.00. Up: 1.001 x 100 = 100.1,
        ' raised to 101, giving 1.01. Sign none drops the minus of -0.5.
        Assert.Equal("-1.01", ReportFormat.FormatDistance(-1.005, 1, 2, normal, negative, False))
        Assert.Equal("1.01", ReportFormat.FormatDistance(1.001, 1, 2, AECC.Interop.Land.AeccRoundingType.aeccRoundingUp, negative, False))
        Assert.Equal("-1.00", ReportFormat.FormatDistance(-1.009, 1, 2, AECC.Interop.Land.AeccRoundingType.aeccRoundingTruncate, negative, False))
        Assert.Equal("+0.50", ReportFormat.FormatDistance(0.5, 1, 2, normal, AECC.Interop.Land.AeccSignType.aeccSignAlways, True))
        Assert.Equal("0.50", ReportFormat.FormatDistance(-0.5, 1, 2, normal, AECC.Interop.Land.AeccSignType.aeccSignNone, True))
    End Sub

    <Fact>
    Public Sub UnknownTermsAndLanguagesFallBackToTheTermAndTheFirstColumn()
        Report(Sub(form)
                   ' Translate is private, so it is reached by reflection on the live form.
                   Dim translate = GetType(ReportForm_RailTurnout).GetMethod("Translate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   ' An unknown language uses the first column, English, and the term matches
                   ' regardless of case. "deutsch" picks the German column, and a term with no
                   ' entry comes back unchanged.
                   C(Of ComboBox)(form, "ComboBoxLingo").Text = "Klingon"
                   Assert.Equal("Easting", translate.Invoke(form, {"easting"}))
                   C(Of ComboBox)(form, "ComboBoxLingo").Text = "deutsch"
                   Assert.Equal("Rechtswert", translate.Invoke(form, {"EASTING"}))
                   Assert.Equal("Chainage", translate.Invoke(form, {"Chainage"}))
               End Sub)
    End Sub
End Class
