''' <summary>
''' List exchange files, the HTML report and the Lite import. List exchange and Lite import are
''' for registered copies only: the tests call the classes as frm_ListImp, frm_createReport and frm_Main do.
''' </summary>
Public Class ExchangeTests
    ''' <summary>
    ''' The exchange folder is created for each test object; CreateDirectory leaves an existing
    ''' folder as it is.
    ''' </summary>
    Private ReadOnly TempDir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "S2GExchange")).FullName

    ''' <summary>Exports the sample list (Sugar moved to a new market, category, unit and article; sum 0) as frm_ListImp does.</summary>
    Private Function ExportSample() As String
        ' Sugar becomes an article, category, unit and market the database does not hold, so the
        ' import has to create them. The stored sum is set to 0, so a sum of 8.34 after import
        ' shows it was recalculated.
        Scalar("UPDATE tblListContent SET fldArt = 'Tea', fldCat = 'Drinks', fldUnity = 'box', fldMarket = 'Kiosk' WHERE fldArt = 'Sugar'")
        Scalar("UPDATE tblLists SET fldSumBrutto = 0")
        Dim File As String = TempDir & "\Sample list.S2Gl"
        ' fldLastListGuid points to the sample list.
        Assert.True(New int_pW_Exchange().ExportList(Scalar("SELECT fldLastListGuid FROM tblConfigs").ToString, File))
        Return File
    End Function

    Private Function ListItems(ByVal Name As String) As Object
        ' Counts the items of the list with the given name.
        Return Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldListGuid = (SELECT fldListGuid FROM tblLists WHERE fldListName = '" & Name & "')")
    End Function

    <Fact>
    Public Sub ExportListWritesTheListAndItsItems()
        StartProgram()
        Dim Data As New DataSet
        ' The export file is XML that a DataSet reads back, with the tables tblLists and
        ' tblListContent.
        Data.ReadXml(ExportSample())
        Assert.Equal("Sample list", Data.Tables("tblLists").Rows(0)("fldListName"))
        Assert.Equal(4, Data.Tables("tblListContent").Rows.Count)
        Assert.Single(Data.Tables("tblListContent").Select("fldArt = 'Tea' AND fldMarket = 'Kiosk' AND fldUnity = 'box'"))
    End Sub

    <Fact>
    Public Sub ImportListCreatesTheListWithWhatIsMissingAndTakesTheExistingListPath()
        StartProgram()
        Dim File As String = ExportSample()
        ' List and items are deleted, so the import has to create the list anew.
        Scalar("DELETE FROM tblListContent")
        Scalar("DELETE FROM tblLists WHERE fldListName = 'Sample list'")
        Dim Seen As New List(Of String)
        ' The only message, whether to delete the import file, is answered No.
        AnswerMessage(DialogResult.No, Seen)
        Assert.True(New int_pW_Exchange().ImportList(File))
        Assert.Equal({modMain.int_pW_LanguageText.getMessage("msgInf_DelImpFile")}, Seen)
        Assert.Equal(4, ListItems("Sample list"))
        ' The sum is recalculated to 8.34, although the file carries 0.
        Assert.Equal(8.34D, Scalar("SELECT fldSumBrutto FROM tblLists WHERE fldListName = 'Sample list'"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM tblMarkets WHERE fldMarketName = 'Kiosk'"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM tblCategory WHERE fldCategoryName = 'Drinks'"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM tblUnity WHERE fldUnityName = 'box'"))
        Assert.Equal("Drinks", Scalar("SELECT fldCat FROM tblArticle WHERE fldArticleName = 'Tea'"))

        ' The list is there now: No to the question imports it as "1-Sample list"; Yes deletes the file.
        AnswerMessage(DialogResult.No, Seen)
        AnswerMessage(DialogResult.Yes)
        Assert.True(New int_pW_Exchange().ImportList(File))
        Assert.Equal(modMain.int_pW_LanguageText.getMessage("msgQ_ImpListExists"), Seen(1))
        Assert.Equal(4, ListItems("1-Sample list"))
        Assert.False(IO.File.Exists(File))
    End Sub

    <Fact>
    Public Sub ImportListIntoMergesTheFileItemsIntoTheChosenList()
        StartProgram()
        Dim File As String = ExportSample()
        ' Tea and Butter are removed and Milk is cut to 1, so the merge has to add items back. All
        ' 4 items are present afterwards, and the sum is 1.77 + 0.85 + 0.78 + 0.69 = 4.09.
        Scalar("DELETE FROM tblListContent WHERE fldArt IN ('Tea', 'Butter')")
        Scalar("UPDATE tblListContent SET fldQuantity = 1 WHERE fldArt = 'Milk'")
        AnswerMessage(DialogResult.No)
        Assert.True(New int_pW_Exchange().ImportListInto(File, Scalar("SELECT fldLastListGuid FROM tblConfigs").ToString))
        Assert.Equal(4, ListItems("Sample list"))
        Assert.Equal(1.77D + 0.85D + 0.78D + 0.69D, Scalar("SELECT fldSumBrutto FROM tblLists WHERE fldListName = 'Sample list'"))
        ' The merged Tea takes Kiosk as its preferred market from the file.
        Assert.Equal("Kiosk", Scalar("SELECT fldPrefMarket FROM tblArticle WHERE fldArticleName = 'Tea'"))
        ' The delete question was answered No, so the file stays.
        Assert.True(IO.File.Exists(File))
    End Sub

    ''' <summary>Runs createHTML as frm_createReport does; the user types the file name into the save dialog.</summary>
    Private Function Report(ByVal ListGuid As String, ByVal Group As Integer, ByVal IncludeInfo As Boolean, ByVal Seen As List(Of String)) As String
        ' The name carries grouping and info, e.g. Report1True.htm. The file is deleted first, so
        ' an old report cannot pass the existence check.
        Dim File As String = TempDir & "\Report" & Group & IncludeInfo & ".htm"
        IO.File.Delete(File)
        ' The save dialog and the closing message are answered by timers that must be set up
        ' before createHTML blocks on them.
        SaveAs(File)
        AnswerMessage(DialogResult.OK, Seen)
        Call New int_pW_CreateHTML().createHTML(ListGuid, "Sample list", Group, IncludeInfo)
        ' An empty string means no report was written.
        Return If(IO.File.Exists(File), IO.File.ReadAllText(File), "")
    End Function

    <Fact>
    Public Sub CreateHtmlWritesTheReportGroupedByMarketCategoryOrArticle()
        StartProgram()
        Dim Guid As String = Scalar("SELECT fldLastListGuid FROM tblConfigs").ToString
        Dim Template As String = IO.File.ReadAllText(IO.Path.Combine(AppPath(), "prtDinA4P.htm"))
        Dim Info As String = modMain.int_pW_LanguageText.getMessage("rpt_page1_text6")
        Dim Seen As New List(Of String)
        For Group As Integer = 0 To 2
            ' Grouping runs through 0 to 2, and only grouping 1 includes the info text.
            Dim Html As String = Report(Guid, Group, Group = 1, Seen)
            Assert.StartsWith(Template, Html)
            Assert.EndsWith("</html>" & vbCrLf, Html)
            Assert.Equal(Group = 1, Html.Contains(Info))
            ' Splitting on the market cell gives 5 parts, so there are 4 such cells, one per item.
            Assert.Equal(5, Html.Split({"<td class=""cellLeft30"">Corner Shop</td>"}, StringSplitOptions.None).Length)
            ' Grouping 0 uses markets as group titles, and grouping 1 uses the categories Baking
            ' and Dairy.
            Assert.Equal(Group = 0, Html.Contains("<td class=""cellTLeft40"">Corner Shop</td>"))
            Assert.Equal(Group = 1, Html.Contains("<td class=""cellTLeft40"">Baking</td>") And Html.Contains("<td class=""cellTLeft40"">Dairy</td>"))
            Assert.Contains("<td class=""cellTLeft40"">Total</td>", Html)
            ' Seen is shared across the loop, so each report adds one message; entry Group names
            ' the folder written to.
            Assert.Contains(TempDir, Seen(Group))
        Next
    End Sub

    <Fact>
    Public Sub LiteImportTakesNewMarketsAndArticlesAndReopensTheConnection()
        StartProgram()
        Dim Lite As New cls_DBaseFunc, Data As New DataSet
        Try
            Lite.LoadMarkets(Data)
            Lite.LoadArticles(Data)
            ' Corner Shop exists already and is skipped. Both Kiosk entries arrive as the market
            ' Kiosk, marked Lite-Import.
            Lite.InsertMarket("Kiosk (Food)", Data)
            Lite.InsertMarket("Kiosk (NonFood)", Data)
            Lite.InsertMarket("Corner Shop", Data)
            Lite.InsertArticle("Tea", Data.Tables("tblMarket").Select("fldMarketName = 'Kiosk (Food)'")(0)("fldMarketID"), Data)
            ' Milk exists already, so only Tea and Soap count. Soap, with market "0", ends with
            ' Not Allocated as its preferred market.
            Lite.InsertArticle("Milk", "0", Data)
            Lite.InsertArticle("Soap", "0", Data)
            ' The Lite database is released before the import reads it. The import leaves the main
            ' connection open again.
            Lite.Dispose()
            Dim Import As New int_pW_Import(intConDatabase)
            Assert.True(Import.DoImport())
            Assert.Equal(2, Import.MarketsImported) ' Kiosk and the Lite default market " Not Allocated"
            Assert.Equal(2, Import.ArticlesImported)
            Assert.Equal(ConnectionState.Open, intConDatabase.State)
            Assert.Equal("Lite-Import", Scalar("SELECT fldMarketDescr FROM tblMarkets WHERE fldMarketName = 'Kiosk'"))
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM tblArticle WHERE fldArticleName = 'Tea' AND fldCat = 'Other' AND fldUnity = 'pc' AND fldPrefMarket = 'Kiosk' AND fldBestMarket = 'Kiosk'"))
            Assert.Equal("Not Allocated", Scalar("SELECT fldPrefMarket FROM tblArticle WHERE fldArticleName = 'Soap'"))
        Finally
            ' The Lite file is removed even when an assertion fails, so later imports find no Lite
            ' data.
            IO.File.Delete(IO.Path.Combine(AppPath(), "shop2golite.cdb"))
        End Try
    End Sub

    <Fact>
    Public Sub MissingFilesAndAListWithoutItemsAreRefused()
        StartProgram()
        Dim Exchange As New int_pW_Exchange, Sample As String = Scalar("SELECT fldLastListGuid FROM tblConfigs").ToString
        Assert.False(Exchange.ImportList(TempDir & "\Missing.S2Gl"))
        Assert.False(Exchange.ImportListInto(TempDir & "\Missing.S2Gl", Sample))
        ' Export into a folder that does not exist returns False.
        Assert.False(Exchange.ExportList(Sample, TempDir & "\Missing\List.S2Gl"))
        Dim Seen As New List(Of String)
        ' The master list has no items, so no report is written and only the rpt_nodata message
        ' appears.
        Assert.Equal("", Report(Scalar("SELECT fldMasterListGuid FROM tblConfigs").ToString, 0, True, Seen))
        Assert.Equal({modMain.int_pW_LanguageText.getMessage("rpt_nodata")}, Seen)
        ' Without a Lite file the import returns False, and the main connection stays open.
        Assert.False(New int_pW_Import(intConDatabase).DoImport())
        Assert.Equal(ConnectionState.Open, intConDatabase.State)
    End Sub
End Class
