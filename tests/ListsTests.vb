Imports Resco.Controls

''' <summary>Lists, favourites and the choice pages (issue 7).</summary>
Public Class ListsTests

    <Fact>
    Public Sub ListSelectShowsListsByDateLoadsEditsAndAddsLists()
        Dim frm As frm_Main = StartProgram(True)
        Scalar("INSERT INTO tblLists (fldListName, fldShopDate, fldSumBrutto) VALUES ('Early', '2000-01-01T00:00:00', 0)")
        frm.cmdListSelect.PerformClick()
        Assert.True(frm.pnlChoice.Visible)
        Assert.Equal(New String() {"Early", "Sample list"}, RowTexts(frm.ladvChoice, 0))

        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtName").Value = "Renamed"
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        ClickCell(frm.ladvChoice, 0, 2)
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM tblLists WHERE fldListName = 'Renamed'"))

        ClickCell(frm.ladvChoice, 0, 0)
        Assert.True(frm.pnlShopCart.Visible)
        Assert.Equal(" Renamed", frm.cmdListSelect.Text)

        frm.cmdListSelect.PerformClick()
        Dim Seen As New List(Of String)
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
        Assert.Equal(New String() {"Renamed", "Added", "Sample list"}, RowTexts(frm.ladvChoice, 0))
    End Sub

    <Fact>
    Public Sub ListDialogSavesTypedAndChosenArticlesAndTakesOverItemsToBuy()
        Dim frm As frm_Main = StartProgram(True)
        Scalar("INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) SELECT fldMasterListGuid, 'Eggs', 'Dairy', 'pc', 'Any', 0.2, 10 FROM tblConfigs")
        frm.cmdListSelect.PerformClick()
        WhenShown(Of frm_List)(Sub(dlg)
                                   dlg.detVList.Items("txtName").Value = "Party"
                                   ClickCell(dlg.ladvItemsToBuy, 0, 0)
                                   dlg.cmdEditArticles.PerformClick()
                                   dlg.txtArtName.Text = "Mango"
                                   dlg.txtQuant.Text = "2"
                                   dlg.cbxMarket.SelectedValue = "Supermarket"
                                   dlg.cmdSaveArticle.PerformClick()
                                   dlg.txtArtName.Focus()
                                   dlg.txtArtName.Text = "M"
                                   dlg.lstArtSelection.Focus()
                                   dlg.lstArtSelection.SelectedIndex = 1
                                   dlg.cmdSaveArticle.PerformClick()
                                   ClickToolbar(dlg.tbarMain, 0)
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        frm.cmdChoiceNew.PerformClick()
        Dim InList As String = " FROM tblListContent WHERE fldListGuid = (SELECT fldListGuid FROM tblLists WHERE fldListName = 'Party')"
        Assert.Equal(3, Scalar("SELECT COUNT(*)" & InList))
        Assert.Equal("Supermarket", Scalar("SELECT fldMarket" & InList & " AND fldArt = 'Mango'"))
        Assert.Equal(2D, Scalar("SELECT fldPrefQty FROM tblArticle WHERE fldArticleName = 'Mango'"))
        Assert.Equal(6D, Scalar("SELECT fldQuantity" & InList & " AND fldArt = 'Milk' AND fldMarket = 'Corner Shop'"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldListGuid = (SELECT fldMasterListGuid FROM tblConfigs)"))
    End Sub

    Private Function RowTexts(ByVal List As AdvancedList, ByVal Cell As Integer) As String()
        Dim Texts As New List(Of String)
        For Each Row As Row In List.DataRows
            Texts.Add(CStr(Row(Cell)))
        Next
        Return Texts.ToArray()
    End Function
End Class
