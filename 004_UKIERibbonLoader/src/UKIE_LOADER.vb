' Adds tool-palette toggling to a button on a custom ribbon tab in AutoCAD Civil 3D, run through
' the UKIE_RIBBON_LOAD command. The command reads boolean switches from ukie_config.xml, finds the
' tab, panel and button by fixed IDs, can move the tab and can clone the button onto the Civil 3D
' Home tab. It then wires the buttons to ToggleButtonCmdHandler through SetButton. The shared
' fields carry the found buttons, panel, images and profile-message switch from the command to the
' handler and to TPStateChange, which keeps the buttons in step with the TPSTATE system variable.
' Under any profile other than <<C3D_UKIE>>, a click replaces the custom button with a copy of
' Civil 3D's own tool palette toggle.
Imports System.ComponentModel
Imports System.Linq
Imports System.IO
Imports System.Windows.Input
Imports System.Xml.Linq
Imports System.Windows.Media.Imaging
Imports System.Drawing
Imports System.Drawing.Imaging

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AutoCAD.Geometry

Imports Autodesk.AutoCAD.Ribbon
Imports Autodesk.Windows.ComponentManager
Imports System.Windows.Controls
Imports Autodesk.Windows

Public Class UKIE_LOADER
    ''' <summary>
    ''' Filled on each run of UKIE_RIBBON_LOAD from the embedded 32x32 resources. It is Nothing if
    ''' conversion fails, and SetButton then leaves the button images as they are.
    ''' </summary>
    Public Shared ON_BITMAP As BitmapImage = Nothing
    Public Shared OFF_BITMAP As BitmapImage = Nothing

    ''' <summary>
    ''' Set by UKIE_RIBBON_LOAD from the UKIE panel and read by the handler, TPStateChange and the
    ''' Home-tab cloning. It is Nothing when the tab or panel is absent.
    ''' </summary>
    Public Shared Control_Button As RibbonCommandButton = Nothing
    ''' <summary>
    ''' Persists across runs of the command, so the Home-tab copy is only built while this is
    ''' Nothing. It is reset to Nothing if inserting the copy fails.
    ''' </summary>
    Public Shared New_Button_On_Home_Ribbon As RibbonCommandButton = Nothing
    Public Shared UKIEPanel As RibbonPanel = Nothing
    ''' <summary>
    ''' Only a successful read of the config file assigns this, so a missing or unparsable file
    ''' leaves the value from the previous run.
    ''' </summary>
    Public Shared MessageOnProfileMismatch As Boolean = False

    ''' <summary>
    ''' Subscribed to the TPSTATE binding's PropertyChanged. Only a change of Value re-reads TPSTATE
    ''' and redraws both buttons, and SetToggle False keeps their existing command handlers.
    ''' </summary>
    Public Shared Sub TPStateChange(senderObj As Object, PropertyArgs As System.ComponentModel.PropertyChangedEventArgs)
        Try
            If PropertyArgs.PropertyName = "Value" Then
                SetButton(Control_Button, CInt(Application.GetSystemVariable("TPSTATE")), False, ON_BITMAP, OFF_BITMAP)
                SetButton(New_Button_On_Home_Ribbon, CInt(Application.GetSystemVariable("TPSTATE")), False, ON_BITMAP, OFF_BITMAP)
            End If
        Catch
            WriteMessageToCommandLine("The state of the tool palettes was not passed to the ribbon")
        End Try
    End Sub

    ''' <summary>
    ''' Command handler attached by SetButton. Under the UKIE profile it opens or closes the tool
    ''' palettes; otherwise it swaps the custom button for Civil 3D's stock toggle.
    ''' </summary>
    Private Class ToggleButtonCmdHandler
        Implements ICommand

        Public Event CanExecuteChanged As EventHandler _
          Implements ICommand.CanExecuteChanged

        Public Function CanExecute(parameter As Object) As Boolean _
          Implements ICommand.CanExecute

            ' Always enabled, and nothing in this class raises CanExecuteChanged.
            Return True
        End Function

        Public Sub Execute(parameter As Object) Implements ICommand.Execute
            ' Any parameter that is not a RibbonCommandButton is ignored.
            If TypeOf (parameter) Is RibbonCommandButton Then

                ' CPROFILE is compared as text, so any other profile name takes the replacement
                ' path.
                If Not Application.GetSystemVariable("CPROFILE") = "<<C3D_UKIE>>" Then
                    'this code only runs when the profile is not set to the UKIE profile
                    If MessageOnProfileMismatch = True Then
                        MsgBox("The profile of this instance of Civil 3D does not include" & vbCr &
                        "the UKIE Tool Palettes" & vbCrLf & vbCrLf &
                        "These missing Tool Palettes will give you a lot more" & vbCr &
                        "additional content and tools" & vbCrLf & vbCrLf &
                        "In order to fix this you will need to launch Civil 3D with" & vbCr &
                        "the UKIE based shortcut, this will ensure you are using" & vbCr &
                        "the correct profile (i.e., << C3D_UKIE >>)" & vbCrLf & vbCrLf &
                        "Reference: 'Section 1.6' of the UKIE documentation", vbOKOnly + vbExclamation, "Incorrect Profile For UKIE")
                    End If

                    ''remove the 2 events handlers so the Tool Palette button can be removed
                    If Not Control_Button Is Nothing Then
                        Control_Button.CommandHandler = Nothing
                    End If
                    ' Only the handler is cleared on the Home-tab copy; the copy itself stays on
                    ' the Home tab.
                    If Not New_Button_On_Home_Ribbon Is Nothing Then
                        New_Button_On_Home_Ribbon.CommandHandler = Nothing
                    End If

                    'remove the UKIE TP button
                    Dim p As RibbonPanelSource = UKIEPanel.Source
                    ' UKIEPanel is set whenever Control_Button was found through it, and the
                    ' handler is only attached to buttons that exist because Control_Button was
                    ' found.
                    p.Items.Remove(Control_Button)

                    'add the replacement CIVIL TOOL Palette button
                    Dim TPButton As New RibbonToggleButton

                    TPButton.CopyFrom(ComponentManager.Ribbon.FindItem("AeccToolPaletteCommandToggleButton", False, True))
                    ' The copy gets its own Id, so it stays distinct from the stock item it was
                    ' copied from.
                    TPButton.Id = "AeccToolPaletteCommandToggleButton_UKIE"
                    TPButton.Size = RibbonItemSize.Large
                    TPButton.ShowText = True
                    TPButton.Orientation = System.Windows.Controls.Orientation.Vertical
                    TPButton.IsCheckable = True
                    ' Check state starts from TPSTATE: 1 gives checked, and any other value gives
                    ' unchecked.
                    TPButton.IsChecked = Application.GetSystemVariable("TPSTATE") = 1
                    TPButton.Text = "Tool" & vbCrLf & "Palettes"
                    p.Items.Insert(0, TPButton)

                Else
                    If CType(parameter, RibbonToggleButton).IsChecked = True Then
                        ' Two Chr(3) characters cancel any running command before _TOOLPALETTES,
                        ' and the trailing space submits it. The button's checked state decides
                        ' whether the palettes open or close.
                        Application.DocumentManager.MdiActiveDocument.SendStringToExecute(Chr(3) & Chr(3) & "_TOOLPALETTES" & " ", True, False, False)
                    Else
                        Application.DocumentManager.MdiActiveDocument.SendStringToExecute(Chr(3) & Chr(3) & "_TOOLPALETTESCLOSE" & " ", True, False, False)
                    End If
                End If

            End If
        End Sub
    End Class

    ''' <summary>
    ''' A missing key or a value rejected by Boolean.TryParse both give False. TryParse ignores
    ''' letter case, so "true" gives True, but "1" or "yes" gives False.
    ''' </summary>
    Function GetSettingByKey(Listings As Dictionary(Of String, String), keyName As String) As Boolean
        Dim ValUnEdited As String = Nothing
        Dim val As Boolean = False
        If Listings.TryGetValue(keyName, ValUnEdited) Then
            Boolean.TryParse(ValUnEdited, val)
        End If

        Return val
    End Function

    ''' <summary>
    ''' Can be run repeatedly: the shared fields persist, the TPSTATE handler is removed before it
    ''' is re-added, and the Home-tab copy is made only once.
    ''' </summary>
    <CommandMethod("UKIE_RIBBON_LOAD")>
    Public Sub UKIE_RIBBON_LOAD()

        Dim AddCodeButtonOnAnother_UKIE_Tab_Button As Boolean = False
        Dim AddUKIEtoHomeRibbon As Boolean = False
        Dim MoveUKIETab As Boolean = False

        WriteMessageToCommandLine("UKIE Ribbon Loader started")

        ' The config file is looked up beside this assembly, not in the drawing or working folder.
        Dim AppPath As String = Path.GetDirectoryName(Me.GetType().Assembly.Location)
        Dim SettingsFile As String = Path.Combine(AppPath, "ukie_config.xml")

        If System.IO.File.Exists(SettingsFile) Then
            Try
                Dim xdoc As XDocument = XDocument.Load(SettingsFile)
                Dim appSettingsElements As IEnumerable(Of XElement) =
                  xdoc.Descendants("appSettings").Descendants("add")

                Dim settings As Dictionary(Of String, String)
                ' Each appSettings/add element becomes one entry keyed by its key attribute. A
                ' duplicate key or a missing key attribute makes ToDictionary throw, and the empty
                ' Catch then leaves all four switches unread.
                settings = appSettingsElements.ToDictionary(
                  Function(el As XElement)
                      Return el.Attribute("key")?.Value
                  End Function,
                  Function(el As XElement)
                      Return el.Attribute("value")?.Value
                  End Function)

                AddCodeButtonOnAnother_UKIE_Tab_Button = GetSettingByKey(settings, "AddButtonCode")
                AddUKIEtoHomeRibbon = GetSettingByKey(settings, "AddUKIEtoHomeRibbon")
                MoveUKIETab = GetSettingByKey(settings, "MoveUKIETab")
                MessageOnProfileMismatch = GetSettingByKey(settings, "MessageOnProfileMismatch")

            Catch
            End Try

        End If

        ' The rest of the command runs inside this Try. An unhandled failure jumps to the final
        ' message and skips restoring the active tab.
        Try
            'add code to buttons on ribbon
            ON_BITMAP = ToBitmapImage(My.Resources.Resources.UKIE_ON_32x32, 32, 32)
            OFF_BITMAP = ToBitmapImage(My.Resources.Resources.UKIE_OFF_32x32, 32, 32)
            Dim UKIE_TPButtonID As String = "UKIE_TP_TOGGLE"

            ' Fixed ribbon IDs. When no item matches one of them, the matching object stays
            ' Nothing.
            Dim UKIETabID As String = "UKIE.RBNU_250_0B496"
            Dim UKIEPanelID As String = "RBNU_250_56CC2"
            Dim VehicleTrackID As String = "VEHICLETRACKING.ADSKVTRBNU_0001"

            Dim ribbon As RibbonControl = ComponentManager.Ribbon
            ' Kept because the UKIE tab is made active during the search; the user's tab is put
            ' back at the end.
            Dim activeTab As RibbonTab = ribbon.ActiveTab
            Dim ribbonTabs As RibbonTabCollection = ribbon.Tabs

            Dim UKIETab As RibbonTab = Nothing
            Dim VehicleTrackTab As RibbonTab = Nothing

            Dim newUKIE_TabLocation As Integer = -1
            Dim oldUKIE_TabLocation As Integer = -1

            Try
                'find the ribbon tab
                UKIETab = ribbon.FindTab(UKIETabID)
                If Not UKIETab Is Nothing Then
                    ribbon.ActiveTab = UKIETab

                    UKIEPanel = UKIETab.FindPanel(UKIEPanelID)
                    ' The CType throws if the item with this ID is not a RibbonCommandButton. The
                    ' Catch below then reports the failure, and Control_Button keeps its earlier
                    ' value.
                    If Not UKIEPanel Is Nothing Then
                        ' Find the existing TP button
                        Control_Button = CType(UKIEPanel.FindItem(UKIE_TPButtonID, True), RibbonCommandButton)
                    End If

                    oldUKIE_TabLocation = ribbonTabs.IndexOf(UKIETab)

                    'find current tab position for later moving
                    VehicleTrackTab = ribbon.FindTab(VehicleTrackID)
                    ' IndexOf gives -1 when the vehicle tracking tab is absent, and that blocks
                    ' the move below.
                    newUKIE_TabLocation = ribbonTabs.IndexOf(VehicleTrackTab)

                Else
                    Control_Button = Nothing
                    WriteMessageToCommandLine("The ribbon tab Is missing")
                End If
            Catch
                WriteMessageToCommandLine("Some Ribbon objects were Not found")

            End Try

            If MoveUKIETab = True Then
                Try
                    'move the tab
                    If Not UKIETab Is Nothing Then
                        ' The tab only ever moves left. For example, old index 7 and new index 3
                        ' removes it from 7 and inserts it at 3, pushing the vehicle tracking tab
                        ' to 4. Removing first cannot shift the target index, because the target
                        ' is lower than the old index.
                        If oldUKIE_TabLocation > newUKIE_TabLocation Then
                            ' Rejects index 0 and a missing target (-1).
                            If oldUKIE_TabLocation > 0 And newUKIE_TabLocation > 0 Then
                                ribbonTabs.RemoveAt(oldUKIE_TabLocation)
                                ribbonTabs.Insert(newUKIE_TabLocation, UKIETab)
                            Else
                                WriteMessageToCommandLine("Failed To move TAB position On ribbon bar")
                            End If
                        End If
                    End If
                Catch
                    WriteMessageToCommandLine("Failed To move TAB position On ribbon bar")
                End Try
            End If

            ' And does not short-circuit, so CPROFILE is read even when Control_Button is Nothing.
            If Not Control_Button Is Nothing And Application.GetSystemVariable("CPROFILE") = "<<C3D_UKIE>>" And AddUKIEtoHomeRibbon = True Then
                ' The Home-tab work runs only while no copy exists, so a second run adds no second
                ' button.
                Dim CivilHomeTab As RibbonTab = Nothing
                Dim TPPanel_CIVIL As RibbonPanel = Nothing
                Dim VIEWER_BUTTON_ON_HOME_RIBBON As RibbonToggleButton = Nothing
                Dim TPButton_ON_HOME_RIBBON As RibbonToggleButton = Nothing

                'add buttons to home ribbon
                If New_Button_On_Home_Ribbon Is Nothing Then
                    'add button2
                    Try
                        CivilHomeTab = ribbon.FindTab("CIVIL.ID_Civil3DHome")
                        If Not CivilHomeTab Is Nothing Then

                            'get tool palette panel
                            TPPanel_CIVIL = CivilHomeTab.FindPanel("ID_PanelCivil3DHomePalettes")
                            ' The panel's second item is expected to be a row panel. A missing
                            ' panel or a different item type throws, and the outer Catch reports
                            ' it.
                            Dim CivilTPpanelSource As RibbonRowPanel = CType(TPPanel_CIVIL.Source.Items(1), RibbonRowPanel)

                            'populate buttons from icon array controls
                            If CivilTPpanelSource.Items(6).Id = "AeccToolPaletteCommandToggleButton" And TPPanel_CIVIL.Source.Items(0).Id = "AeccToolspaceCommandToggleButton" And TPPanel_CIVIL.Source.Items(6).Id = "AECC_AecObjectViewer" Then
                                ' Reached only when the three ID checks confirm the expected
                                ' Home-panel layout; otherwise the Home tab is left untouched.
                                VIEWER_BUTTON_ON_HOME_RIBBON = CType(TPPanel_CIVIL.Source.Items(6), RibbonToggleButton)
                                TPButton_ON_HOME_RIBBON = CType(CivilTPpanelSource.Items(6), RibbonToggleButton)

                                Try
                                    New_Button_On_Home_Ribbon = New RibbonCommandButton()

                                    ' The copy takes its settings from the UKIE button, and the
                                    ' With block then overrides size, text and check state.
                                    New_Button_On_Home_Ribbon.CopyFrom(Control_Button)

                                    With New_Button_On_Home_Ribbon
                                        .Size = RibbonItemSize.Large
                                        .ShowImage = True
                                        .ShowText = True
                                        .Orientation = System.Windows.Controls.Orientation.Vertical
                                        .IsCheckable = True
                                        .IsChecked = Application.GetSystemVariable("TPSTATE") = 1
                                        .Text = "Tool" & vbCrLf &
                                                "Palettes"
                                    End With

                                    If Not New_Button_On_Home_Ribbon Is Nothing Then
                                        ' Index 2 places the copy right after the row panel at
                                        ' index 1.
                                        TPPanel_CIVIL.Source.Items.Insert(2, New_Button_On_Home_Ribbon)

                                        'replace the Icon so it is in the correct location
                                        TPPanel_CIVIL.Source.Items.Remove(VIEWER_BUTTON_ON_HOME_RIBBON)
                                        ' Removals are by reference, so the earlier insert at
                                        ' index 2 does not change which items are removed. The
                                        ' inserts at 6 count positions after those changes. The
                                        ' viewer moves into the row panel, and the stock tool
                                        ' palette toggle moves into the outer panel.
                                        CivilTPpanelSource.Items.Remove(TPButton_ON_HOME_RIBBON)
                                        CivilTPpanelSource.Items.Insert(6, VIEWER_BUTTON_ON_HOME_RIBBON)
                                        TPPanel_CIVIL.Source.Items.Insert(6, TPButton_ON_HOME_RIBBON)
                                    End If
                                Catch
                                    ' Reset so that a later run of the command tries again.
                                    New_Button_On_Home_Ribbon = Nothing
                                    WriteMessageToCommandLine("Failed To add UKIE Tool Palette button To home menu")
                                End Try
                            End If
                        End If
                    Catch
                        WriteMessageToCommandLine("Failed To find change 'Civil 3d Home' toolbar")
                    End Try
                End If
            End If

            If Not Control_Button Is Nothing And AddCodeButtonOnAnother_UKIE_Tab_Button = True Then
                Try
                    Try
                        ' Removing before adding keeps a single subscription however often the
                        ' command runs. Each step has its own Try, so a failed removal does not
                        ' stop the add.
                        RemoveHandler Application.UIBindings.SystemVariables("TPSTATE").PropertyChanged, AddressOf TPStateChange
                    Catch
                    End Try
                    Try
                        AddHandler Application.UIBindings.SystemVariables("TPSTATE").PropertyChanged, AddressOf TPStateChange
                    Catch
                    End Try

                    ' SetToggle True attaches a new ToggleButtonCmdHandler. When the Home copy is
                    ' Nothing, SetButton only writes its message.
                    SetButton(Control_Button, CInt(Application.GetSystemVariable("TPSTATE")), True, ON_BITMAP, OFF_BITMAP)
                    SetButton(New_Button_On_Home_Ribbon, CInt(Application.GetSystemVariable("TPSTATE")), True, ON_BITMAP, OFF_BITMAP)

                Catch
                End Try
            Else
                Try
                    ' Without the switch or the button, any TPSTATE subscription from an earlier
                    ' run is dropped.
                    RemoveHandler Application.UIBindings.SystemVariables("TPSTATE").PropertyChanged, AddressOf TPStateChange
                Catch
                    WriteMessageToCommandLine("Failed to remove TP handler")
                End Try
                WriteMessageToCommandLine("Tool Palette button is missing")
            End If

            ribbon.ActiveTab = activeTab

        Catch
            WriteMessageToCommandLine("RibbonTools did not fully load")
        End Try

    End Sub

    ''' <summary>
    ''' Converts the System.Drawing bitmap into a WPF image by saving it as PNG to memory and
    ''' loading it back. Any exception returns Nothing.
    ''' </summary>
    Public Shared Function ToBitmapImage(bitmap As Bitmap, Optional Height As Integer = 32, Optional Width As Integer = 32) As BitmapImage
        Try
            Using memory As New MemoryStream()
                bitmap.Save(memory, ImageFormat.Png)
                memory.Position = 0
                Dim bitmapImage As New BitmapImage()
                bitmapImage.BeginInit()
                bitmapImage.StreamSource = memory
                ' OnLoad reads all pixels during EndInit, so the stream can be disposed when the
                ' Using block ends.
                bitmapImage.CacheOption = BitmapCacheOption.OnLoad
                bitmapImage.EndInit()
                bitmapImage.DecodePixelHeight = Height
                bitmapImage.DecodePixelWidth = Width
                ' Freezing makes the image read-only and usable from other threads.
                bitmapImage.Freeze()

                Return bitmapImage
            End Using
        Catch
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Images and check state change only under the &lt;&lt;C3D_UKIE&gt;&gt; profile; under other
    ''' profiles only the handler may be attached. For example, WorkingVariable 0 shows OffBitMap
    ''' unchecked, 1 shows OnBitMap checked, and 2 only flips IsChecked and leaves the image.
    ''' </summary>
    Public Shared Sub SetButton(ByRef ButtonToSet As RibbonToggleButton, WorkingVariable As Integer, Optional SetToggle As Boolean = False, Optional OnBitMap As BitmapImage = Nothing, Optional OffBitMap As BitmapImage = Nothing)

        Try
            If Not ButtonToSet Is Nothing Then

                With ButtonToSet
                    If SetToggle Then
                        ' Each call with SetToggle True replaces the handler with a new instance.
                        .CommandParameter = ""
                        .CommandHandler = New ToggleButtonCmdHandler
                    End If
                    If Application.GetSystemVariable("CPROFILE") = "<<C3D_UKIE>>" Then

                        'false will always mean the icon is OFF [0]
                        If SetToggle Then .IsCheckable = True

                        If WorkingVariable = 0 Then
                            'OFF
                            If Not OffBitMap Is Nothing Then
                                .LargeImage = OffBitMap  'large Image
                                .Image = OffBitMap  '16 x 16 image
                            End If
                            .IsChecked = False

                        ElseIf WorkingVariable = 1 Then
                            'ON
                            If Not OnBitMap Is Nothing Then
                                .LargeImage = OnBitMap  'large Image
                                .Image = OnBitMap  '16 x 16 image
                            End If
                            .IsChecked = True

                        Else
                            .IsChecked = Not (.IsChecked)
                        End If
                    End If
                End With
            Else
                WriteMessageToCommandLine("Tool Palette 'Control Button' not found")
            End If

        Catch
            WriteMessageToCommandLine("Setting Tool Palette threw an error")
        End Try

    End Sub


    ''' <summary>
    ''' With the default Debugger_Instead True the sub returns before writing. Every call in this
    ''' class uses that default, so no message reaches the command line. Passing False writes to the
    ''' active document's editor with a UKIE: prefix, and any failure there, such as having no
    ''' active document, is swallowed.
    ''' </summary>
    Public Shared Sub WriteMessageToCommandLine(Message As String, Optional Debugger_Instead As Boolean = True)
        Try
            If Debugger_Instead = True Then
                Exit Sub
            End If
            Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage("UKIE: " & Message & vbCrLf)
        Catch
        End Try
    End Sub

End Class
