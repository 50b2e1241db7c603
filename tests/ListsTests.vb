Imports Resco.Controls

''' <summary>Lists, favourites and the choice pages.</summary>
Public Class ListsTests

    <Fact>
    Public Sub ListSelectShowsListsByDateLoadsEditsAndAddsLists()
        Dim frm As frm_Main = StartProgram(True)
        ' The shop date lies before the sample list's date. That puts 'Early' in the first row of
        ' the choice page, and the later cell clicks on row 0 depend on that.
        Scalar("INSERT INTO tblLists (fldListName, fldShopDate, fldSumBrutto) VALUES ('Early', '2000-01-01T00:00:00', 0)")
        frm.cmdListSelect.PerformClick()
        Assert.True(frm.pnlChoice.Visible)
        ' Column 0 of ladvChoice holds the list names. The expected order shows the choice page
        ' sorts lists by shop date.
        Assert.Equal(New String() {"Early", "Sample list"}, RowTexts(frm.ladvChoice, 0))

        ' The handler is registered before the click that opens frm_List. It renames the list and
        ' saves with toolbar button 0, and the count of 'Renamed' rows below confirms the save.
        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtName").Value = "Renamed"
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        ' Cell 2 of row 0 opens the edit dialog for 'Early', so the rename lands on that list and
        ' not on the sample list.
        ClickCell(frm.ladvChoice, 0, 2)
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM tblLists WHERE fldListName = 'Renamed'"))

        ' Cell 0 loads the chosen list and switches to the cart panel. The select button then
        ' shows the list name with a leading space.
        ClickCell(frm.ladvChoice, 0, 0)
        Assert.True(frm.pnlShopCart.Visible)
        Assert.Equal(" Renamed", frm.cmdListSelect.Text)

        frm.cmdListSelect.PerformClick()
        Dim Seen As New List(Of String)
        ' The first save, with an empty name, raises exactly one message, answered with OK and
        ' recorded in Seen. The dialog stays open, so the second save with a name and the date
        ' 2001 can go through.
        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtName").Value = ""
                                   AnswerMessage(DialogResult.OK, Seen)
                                   ClickToolbar(dlg.tbarMain, 0)
                                   dlg.detVList.Items("txtName").Value = "Added"
                                   dlg.detVList.Items("cbxDate").Value = #1/1/2001#
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        frm.cmdChoiceNew.PerformClick()
        Assert.Equal(1, Seen.Count)
        ' 'Added' (2001) sorts after 'Renamed' (2000) and before the sample list, so the order
        ' follows dates and not names.
        Assert.Equal(New String() {"Renamed", "Added", "Sample list"}, RowTexts(frm.ladvChoice, 0))
    End Sub

    <Fact>
    Public Sub ListDialogSavesTypedAndChosenArticlesAndTakesOverItemsToBuy()
        Dim frm As frm_Main = StartProgram(True)
        ' An article with quantity 10 is put on the list whose GUID tblConfigs holds as
        ' fldMasterListGuid. This is what the dialog later takes over as items to buy, and the
        ' final assertion expects that list to be empty again.
        Scalar("INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) SELECT fldMasterListGuid, 'Eggs', 'Dairy', 'pc', 'Any', 0.2, 10 FROM tblConfigs")
        frm.cmdListSelect.PerformClick()
        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtName").Value = "Party"
                                   ' Clicking the first row of ladvItemsToBuy takes those items
                                   ' over into the new list 'Party'.
                                   ClickCell(dlg.ladvItemsToBuy, 0, 0)
                                   dlg.cmdEditArticles.PerformClick()
                                   ' A name not yet in the articles, a quantity and a market are
                                   ' typed and saved. This creates Mango at Supermarket, and the
                                   ' typed quantity 2 also becomes its preferred quantity in
                                   ' tblArticle.
                                   dlg.txtArtName.Text = "Mango"
                                   dlg.txtQuant.Text = "2"
                                   dlg.cbxMarket.SelectedValue = "Supermarket"
                                   dlg.cmdSaveArticle.PerformClick()
                                   ' Focus goes to the name box before typing the prefix and to
                                   ' the selection list before choosing, the same order a user's
                                   ' taps would follow. Index 1 is the second article offered for
                                   ' the prefix 'M'.
                                   dlg.txtArtName.Focus()
                                   dlg.txtArtName.Text = "M"
                                   dlg.lstArtSelection.Focus()
                                   dlg.lstArtSelection.SelectedIndex = 1
                                   dlg.cmdSaveArticle.PerformClick()
                                   ' Button 0 is clicked twice: once to close the article editing
                                   ' that cmdEditArticles opened and once to save the list.
                                   ClickToolbar(dlg.tbarMain, 0)
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        frm.cmdChoiceNew.PerformClick()
        ' InList finds the content rows of 'Party' through a subquery on its GUID. Each assertion
        ' below appends further conditions to it with AND.
        Dim InList As String = " FROM tblListContent WHERE fldListGuid = (SELECT fldListGuid FROM tblLists WHERE fldListName = 'Party')"
        ' Three rows in all: the typed Mango, the chosen article and what was taken over from the
        ' items to buy.
        Assert.Equal(3, Scalar("SELECT COUNT(*)" & InList))
        Assert.Equal("Supermarket", Scalar("SELECT fldMarket" & InList & " AND fldArt = 'Mango'"))
        Assert.Equal(2D, Scalar("SELECT fldPrefQty FROM tblArticle WHERE fldArticleName = 'Mango'"))
        Assert.Equal(6D, Scalar("SELECT fldQuantity" & InList & " AND fldArt = 'Milk' AND fldMarket = 'Corner Shop'"))
        ' After the takeover, the master list holds no content rows.
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldListGuid = (SELECT fldMasterListGuid FROM tblConfigs)"))

        ' Cancelling an edit takes back the article added at another market, not the one before it.
        WhenShown(Of frm_List)(Sub(dlg)
                                   ' The first match for 'Mango' is chosen and moved to Corner
                                   ' Shop, which adds a second Mango row. Button 0 ends the
                                   ' editing and button 1 cancels the dialog.
                                   dlg.cmdEditArticles.PerformClick()
                                   dlg.txtArtName.Focus()
                                   dlg.txtArtName.Text = "Mango"
                                   dlg.lstArtSelection.Focus()
                                   dlg.lstArtSelection.SelectedIndex = 0
                                   dlg.cbxMarket.SelectedValue = "Corner Shop"
                                   dlg.cmdSaveArticle.PerformClick()
                                   ClickToolbar(dlg.tbarMain, 0)
                                   ClickToolbar(dlg.tbarMain, 1)
                               End Sub)
        ' The edit cell (2) is clicked on the row found by name, because other lists share the
        ' choice page. Afterwards only the Supermarket Mango may be left.
        ClickCell(frm.ladvChoice, RowOf(frm.ladvChoice, 0, "Party"), 2)
        Assert.Equal("Supermarket", Scalar("SELECT fldMarket" & InList & " AND fldArt = 'Mango'"))
    End Sub

    <Fact>
    Public Sub CashierSettlesListsIntoStatisticsAndDeletesOrKeepsThemAsAnswered()
        Dim frm As frm_Main = StartProgram(True)
        ' 'Second' gets Milk at Corner Shop (price 1) and Butter at Supermarket (price 9).
        ' Butter's best market is set to Any at 12, so settling it at 9 can replace that entry, as
        ' the assertion on fldBestMarket expects.
        Scalar("INSERT INTO tblLists (fldListName, fldShopDate, fldSumBrutto) VALUES ('Second', '2000-01-01T00:00:00', 0)")
        Scalar("INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) SELECT fldListGuid, 'Milk', 'Dairy', 'pc', 'Corner Shop', 1, 1 FROM tblLists WHERE fldListName = 'Second'")
        Scalar("INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) SELECT fldListGuid, 'Butter', 'Dairy', 'pc', 'Supermarket', 9, 1 FROM tblLists WHERE fldListName = 'Second'")
        Scalar("UPDATE tblArticle SET fldBestMarket = 'Any', fldBestMarketPrice = 12 WHERE fldArticleName = 'Butter'")
        frm.cmdCash.PerformClick()
        ' The cashier page lists 'Second', dated 2000, ahead of the sample list.
        Assert.Equal(New String() {"Second", "Sample list"}, RowTexts(frm.ladvChoice, 0))

        Dim Seen As New List(Of String)
        WhenShown(Of frm_Settlement)(Sub(dlg)
                                         ' The non-numeric quantity in row 0 is refused. Seen(0)
                                         ' records the question answered with Yes, and Seen(1) the
                                         ' error acknowledged with OK, which names Milk.
                                         dlg.detViewSettlement.Items("txtQty0").Value = "x"
                                         AnswerMessages(Seen, DialogResult.Yes, DialogResult.OK)
                                         ClickToolbar(dlg.tbarMain, 0)
                                         ' Milk is settled as quantity 2 for a total of 3.00, so
                                         ' its preferred price becomes 3.00 / 2 = 1.50. After the
                                         ' No answer to the second question, 'Second' no longer
                                         ' exists.
                                         dlg.detViewSettlement.Items("txtQty0").Value = "2"
                                         dlg.detViewSettlement.Items("txtPriceTotal0").Value = "3.00"
                                         AnswerMessages(Seen, DialogResult.Yes, DialogResult.No)
                                         ClickToolbar(dlg.tbarMain, 0)
                                     End Sub)
        ClickCell(frm.ladvChoice, 0, 3)
        Assert.Equal(modMain.int_pW_LanguageText.getMessage("msgErr_WrongQuantByArt") & "Milk", Seen(1))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblLists WHERE fldListName = 'Second'"))
        ' The Dairy sum is Milk's total 3.00 plus Butter's price 9, giving 12.
        Assert.Equal(12D, Scalar("SELECT fldSumCat FROM tblStatistics WHERE fldCat = 'Dairy'"))
        Assert.Equal(1.5D, Scalar("SELECT fldPrefMarketPrice FROM tblArticle WHERE fldArticleName = 'Milk'"))
        Assert.Equal("Supermarket", Scalar("SELECT fldBestMarket FROM tblArticle WHERE fldArticleName = 'Butter'"))
        Assert.Equal(New String() {"Sample list"}, RowTexts(frm.ladvChoice, 0))

        ' On the sample list, the second row is settled with quantity 0 and total 0. Both
        ' questions are answered with Yes, and afterwards the list is a favourite.
        WhenShown(Of frm_Settlement)(Sub(dlg)
                                         dlg.detViewSettlement.Items("txtQty1").Value = "0"
                                         dlg.detViewSettlement.Items("txtPriceTotal1").Value = "0"
                                         AnswerMessages(Seen, DialogResult.Yes, DialogResult.Yes)
                                         ClickToolbar(dlg.tbarMain, 0)
                                         ' If the save left the dialog open, button 1 closes it,
                                         ' so the steps after it run either way.
                                         If dlg.Visible Then ClickToolbar(dlg.tbarMain, 1)
                                     End Sub)
        ClickCell(frm.ladvChoice, 0, 3)
        Assert.Equal(True, Scalar("SELECT fldFavList FROM tblLists WHERE fldListName = 'Sample list'"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldBilled = 1"))
        ' Summed over every Dairy row, the first settlement's 12 plus what the sample list added
        ' must total 22.77.
        Assert.Equal(12D + 1.77D + 9D, Scalar("SELECT SUM(fldSumCat) FROM tblStatistics WHERE fldCat = 'Dairy'"))
        ' The zeroed Flour row stays as list content with quantity 0 and its price kept at 0.39.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldArt = 'Flour' AND fldQuantity = 0 AND fldPrice = 0.39"))
        frm.Close()
        ' Calling Close does not hide the main form.
        Assert.True(frm.Visible)
        Assert.Equal("", Scalar("SELECT fldLastListGuid FROM tblConfigs"))
    End Sub

    <Fact>
    Public Sub ArticlesShowDetailsAndAreEditedDeletedAndAddedWithNewChoices()
        Dim frm As frm_Main = StartProgram(True)
        frm.cmdArticles.PerformClick()
        ' Column 1 holds article names in alphabetical order.
        Assert.Equal(New String() {"Butter", "Flour", "Milk", "Sugar"}, RowTexts(frm.ladvChoice, 1))
        ' Clicking the name cell of row 0 switches it to template 3, whose cell 5 shows the
        ' category. A second click switches it back to template 2.
        ClickCell(frm.ladvChoice, 0, 1)
        Assert.Equal(3, frm.ladvChoice.DataRows(0).CurrentTemplateIndex)
        Assert.Equal("Dairy", frm.ladvChoice.DataRows(0)(5))
        ClickCell(frm.ladvChoice, 0, 1)
        Assert.Equal(2, frm.ladvChoice.DataRows(0).CurrentTemplateIndex)

        ' Row 0 is Butter, so this dialog renames Butter to Bread. The price 2.50 becomes the
        ' preferred market price.
        WhenShown(Of frm_Articles)(Sub(dlg)
                                       dlg.detViewArticle.Items("txtName").Text = "Bread"
                                       dlg.detViewArticle.Items("txtOneUnity").Text = "2.50"
                                       ClickToolbar(dlg.tbarMain, 0)
                                   End Sub)
        ClickCell(frm.ladvChoice, 0, 2)
        Assert.Equal(2.5D, Scalar("SELECT fldPrefMarketPrice FROM tblArticle WHERE fldArticleName = 'Bread'"))
        ' The rename also reaches tblListContent, where exactly one row now names Bread.
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldArt = 'Bread'"))

        ' The Yes answer is set before the delete cell (3) of row 1, Flour, is clicked. Deleting
        ' the article also removes its list content rows.
        AnswerMessage(DialogResult.Yes)
        ClickCell(frm.ladvChoice, 1, 3)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblArticle WHERE fldArticleName = 'Flour'"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldArt = 'Flour'"))

        Dim Seen As New List(Of String)
        ' Saving the empty new-article form fails once, and Seen(0) holds the saving error
        ' followed by the unit field's label.
        WhenShown(Of frm_Articles)(Sub(dlg)
                                       AnswerMessage(DialogResult.OK, Seen)
                                       ClickToolbar(dlg.tbarMain, 0)
                                       ' GetField reads the item's Editor so that SelectedText can
                                       ' insert at the caret the way typing does. Inserting 't'
                                       ' and then 'ea' gives the name Tea.
                                       Dim txtName As TextBox = GetField(dlg.detViewArticle.Items("txtName"), "Editor")
                                       txtName.SelectedText = "t"
                                       txtName.SelectedText = "ea"
                                       dlg.detViewArticle.Items("cbxQty").Text = "3"
                                       dlg.detViewArticle.Items("txtOneUnity").Text = "1.20"
                                       ' Each sub-dialog handler is registered just before the
                                       ' button that opens it. The new category, market and unit
                                       ' then become the article's choices, which the Tea query
                                       ' checks together.
                                       WhenShown(Of frm_Categories)(Sub(cat)
                                                                        cat.txtCatName.Text = "Drinks"
                                                                        ClickToolbar(cat.tbarMain, 0)
                                                                    End Sub)
                                       dlg.cmdNewCategory.PerformClick()
                                       WhenShown(Of frm_Markets)(Sub(mkt)
                                                                     mkt.txtMarketName.Text = "Kiosk"
                                                                     ClickToolbar(mkt.tbarMain, 0)
                                                                 End Sub)
                                       dlg.cmdNewMarket.PerformClick()
                                       WhenShown(Of frm_Unity)(Sub(unt)
                                                                   unt.txtUnityShort.Text = "bx"
                                                                   unt.txtUnityName.Text = "Box"
                                                                   ClickToolbar(unt.tbarMain, 0)
                                                               End Sub)
                                       dlg.cmdNewUnity.PerformClick()
                                       ClickToolbar(dlg.tbarMain, 0)
                                   End Sub)
        frm.cmdChoiceNew.PerformClick()
        Assert.Equal(modMain.int_pW_LanguageText.getMessage("msgErr_Saving") & modMain.int_pW_LanguageText.getMessage("lbl_UnityName"), Seen(0))
        Dim Tea As String = " FROM tblArticle WHERE fldArticleName = 'Tea' AND fldCat = 'Drinks' AND fldPrefMarket = 'Kiosk' AND fldUnity = 'bx'"
        Assert.Equal(1.2D, Scalar("SELECT fldPrefMarketPrice" & Tea))
        Assert.Equal(3D, Scalar("SELECT fldPrefQty" & Tea))
        ' Bread replaces Butter, Flour is gone and Tea is added, all still sorted by name.
        Assert.Equal(New String() {"Bread", "Milk", "Sugar", "Tea"}, RowTexts(frm.ladvChoice, 1))
    End Sub

    <Fact>
    Public Sub MarketsCategoriesAndUnitsAreAddedMadeDefaultDeletedToTheDefaultAndEdited()
        Dim frm As frm_Main = StartProgram(True)
        ' Page button, dialog field, name cell, default/edit/delete cells, table and name column, a name in use, where it is used, duplicate message.
        Dim Pages() As Object = {New Object() {frm.cmdMarkets, "txtMarketName", 1, 2, 3, 4, "tblMarkets", "fldMarketName", "Corner Shop", "tblListContent WHERE fldMarket", "msgErr_MarketExists"},
                                 New Object() {frm.cmdCategory, "txtCatName", 1, 2, 3, 4, "tblCategory", "fldCategoryName", "Dairy", "tblArticle WHERE fldCat", "msgErr_CategoryExists"},
                                 New Object() {frm.cmdUnity, "txtUnityShort", 3, 4, 1, 2, "tblUnity", "fldUnityName", "pc", "tblArticle WHERE fldUnity", "msgErr_UnityExists"}}
        For Each Page As Object() In Pages
            Dim Seen As New List(Of String)
            ' Users counts the rows that use the name in Page(8) before anything changes. The
            ' delete and edit steps must carry exactly that many rows over to Zed and then to
            ' Zeta.
            Dim Users As Integer = Scalar("SELECT COUNT(*) FROM " & Page(9) & " = '" & Page(8) & "'")
            CType(Page(0), OpenNETCF.Windows.Forms.ButtonEx).PerformClick()
            Dim Rows As Integer = frm.ladvChoice.DataRows.Count
            WhenShown(Of Form)(Sub(dlg)
                                   ' dlg is typed only as Form, so the name box and the toolbar
                                   ' are fetched by field name, with the underscore prefix,
                                   ' instead of through members of the concrete dialog.
                                   Dim Name As Mooseworks.MwTextBox = GetField(dlg, "_" & Page(1))
                                   ' The first save reuses an existing name and shows the Page(10)
                                   ' duplicate message, answered with OK. The dialog remains open
                                   ' for the second save under the new name Zed.
                                   Name.Text = Page(8)
                                   ' The unit dialog also asks for a long name, so only there is
                                   ' one filled in.
                                   If TypeOf dlg Is frm_Unity Then CType(dlg, frm_Unity).txtUnityName.Text = "Zed unit"
                                   AnswerMessage(DialogResult.OK, Seen)
                                   ClickToolbar(GetField(dlg, "_tbarMain"), 0)
                                   Name.Text = "Zed"
                                   ClickToolbar(GetField(dlg, "_tbarMain"), 0)
                               End Sub)
            frm.cmdChoiceNew.PerformClick()
            Assert.Equal(Rows + 1, frm.ladvChoice.DataRows.Count)

            ' Page(3) is the default cell, and clicking it on Zed's row makes Zed the default in
            ' its table.
            ClickCell(frm.ladvChoice, RowOf(frm.ladvChoice, Page(2), "Zed"), Page(3))
            Assert.Equal(True, Scalar("SELECT fldDefault FROM " & Page(6) & " WHERE " & Page(7) & " = 'Zed'"))
            ' Deleting the name in use (Page(8)) after a Yes answer moves its users to the
            ' default, now Zed. Zed's user count must therefore equal Users.
            AnswerMessage(DialogResult.Yes)
            ClickCell(frm.ladvChoice, RowOf(frm.ladvChoice, Page(2), Page(8)), Page(5))
            Assert.Equal(Users, Scalar("SELECT COUNT(*) FROM " & Page(9) & " = 'Zed'"))
            ' Deleting the default itself is refused with msgInf_StdNotDeletable. Seen then holds
            ' exactly the duplicate message and this one, in that order.
            AnswerMessage(DialogResult.OK, Seen)
            ClickCell(frm.ladvChoice, RowOf(frm.ladvChoice, Page(2), "Zed"), Page(5))
            Assert.Equal(New String() {modMain.int_pW_LanguageText.getMessage(Page(10)), modMain.int_pW_LanguageText.getMessage("msgInf_StdNotDeletable")}, Seen.ToArray())
            ' One row was added and one deleted, so the row count is back to Rows.
            Assert.Equal(Rows, frm.ladvChoice.DataRows.Count)

            WhenShown(Of Form)(Sub(dlg)
                                   CType(GetField(dlg, "_" & Page(1)), Mooseworks.MwTextBox).Text = "Zeta"
                                   ClickToolbar(GetField(dlg, "_tbarMain"), 0)
                               End Sub)
            ' The edit cell of Zed opens the dialog, and the rename to Zeta is carried over to
            ' every row that used Zed.
            ClickCell(frm.ladvChoice, RowOf(frm.ladvChoice, Page(2), "Zed"), Page(4))
            Assert.Equal(Users, Scalar("SELECT COUNT(*) FROM " & Page(9) & " = 'Zeta'"))
            ' RowOf returns -1 when no row matches, so a non-negative index shows Zeta is listed.
            Assert.True(RowOf(frm.ladvChoice, Page(2), "Zeta") >= 0)
        Next
    End Sub

    <Fact>
    Public Sub LetterHeaderJumpsToTheFirstRowOfItsLetters()
        Dim frm As frm_Main = StartProgram(True)
        ' The 31 extra articles, Zz10 to Zz40, make the list long enough that jumping to a later
        ' letter has to scroll.
        For i As Integer = 10 To 40
            Scalar("INSERT INTO tblArticle (fldArticleName, fldCat, fldUnity, fldPrefMarket) VALUES ('Zz" & i & "', 'Other', 'pc', 'Any')")
        Next
        frm.cmdArticles.PerformClick()
        ' Header cells 0, 8 and 16 must bring Butter, Milk and Zz10 to the top, each the first
        ' name under its letter.
        ClickHeader(frm.ladvChoice, 8)
        Assert.Equal("Milk", TopRow(frm.ladvChoice)(1))
        ClickHeader(frm.ladvChoice, 16)
        Assert.Equal("Zz10", TopRow(frm.ladvChoice)(1))
        ClickHeader(frm.ladvChoice, 0)
        Assert.Equal("Butter", TopRow(frm.ladvChoice)(1))
    End Sub

    <Fact>
    Public Sub ListsPageShowsItemsCopiesAsFavouriteEditsDeletesAddsAndLoadsLists()
        Dim frm As frm_Main = StartProgram(True)
        frm.cmdLists.PerformClick()
        Assert.True(frm.pnlTList.Visible)
        Assert.Equal(New String() {"(1|4) Sample list"}, RowTexts(frm.ladvLists, 1))
        ' Clicking cell 1 expands the list into its items, 6 rows in all with Butter third. A
        ' second click collapses it back to one row.
        ClickCell(frm.ladvLists, 0, 1)
        Assert.Equal(6, frm.ladvLists.DataRows.Count)
        Assert.Equal("Butter (3)", frm.ladvLists.DataRows(2)(0))
        ClickCell(frm.ladvLists, 0, 1)
        Assert.Equal(1, frm.ladvLists.DataRows.Count)

        ' Cell 2 copies the list as a favourite after a Yes answer. The copy keeps all 4 content
        ' rows and has fldFavList set.
        AnswerMessage(DialogResult.Yes)
        ClickCell(frm.ladvLists, 0, 2)
        Assert.Equal(4, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldListGuid = (SELECT fldListGuid FROM tblLists WHERE fldListName = 'Copy of Sample list' AND fldFavList = 1)"))
        Assert.Equal(New String() {"Copy of Sample list", "Items to buy"}, RowTexts(frm.ladvFavs, 1))

        ' This handler serves the dialog opened by cmdTNewList, which creates 'Other'. The next
        ' handler serves the edit dialog that cell 3 of the sample list opens, and it renames the
        ' list to 'Weekly'.
        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtName").Value = "Other"
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        frm.cmdTNewList.PerformClick()
        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtName").Value = "Weekly"
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        ClickCell(frm.ladvLists, RowOf(frm.ladvLists, 1, "Sample list"), 3)
        Assert.Equal(New String() {"(0|0) Other", "(1|4) Weekly"}, RowTexts(frm.ladvLists, 1))

        AnswerMessage(DialogResult.Yes)
        ' Row 0 is 'Other'. Delete cell 4 removes it after a Yes answer, and load cell 6 then
        ' loads the remaining 'Weekly' into the cart.
        ClickCell(frm.ladvLists, 0, 4)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblLists WHERE fldListName = 'Other'"))
        ClickCell(frm.ladvLists, 0, 6)
        Assert.True(frm.pnlShopCart.Visible)
        Assert.Equal(" Weekly", frm.cmdListSelect.Text)
    End Sub

    <Fact>
    Public Sub FavouritesMakeListsEditDeleteAndAdd()
        Dim frm As frm_Main = StartProgram(True)
        ' The master list gets Eggs, and a favourite 'Party' gets Cake. The favourites page then
        ' lists 'Items to buy' and 'Party'.
        Scalar("INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) SELECT fldMasterListGuid, 'Eggs', 'Dairy', 'pc', 'Any', 0.2, 10 FROM tblConfigs")
        Scalar("INSERT INTO tblLists (fldListName, fldFavList) VALUES ('Party', 1)")
        Scalar("INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) SELECT fldListGuid, 'Cake', 'Other', 'pc', 'Any', 5, 1 FROM tblLists WHERE fldListName = 'Party'")
        frm.cmdLists.PerformClick()
        Assert.Equal(New String() {"Items to buy", "Party"}, RowTexts(frm.ladvFavs, 1))

        ' Cell 2 makes a new list from each favourite, each after a Yes answer. Taking from the
        ' items to buy empties the master list, while 'Party' keeps its Cake, so Cake is found
        ' twice.
        AnswerMessage(DialogResult.Yes)
        ClickCell(frm.ladvFavs, 0, 2)
        AnswerMessage(DialogResult.Yes)
        ClickCell(frm.ladvFavs, 1, 2)
        Assert.Equal(New String() {"(0|1) List from Items to buy", "(0|1) List from Party", "(1|4) Sample list"}, RowTexts(frm.ladvLists, 1))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldListGuid = (SELECT fldMasterListGuid FROM tblConfigs)"))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldArt = 'Cake'"))

        ' Cell 4 on the items-to-buy row is clicked without an answer set, and both favourite rows
        ' remain.
        ClickCell(frm.ladvFavs, 0, 4)
        Assert.Equal(2, frm.ladvFavs.DataRows.Count)
        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtFavDescr").Value = "Birthday"
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        ' Cell 3 of 'Party' opens its edit dialog, where the favourite description is changed.
        ' Cell 4 then deletes 'Party' after a Yes answer.
        ClickCell(frm.ladvFavs, 1, 3)
        Assert.Equal("Birthday", Scalar("SELECT fldFavDescr FROM tblLists WHERE fldListName = 'Party'"))
        AnswerMessage(DialogResult.Yes)
        ClickCell(frm.ladvFavs, 1, 4)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblLists WHERE fldListName = 'Party'"))

        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtName").Value = "Picnic"
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        ' cmdTNewFav opens the dialog for a new favourite, and 'Picnic' appears after 'Items to
        ' buy'.
        frm.cmdTNewFav.PerformClick()
        Assert.Equal(New String() {"Items to buy", "Picnic"}, RowTexts(frm.ladvFavs, 1))
    End Sub

    <Fact>
    Public Sub BackFromEveryPageReturnsToTheCartWithTheCurrentList()
        Dim frm As frm_Main = StartProgram(True)
        ClickToolbar(frm.tbarMain, 3)
        ' Rows records the cart after toolbar button 3, so each return can be compared with the
        ' same cart.
        Dim Rows As Integer = frm.ladvCart.DataRows.Count
        ' The entries come in pairs: a page button, then True if toolbar button 0 leads back from
        ' that page or False if cmdChoiceBack does.
        Dim Pages() As Object = {frm.cmdLists, True, frm.cmdCash, True, frm.cmdArticles, False}
        For i As Integer = 0 To Pages.Length - 1 Step 2
            CType(Pages(i), OpenNETCF.Windows.Forms.ButtonEx).PerformClick()
            Assert.False(frm.pnlShopCart.Visible)
            If Pages(i + 1) Then ClickToolbar(frm.tbarMain, 0) Else frm.cmdChoiceBack.PerformClick()
            Assert.True(frm.pnlShopCart.Visible)
            Assert.False(frm.pnlTList.Visible OrElse frm.pnlChoice.Visible)
            Assert.Equal(" Sample list", frm.cmdListSelect.Text)
            Assert.Equal(Rows, frm.ladvCart.DataRows.Count)
        Next
    End Sub

    ''' <summary>
    ''' RowOf returns the index of the first row whose text in Cell ends with Text, or -1 if there
    ''' is none. EndsWith lets it match names shown with a prefix, such as a leading count or space.
    ''' </summary>
    Private Function RowOf(ByVal List As AdvancedList, ByVal Cell As Integer, ByVal Text As String) As Integer
        Return Array.FindIndex(RowTexts(List, Cell), Function(s) s.EndsWith(Text))
    End Function

    ''' <summary>Clicks with the mouse into the middle of a cell of the header row.</summary>
    Private Sub ClickHeader(ByVal List As AdvancedList, ByVal CellIndex As Integer)
        ' The header template's cell bounds give the point in the middle of the cell. Mouse down
        ' and mouse up are sent in that order, as a real tap produces them.
        Dim Cell As Rectangle = List.Templates(List.HeaderRow.TemplateIndex).CellTemplates(CellIndex).Bounds
        Dim Args As New MouseEventArgs(MouseButtons.Left, 1, Cell.X + Cell.Width \ 2, Cell.Y + Cell.Height \ 2, 0)
        CallMember(List, "OnMouseDown", Args)
        CallMember(List, "OnMouseUp", Args)
    End Sub

    ''' <summary>
    ''' TopRow scans from y = 0 down to the full client height at x = 5 and returns the data row of
    ''' the first cell found. It returns Nothing if no cell lies on that column.
    ''' </summary>
    Private Function TopRow(ByVal List As AdvancedList) As Row
        For y As Integer = 0 To List.ClientSize.Height
            If List.GetCellAtPoint(New Point(5, y)) IsNot Nothing Then Return List.GetCellAtPoint(New Point(5, y)).DataRow
        Next
        Return Nothing
    End Function
End Class
