Imports Resco.Controls

''' <summary>The cart page: markets, groups, prices, ticks, settlement, moves, route, quick add, shop mode.</summary>
Public Class CartTests

    ''' <summary>The cart as shown: group headers by name, articles by article name.</summary>
    Private Function Shown(ByVal frm As frm_Main) As String
        ' Rows drawn with template 0 or 5 are read as group headers, from cell 1; every other row
        ' is an article, read from cell 0, so each row gives one word and closed groups show only
        ' their header.
        Dim Names As New List(Of String)
        For Each r As Row In frm.ladvCart.DataRows
            Names.Add(CStr(If(r.CurrentTemplateIndex = 0 OrElse r.CurrentTemplateIndex = 5, r(1), r(0))))
        Next
        Return String.Join(" ", Names)
    End Function

    Private Function Selected(ByVal frm As frm_Main) As Integer
        ' The position of the selected row among the data rows, which the button and key steps
        ' compare to expected indexes.
        Return frm.ladvCart.DataRows.IndexOf(frm.ladvCart.SelectedRow)
    End Function

    <Fact>
    Public Sub AMarketShowsItsItemsGroupedByCategoryWithTheSumAndTheBoughtGroup()
        ' A fresh database holds the seeded sample list, whose items sum to $8.34, and the cart
        ' opens on Corner Shop with Baking and Bought open and Dairy closed.
        Dim frm As frm_Main = StartProgram(True)
        Assert.Equal("Market: Corner Shop - $8.34", frm.lblHeader.Text)
        Assert.Equal("Baking Flour Dairy Bought Sugar", Shown(frm))
        ' Entry 0 of the market box is All markets: the sum stays $8.34, but Sugar is no longer
        ' shown under Bought.
        frm.cbxMarketSelect.SelectedIndex = 0
        Assert.Equal("Market: All markets - $8.34", frm.lblHeader.Text)
        Assert.Equal("Baking Flour Dairy Bought", Shown(frm))

        ' Both switches are read when the cart is redrawn, so the market is chosen again: the
        ' header loses its sum and the list loses its category headers, while the Bought group
        ' stays.
        WithMoney = False
        InclCatHeader = False
        frm.cbxMarketSelect.SelectedIndex = 1
        Assert.Equal("Market: Corner Shop", frm.lblHeader.Text)
        Assert.Equal("Flour Butter Milk Bought Sugar", Shown(frm))
    End Sub

    <Fact>
    Public Sub GroupsOpenAndCloseAndTheSelectionFollowsTheButtonsAndKeys()
        Dim frm As frm_Main = StartProgram(True)
        ' Row 2, cell 1 is the closed Dairy header; clicking it opens the group, so Butter and
        ' Milk appear.
        ClickCell(frm.ladvCart, 2, 1)
        Assert.Equal("Baking Flour Dairy Butter Milk Bought Sugar", Shown(frm))
        ' The expand button toggles every group: the first click closes all three, and the second
        ' opens them all again.
        frm.cmdExpand.PerformClick()
        Assert.Equal("Baking Dairy Bought", Shown(frm))
        frm.cmdExpand.PerformClick()
        Assert.Equal("Baking Flour Dairy Butter Milk Bought Sugar", Shown(frm))
        frm.cmdDetailView.PerformClick()
        ' The detail view draws article rows with template 3; row 1 is Flour.
        Assert.Equal(3, frm.ladvCart.DataRows(1).TemplateIndex)
        ' Clicking the Baking header at row 0 closes it again, so Flour drops out while Dairy
        ' stays open.
        ClickCell(frm.ladvCart, 0, 1)
        Assert.Equal("Baking Dairy Butter Milk Bought Sugar", Shown(frm))

        ' The selection starts on row 0 from the header click; the button and the Down key each
        ' move it one row.
        frm.cmdLAdvDown.PerformClick()
        Assert.Equal(1, Selected(frm))
        CallMember(frm.ladvCart, "OnKeyDown", New KeyEventArgs(Keys.Down))
        Assert.Equal(2, Selected(frm))
        CallMember(frm.ladvCart, "OnKeyDown", New KeyEventArgs(Keys.Up))
        frm.cmdLAdvUp.PerformClick()
        Assert.Equal(0, Selected(frm))
        ' After Up and the Up button, the selection is back on row 0, so the Up button is disabled
        ' at the first row.
        Assert.False(frm.cmdLAdvUp.Enabled)
        ' The Right key changes the market; from Corner Shop it lands on All markets, as the
        ' header shows.
        CallMember(frm.ladvCart, "OnKeyDown", New KeyEventArgs(Keys.Right))
        Assert.Equal("Market: All markets - $8.34", frm.lblHeader.Text)

        ' The database is changed behind the form, and toolbar button 3 reloads the cart. Flour
        ' costs 0.39, so 2 → 4 pieces adds 0.78: 8.34 + 0.78 = 9.12.
        Scalar("UPDATE tblListContent SET fldQuantity = 4 WHERE fldArt = 'Flour'")
        ClickToolbar(frm.tbarMain, 3)
        Assert.Equal("Market: All markets - $9.12", frm.lblHeader.Text)
    End Sub

    <Fact>
    Public Sub ThePriceCellOpensThePriceDialogAndOKStoresPriceAndQuantity()
        Dim frm As frm_Main = StartProgram(True)
        Dim Seen As New List(Of String)
        Dim Opened As String = ""
        Dim StayedOpen As Boolean
        ' The handler is registered before the click because the dialog opens modally inside
        ' ClickCell; the handler runs while the dialog is shown.
        WhenShown(Of frm_Price)(Sub(dlg)
                                    Opened = dlg.txtQuant.Text & " " & dlg.txtOnePrice.Text
                                    ' A unit price that is not a number is refused. The two
                                    ' message boxes are answered OK, the second being the
                                    ' wrong-type error, and the dialog stays open for correction.
                                    dlg.txtOnePrice.Text = "abc"
                                    AnswerMessages(Seen, DialogResult.OK, DialogResult.OK)
                                    ClickToolbar(dlg.tbarMain, 0)
                                    StayedOpen = dlg.Visible
                                    dlg.txtQuant.Text = "4"
                                    dlg.txtOnePrice.Text = "1.25"
                                    ClickToolbar(dlg.tbarMain, 0)
                                End Sub)
        ' Row 1, cell 5 is Flour's price cell; the dialog opens with its quantity 2 and unit price
        ' 0.39.
        ClickCell(frm.ladvCart, 1, 5)
        Assert.Equal("2 0.39", Opened)
        Assert.True(StayedOpen)
        Assert.Equal(modMain.int_pW_LanguageText.getMessage("msgErr_WrongType"), Seen(1))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldArt = 'Flour' AND fldPrice = 1.25 AND fldQuantity = 4"))
        Dim Flour As Row = frm.ladvCart.DataRows(1)
        ' Cells 2, 3 and 4 show the unit price, the quantity with its unit, and the line total: 4
        ' × 1.25 = 5.00.
        Assert.Equal("$1.25 4 pc $5.00", Flour(2) & " " & Flour(3) & " " & Flour(4))
    End Sub

    <Fact>
    Public Sub TickingMarksAnItemBoughtAndBackAndTheLastOneOffersTheSettlement()
        Dim frm As frm_Main = StartProgram(True)
        ' Cell 6 is the tick: 2 marks the item bought and sets fldBilled, and a second click sets
        ' it back to 1 and clears the flag.
        ClickCell(frm.ladvCart, 1, 6)
        Assert.Equal(2, frm.ladvCart.DataRows(1)(6))
        Assert.Equal(True, Scalar("SELECT fldBilled FROM tblListContent WHERE fldArt = 'Flour'"))
        ClickCell(frm.ladvCart, 1, 6)
        Assert.Equal(1, frm.ladvCart.DataRows(1)(6))
        Assert.Equal(False, Scalar("SELECT fldBilled FROM tblListContent WHERE fldArt = 'Flour'"))

        ' Flour is ticked again, Dairy is opened and Butter is ticked, which leaves Milk at row 4
        ' as the last item not yet bought.
        ClickCell(frm.ladvCart, 1, 6)
        ClickCell(frm.ladvCart, 2, 1)
        ClickCell(frm.ladvCart, 3, 6)
        Dim Seen As New List(Of String)
        Dim StayedOpen As Boolean
        ' The last tick asks whether to settle. Yes opens the settlement dialog, which is handled
        ' below, and the answer is recorded as Seen(0).
        AnswerMessages(Seen, DialogResult.Yes)
        WhenShown(Of frm_Settlement)(Sub(dlg)
                                         ' Quantity "x" is refused: the question is answered Yes
                                         ' and the following error with OK, so Seen(1) is the
                                         ' question, Seen(2) is the error, and the dialog stays
                                         ' open.
                                         dlg.detViewSettlement.Items("txtQty0").Text = "x"
                                         AnswerMessages(Seen, DialogResult.Yes, DialogResult.OK)
                                         ClickToolbar(dlg.tbarMain, 0)
                                         StayedOpen = dlg.Visible
                                         dlg.detViewSettlement.Items("txtQty0").Text = "3"
                                         ' With a valid quantity, the question gets Yes and the
                                         ' next message gets No.
                                         AnswerMessages(Seen, DialogResult.Yes, DialogResult.No)
                                         ClickToolbar(dlg.tbarMain, 0)
                                     End Sub)
        ClickCell(frm.ladvCart, 4, 6)
        Assert.Equal(modMain.int_pW_LanguageText.getMessage("msgQ_NoItemsToBuyLeft"), Seen(0))
        Assert.True(StayedOpen)
        Assert.StartsWith("Please enter a valid quantity", Seen(2))
        ' After settlement the choice panel is shown, the statistics keep a sum per category (6.87
        ' + 1.47 = 8.34, the sample total), and every list item is removed.
        Assert.True(frm.pnlChoice.Visible)
        Assert.Equal(6.87D, Scalar("SELECT fldSumCat FROM tblStatistics WHERE fldCat = 'Dairy'"))
        Assert.Equal(1.47D, Scalar("SELECT fldSumCat FROM tblStatistics WHERE fldCat = 'Baking'"))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM tblListContent"))
    End Sub

    <Fact>
    Public Sub TheContextMenuMovesAnItemToAnotherMarketOrToTheItemsToBuy()
        Dim frm As frm_Main = StartProgram(True)
        ' Row 1 is Flour; cell 0 selects it before the context menu is built.
        ClickCell(frm.ladvCart, 1, 0)
        ' The popup handler fills the Move-to submenu, with one entry per seeded market, so there
        ' are 3 entries here.
        CallMember(frm.ctxLAdvCart, "OnPopup", EventArgs.Empty)
        Assert.Equal(3, frm.mnuMoveTo.MenuItems.Count)
        ' Entry 2 moves Flour to Supermarket, so the Baking group leaves the Corner Shop view and
        ' appears under market 2.
        frm.mnuMoveTo.MenuItems(2).PerformClick()
        Assert.Equal("Supermarket", Scalar("SELECT fldMarket FROM tblListContent WHERE fldArt = 'Flour'"))
        Assert.Equal("Dairy Butter Milk Bought", Shown(frm))
        frm.cbxMarketSelect.SelectedIndex = 2
        Assert.Equal("Baking Flour", Shown(frm))

        frm.cbxMarketSelect.SelectedIndex = 1
        ' Back on Corner Shop, row 1 is now Butter, because Baking is gone and Dairy is open.
        ClickCell(frm.ladvCart, 1, 0)
        CallMember(frm.ctxLAdvCart, "OnPopup", EventArgs.Empty)
        frm.mnuToItemsToBuy.PerformClick()
        ' Sending the item to the items to buy moves it into the master list, so it leaves the
        ' cart.
        Assert.Equal(frm.swMasterListID, Scalar("SELECT fldListGuid FROM tblListContent WHERE fldArt = 'Butter'"))
        Assert.Equal("Dairy Milk Bought Sugar", Shown(frm))
    End Sub

    <Fact>
    Public Sub TheRouteOrdersTheCartsGroups()
        Dim frm As frm_Main = StartProgram(True)
        Dim Header As String = ""
        WhenShown(Of frm_Route)(Sub(dlg)
                                    Header = dlg.lblHeader.Text
                                    ' Clicking Dairy, then Baking, in the route dialog and then
                                    ' saving with toolbar button 0 stores Baking at order 1 for
                                    ' Corner Shop, so the cart lists Dairy before Baking.
                                    ClickCell(dlg.ladvCategory, 1, 1)
                                    ClickCell(dlg.ladvCategory, 0, 1)
                                    ClickToolbar(dlg.tbarMain, 0)
                                End Sub)
        frm.cmdNavigatorSet.PerformClick()
        Assert.EndsWith("Corner Shop", Header)
        Assert.Equal("Baking", Scalar("SELECT fldCat FROM tblCatOrder WHERE fldMarket = 'Corner Shop' AND fldCatOrder = 1"))
        Assert.Equal("Dairy Butter Milk Baking Bought", Shown(frm))

        ' A category added straight to the table shows up in the next route dialog.
        Scalar("INSERT INTO tblCategory (fldCategoryName) VALUES ('Fruit')")
        Dim Rest As String = "", Moved As String = ""
        WhenShown(Of frm_Route)(Sub(dlg)
                                    ' The texts of the categories still waiting are joined before
                                    ' Down-all moves them. The assertion needs that joined text to
                                    ' appear inside the joined texts of the sorted list. The
                                    ' dialog is then closed without saving.
                                    Rest = String.Join(" ", RowTexts(dlg.ladvCategory, 0))
                                    dlg.cmdDownAll.PerformClick()
                                    Moved = String.Join(" ", RowTexts(dlg.ladvCatSort, 1))
                                    dlg.Close()
                                End Sub)
        frm.cmdNavigatorSet.PerformClick()
        Assert.Contains(Rest, Moved)
    End Sub

    <Fact>
    Public Sub QuickAddPutsANewArticleIntoTheCart()
        Dim frm As frm_Main = StartProgram(True)
        WhenShown(Of frm_List)(Sub(dlg)
                                   ' A new article, Eggs at 2.10 in Corner Shop under Dairy, is
                                   ' saved and the dialog is confirmed; the cart sum grows from
                                   ' 8.34 to 10.44.
                                   dlg.txtArtName.Text = "Eggs"
                                   dlg.cbxMarket.Text = "Corner Shop"
                                   dlg.cbxCategory.Text = "Dairy"
                                   dlg.txtPrice.Text = "2.10"
                                   dlg.cmdSaveArticle.PerformClick()
                                   ClickToolbar(dlg.tbarMain, 0)
                               End Sub)
        frm.cmdQuickAdd.PerformClick()
        Assert.Equal("Market: Corner Shop - $10.44", frm.lblHeader.Text)
        ' Dairy starts closed, so its header is clicked to show Eggs sorted between Butter and
        ' Milk.
        ClickCell(frm.ladvCart, 2, 1)
        Assert.Equal("Baking Flour Dairy Butter Eggs Milk Bought", Shown(frm))
    End Sub

    <Fact>
    Public Sub ShopModeShowsTheCartFullScreenAndExitPutsItBack()
        Dim frm As frm_Main = StartProgram(True)
        Dim InShopMode As Boolean
        Dim Markets As String = ""
        WhenShown(Of frm_ShopCart)(Sub(dlg)
                                       ' In shop mode, the cart and the market box are moved into
                                       ' the borderless dialog, and the Down button reaches the
                                       ' dialog's bottom edge.
                                       InShopMode = frm.ladvCart.Parent Is dlg AndAlso frm.cbxMarketSelect.Parent Is dlg AndAlso dlg.FormBorderStyle = FormBorderStyle.None AndAlso frm.cmdLAdvDown.Bottom = dlg.ClientSize.Height
                                       ' The Right and Left buttons step through the markets as on
                                       ' the main form: from Corner Shop to All markets and back.
                                       dlg.cmdRight.PerformClick()
                                       Markets = frm.lblHeader.Text
                                       dlg.cmdLeft.PerformClick()
                                       Markets &= ", " & frm.lblHeader.Text
                                       dlg.cmdExit.PerformClick()
                                   End Sub)
        frm.cmdShopMode.PerformClick()
        Assert.True(InShopMode)
        Assert.Equal("Market: All markets - $8.34, Market: Corner Shop - $8.34", Markets)
        ' Exit hands the cart and the market box back to the shop-cart panel of the main form.
        Assert.Same(frm.pnlShopCart, frm.ladvCart.Parent)
        Assert.Same(frm.pnlShopCart, frm.cbxMarketSelect.Parent)
        Assert.True(frm.ladvCart.Visible)
    End Sub
End Class
