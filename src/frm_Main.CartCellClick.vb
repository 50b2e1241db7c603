Imports System.Data.SqlServerCe

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles taps in the cart list. Group rows expand or collapse; article rows either edit price
    ''' and quantity or toggle the checked state.
    ''' </summary>
    Private Sub ladvCart_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvCart.CellClick
        ' A tap on the cart closes the menu list and resets wkMenuIndex, so the menu state matches
        ' what is on screen.
        If advL_MenuSys.Visible Then
            ' Hiding the menu list does not end the handler; the same tap still goes on to select
            ' the cart row and act on it below.
            advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If

        ' The tapped row is selected and focused before any branch runs.
        ladvCart.SelectedRow = ladvCart.DataRows.Item(e.RowIndex)
        ' Focus moves to the cart list after the selection is set, so the list takes the next
        ' input instead of the menu that was just hidden.
        ladvCart.Focus()

        ' CurrentTemplateIndex selects the row kind. Template 5 toggles a group open or closed,
        ' and templates 1 to 4 share one article handling. Other templates do nothing beyond the
        ' selection above.
        Select Case e.DataRow.CurrentTemplateIndex
            Case 5
                ' Column 2 holds a four-state toggle. States 0 and 1 belong to groups keyed by the
                ' category in column 1. States 2 and 3 belong to the group loaded with an empty
                ' category. Expanding (0 to 1, 2 to 3) loads content with True and sets column 0
                ' to 11. Collapsing does the reverse with False and 10. Any other value leaves the
                ' row untouched.
                If e.DataRow(2) = 0 Then
                    ' Columns 0 and 2 are already updated when LoadCatContent runs, and the tapped
                    ' row's index is passed along with the category from column 1.
                    e.DataRow.Item(0) = 11
                    e.DataRow.Item(2) = 1
                    ' Column 3 becomes the text LoadCatContent returns, followed by the localized
                    ' "mnuNew_Article" message.
                    e.DataRow.Item(3) = (LoadCatContent(e.DataRow.Item(1), e.RowIndex, True) & " " & int_pW_LanguageText.getMessage("mnuNew_Article"))
                ElseIf e.DataRow(2) = 1 Then
                    ' These are ElseIf branches, so a value written by one branch is not tested
                    ' again in the same tap. One tap moves state 0 to 1, and the next tap moves it
                    ' back to 0.
                    e.DataRow.Item(0) = 10
                    e.DataRow.Item(2) = 0
                    ' Collapsing calls LoadCatContent with False for the same category and row
                    ' index. If it returns an empty string, column 3 begins with a space followed
                    ' by the localized text.
                    e.DataRow.Item(3) = (LoadCatContent(e.DataRow.Item(1), e.RowIndex, False) & " " & int_pW_LanguageText.getMessage("mnuNew_Article"))
                ElseIf e.DataRow(2) = 2 Then
                    ' The empty-category group uses states 2 and 3 instead of 0 and 1. The value
                    ' in column 2 alone tells this handler to pass "" rather than the category in
                    ' column 1.
                    e.DataRow.Item(0) = 11
                    e.DataRow.Item(2) = 3
                    e.DataRow.Item(3) = (LoadCatContent("", e.RowIndex, True) & " " & int_pW_LanguageText.getMessage("mnuNew_Article"))
                ElseIf e.DataRow(2) = 3 Then
                    ' Column 0 gets the same values 10 and 11 in both kinds of group, so it marks
                    ' only collapsed or expanded. Column 2 also tells which kind of group the row
                    ' is.
                    e.DataRow.Item(0) = 10
                    e.DataRow.Item(2) = 2
                    e.DataRow.Item(3) = (LoadCatContent("", e.RowIndex, False) & " " & int_pW_LanguageText.getMessage("mnuNew_Article"))
                End If

            ' Templates 1 to 4 each hold a full copy of this body. A change to the query, the
            ' dialog handling or the toggle has to be made in all four cases for taps to behave
            ' alike.
            Case 1
                ' Cell 5 opens the price and quantity dialog, and cell 6 toggles the checked mark.
                ' Taps on other cells only select the row.
                Select Case e.CellIndex
                    ' Cell 5 reads the row and may write it inside one transaction on
                    ' intConDatabase, with the modal dialog in between.
                    Case 5
                        ' The wait cursor covers the query and the time until the dialog appears.
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor

                        ' These locals are declared without values, so they start as Nothing. The
                        ' Nothing checks in the Catch rely on this when an earlier step fails.
                        Dim weitersAugabeCartTrans As SqlCeTransaction
                        Dim weitersAgabeCartCom As SqlCeCommand
                        Dim weitersAgbeCartReader As SqlCeDataReader
                        Try
                            ' BeginTransaction requires intConDatabase to be open. The transaction
                            ' stays pending until the Commit below or the Rollback in the Catch.
                            weitersAugabeCartTrans = intConDatabase.BeginTransaction

                            Dim weitersAgabeCartStr As String
                            ' Article (column 0), market (column 11) and list GUID together pick
                            ' the row. Each value has its single quotes doubled so it can sit
                            ' inside a SQL string literal.
                            weitersAgabeCartStr = "SELECT fldArt, fldPrice, fldQuantity, fldUnity FROM tblListContent WHERE fldArt = '" & e.DataRow.Item(0).ToString.Replace("'", "''") & "' AND fldMarket ='" & e.DataRow.Item(11).ToString.Replace("'", "''") & "' AND fldListGuid = '" & swCurrListID.Replace("'", "''") & "'"

                            ' The command is built on the same connection and is kept for the
                            ' UPDATE, which only replaces its CommandText.
                            weitersAgabeCartCom = New SqlCeCommand(weitersAgabeCartStr, intConDatabase)
                            ' The reader returns the four columns named in the SELECT, and the
                            ' loop below reads them by name.
                            weitersAgbeCartReader = weitersAgabeCartCom.ExecuteReader
                            Dim currPriceInput As frm_Price
                            Dim Einheit As String

                            ' Only the last matching row survives this loop, and currPriceInput is
                            ' assigned nowhere else. At least one row must therefore match before
                            ' ShowDialog is reached. Einheit likewise keeps the unit of that last
                            ' row.
                            While weitersAgbeCartReader.Read
                                ' The dialog gets quantity, price and unit in that order, each
                                ' through ToString, so a DBNull field reaches it as an empty
                                ' string.
                                currPriceInput = New frm_Price(weitersAgbeCartReader.Item("fldQuantity").ToString, weitersAgbeCartReader.Item("fldPrice").ToString, weitersAgbeCartReader.Item("fldUnity").ToString)
                                Einheit = CType(weitersAgbeCartReader.Item("fldUnity"), String)
                            End While
                            ' The reader is closed before the dialog opens and before the same
                            ' command object is reused for the UPDATE.
                            weitersAgbeCartReader.Close()

                            ' In full-screen mode the shop-cart buttons and the market combo are
                            ' hidden while the dialog is open and are shown again after it closes.
                            If swFullScreen = True Then
                                frmShopCart.cmdExit.Visible = False
                                frmShopCart.cmdLeft.Visible = False
                                frmShopCart.cmdRight.Visible = False
                                cbxMarketSelect.Visible = False
                            End If


                            ' The transaction begun above stays open while this dialog is modal.
                            ' It is committed whether the user confirms or cancels.
                            If currPriceInput.ShowDialog = DialogResult.OK Then
                                ' The UPDATE is built in three steps: price, then quantity, then
                                ' the synced flag and the key. The dialog's Price and Quantity
                                ' text must therefore already be valid SQL numbers.
                                weitersAgabeCartStr = "UPDATE tblListContent SET fldPrice = "
                                weitersAgabeCartStr = weitersAgabeCartStr & currPriceInput.Price & ", fldQuantity = "
                                ' fldSynced is set to 0 on every saved edit. Price and quantity
                                ' are inserted without quotes, so they go in as numeric literals.
                                ' The WHERE clause must stay identical to the SELECT above so that
                                ' the row shown in the dialog is the row updated.
                                weitersAgabeCartStr = weitersAgabeCartStr & currPriceInput.Quantity & ", fldSynced = 0 WHERE fldArt = '" & e.DataRow.Item(0).ToString.Replace("'", "''") & "' AND fldMarket = '" & e.DataRow.Item(11).ToString.Replace("'", "''") & "' AND fldListGuid = '" & swCurrListID.Replace("'", "''") & "'"

                                weitersAgabeCartCom.CommandText = weitersAgabeCartStr
                                ' The count of changed rows that ExecuteNonQuery returns is not
                                ' used.
                                weitersAgabeCartCom.ExecuteNonQuery()

                                Dim currPreis As String
                                Dim currMenge As String
                                ' currMenge is both shown in column 3 and multiplied for column 4,
                                ' so the quantity displayed and the quantity used in the total are
                                ' the same text.
                                currMenge = DBaseHandling.GetLocalMoney(currPriceInput.Quantity, False, False, False)
                                currPreis = DBaseHandling.GetLocalMoney(currPriceInput.Price, False, False, False)

                                ' Column 2 shows the formatted price, column 3 the plain quantity
                                ' plus unit, and column 4 the line total. The total is computed
                                ' from the plain strings parsed back to Double, so GetLocalMoney
                                ' with all flags False must return text that CType can read. For
                                ' example, quantity 2 and price 1.49 give a total of 2.98.
                                e.DataRow.Item(2) = DBaseHandling.GetLocalMoney(currPriceInput.Price, True, True, True)
                                ' For example, quantity 2 and unit "kg" give "2 kg". Einheit holds
                                ' the unit read before the dialog opened, not a value from the
                                ' dialog.
                                e.DataRow.Item(3) = currMenge & " " & Einheit
                                ' CType from String to Double parses with the current culture, so
                                ' the plain strings must use its decimal separator. With quantity
                                ' 3 and price 0.5, the product 1.5 is formatted again with all
                                ' flags True.
                                e.DataRow.Item(4) = DBaseHandling.GetLocalMoney(CType(currMenge, Double) * CType(currPreis, Double), True, True, True)
                            End If
                            ' The dialog is disposed only after its Price and Quantity have been
                            ' read, and this happens for either dialog result.
                            currPriceInput.Dispose()
                            ' This mirrors the hiding above, so the buttons and the combo come
                            ' back whether the dialog was confirmed or cancelled.
                            If swFullScreen = True Then
                                frmShopCart.cmdExit.Visible = True
                                frmShopCart.cmdLeft.Visible = True
                                frmShopCart.cmdRight.Visible = True
                                cbxMarketSelect.Visible = True
                            End If


                            ' With Cancel no UPDATE ran, so the commit only ends the transaction.
                            ' With OK it makes the new price and quantity permanent.
                            weitersAugabeCartTrans.Commit()

                            ' The reader was already closed above. Dispose here only releases it,
                            ' after the transaction and the command.
                            weitersAugabeCartTrans.Dispose()
                            weitersAgabeCartCom.Dispose()
                            weitersAgbeCartReader.Dispose()
                        Catch weiterBestelExp As SqlCeException
                            MessageBox.Show(weiterBestelExp.Message)
                            ' The transaction is Nothing when BeginTransaction itself failed, and
                            ' then there is nothing to roll back.
                            If weitersAugabeCartTrans IsNot Nothing Then
                                ' Rolling back undoes the UPDATE if it ran before the error. If
                                ' the error came from the UPDATE itself, columns 2 to 4 of the
                                ' grid row were not yet rewritten.
                                weitersAugabeCartTrans.Rollback()
                                weitersAugabeCartTrans.Dispose()
                            End If
                            ' Reader and command are released only if they were created before the
                            ' failure.
                            If weitersAgbeCartReader IsNot Nothing Then weitersAgbeCartReader.Dispose()
                            If weitersAgabeCartCom IsNot Nothing Then weitersAgabeCartCom.Dispose()
                        End Try
                    Case 6
                        ' Column 6 flips between 1 and 2 only when CheckArticle returns True;
                        ' otherwise it keeps its value. A current value of 1 calls CheckArticle
                        ' with True, and any other value calls it with False.
                        If e.CellData = 1 Then
                            ' CheckArticle gets the same article (column 0) and market (column 11)
                            ' that key the SELECT and the UPDATE in the cell 5 branch.
                            If CheckArticle(e.DataRow.Item(0), e.DataRow.Item(11), True) = True Then
                                e.DataRow.Item(6) = 2
                            End If
                        Else
                            ' On success the cell moves back to 1, so repeated taps alternate
                            ' between 1 and 2 as long as CheckArticle keeps returning True.
                            If CheckArticle(e.DataRow.Item(0), e.DataRow.Item(11), False) = True Then
                                e.DataRow.Item(6) = 1
                            End If
                        End If
                End Select

            ' Same handling as template 1.
            Case 2
                ' The row is already selected and focused at the top of the handler. Focusing
                ' again here keeps that same row.
                ladvCart.Focus()
                Select Case e.CellIndex
                    Case 5
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor

                        ' These locals also start as Nothing, which the checks in this case's
                        ' Catch rely on.
                        Dim weitersAugabeCartTrans As SqlCeTransaction
                        Dim weitersAgabeCartCom As SqlCeCommand
                        Dim weitersAgbeCartReader As SqlCeDataReader
                        Try
                            weitersAugabeCartTrans = intConDatabase.BeginTransaction

                            Dim weitersAgabeCartStr As String
                            ' This WHERE clause must match the UPDATE further down in this case,
                            ' as in template 1, so the row shown in the dialog is the row written.
                            weitersAgabeCartStr = "SELECT fldArt, fldPrice, fldQuantity, fldUnity FROM tblListContent WHERE fldArt = '" & e.DataRow.Item(0).ToString.Replace("'", "''") & "' AND fldMarket = '" & e.DataRow.Item(11).ToString.Replace("'", "''") & "' AND fldListGuid = '" & swCurrListID.Replace("'", "''") & "'"

                            weitersAgabeCartCom = New SqlCeCommand(weitersAgabeCartStr, intConDatabase)
                            weitersAgbeCartReader = weitersAgabeCartCom.ExecuteReader
                            Dim currPriceInput As frm_Price
                            Dim Einheit As String

                            ' As in template 1, only the last matching row's values reach the
                            ' dialog and Einheit.
                            While weitersAgbeCartReader.Read
                                currPriceInput = New frm_Price(weitersAgbeCartReader.Item("fldQuantity").ToString, weitersAgbeCartReader.Item("fldPrice").ToString, weitersAgbeCartReader.Item("fldUnity").ToString)
                                Einheit = CType(weitersAgbeCartReader.Item("fldUnity"), String)
                            End While
                            weitersAgbeCartReader.Close()

                            If swFullScreen = True Then
                                frmShopCart.cmdExit.Visible = False
                                frmShopCart.cmdLeft.Visible = False
                                frmShopCart.cmdRight.Visible = False
                                cbxMarketSelect.Visible = False
                            End If

                            ' The dialog opens while this case's transaction is pending, and the
                            ' visibility changes above are undone after it closes.
                            If currPriceInput.ShowDialog = DialogResult.OK Then
                                weitersAgabeCartStr = "UPDATE tblListContent SET fldPrice = "
                                weitersAgabeCartStr = weitersAgabeCartStr & currPriceInput.Price & ", fldQuantity = "
                                weitersAgabeCartStr = weitersAgabeCartStr & currPriceInput.Quantity & ", fldSynced = 0 WHERE fldArt = '" & e.DataRow.Item(0).ToString.Replace("'", "''") & "' AND fldMarket = '" & e.DataRow.Item(11).ToString.Replace("'", "''") & "' AND fldListGuid = '" & swCurrListID.Replace("'", "''") & "'"

                                weitersAgabeCartCom.CommandText = weitersAgabeCartStr
                                weitersAgabeCartCom.ExecuteNonQuery()

                                Dim currPreis As String
                                Dim currMenge As String
                                currMenge = DBaseHandling.GetLocalMoney(currPriceInput.Quantity, False, False, False)
                                currPreis = DBaseHandling.GetLocalMoney(currPriceInput.Price, False, False, False)

                                e.DataRow.Item(2) = DBaseHandling.GetLocalMoney(currPriceInput.Price, True, True, True)
                                e.DataRow.Item(3) = currMenge & " " & Einheit
                                ' The line total is again the product of the two plain strings.
                                ' For example, quantity 4 and price 0.25 give 1, which
                                ' GetLocalMoney then formats with all flags True.
                                e.DataRow.Item(4) = DBaseHandling.GetLocalMoney(CType(currMenge, Double) * CType(currPreis, Double), True, True, True)
                            End If
                            If swFullScreen = True Then
                                frmShopCart.cmdExit.Visible = True
                                frmShopCart.cmdLeft.Visible = True
                                frmShopCart.cmdRight.Visible = True
                                cbxMarketSelect.Visible = True
                            End If


                            ' The commit runs after the dialog whatever its result, ending the
                            ' transaction begun for this tap.
                            weitersAugabeCartTrans.Commit()

                            weitersAugabeCartTrans.Dispose()
                            weitersAgabeCartCom.Dispose()
                            weitersAgbeCartReader.Dispose()
                        Catch weiterBestelExp As SqlCeException
                            ' The error text is shown before rollback and disposal, so the message
                            ' appears even if the cleanup itself throws.
                            MessageBox.Show(weiterBestelExp.Message)
                            If weitersAugabeCartTrans IsNot Nothing Then
                                weitersAugabeCartTrans.Rollback()
                                weitersAugabeCartTrans.Dispose()
                            End If
                            If weitersAgbeCartReader IsNot Nothing Then weitersAgbeCartReader.Dispose()
                            If weitersAgabeCartCom IsNot Nothing Then weitersAgabeCartCom.Dispose()
                        End Try
                    Case 6
                        ' The toggle here uses the same key columns and the same 1 and 2 states as
                        ' template 1.
                        If e.CellData = 1 Then
                            If CheckArticle(e.DataRow.Item(0), e.DataRow.Item(11), True) = True Then
                                e.DataRow.Item(6) = 2
                            End If
                        Else
                            If CheckArticle(e.DataRow.Item(0), e.DataRow.Item(11), False) = True Then
                                e.DataRow.Item(6) = 1
                            End If
                        End If
                End Select
            ' Same handling as template 1.
            Case 3
                ' Template 3 sets the selection again from e.RowIndex. It is the same row chosen
                ' at the top, so the selection does not change.
                ladvCart.SelectedRow = ladvCart.DataRows.Item(e.RowIndex)
                ladvCart.Focus()
                Select Case e.CellIndex
                    Case 5
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor

                        Dim weitersAugabeCartTrans As SqlCeTransaction
                        Dim weitersAgabeCartCom As SqlCeCommand
                        Dim weitersAgbeCartReader As SqlCeDataReader
                        Try
                            weitersAugabeCartTrans = intConDatabase.BeginTransaction

                            Dim weitersAgabeCartStr As String
                            ' "fldMarket ='" without a space gives the same SQL as the spaced form
                            ' used in other cases.
                            weitersAgabeCartStr = "SELECT fldArt, fldPrice, fldQuantity, fldUnity FROM tblListContent WHERE fldArt = '" & e.DataRow.Item(0).ToString.Replace("'", "''") & "' AND fldMarket ='" & e.DataRow.Item(11).ToString.Replace("'", "''") & "' AND fldListGuid = '" & swCurrListID.Replace("'", "''") & "'"

                            weitersAgabeCartCom = New SqlCeCommand(weitersAgabeCartStr, intConDatabase)
                            weitersAgbeCartReader = weitersAgabeCartCom.ExecuteReader
                            Dim currPriceInput As frm_Price
                            Dim Einheit As String

                            While weitersAgbeCartReader.Read
                                currPriceInput = New frm_Price(weitersAgbeCartReader.Item("fldQuantity").ToString, weitersAgbeCartReader.Item("fldPrice").ToString, weitersAgbeCartReader.Item("fldUnity").ToString)
                                Einheit = CType(weitersAgbeCartReader.Item("fldUnity"), String)
                            End While
                            ' The reader is closed here as well before the dialog opens and before
                            ' the command is reused.
                            weitersAgbeCartReader.Close()

                            If swFullScreen = True Then
                                frmShopCart.cmdExit.Visible = False
                                frmShopCart.cmdLeft.Visible = False
                                frmShopCart.cmdRight.Visible = False
                                cbxMarketSelect.Visible = False
                            End If

                            If currPriceInput.ShowDialog = DialogResult.OK Then
                                weitersAgabeCartStr = "UPDATE tblListContent SET fldPrice = "
                                weitersAgabeCartStr = weitersAgabeCartStr & currPriceInput.Price & ", fldQuantity = "
                                ' The key columns match the SELECT above, so only the rows that
                                ' were read are updated, and fldSynced goes to 0 on each save.
                                weitersAgabeCartStr = weitersAgabeCartStr & currPriceInput.Quantity & ", fldSynced = 0 WHERE fldArt = '" & e.DataRow.Item(0).ToString.Replace("'", "''") & "' AND fldMarket ='" & e.DataRow.Item(11).ToString.Replace("'", "''") & "' AND fldListGuid = '" & swCurrListID.Replace("'", "''") & "'"

                                weitersAgabeCartCom.CommandText = weitersAgabeCartStr
                                weitersAgabeCartCom.ExecuteNonQuery()

                                Dim currPreis As String
                                Dim currMenge As String
                                currMenge = DBaseHandling.GetLocalMoney(currPriceInput.Quantity, False, False, False)
                                currPreis = DBaseHandling.GetLocalMoney(currPriceInput.Price, False, False, False)

                                e.DataRow.Item(2) = DBaseHandling.GetLocalMoney(currPriceInput.Price, True, True, True)
                                e.DataRow.Item(3) = currMenge & " " & Einheit
                                e.DataRow.Item(4) = DBaseHandling.GetLocalMoney(CType(currMenge, Double) * CType(currPreis, Double), True, True, True)
                            End If

                            If swFullScreen = True Then
                                frmShopCart.cmdExit.Visible = True
                                frmShopCart.cmdLeft.Visible = True
                                frmShopCart.cmdRight.Visible = True
                                cbxMarketSelect.Visible = True
                            End If

                            ' This commit ends the transaction for template 3 rows after the
                            ' dialog has closed.
                            weitersAugabeCartTrans.Commit()

                            weitersAugabeCartTrans.Dispose()
                            weitersAgabeCartCom.Dispose()
                            weitersAgbeCartReader.Dispose()
                        Catch weiterBestelExp As SqlCeException
                            MessageBox.Show(weiterBestelExp.Message)
                            If weitersAugabeCartTrans IsNot Nothing Then
                                weitersAugabeCartTrans.Rollback()
                                weitersAugabeCartTrans.Dispose()
                            End If
                            If weitersAgbeCartReader IsNot Nothing Then weitersAgbeCartReader.Dispose()
                            If weitersAgabeCartCom IsNot Nothing Then weitersAgabeCartCom.Dispose()
                        End Try
                    Case 6

                        ' The cell's own value chooses the flag passed to CheckArticle, not column
                        ' 6 read from the row.
                        If e.CellData = 1 Then
                            If CheckArticle(e.DataRow.Item(0), e.DataRow.Item(11), True) = True Then
                                e.DataRow.Item(6) = 2
                            End If
                        Else
                            If CheckArticle(e.DataRow.Item(0), e.DataRow.Item(11), False) = True Then
                                e.DataRow.Item(6) = 1
                            End If
                        End If
                End Select

            ' Same handling as template 1.
            Case 4
                ' The selection from the top of the handler stays in place, and focus is set again
                ' before the cell is checked.
                ladvCart.Focus()
                Select Case e.CellIndex
                    Case 5
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor

                        Dim weitersAugabeCartTrans As SqlCeTransaction
                        Dim weitersAgabeCartCom As SqlCeCommand
                        Dim weitersAgbeCartReader As SqlCeDataReader
                        Try
                            weitersAugabeCartTrans = intConDatabase.BeginTransaction

                            Dim weitersAgabeCartStr As String
                            ' The SELECT and the UPDATE below are keyed by column 0, column 11 and
                            ' swCurrListID, as in the other templates.
                            weitersAgabeCartStr = "SELECT fldArt, fldPrice, fldQuantity, fldUnity FROM tblListContent WHERE fldArt = '" & e.DataRow.Item(0).ToString.Replace("'", "''") & "' AND fldMarket = '" & e.DataRow.Item(11).ToString.Replace("'", "''") & "' AND fldListGuid = '" & swCurrListID.Replace("'", "''") & "'"

                            weitersAgabeCartCom = New SqlCeCommand(weitersAgabeCartStr, intConDatabase)
                            weitersAgbeCartReader = weitersAgabeCartCom.ExecuteReader
                            Dim currPriceInput As frm_Price
                            Dim Einheit As String

                            While weitersAgbeCartReader.Read
                                currPriceInput = New frm_Price(weitersAgbeCartReader.Item("fldQuantity").ToString, weitersAgbeCartReader.Item("fldPrice").ToString, weitersAgbeCartReader.Item("fldUnity").ToString)
                                Einheit = CType(weitersAgbeCartReader.Item("fldUnity"), String)
                            End While
                            weitersAgbeCartReader.Close()

                            If swFullScreen = True Then
                                frmShopCart.cmdExit.Visible = False
                                frmShopCart.cmdLeft.Visible = False
                                frmShopCart.cmdRight.Visible = False
                                cbxMarketSelect.Visible = False
                            End If
                            ' The dialog's result alone decides whether the UPDATE and the grid
                            ' changes run.
                            If currPriceInput.ShowDialog = DialogResult.OK Then
                                weitersAgabeCartStr = "UPDATE tblListContent SET fldPrice = "
                                weitersAgabeCartStr = weitersAgabeCartStr & currPriceInput.Price & ", fldQuantity = "
                                weitersAgabeCartStr = weitersAgabeCartStr & currPriceInput.Quantity & ", fldSynced = 0 WHERE fldArt = '" & e.DataRow.Item(0).ToString.Replace("'", "''") & "' AND fldMarket ='" & e.DataRow.Item(11).ToString.Replace("'", "''") & "' AND fldListGuid = '" & swCurrListID.Replace("'", "''") & "'"

                                weitersAgabeCartCom.CommandText = weitersAgabeCartStr
                                ' The UPDATE runs through the same command that performed the
                                ' SELECT, after the reader was closed.
                                weitersAgabeCartCom.ExecuteNonQuery()

                                Dim currPreis As String
                                Dim currMenge As String
                                currMenge = DBaseHandling.GetLocalMoney(currPriceInput.Quantity, False, False, False)
                                currPreis = DBaseHandling.GetLocalMoney(currPriceInput.Price, False, False, False)

                                e.DataRow.Item(2) = DBaseHandling.GetLocalMoney(currPriceInput.Price, True, True, True)
                                e.DataRow.Item(3) = currMenge & " " & Einheit
                                e.DataRow.Item(4) = DBaseHandling.GetLocalMoney(CType(currMenge, Double) * CType(currPreis, Double), True, True, True)
                            End If
                            If swFullScreen = True Then
                                frmShopCart.cmdExit.Visible = True
                                frmShopCart.cmdLeft.Visible = True
                                frmShopCart.cmdRight.Visible = True
                                cbxMarketSelect.Visible = True
                            End If

                            ' The commit ends the transaction started for this tap, and the next
                            ' tap on cell 5 begins a new one.
                            weitersAugabeCartTrans.Commit()

                            weitersAugabeCartTrans.Dispose()
                            weitersAgabeCartCom.Dispose()
                            weitersAgbeCartReader.Dispose()
                        Catch weiterBestelExp As SqlCeException
                            MessageBox.Show(weiterBestelExp.Message)
                            If weitersAugabeCartTrans IsNot Nothing Then
                                weitersAugabeCartTrans.Rollback()
                                weitersAugabeCartTrans.Dispose()
                            End If
                            If weitersAgbeCartReader IsNot Nothing Then weitersAgbeCartReader.Dispose()
                            If weitersAgabeCartCom IsNot Nothing Then weitersAgabeCartCom.Dispose()
                        End Try
                    Case 6

                        ' The state flips only when CheckArticle returns True. On False, column 6
                        ' keeps its value and nothing else in the row changes.
                        If e.CellData = 1 Then
                            If CheckArticle(e.DataRow.Item(0), e.DataRow.Item(11), True) = True Then
                                e.DataRow.Item(6) = 2
                            End If
                        Else
                            If CheckArticle(e.DataRow.Item(0), e.DataRow.Item(11), False) = True Then
                                e.DataRow.Item(6) = 1
                            End If
                        End If
                End Select
        End Select
    End Sub

End Class
