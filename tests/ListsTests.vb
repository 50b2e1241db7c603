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

    <Fact>
    Public Sub CashierSettlesListsIntoStatisticsAndDeletesOrKeepsThemAsAnswered()
        Dim frm As frm_Main = StartProgram(True)
        Scalar("INSERT INTO tblLists (fldListName, fldShopDate, fldSumBrutto) VALUES ('Second', '2000-01-01T00:00:00', 0)")
        Scalar("INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) SELECT fldListGuid, 'Milk', 'Dairy', 'pc', 'Corner Shop', 1, 1 FROM tblLists WHERE fldListName = 'Second'")
        frm.cmdCash.PerformClick()
        Assert.Equal(New String() {"Second", "Sample list"}, RowTexts(frm.ladvChoice, 0))

        Dim Seen As New List(Of String)
        WhenShown(Of frm_Settlement)(Sub(dlg)
                                         dlg.detViewSettlement.Items("txtQty0").Value = "x"
                                         AnswerMessages(Seen, DialogResult.Yes, DialogResult.OK)
                                         ClickToolbar(dlg.tbarMain, 0)
                                         dlg.detViewSettlement.Items("txtQty0").Value = "2"
                                         dlg.detViewSettlement.Items("txtPriceTotal0").Value = "3.00"
                                         AnswerMessages(Seen, DialogResult.Yes, DialogResult.No)
                                         ClickToolbar(dlg.tbarMain, 0)
                                     End Sub)
        ClickCell(frm.ladvChoice, 0, 3)
        Assert.Equal(modMain.int_pW_LanguageText.getMessage("msgErr_WrongQuantByArt") & "Milk", Seen(1))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblLists WHERE fldListName = 'Second'"))
        Assert.Equal(3D, Scalar("SELECT fldSumCat FROM tblStatistics WHERE fldCat = 'Dairy'"))
        Assert.Equal(1.5D, Scalar("SELECT fldPrefMarketPrice FROM tblArticle WHERE fldArticleName = 'Milk'"))
        Assert.Equal(New String() {"Sample list"}, RowTexts(frm.ladvChoice, 0))

        WhenShown(Of frm_Settlement)(Sub(dlg)
                                         AnswerMessages(Seen, DialogResult.Yes, DialogResult.Yes)
                                         ClickToolbar(dlg.tbarMain, 0)
                                     End Sub)
        ClickCell(frm.ladvChoice, 0, 3)
        Assert.Equal(True, Scalar("SELECT fldFavList FROM tblLists WHERE fldListName = 'Sample list'"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldBilled = 1"))
        Assert.Equal(3D + 1.77D + 9D, Scalar("SELECT SUM(fldSumCat) FROM tblStatistics WHERE fldCat = 'Dairy'"))
    End Sub

    ''' <summary>Answers the next message boxes in turn and records their texts.</summary>
    Private Sub AnswerMessages(ByVal Seen As List(Of String), ByVal ParamArray Answers() As DialogResult)
        Dim Answered As New List(Of Form)
        Dim tmrWait As New Timer With {.Interval = 20}
        AddHandler tmrWait.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms
                                         If frm.GetType.Name = "MessageBoxForm" AndAlso frm.Visible AndAlso Not Answered.Contains(frm) Then
                                             Answered.Add(frm)
                                             Seen.Add(CStr(GetField(frm, "msgbox_text")))
                                             frm.DialogResult = Answers(Answered.Count - 1)
                                             If Answered.Count = Answers.Length Then tmrWait.Dispose()
                                             Exit For
                                         End If
                                     Next
                                 End Sub
        tmrWait.Start()
    End Sub

    Private Function RowTexts(ByVal List As AdvancedList, ByVal Cell As Integer) As String()
        Dim Texts As New List(Of String)
        For Each Row As Row In List.DataRows
            Texts.Add(CStr(Row(Cell)))
        Next
        Return Texts.ToArray()
    End Function
End Class
