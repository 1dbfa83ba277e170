' Inserts road-sign blocks into the open AutoCAD drawing from catalogue drawings. Comma-separated
' schedule files describe each sign's shape, sizing type, base scale and allowed sizes.
' GenerateDBTxt reads a schedule into SignInfo rows, and CompileData with ExtractData matches a
' block definition to a row by trying looser and looser name keys. InsertRemoteBlockIntoDrawing is
' the main path: it derives a block name, imports the definition with the -INSERTCONTENT command
' when the drawing lacks it, deletes the temporary reference that command leaves, renames the
' definition, moves directional signs onto style layers, then inserts a scaled reference. Layer
' creation reads the module-level SignageLayers list, so GenerateSignageLayers must fill it before
' CheckOrmakeLayer can add any layer.
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows

Public Module UKIESIGNER
    ''' <summary>
    ''' Shared list of layer name and colour pairs. It starts empty and GenerateSignageLayers fills
    ''' it. CheckOrmakeLayer creates only layers found here, so a name missing from this list is
    ''' never added to a drawing.
    ''' </summary>
    Public SignageLayers As New List(Of KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color))

    ''' <summary>
    ''' Clears the list before adding, so each call rebuilds the same seventeen entries instead of
    ''' duplicating them. UpdateDirectionalSign calls it on every run.
    ''' </summary>
    Public Sub GenerateSignageLayers()
        SignageLayers.Clear()
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSigns", Autodesk.AutoCAD.Colors.Color.FromRgb(0, 0, 1))) '# (4)	Road Signs Blue Blue (Black)	RGB 0,0,1
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBackGround", Autodesk.AutoCAD.Colors.Color.FromRgb(255, 255, 254))) '# (5)	Road Signs Sign Background Colour White + Black	RGB 255,255,254
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBackGroundBlue", Autodesk.AutoCAD.Colors.Color.FromRgb(0, 121, 193))) '# (6)	Road Signs Sign Background Colour Blue + White	RGB 0,121,193
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBackGroundBrown", Autodesk.AutoCAD.Colors.Color.FromRgb(121, 68, 0))) '# (6)	Road Signs Sign Background Colour Brown + White	RGB 121,68,0
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBackGroundDarkGreen", Autodesk.AutoCAD.Colors.Color.FromRgb(0, 112, 60))) '# (11)	Road Signs Sign Background Colour Dark Green RGB 0,112,60
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBackGroundOrange", Autodesk.AutoCAD.Colors.Color.FromRgb(250, 166, 52))) '# (7)	Road Signs Sign Background Colour Orange RGB 250,166,52
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBackGroundRed", Autodesk.AutoCAD.Colors.Color.FromRgb(227, 24, 55))) '# (8)	Road Signs Sign Background Colour Red (and Red border)	RGB 227,24,55
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBackGroundYellow", Autodesk.AutoCAD.Colors.Color.FromRgb(255, 210, 0))) '# (14)	Road Signs Sign Background Colour Yellow RGB 255,210,0
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBorder", Autodesk.AutoCAD.Colors.Color.FromRgb(227, 24, 55))) '# (8)	Road Signs Sign Border Colour Red border	RGB 227,24,55
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBorderBlack", Autodesk.AutoCAD.Colors.Color.FromRgb(0, 0, 1))) '# (7)	Road Signs Sign Border Colour Black	RGB 0,0,1
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBorderGrey", Autodesk.AutoCAD.Colors.Color.FromRgb(145, 145, 145))) '# (8)	Road Signs Sign Border Colour Grey	RGB 145,145,145
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsBorderWhite", Autodesk.AutoCAD.Colors.Color.FromRgb(255, 255, 254))) '# (9)	Road Signs Sign Border Colour White	RGB 255,255,254
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-M_RoadSignsOutline", Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 7))) '# (10)	Black Road Signs Outline	Black (7)
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-T_RoadSignsLegend", Autodesk.AutoCAD.Colors.Color.FromRgb(0, 0, 1))) '# (1)	Black Legend Black (Red)	Black RGB 0,0,1
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-T_RoadSignsLegendBlack", Autodesk.AutoCAD.Colors.Color.FromRgb(0, 0, 1))) '# (7)	Black Legend Black RGB 0,0,1
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-T_RoadSignsLegendRed", Autodesk.AutoCAD.Colors.Color.FromRgb(227, 24, 55))) '# (9)	Red Legend	RGB 227,24,55
        SignageLayers.Add(New KeyValuePair(Of String, Autodesk.AutoCAD.Colors.Color)("C-Ss_40_10_90_72-T_RoadSignsLegendWhite", Autodesk.AutoCAD.Colors.Color.FromRgb(255, 255, 254))) '# (2)	White Legend White (Black)	White RGB 255,255,254
    End Sub

    ''' <summary>
    ''' Adds LayerName to Db's layer table, with the colour listed in SignageLayers, when the layer
    ''' is absent and the name is listed. An existing layer is left as it is. An absent name that is
    ''' not listed creates nothing.
    ''' </summary>
    Public Sub CheckOrmakeLayer(LayerName As String, Db As Database)
        Using tr As Transaction = Db.TransactionManager.StartTransaction
            Dim thelayertable As LayerTable = tr.GetObject(Db.LayerTableId, OpenMode.ForRead)
            If thelayertable.Has(LayerName) = False Then
                For Each ele In SignageLayers
                    If ele.Key = LayerName Then
                        Dim NewLayer As New LayerTableRecord
                        NewLayer.Name = ele.Key
                        NewLayer.Color = ele.Value
                        ' The table is opened for read and upgraded only when a layer is actually
                        ' added, so the usual case of an existing layer never opens it for write.
                        thelayertable.UpgradeOpen()
                        thelayertable.Add(NewLayer)
                        ' The commit sits inside the match, so the transaction writes only when a
                        ' listed name was found. Otherwise it ends without a commit and the
                        ' drawing is unchanged.
                        tr.Commit()
                        NewLayer.Dispose()
                        Exit For
                    End If
                Next
            End If
            thelayertable.Dispose()

        End Using

    End Sub
    ''' <summary>
    ''' Builds the nine directional sign styles. Each Index becomes the DS prefix in
    ''' DirectionalBlockName, and each Name is what SignInfo.DirectionalStyle is compared against.
    ''' The three layer names are where UpdateDirectionalSign moves the default background, legend
    ''' and border layers, and they must appear in SignageLayers to be created. Arguments run Index,
    ''' background, legend, border, then minimum, maximum and step x-height, then Name; for example,
    ''' Motorway ranges from 100 to 400 in steps of 10.
    ''' </summary>
    Public Function GenerateDirectionalStyles() As List(Of DirectionalStyle)
        Dim MyReturn As New List(Of DirectionalStyle)
        MyReturn.Add(New DirectionalStyle(1, "C-Ss_40_10_90_72-M_RoadSignsBackGroundBlue", "C-Ss_40_10_90_72-T_RoadSignsLegendWhite", "C-Ss_40_10_90_72-M_RoadSignsBorderWhite", 100, 400, 10, "Motorway"))
        MyReturn.Add(New DirectionalStyle(2, "C-Ss_40_10_90_72-M_RoadSignsBackGroundDarkGreen", "C-Ss_40_10_90_72-T_RoadSignsLegendWhite", "C-Ss_40_10_90_72-M_RoadSignsBorderWhite", 50, 300, 2, "Primary"))
        MyReturn.Add(New DirectionalStyle(3, "C-Ss_40_10_90_72-M_RoadSignsBackGround", "C-Ss_40_10_90_72-T_RoadSignsLegendBlack", "C-Ss_40_10_90_72-M_RoadSignsBorderBlack", 50, 300, 2, "NonPrimary"))
        MyReturn.Add(New DirectionalStyle(4, "C-Ss_40_10_90_72-M_RoadSignsBackGround", "C-Ss_40_10_90_72-T_RoadSignsLegendBlack", "C-Ss_40_10_90_72-M_RoadSignsBorderBlack", 50, 400, 2, "Parking"))
        MyReturn.Add(New DirectionalStyle(5, "C-Ss_40_10_90_72-M_RoadSignsBackGroundBrown", "C-Ss_40_10_90_72-T_RoadSignsLegendWhite", "C-Ss_40_10_90_72-M_RoadSignsBorderWhite", 50, 400, 2, "Tourist"))
        MyReturn.Add(New DirectionalStyle(6, "C-Ss_40_10_90_72-M_RoadSignsBackGround", "C-Ss_40_10_90_72-T_RoadSignsLegendRed", "C-Ss_40_10_90_72-M_RoadSignsBorder", 50, 300, 2, "MOD"))
        MyReturn.Add(New DirectionalStyle(7, "C-Ss_40_10_90_72-M_RoadSigns", "C-Ss_40_10_90_72-T_RoadSignsLegendWhite", "C-Ss_40_10_90_72-M_RoadSignsBorderWhite", 50, 400, 2, "GoodsVehicle"))
        MyReturn.Add(New DirectionalStyle(8, "C-Ss_40_10_90_72-M_RoadSignsBackGroundBlue", "C-Ss_40_10_90_72-T_RoadSignsLegendWhite", "C-Ss_40_10_90_72-M_RoadSignsBorderWhite", 25, 60, 2, "Cyclist"))
        MyReturn.Add(New DirectionalStyle(9, "C-Ss_40_10_90_72-M_RoadSignsBackGroundBlue", "C-Ss_40_10_90_72-T_RoadSignsLegendWhite", "C-Ss_40_10_90_72-M_RoadSignsBorderWhite", 25, 60, 2, "Pedestrian"))
        Return MyReturn
    End Function
    ''' <summary>
    ''' Reads a schedule text file into SignInfo rows, one per line. Fields by position: 0 is the
    ''' part id, 1 the shape, 2 the sizing type, 3 the initial scale (converted to Double), and 4
    ''' onwards the allowed sizes. Each line therefore needs at least four fields. Splitting is a
    ''' plain comma split with no quoting.
    ''' </summary>
    Public Function GenerateDBTxt(SchTEXTName As String) As List(Of SignInfo)
        Dim SchDB As New List(Of SignInfo)


        Using SchematicTxt As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(SchTEXTName)

            While Not SchematicTxt.EndOfStream

                Dim LineData() As String = SchematicTxt.ReadLine.Split(",")
                Dim MySizes As New List(Of String)

                ' Every field from the fifth on is a size, so a line with exactly four fields
                ' gives an empty size list.
                For iLoop = 4 To UBound(LineData)
                    MySizes.Add(LineData(iLoop))
                Next
                ' Container is the schedule's own path with its last three characters replaced by
                ' dwg; for example, Set.txt becomes Set.dwg. The catalogue drawing must therefore
                ' sit beside the text file with the same base name. BaseBlockName, Description,
                ' thumbnail and directional style are left Nothing here.
                SchDB.Add(New SignInfo(LineData(0), Nothing, Nothing, MySizes, LineData(2), LineData(1), Strings.Left(SchTEXTName, Strings.Len(SchTEXTName) - 3) & "dwg", LineData(3), Nothing, False, Nothing))
            End While
        End Using
        Return SchDB
    End Function


    ''' <summary>
    ''' Finds the first schedule row whose PartId equals TryFindMe and returns a new SignInfo that
    ''' combines that row with the block record. PartId and BaseBlockName both become the block's
    ''' own name, which is the equality DirectionalBlockName checks. Description comes from the
    ''' block comments, and UniformScale is True only for uniformly scaled blocks. Returns Nothing
    ''' when no row matches.
    ''' </summary>
    Public Function ExtractData(SchDB As List(Of SignInfo), TryFindMe As String, BlockRecord As BlockTableRecord) As SignInfo

        Dim TargetSchem As SignInfo = Nothing

        For Each item In SchDB
            If item.PartId = TryFindMe Then
                TargetSchem = New SignInfo(BlockRecord.Name, BlockRecord.Name, BlockRecord.Comments, item.Sizes(), item.Type(), item.Shape(), item.Container, item.InitialScale, Nothing, (BlockRecord.BlockScaling = BlockScaling.Uniform), Nothing)
                Exit For
            End If
        Next

        Return TargetSchem
    End Function

    ''' <summary>
    ''' Lists each file directly inside ImageLocation as a pair of file name and full path;
    ''' subfolders are not searched. GrabImageFromFolderBasedOnBlockName searches this list.
    ''' </summary>
    Public Function GenerateImageList(ImageLocation As String) As List(Of KeyValuePair(Of String, String))
        Dim Buildup As New List(Of KeyValuePair(Of String, String))
        Dim ImageDirInfo = New System.IO.DirectoryInfo(ImageLocation)
        For Each File As FileInfo In ImageDirInfo.GetFiles()
            Buildup.Add(New KeyValuePair(Of String, String)(File.Name, File.FullName))
        Next
        Return Buildup
    End Function

    ''' <summary>
    ''' Returns the first image whose file name, minus its last four characters, equals BlockName;
    ''' for example, 601.1.png matches block 601.1. The four characters assume a dot plus a
    ''' three-letter extension. Returns Nothing when no file matches.
    ''' </summary>
    Public Function GrabImageFromFolderBasedOnBlockName(BlockName As String, ImageListings As List(Of KeyValuePair(Of String, String))) As Bitmap
        For Each item In ImageListings

            If BlockName = Strings.Left(item.Key, Strings.Len(item.Key) - 4) Then
                Using stream As New FileStream(item.Value, FileMode.Open, FileAccess.Read), StreamImage As Image = Bitmap.FromStream(stream)
                    ' Copying into a new Bitmap detaches the image from the stream, which closes
                    ' on return with the image read from it. A bitmap read straight from a stream
                    ' needs that stream to stay open.
                    Return New Bitmap(StreamImage)
                End Using
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Chooses the drawing block name for a sign: directional signs go through
    ''' DirectionalBlockName, all others use PartId. A SelectedSize is appended after a hyphen, so
    ''' 601.1 with size 750 gives 601.1-750. InsertRemoteBlockIntoDrawing calls this without a size,
    ''' so one definition serves every size.
    ''' </summary>
    Public Function GenerateBlockNames(SignInformation As SignInfo, DirectionalStyles As List(Of DirectionalStyle), Optional ByVal SelectedSize As String = Nothing) As String
        Dim OutPut As String = Nothing

        If SignInformation.Shape = "Directional" Then
            OutPut = DirectionalBlockName(SignInformation, DirectionalStyles)
        Else
            OutPut = SignInformation.PartId
        End If

        If Not IsNothing(SelectedSize) Then
            OutPut &= "-" & SelectedSize
        End If

        Return OutPut
    End Function

    ''' <summary>
    ''' Builds a style-specific name only while PartId still equals BaseBlockName, as ExtractData
    ''' leaves it; any other PartId is returned unchanged. The name is DS, the matching style's
    ''' Index, then the third and fourth hyphen-separated parts of PartId. For example, P-Q-2701-A
    ''' with style Primary (Index 2) gives DS2-2701-A. PartId needs at least four hyphen parts, and
    ''' the style name must exist in DirectionalStyles.
    ''' </summary>
    Public Function DirectionalBlockName(SignInformation As SignInfo, DirectionalStyles As List(Of DirectionalStyle)) As String
        Dim NewBlockName As String = Nothing
        If SignInformation.PartId = SignInformation.BaseBlockName Then
            Dim PartIdParts = Strings.Split(SignInformation.PartId, "-")

            NewBlockName = "DS" & DirectionalStyles(DirectionalStyles.FindIndex(Function(item) item.Name = SignInformation.DirectionalStyle)).Index & "-" & PartIdParts(2) & "-" & PartIdParts(3)
        Else
            NewBlockName = SignInformation.PartId
        End If

        Return NewBlockName
    End Function
    ''' <summary>
    ''' Scans the block table by name and returns True at the first match. The transaction is never
    ''' committed, which changes nothing because nothing is opened for write. Any exception is shown
    ''' in a message box and gives False.
    ''' </summary>
    Public Function DoesBlockExist(CurrentlyOpenDrawing As Document, BlockName As String) As Boolean
        Dim DoesExist As Boolean = False

        Try
            Dim db As Database = CurrentlyOpenDrawing.Database
                Using tr As Transaction = db.TransactionManager.StartTransaction

                    Dim BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                    For Each btrId In BT
                        Dim btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForRead)
                        If btr.Name = BlockName Then
                            DoesExist = True
                            btr.Dispose()
                            Exit For
                        End If
                        btr.Dispose()
                    Next
                    BT.Dispose()
                End Using

        Catch
            MsgBox("Error: Unable TypeOf find status Of block", MsgBoxStyle.Exclamation, "DoesBlockExist")
        End Try

        Return DoesExist
    End Function
    ''' <summary>
    ''' Renames the block definition called BlockName to NewBlockName. Equal names return True at
    ''' once without touching the drawing. Returns False when no definition has the old name or when
    ''' any exception occurs; an exception skips the commit, so nothing is renamed.
    ''' </summary>
    Public Function RenameBlockRecord(CurrentlyOpenDrawing As Document, BlockName As String, NewBlockName As String) As Boolean
        If BlockName = NewBlockName Then Return True
        Dim Result = False
        Try
            Dim db As Database = CurrentlyOpenDrawing.Database
                Using tr As Transaction = db.TransactionManager.StartTransaction

                    Dim BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                    For Each btrId In BT
                        Dim btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForRead)
                        If btr.Name = BlockName Then
                            btr.UpgradeOpen()
                            btr.Name = NewBlockName
                            btr.Dispose()
                            Result = True
                        End If
                        btr.Dispose()
                    Next
                    ' Committed even when nothing matched; Result still reports whether a rename
                    ' took place.
                    tr.Commit()
                    BT.Dispose()
                End Using

        Catch

        End Try
        Return Result
    End Function


    ''' <summary>
    ''' Erases the entity the editor reports as last created in the whole drawing and returns 1, or
    ''' 0 when there is none. InsertRemoteBlockIntoDrawing uses it to remove the temporary reference
    ''' that -INSERTCONTENT leaves, so no other entity may be created in between.
    ''' </summary>
    Public Function DeleteLastEntity(CurrentlyOpenDrawing As Document) As Integer
        Dim ErasedCount As Integer = 0
        Dim Ed As Editor = CurrentlyOpenDrawing.Editor
        Dim db As Database = CurrentlyOpenDrawing.Database
            Using tr As Transaction = db.TransactionManager.StartTransaction
                Dim SelSet = Ed.SelectLast.Value
                If SelSet.Count > 0 Then

                    ErasedCount += 1
                    Dim TempObject As DBObject = tr.GetObject(SelSet(0).ObjectId, OpenMode.ForWrite)
                    TempObject.Erase()
                    TempObject.Dispose()

                End If
                tr.Commit()
            End Using

        Return ErasedCount
    End Function


    ''' <summary>
    ''' Erases every reference named BlockName in model or paper space and returns the count. On an
    ''' exception the erasures are rolled back, since the commit is skipped, and 0 is returned.
    ''' </summary>
    Public Function DeleteBlockRefs(CurrentlyOpenDrawing As Document, BlockName As String, ModelSpace As Boolean) As Integer
        Dim NumberErased As Integer = 0

        Try
            Dim db As Database = CurrentlyOpenDrawing.Database
                Using tr As Transaction = db.TransactionManager.StartTransaction

                    ' ModelSpace selects model space or paper space, and only that one space is
                    ' searched.
                    Dim MySpace As BlockTableRecord = Nothing
                    If ModelSpace Then
                        MySpace = tr.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(db), OpenMode.ForRead)
                    Else
                        MySpace = tr.GetObject(SymbolUtilityServices.GetBlockPaperSpaceId(db), OpenMode.ForRead)
                    End If

                    ' Each id's runtime class is compared before opening, so non-reference
                    ' entities are skipped without being opened.
                    Dim reftype As RXClass = RXObject.GetClass(GetType(BlockReference))


                    For Each id As ObjectId In MySpace
                        If id.ObjectClass = reftype Then
                            Dim br As BlockReference = tr.GetObject(id, OpenMode.ForRead)

                            If br.Name = BlockName Then
                                br.UpgradeOpen()
                                br.Erase()
                                NumberErased += 1
                                br.Dispose()
                            End If
                        End If
                    Next

                    tr.Commit()

                    MySpace.Dispose()

                End Using
        Catch
            NumberErased = 0
        End Try

        Return NumberErased
    End Function

    ''' <summary>
    ''' Looks up a text style by name within the caller's transaction and returns its id, or
    ''' ObjectId.Null when no style has that name. Erased records are opened too, and the loop does
    ''' not stop at a match, so the last matching record wins.
    ''' </summary>
    Public Function GetTextStyleId(TextStyleName As String, Currentdb As Database, CurrentTrans As Transaction) As ObjectId
        Dim StyleId As New ObjectId

        Using styleTblObj As SymbolTable = CurrentTrans.GetObject(Currentdb.TextStyleTableId, OpenMode.ForRead, True)

            For Each styleRecId In styleTblObj
                Using tblRec As TextStyleTableRecord = CurrentTrans.GetObject(styleRecId, OpenMode.ForRead, True)
                    If tblRec.Name = TextStyleName Then
                        StyleId = tblRec.ObjectId
                    End If
                End Using
            Next
        End Using
        Return StyleId
    End Function
    ''' <summary>
    ''' Moves a directional sign's block definition off the default legend, background and border
    ''' layers onto its DirectionalStyle's layers, and rewrites attribute definitions for some
    ''' styles. Returns False when any step throws. The block edits are then not committed, but
    ''' layers already made by CheckOrmakeLayer stay, because each was committed in its own
    ''' transaction.
    ''' </summary>
    Public Function UpdateDirectionalSign(CurrentlyOpenDrawing As Document, NewBlockName As String, SignInformation As SignInfo, DirectionalStyles As List(Of DirectionalStyle)) As Boolean
        Dim ReturnValue As Boolean = True
        Try
            ' CheckOrmakeLayer creates only layers listed in SignageLayers, so the list is rebuilt
            ' first.
            GenerateSignageLayers()

            Dim DefaultLegendLayer = "C-Ss_40_10_90_72-T_RoadSignsLegend"
            Dim Legendlayer As String = Nothing
            Dim DefaultBackLayer = "C-Ss_40_10_90_72-M_RoadSignsBackGround"
            Dim BackLayer As String = Nothing
            Dim DefaultBorderLayer = "C-Ss_40_10_90_72-M_RoadSignsBorder"
            Dim BorderLayer As String = Nothing

            ' There is no Exit For, so if several styles shared a name the last would win. If none
            ' matches, the three target layers stay Nothing.
            For Each item In DirectionalStyles
                If item.Name = SignInformation.DirectionalStyle Then
                    Legendlayer = item.LegendLayer
                    BackLayer = item.BackLayer
                    BorderLayer = item.BorderLayer
                End If
            Next

            ' Nothing is remapped when the style uses exactly the default layers. None of the nine
            ' styles from GenerateDirectionalStyles uses the default legend layer, so with those
            ' styles the remap always runs.
            If DefaultLegendLayer = Legendlayer And DefaultBackLayer = BackLayer And DefaultBorderLayer = BorderLayer Then

            Else

                Dim db As Database = CurrentlyOpenDrawing.Database
                    ' Target layers must exist before entities are assigned to them, so they are
                    ' created before the edit transaction starts.
                    CheckOrmakeLayer(Legendlayer, db)
                    CheckOrmakeLayer(BackLayer, db)
                    CheckOrmakeLayer(BorderLayer, db)

                    Using tr As Transaction = db.TransactionManager.StartTransaction
                        Using BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)

                            For Each btrId In BT
                                Using btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForRead)
                                    ' Only the definition named NewBlockName is edited, so this
                                    ' must run after RenameBlockRecord has given it that name.
                                    ' Every reference of the block then shows the change.
                                    If btr.Name = NewBlockName Then
                                        For Each ObjectId In btr
                                            ' The last argument opens entities on locked layers
                                            ' for write as well.
                                            Using DbObj As DBObject = tr.GetObject(ObjectId, OpenMode.ForWrite, False, True)
                                                Using MyEnt As Entity = DbObj
                                                    ' Only entities on the three default layers move;
                                                    ' entities on any other layer keep their layer.
                                                    If MyEnt.Layer = DefaultLegendLayer Then
                                                        MyEnt.Layer = Legendlayer
                                                    End If

                                                    If MyEnt.Layer = DefaultBackLayer Then
                                                        MyEnt.Layer = BackLayer
                                                    End If

                                                    If MyEnt.Layer = DefaultBorderLayer Then
                                                        MyEnt.Layer = BorderLayer
                                                    End If

                                                    ' Attribute definitions also get style-specific
                                                    ' text: for the six styles listed below, the text
                                                    ' style switches to TRANSPORTMEDIUM.
                                                    If TypeOf DbObj Is AttributeDefinition Then
                                                        Dim SignAttributes As AttributeDefinition = MyEnt
                                                        Console.WriteLine("Automatic Attribute Text Colour Change")
                                                        If SignInformation.DirectionalStyle = "Motorway" Or SignInformation.DirectionalStyle = "Primary" Or SignInformation.DirectionalStyle = "Tourist" Or SignInformation.DirectionalStyle = "GoodsVehicle" Or SignInformation.DirectionalStyle = "Cyclist" Or SignInformation.DirectionalStyle = "Pedestrian" Then
                                                            SignAttributes.TextStyleId = GetTextStyleId("TRANSPORTMEDIUM", db, tr)
                                                        End If
                                                        ' Definitions whose tag starts with B get a fixed
                                                        ' tag and default text for Motorway or Primary.
                                                        ' Motorway also switches to the TRANSPORTMOTORWAY
                                                        ' style, and Primary takes RGB 250,166,52, the same
                                                        ' colour as the orange background layer.
                                                        If Strings.Left(SignAttributes.Tag, 1) = "B" Then
                                                            If SignInformation.DirectionalStyle = "Motorway" Then
                                                                SignAttributes.Tag = "M!62"
                                                                SignAttributes.TextString = "M!62"
                                                                SignAttributes.TextStyleId = GetTextStyleId("TRANSPORTMOTORWAY", db, tr)
                                                            End If
                                                            If SignInformation.DirectionalStyle = "Primary" Then
                                                                SignAttributes.Tag = "A!650"
                                                                SignAttributes.TextString = "A!650"
                                                                SignAttributes.Color = Autodesk.AutoCAD.Colors.Color.FromRgb(250, 166, 52)
                                                            End If

                                                        End If
                                                    End If

                                                End Using
                                            End Using
                                        Next
                                    End If
                                End Using
                            Next
                        End Using
                        tr.Commit()
                    End Using


            End If

        Catch
            ReturnValue = False
        End Try

        Return ReturnValue
    End Function
    ''' <summary>
    ''' Writes values into the attributes of one block reference. Each attribute whose tag is a key
    ''' in AttributeTagsValues takes that value, matched with the dictionary's own comparer; other
    ''' attributes and unused keys are ignored. ObjectId.GetObject works in the transaction started
    ''' here, which must commit for the values to stay.
    ''' </summary>
    Public Sub UpdateAttributeValues(BlockID As ObjectId, AttributeTagsValues As Dictionary(Of String, String))
        Using btrTrans As Transaction = BlockID.Database.TransactionManager.StartTransaction
            Dim attColl As AttributeCollection = DirectCast(BlockID.GetObject(OpenMode.ForRead), BlockReference).AttributeCollection
            For Each attRefID As ObjectId In attColl
                Dim myAttref As AttributeReference = DirectCast(attRefID.GetObject(OpenMode.ForWrite), AttributeReference)
                If AttributeTagsValues.ContainsKey(myAttref.Tag) Then
                    myAttref.TextString = AttributeTagsValues(myAttref.Tag)
                    ' Recomputes the alignment point after the text changes, so justified text
                    ' stays anchored where the block places it.
                    myAttref.AdjustAlignment(BlockID.Database)
                End If
            Next
            btrTrans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Converts a declared size into a scale factor by the sign's sizing Type, ignoring case. For
    ''' mm and xht the factor is size over InitialScale, so 750 with 600 gives 1.25. For sw the size
    ''' is divided by 4 and then multiplied by InitialScale, so 100 with 0.5 gives 25 times 0.5,
    ''' which is 12.5. Any other type returns 0, and a non-numeric size makes CDbl throw.
    ''' </summary>
    Public Function DetermineScaleFactor(SignInformation As SignInfo, DeclaredSize As String) As Double
        If SignInformation.Type.ToLower = "mm" Or SignInformation.Type.ToLower = "xht" Then

            Return CDbl(DeclaredSize) / SignInformation.InitialScale
        End If

        If SignInformation.Type.ToLower = "sw" Then
            Return CDbl(DeclaredSize) / 4 * SignInformation.InitialScale
        End If

        Return 0
    End Function
    ''' <summary>
    ''' Flags the most recently created entity's graphics as modified so it is redrawn, and returns
    ''' 1, or 0 when there is none. That entity must be a block reference.
    ''' InsertRemoteBlockIntoDrawing calls this straight after InsertBlockIntoDrawing, so it reaches
    ''' the new reference.
    ''' </summary>
    Public Function UpdateGraphicsInLastObect(CurrentlyOpenDrawing As Document) As Integer
        Dim UpdatedCount As Integer = 0
        Dim Ed As Editor = CurrentlyOpenDrawing.Editor
        Dim db As Database = CurrentlyOpenDrawing.Database
            Using tr As Transaction = db.TransactionManager.StartTransaction
                Dim SelSet = Ed.SelectLast.Value
                If SelSet.Count > 0 Then

                    UpdatedCount += 1
                    Dim TempObject As BlockReference = tr.GetObject(SelSet(0).ObjectId, OpenMode.ForWrite)
                    TempObject.RecordGraphicsModified(True)
                    TempObject.Dispose()

                End If
                tr.Commit()
            End Using
        Return UpdatedCount
    End Function
    ''' <summary>
    ''' Flags each reference named BlockName in the chosen space for redraw and returns how many it
    ''' found, so references pick up an edited definition. The last GetObject argument also opens
    ''' references on locked layers.
    ''' </summary>
    Public Function UpdateBlockReference(CurrentlyOpenDrawing As Document, BlockName As String, ModelSpace As Boolean) As Integer
        Dim NumberUpdated As Integer = 0
        Dim db As Database = CurrentlyOpenDrawing.Database
            Using tr As Transaction = db.TransactionManager.StartTransaction

                Dim MySpace As BlockTableRecord = Nothing
                If ModelSpace Then
                    MySpace = tr.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(db), OpenMode.ForRead)
                Else
                    MySpace = tr.GetObject(SymbolUtilityServices.GetBlockPaperSpaceId(db), OpenMode.ForRead)
                End If

                Dim reftype As RXClass = RXObject.GetClass(GetType(BlockReference))


                ' Ids are filtered by runtime class first, so only block references are opened and
                ' name-checked.
                For Each id As ObjectId In MySpace
                    If id.ObjectClass = reftype Then
                        Dim br As BlockReference = tr.GetObject(id, OpenMode.ForRead, False, True)
                        If br.Name = BlockName Then
                            br.UpgradeOpen()
                            br.RecordGraphicsModified(True)
                            NumberUpdated += 1
                            br.Dispose()
                        End If
                    End If
                Next
                MySpace.Dispose()

                tr.Commit()

            End Using
        Return NumberUpdated
    End Function

    ''' <summary>
    ''' Rescales the geometry of the definition named NewBlockName, so every reference shows the new
    ''' size. When InitialScale already equals DeclaredSize, with the string converted for the
    ''' comparison, it returns -1 and changes nothing. Otherwise it returns the factor from
    ''' DetermineScaleFactor.
    ''' </summary>
    Public Function ScaleBlockRecord(CurrentlyOpenDrawing As Document, NewBlockName As String, SignInformation As SignInfo, DeclaredSize As String) As Double
        If SignInformation.InitialScale = DeclaredSize Then
            Return -1
        End If

        Dim ScaleFactor = DetermineScaleFactor(SignInformation, DeclaredSize)


        Dim db As Database = CurrentlyOpenDrawing.Database
            Using tr As Transaction = db.TransactionManager.StartTransaction
                Using BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead, True)

                    For Each btrId In BT
                        Using btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForWrite, True)
                            If btr.Name = NewBlockName Then
                                For Each ObjectId In btr
                                    Using DbObj As DBObject = tr.GetObject(ObjectId, OpenMode.ForWrite, True, True)
                                        Using MyEnt As Entity = DbObj
                                            ' Scaling is about the definition's origin, its base
                                            ' point, so existing references keep their insertion
                                            ' points.
                                            MyEnt.TransformBy(Matrix3d.Scaling(ScaleFactor, New Point3d(0, 0, 0)))
                                        End Using
                                    End Using
                                Next
                                If btr.IsDynamicBlock Then
                                    Dim ExtDictionary As DBDictionary = tr.GetObject(btr.ExtensionDictionary, OpenMode.ForRead, True)
                                    For Each z In ExtDictionary
                                    Next
                                    Dim myID As ObjectId = (tr.GetObject(ExtDictionary.GetAt("ACAD_ENHANCEDBLOCK"), OpenMode.ForRead, True)).ObjectId
                                    Dim Eval As Autodesk.AutoCAD.Internal.DatabaseServices.EvalGraph = tr.GetObject(myID, OpenMode.ForRead)
                                    Dim allNodeIds() As Integer = Eval.GetAllNodes

                                    For Each n In allNodeIds
                                        Dim nodeId As UInt32 = System.Convert.ToUInt64(n)
                                        Eval.GetNode(nodeId, OpenMode.ForRead, tr)
                                    Next

                                End If
                            End If
                        End Using

                    Next


                End Using

                tr.Commit()
            End Using

        Return ScaleFactor
    End Function


    ''' <summary>
    ''' Main insertion path. The name is derived without a size, and the selected size becomes the
    ''' reference's scale factor, or 1 when none is chosen. When the drawing lacks the definition,
    ''' -INSERTCONTENT brings it in from Container, the temporary reference is deleted, the
    ''' definition is renamed from BaseBlockName to the derived name, and directional signs are
    ''' restyled. This order is required, because the restyle finds the definition by its new name.
    ''' A failed delete or rename stops the method before anything is inserted.
    ''' </summary>
    Public Sub InsertRemoteBlockIntoDrawing(CurrentlyOpenDrawing As Document, SignInformation As SignInfo, AcadEd As Editor, insertionPoint As Point3d, SelectedSize As String, DirectionalStyles As List(Of DirectionalStyle))
        Dim NewBlockName As String = GenerateBlockNames(SignInformation, DirectionalStyles)

        Dim ScaleFactor As Double = 1


        If Not IsNothing(SelectedSize) Then
            ScaleFactor = DetermineScaleFactor(SignInformation, SelectedSize)
        End If

        If DoesBlockExist(CurrentlyOpenDrawing, NewBlockName) = False Then

            Dim oldCMDECHO As Short = GetSystemVariable("cmdecho")
            Dim oldAttreq As Short = GetSystemVariable("attreq")
            ' Echo and attribute prompts are switched off so the scripted command runs without
            ' asking for attribute values. Both are restored straight after the command, even when
            ' it fails.
            SetSystemVariable("cmdecho", 0)
            SetSystemVariable("attreq", 0)
            Try
                If SignInformation.UniformScale Then
                    ' The answers are the container drawing, block name, insertion point, scale 1
                    ' and rotation 0. A block that does not scale uniformly gets one extra 1.
                    AcadEd.Command("-INSERTCONTENT", SignInformation.Container, SignInformation.BaseBlockName, insertionPoint, 1, 0)
                Else
                    AcadEd.Command("-INSERTCONTENT", SignInformation.Container, SignInformation.BaseBlockName, insertionPoint, 1, 1, 0)
                End If
            Finally
                SetSystemVariable("attreq", oldAttreq)
                SetSystemVariable("cmdecho", oldCMDECHO)
            End Try


            ' The command leaves a reference behind; removing it means only the reference inserted
            ' below stays in the drawing.
            If Not DeleteLastEntity(CurrentlyOpenDrawing) = 1 Then
                MsgBox("Error: The insertion workflow encountered an issue deleting the temp block. Aborting!", vbOK + vbExclamation, "Error")
                Exit Sub
            End If


            ' When the derived name equals BaseBlockName, the rename returns True without any
            ' change.
            If Not RenameBlockRecord(CurrentlyOpenDrawing, SignInformation.BaseBlockName, NewBlockName) Then
                MsgBox("Error: The insertion workflow encountered an issue renaming the temp block. Aborting!", vbOK + vbExclamation, "Error")
                Exit Sub
            End If
            If SignInformation.Shape = "Directional" Then
                If Not UpdateDirectionalSign(CurrentlyOpenDrawing, NewBlockName, SignInformation, DirectionalStyles) Then
                    MsgBox("Unknown Error: Directoinal sign may not appear as required!", vbOK + vbExclamation, "Error")
                End If
            End If

        End If

        ' Runs whether or not the definition was just imported, so an existing definition is
        ' reused as it is.
        InsertBlockIntoDrawing(CurrentlyOpenDrawing, NewBlockName, insertionPoint, ScaleFactor)
        UpdateGraphicsInLastObect(CurrentlyOpenDrawing)

    End Sub

    ''' <summary>
    ''' Creates a reference to the definition named BlockName at InsertionPoint in the current
    ''' space, scaled uniformly by ScaleFactor. It adds an attribute reference for each attribute
    ''' definition in the block. Nothing is inserted when no definition has that name. The document
    ''' lock lets the change go through when called outside a command, such as from a modeless
    ''' window.
    ''' </summary>
    Public Sub InsertBlockIntoDrawing(CurrentlyOpenDrawing As Document, BlockName As String, InsertionPoint As Point3d, Optional ByVal ScaleFactor As Double = 0)
        Using acDocLock As DocumentLock = CurrentlyOpenDrawing.LockDocument()

            Dim db As Database = CurrentlyOpenDrawing.Database
                Using tr As Transaction = CurrentlyOpenDrawing.TransactionManager.StartTransaction
                    Using BlockTable As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                        For Each btrId In BlockTable
                            Using btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForRead)
                                If btr.Name = BlockName Then
                                    Using acBlkRef As New BlockReference(InsertionPoint, btrId)
                                        If Not IsNothing(ScaleFactor) Then
                                            acBlkRef.ScaleFactors = New Scale3d(ScaleFactor)
                                        End If
                                        Using acBlkTblRec As BlockTableRecord = tr.GetObject(db.CurrentSpaceId, OpenMode.ForWrite)
                                            ' The reference is appended to the space and
                                            ' registered with the transaction before attributes
                                            ' are added, because attributes can be appended only
                                            ' to a reference that is already in the database.
                                            acBlkTblRec.AppendEntity(acBlkRef)
                                            tr.AddNewlyCreatedDBObject(acBlkRef, True)
                                            For Each ObjectId As ObjectId In btr
                                                Using DbObj As DBObject = ObjectId.GetObject(OpenMode.ForNotify)
                                                    If TypeOf DbObj Is AttributeDefinition Then
                                                        Dim acAttDef As AttributeDefinition = TryCast(DbObj,
                                                    AttributeDefinition)
                                                        Using acAtt As New AttributeReference()
                                                            ' Using the reference's BlockTransform places each
                                                            ' attribute at the inserted position and scale, with
                                                            ' the definition's default text.
                                                            acAtt.SetAttributeFromBlock(acAttDef,
                                                    acBlkRef.BlockTransform)
                                                            acBlkRef.AttributeCollection.AppendAttribute(acAtt)
                                                            tr.AddNewlyCreatedDBObject(acAtt, True)
                                                        End Using
                                                    End If
                                                End Using
                                            Next
                                        End Using
                                    End Using
                                End If
                            End Using
                        Next
                    End Using
                    tr.Commit()
                End Using


        End Using


        ' The lock is released first; the screen update and DoEvents then let the new reference
        ' appear while control stays in this code.
        UpdateScreen()
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Copies the definition named PartId from the Container drawing into the current drawing,
    ''' unless a definition of that name is already there. The container is read into a separate
    ''' database without being opened as a document. The record is then cloned into the current
    ''' block table with DuplicateRecordCloning.Replace.
    ''' </summary>
    Public Sub InsertBlockRecordIntoDrawing(SignInformation As SignInfo, CurrentlyOpenDrawing As Document)
        'Check what drawing I am currently in and if I have the definition already of the specified block
        'Yes do nothing
        'No get it


        Dim db As Database = CurrentlyOpenDrawing.Database
            Using tr As Transaction = db.TransactionManager.StartTransaction
                Dim BT As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                For Each btrId In BT
                    Dim btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForRead)
                    If btr.Name = SignInformation.PartId Then
                        Console.WriteLine(SignInformation.PartId.ToString & " is already in local drawing" & vbNewLine)
                        ' Leaving the Using ends the transaction without a commit, which changes
                        ' nothing because nothing was written.
                        Exit Sub
                    End If

                Next
            End Using

            Using db1 As Database = New Database(False, True)
                db1.ReadDwgFile(SignInformation.Container, FileShare.Read, True, "")
                Using tr = db1.TransactionManager.StartTransaction
                    Dim BT As BlockTable = tr.GetObject(db1.BlockTableId, OpenMode.ForRead)
                    For Each btrId In BT
                        Dim btr As BlockTableRecord = tr.GetObject(btrId, OpenMode.ForRead)
                        If btr.Name = SignInformation.PartId Then
                            Dim btrIds As ObjectIdCollection = New ObjectIdCollection()
                            btrIds.Add(btr.ObjectId)
                            btr.Dispose()
                            Dim idMap As IdMapping = New IdMapping()
                            db1.WblockCloneObjects(btrIds, db.BlockTableId, idMap, DuplicateRecordCloning.Replace, False)

                        End If
                    Next
                End Using
            End Using
    End Sub


    ''' <summary>
    ''' Matches a block record to a schedule row, trying looser and looser keys until one hits.
    ''' First the full block name. For a name with a dot, the part before the first dot plus one
    ''' character after it, so 601.12b looks up 601.1. Then the part before the first underscore,
    ''' and finally the first four characters, so ABCD123 looks up ABCD. Whichever key matched, the
    ''' result carries the full block name as PartId. Returns Nothing when every key fails.
    ''' </summary>
    Public Function CompileData(SchDB As List(Of SignInfo), BlockRecord As BlockTableRecord) As SignInfo

        Dim LookupName As String = BlockRecord.Name
        Dim SignInform As SignInfo = ExtractData(SchDB, LookupName, BlockRecord)


        If IsNothing(SignInform) = True Then
            If BlockRecord.Name.Contains(".") Then
                LookupName = BlockRecord.Name.Split(".")(0) & "." & Strings.Left(BlockRecord.Name.Split(".")(1), 1)
                SignInform = ExtractData(SchDB, LookupName, BlockRecord)


            End If
            ' Runs only when the dot lookup found nothing. E.g. "ABC_1" looks up "ABC".
            If IsNothing(SignInform) AndAlso BlockRecord.Name.Contains("_") Then
                LookupName = BlockRecord.Name.Split("_")(0)
                SignInform = ExtractData(SchDB, LookupName, BlockRecord)
            End If
            If IsNothing(SignInform) Then
                LookupName = Left(BlockRecord.Name, 4)
                SignInform = ExtractData(SchDB, LookupName, BlockRecord)
            End If
        End If

        Return SignInform
    End Function
    ''' <summary>
    ''' One directional sign style: the index used in DS block names, the name matched against
    ''' SignInfo.DirectionalStyle, the three layers a sign's parts move to, and an x-height range
    ''' with its step.
    ''' </summary>
    Public Class DirectionalStyle
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Parameters run Index, back layer, legend layer, border layer, minimum, maximum and step,
        ''' with Name last, which differs from the order of the fields.
        ''' </summary>
        Public Sub New(Index As Integer, BackLayer As String, LegendLayer As String, BorderLayer As String, MinXHeight As Integer, MaxXHeight As Integer, StepXHeight As Integer, Name As String)
            _Index = Index
            _Name = Name
            _BackLayer = BackLayer
            _LegendLayer = LegendLayer
            _BorderLayer = BorderLayer
            _MinXht = MinXHeight
            _MaxXht = MaxXHeight
            _StepXht = StepXHeight
        End Sub
        Private _Index As Integer
        Property Index As Integer
            Get
                Return _Index
            End Get
            Set(value As Integer)
                _Index = value
            End Set
        End Property
        Private _Name As String
        Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        Private _BackLayer As String
        Property BackLayer As String
            Get
                Return _BackLayer
            End Get
            Set(value As String)
                _BackLayer = value
            End Set
        End Property
        Private _LegendLayer As String
        Property LegendLayer As String
            Get
                Return _LegendLayer
            End Get
            Set(value As String)
                _LegendLayer = value
            End Set
        End Property
        Private _BorderLayer As String
        Property BorderLayer As String
            Get
                Return _BorderLayer
            End Get
            Set(value As String)
                _BorderLayer = value
            End Set
        End Property
        Private _MinXht As Integer
        Property MinXHeight As Integer
            Get
                Return _MinXht
            End Get
            Set(value As Integer)
                _MinXht = value
            End Set
        End Property
        Private _MaxXht As Integer
        Property MaxXHeight As Integer
            Get
                Return _MaxXht
            End Get
            Set(value As Integer)
                _MaxXht = value
            End Set
        End Property
        Private _StepXht As Integer
        Property StepXHeight As Integer
            Get
                Return _StepXht
            End Get
            Set(value As Integer)
                _StepXht = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Read-only description of one sign, built from a schedule row or a block record. Values are
    ''' set only through the constructor, and the accessor functions have no setters.
    ''' </summary>
    Public Class SignInfo
        Public Sub New()

        End Sub

        ''' <summary>
        ''' InitialScale is the size the block was drawn at: DetermineScaleFactor divides or
        ''' multiplies by it, and ScaleBlockRecord compares it with the declared size.
        ''' </summary>
        Public Sub New(PartId As String, BaseBlockName As String, Description As String, Sizes As List(Of String), Type As String, Shape As String, Container As String, InitialScale As Double, ImageThumbNail As System.Windows.Media.Imaging.BitmapSource, UniformScale As Boolean, DirectionalStyle As String)
            _PartId = PartId
            _BaseBlockName = BaseBlockName
            _Description = Description
            _Sizes = Sizes
            _Type = Type
            _Shape = Shape
            _Container = Container
            _InitailScale = InitialScale
            _ImageThumbNail = ImageThumbNail
            _UniformScale = UniformScale
            _DirectionalStyle = DirectionalStyle
        End Sub

        ''' <summary>
        ''' PartId, BaseBlockName, Description, Sizes, Shape, Container, ImageThumbNail and
        ''' DirectionalStyle declare no return type, so they return Object. Comparisons on them,
        ''' such as Shape = "Directional", are resolved at run time.
        ''' </summary>
        Private _PartId As String
        Function PartId()
            Return _PartId
        End Function
        Private _BaseBlockName As String
        Function BaseBlockName()
            Return _BaseBlockName
        End Function
        Private _UniformScale As Boolean
        Function UniformScale() As Boolean
            Return _UniformScale
        End Function
        Private _Description As String
        Function Description()
            Return _Description
        End Function
        Private _Sizes As List(Of String)
        Function Sizes()
            Return _Sizes
        End Function
        Private _Type As String
        Function Type() As String
            Return _Type
        End Function
        Private _Shape As String
        Function Shape()
            Return _Shape
        End Function
        Private _Container As String
        Function Container()
            Return _Container
        End Function
        Private _InitailScale As Double
        Function InitialScale() As Double
            Return _InitailScale
        End Function
        Private _ImageThumbNail As System.Windows.Media.Imaging.BitmapSource
        Function ImageThumbNail()
            Return _ImageThumbNail
        End Function
        Private _DirectionalStyle As String
        Function DirectionalStyle()
            Return _DirectionalStyle
        End Function

    End Class

End Module
