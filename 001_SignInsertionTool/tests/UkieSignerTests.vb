<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' UKIESIGNER's calls that take no SignInfo, on signs.dwg opened through the host's stand-in as
''' the active document.
''' </summary>
Public Class UkieSignerTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own freshly
    ''' opened copy of the drawing. Tests still share static state such as SignageLayers, and
    ''' parallel runs are turned off.
    ''' </summary>
    Private ReadOnly doc As Document

    Public Sub New()
        ' Each test copies the drawing under a GUID name in the temp folder, so its edits never
        ' reach the signs.dwg beside the assembly and two tests' copies never clash.
        Dim copy = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".dwg")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "signs.dwg"), copy)
        doc = DocumentCollectionExtension.Open(Application.DocumentManager, copy, False)
    End Sub

    ''' <summary>
    ''' The object is opened for read in a transaction of its own and then handed back for its
    ''' properties to be read. The caller names T, so asking for the wrong type fails at the
    ''' conversion.
    ''' </summary>
    Private Function Opened(Of T As DBObject)(id As ObjectId) As T
        Using tr = doc.Database.TransactionManager.StartTransaction()
            Return tr.GetObject(id, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
        End Using
    End Function

    ''' <summary>
    ''' Model space is listed in database order, so Last() is the entity appended most recently.
    ''' </summary>
    Private Function ModelSpace() As List(Of DBObject)
        Dim ms = Opened(Of BlockTableRecord)(SymbolUtilityServices.GetBlockModelSpaceId(doc.Database))
        Return ms.Cast(Of ObjectId).Select(Function(id) Opened(Of DBObject)(id)).ToList()
    End Function

    ''' <summary>
    ''' This returns Nothing for a missing layer, so a test can assert that a layer was never
    ''' created.
    ''' </summary>
    Private Function Layer(name As String) As LayerTableRecord
        Dim table = Opened(Of LayerTable)(doc.Database.LayerTableId)
        Return If(table.Has(name), Opened(Of LayerTableRecord)(table(name)), Nothing)
    End Function

    <Fact>
    Public Sub InsertBlockPlacesAScaledReferenceWithAttributeCopies()
        ' The sample drawing starts with block 601.1 and without 601.2.
        Assert.True(DoesBlockExist(doc, "601.1"))
        Assert.False(DoesBlockExist(doc, "601.2"))

        InsertBlockIntoDrawing(doc, "601.1", New Point3d(10, 20, 0), 2)

        ' The new reference is the last entity in model space, and it keeps the position and scale
        ' it was given: Y = 20 and X scale = 2.
        Dim ref = Assert.IsType(Of BlockReference)(ModelSpace().Last())
        Assert.Equal("601.1", ref.Name)
        Assert.Equal(20.0, ref.Position.Y)
        Assert.Equal(2.0, ref.ScaleFactors.X)
        ' The reference holds exactly one attribute. It was inserted at (10, 20) with scale 2, and
        ' the attribute lands at (12, 22) with height 1.
        Dim att = Opened(Of AttributeReference)(ref.AttributeCollection.Cast(Of ObjectId).Single())
        Assert.Equal(("B1", "M1", 12.0, 22.0, 1.0), (att.Tag, att.TextString, att.Position.X, att.Position.Y, att.Height))
        Assert.Equal(1, UpdateGraphicsInLastObect(doc))
        ' The document's database can still be used after the calls above.
        Assert.Equal(2, ModelSpace().Count)
    End Sub

    <Fact>
    Public Sub OnlyListedMissingLayersAreCreatedWithTheirColour()
        ' The list stays at 17 after a second call, so calling it again adds no duplicates.
        GenerateSignageLayers()
        GenerateSignageLayers()
        Assert.Equal(17, SignageLayers.Count)

        ' A layer is created only if its name is in the list. The blue background gets a true
        ' colour, NotASignLayer is left uncreated, and RoadSigns gets colour index 3.
        CheckOrmakeLayer("C-Ss_40_10_90_72-M_RoadSignsBackGroundBlue", doc.Database)
        CheckOrmakeLayer("NotASignLayer", doc.Database)
        CheckOrmakeLayer("C-Ss_40_10_90_72-M_RoadSigns", doc.Database)

        Dim blue = Layer("C-Ss_40_10_90_72-M_RoadSignsBackGroundBlue").Color
        Assert.Equal((0, 121, 193), (CInt(blue.Red), CInt(blue.Green), CInt(blue.Blue)))
        Assert.Null(Layer("NotASignLayer"))
        Assert.Equal(3, Layer("C-Ss_40_10_90_72-M_RoadSigns").Color.ColorIndex)
    End Sub

    <Fact>
    Public Sub RenameUpdateAndDeleteBlockReferences()
        Assert.True(RenameBlockRecord(doc, "601.1", "DS2-M-12"))
        Assert.False(DoesBlockExist(doc, "601.1"))
        Assert.True(DoesBlockExist(doc, "DS2-M-12"))
        ' For the same source name, the result is False for a different new name and True when the
        ' new name equals the old one.
        Assert.False(RenameBlockRecord(doc, "601.9", "X"))
        Assert.True(RenameBlockRecord(doc, "601.9", "601.9"))

        ' Model space now holds two DS2-M-12 references: the one already in the sample, renamed,
        ' and this new one.
        InsertBlockIntoDrawing(doc, "DS2-M-12", New Point3d(0, 0, 0), 1)
        ' With True both references count, giving 2; with False none do, giving 0.
        Assert.Equal(2, UpdateBlockReference(doc, "DS2-M-12", True))
        Assert.Equal(0, UpdateBlockReference(doc, "DS2-M-12", False))
        ' DeleteLastEntity removes the new reference, and DeleteBlockRefs removes the renamed one.
        ' Model space is then empty, so a second call finds nothing and returns 0.
        Assert.Equal(1, DeleteLastEntity(doc))
        Assert.Equal(1, DeleteBlockRefs(doc, "DS2-M-12", True))
        Assert.Empty(ModelSpace())
        Assert.Equal(0, DeleteBlockRefs(doc, "DS2-M-12", True))
    End Sub

    <Fact>
    Public Sub OnlyListedTagsGetNewValues()
        ' The sample holds exactly one block reference in model space, otherwise Single throws.
        Dim ref = ModelSpace().OfType(Of BlockReference).Single()

        ' Only the B1 entry changes a value. The second attribute keeps LONDON, so the entry keyed
        ' "c1" matches nothing there.
        UpdateAttributeValues(ref.ObjectId, New Dictionary(Of String, String) From {{"B1", "A1"}, {"c1", "LEEDS"}})

        ' Each attribute is opened afresh by its id, so the values read are the ones written by
        ' the update.
        Dim texts = ref.AttributeCollection.Cast(Of ObjectId).Select(Function(id) Opened(Of AttributeReference)(id).TextString)
        Assert.Equal({"A1", "LONDON"}, texts)
    End Sub

    <Fact>
    Public Sub SignImageIsFoundByBlockName()
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Using image As New Bitmap(7, 3)
            image.Save(Path.Combine(folder, "601.1.png"), Imaging.ImageFormat.Png)
        End Using
        ' The name 601.10 begins with 601.1. The list counts this file, making two entries, but
        ' the lookup for 601.1 still returns the 7x3 PNG.
        File.WriteAllText(Path.Combine(folder, "601.10.txt"), "")

        Dim images = GenerateImageList(folder)

        Assert.Equal(2, images.Count)
        Dim found = GrabImageFromFolderBasedOnBlockName("601.1", images)
        Assert.Equal(New Size(7, 3), found.Size)
        Assert.Null(GrabImageFromFolderBasedOnBlockName("601.2", images))
    End Sub

    <Fact>
    Public Sub TextStyleAndDirectionalStyleLookups()
        Using tr = doc.Database.TransactionManager.StartTransaction()
            Dim table = CType(tr.GetObject(doc.Database.TextStyleTableId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead), TextStyleTable)
            ' The style is looked up in the caller's transaction. An existing style gives the
            ' table's own id, and a missing one gives a null ObjectId rather than an exception.
            Assert.Equal(table("TRANSPORTMEDIUM"), GetTextStyleId("TRANSPORTMEDIUM", doc.Database, tr))
            Assert.True(GetTextStyleId("TRANSPORTMOTORWAY", doc.Database, tr).IsNull)
        End Using

        ' There are nine directional styles, with unique indexes and names. Primary is index 2,
        ' sits on the dark green background layer and allows x-heights from 50 to 300.
        Dim styles = GenerateDirectionalStyles()
        Assert.Equal(9, styles.Select(Function(s) s.Index).Distinct().Count())
        Assert.Equal(9, styles.Select(Function(s) s.Name).Distinct().Count())
        Dim primary = styles.Single(Function(s) s.Name = "Primary")
        Assert.Equal((2, "C-Ss_40_10_90_72-M_RoadSignsBackGroundDarkGreen", 50, 300), (primary.Index, primary.BackLayer, primary.MinXHeight, primary.MaxXHeight))
    End Sub
End Class
