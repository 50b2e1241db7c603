' Runs the cart view of the main form. It toggles articles between bought and not bought, expands
' and collapses category and unity headers, moves an article to another market or to the master
' list, fills the help list for each section, and opens the import and shop-mode dialogs. Key
' presses and context-menu choices on ladvCart read the selected row and write the change to
' tblListContent through intConDatabase inside a transaction. Afterwards the code either updates
' the row's cells in place or reloads the list. Column 0 of an article row holds its name and
' column 11 its market; with swCurrListID these two identify the database row. The context menu
' needs ladvCart_MouseDown to have stored the tap position in point before ctxLAdvCart_Popup runs.
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports Microsoft.WindowsCE.Forms
Imports int_pW_LanguageText
Imports OpenNETCF.Threading
Imports System.Runtime.InteropServices
Imports Resco.Controls

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "main form variables"

#End Region

#Region "OptionChoiceLoading Functions"
    ''' <summary>
    ''' Sets fldBilled to 1 when Checked is True, or to 0 otherwise, and resets fldSynced to 0 for
    ''' the row with this article and market in the current list. It then counts how many rows of
    ''' the list are still unbilled. Returns True when the normal path finishes and False when a
    ''' SqlCeException is caught.
    ''' </summary>
    Private Function CheckArticle(ByVal ArtName As String, ByVal MarketName As String, ByVal Checked As Boolean) As Boolean
        Dim pWEXBase As int_pW_LanguageText = modMain.int_pW_LanguageText
        Dim wkSQLString As String
        Dim wkSQLComm As SqlCeCommand
        Dim wkCountComm As SqlCeCommand
        Dim wkTrans As SqlCeTransaction

        Try
            ' The transaction covers only the UPDATE. It is committed and released before the
            ' count query runs, so the count sees the new value.
            wkTrans = intConDatabase.BeginTransaction

            If Checked Then
                wkSQLString = "UPDATE tblListContent SET fldBilled = 1, fldSynced = 0 WHERE fldListGuid = '"
                ' Doubling single quotes keeps names valid inside the SQL literal, e.g. Baker's
                ' Flour is sent as 'Baker''s Flour'.
                wkSQLString &= swCurrListID & "' AND fldArt = '" & ArtName.Replace("'", "''") & "' AND fldMarket ='" & MarketName.Replace("'", "''") & "'"
            Else
                wkSQLString = "UPDATE tblListContent SET fldBilled = 0, fldSynced = 0 WHERE fldListGuid = '"
                wkSQLString &= swCurrListID & "' AND fldArt = '" & ArtName.Replace("'", "''") & "' AND fldMarket ='" & MarketName.Replace("'", "''") & "'"
            End If
            wkSQLComm = New SqlCeCommand(wkSQLString, intConDatabase)
            wkSQLComm.ExecuteNonQuery()

            wkTrans.Commit()
            wkTrans.Dispose()
            ' Clearing the reference after the commit means a later failure in the count query
            ' does not try to roll back a transaction that is already committed.
            wkTrans = Nothing
            wkSQLComm.Dispose()

            ' --- get the total article to buy --- 

            Dim wkTotalToBuy As String
            ' The count ignores fldMarket and covers every market of the list. If two rows are
            ' still unbilled in another market, the count is 2 and no prompt appears.
            wkSQLString = "SELECT COUNT(*) AS Total FROM tblListContent WHERE fldListGuid = '"
            wkSQLString &= swCurrListID & "' AND fldBilled = 0"
            wkCountComm = New SqlCeCommand(wkSQLString, intConDatabase)
            wkTotalToBuy = wkCountComm.ExecuteScalar.ToString
            wkCountComm.Dispose()


            ' The settlement offer appears only when nothing is left to buy and WithMoney is set.
            If wkTotalToBuy = 0 And WithMoney Then

                If MessageBox.Show(pWEXBase.getMessage("msgQ_NoItemsToBuyLeft"), _
                                    pWEXBase.getMessage("msgCapt_Question"), _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, _
                                    MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                    Cursor.Current = Cursors.WaitCursor
                    ' The settlement dialog gets the current list id. Only an OK result switches
                    ' to the Cashier section, refreshes the panels and leaves the Try block at
                    ' once.
                    Dim frmSett As New frm_Settlement(swCurrListID)
                    If frmSett.ShowDialog() = DialogResult.OK Then
                        wkCurrSection = Sections.Cashier
                        ShowPanels()
                        Exit Try

                    End If
                End If
            End If

            CheckArticle = True
        Catch SqlExc As SqlCeException
            MessageBox.Show(SqlExc.Message)

            ' Rollback runs only while the transaction is still open, i.e. when the failure came
            ' before the commit.
            If wkTrans IsNot Nothing Then
                wkTrans.Rollback()
                wkTrans.Dispose()
            End If
            wkSQLComm.Dispose()
            CheckArticle = False
        End Try
    End Function

    ''' <summary>
    ''' Refills ladvHelp with one two-column row per help key for the given section. The texts are
    ''' read through a language object built for "S2GHelp", not through the shared modMain instance.
    ''' </summary>
    Private Sub GetHelp(ByVal Section As Sections)
        Dim pWEXBase As int_pW_LanguageText = New int_pW_LanguageText("S2GHelp")
        Dim wkRow As Row
        Dim wkArr() As String

        Select Case Section
            Case Sections.Cart
                Dim Arr() As String = {"Help_Cartview", "Help_ChangeList", "Help_Menu", "Help_ScrollButtons", _
                                       "Help_cmdLists", "Help_cmdCashier", "Help_cmdArt", "Help_cmdMarket", "Help_cmdCategory", _
                                       "Help_cmdUnity", "Help_contrCart", "Help_ctxMenuCart", "Help_ShopMode", "Help_Expand", "Help_Zoom", _
                                       "Help_cmdRoute", "Help_CartList", "Help_CartCart", "Help_CartCash", "Help_Menu", _
                                       "Help_cmdHelp", "Help_cmdRefresh"}
                ladvHelp.DataRows.Clear()
                For Each tmpStr As String In Arr
                    wkRow = New Row(0, 0, 2)
                    ' Each help text must contain a '|' separator: the part before it goes to
                    ' column 0 and the part after it to column 1. wkArr(1) needs at least one
                    ' separator to exist.
                    wkArr = pWEXBase.getMessage(tmpStr).Split("|"c)
                    wkRow.Item(0) = wkArr(0)
                    wkRow.Item(1) = wkArr(1)
                    ladvHelp.DataRows.Add(wkRow)
                Next

            Case Sections.Lists
                Dim Arr() As String = {"Help_Choice", "Help_cmdAdd", "Help_cmdMakeFav", "Help_cmdEdit", "Help_cmdDel", _
                                       "Help_cmdMakeList", "Help_cmdBack", "Help_cmdHelp"}
                ladvHelp.DataRows.Clear()
                For Each tmpStr As String In Arr
                    wkRow = New Row(0, 0, 2)
                    wkArr = pWEXBase.getMessage(tmpStr).Split("|"c)
                    wkRow.Item(0) = wkArr(0)
                    wkRow.Item(1) = wkArr(1)
                    ladvHelp.DataRows.Add(wkRow)
                Next

            Case Sections.ListSelect
                Dim Arr() As String = {"Help_Choice", "Help_cmdBack", "Help_cmdEdit", "Help_cmdSelect", "Help_cmdHelp"}
                ladvHelp.DataRows.Clear()
                For Each tmpStr As String In Arr
                    wkRow = New Row(0, 0, 2)
                    wkArr = pWEXBase.getMessage(tmpStr).Split("|"c)
                    wkRow.Item(0) = wkArr(0)
                    wkRow.Item(1) = wkArr(1)
                    ladvHelp.DataRows.Add(wkRow)
                Next

            Case Sections.Cashier
                Dim Arr() As String = {"Help_Choice", "Help_cmdBack", "Help_cmdCashier", "Help_cmdHelp"}
                ladvHelp.DataRows.Clear()
                For Each tmpStr As String In Arr
                    wkRow = New Row(0, 0, 2)
                    wkArr = pWEXBase.getMessage(tmpStr).Split("|"c)
                    wkRow.Item(0) = wkArr(0)
                    wkRow.Item(1) = wkArr(1)
                    ladvHelp.DataRows.Add(wkRow)
                Next

            Case Sections.Import
                Dim Arr() As String = {"Help_ImportLiteVers", "Help_ImportCategory", "Help_ImportUnity", "Help_cmdBack", "Help_cmdHelp"}
                ladvHelp.DataRows.Clear()
                For Each tmpStr As String In Arr
                    wkRow = New Row(0, 0, 2)
                    wkArr = pWEXBase.getMessage(tmpStr).Split("|"c)
                    wkRow.Item(0) = wkArr(0)
                    wkRow.Item(1) = wkArr(1)
                    ladvHelp.DataRows.Add(wkRow)
                Next

            Case Sections.Articles
                Dim Arr() As String = {"Help_Choice", "Help_cmdBack", "Help_cmdAdd", "Help_cmdEdit", "Help_cmdDel", "Help_cmdHelp"}
                ladvHelp.DataRows.Clear()
                For Each tmpStr As String In Arr
                    wkRow = New Row(0, 0, 2)
                    wkArr = pWEXBase.getMessage(tmpStr).Split("|"c)
                    wkRow.Item(0) = wkArr(0)
                    wkRow.Item(1) = wkArr(1)
                    ladvHelp.DataRows.Add(wkRow)
                Next

            Case Else
                ' Every section without its own case, including any added later, gets this list.
                Dim Arr() As String = {"Help_Choice", "Help_cmdBack", "Help_cmdAdd", "Help_cmdStd", "Help_cmdSetStd", _
                                       "Help_cmdEdit", "Help_cmdDel", "Help_cmdHelp"}
                ladvHelp.DataRows.Clear()
                For Each tmpStr As String In Arr
                    wkRow = New Row(0, 0, 2)
                    wkArr = pWEXBase.getMessage(tmpStr).Split("|"c)
                    wkRow.Item(0) = wkArr(0)
                    wkRow.Item(1) = wkArr(1)
                    ladvHelp.DataRows.Add(wkRow)
                Next
        End Select
    End Sub

#End Region

#Region "Cart Functions"

    ''' <summary>
    ''' Handles hardware keys on the cart list: Up and Down move the selection, Left and Right cycle
    ''' the market combo box, and F23 toggles the selected row.
    ''' </summary>
    Private Sub ladvCart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ladvCart.KeyDown
        ' Keys do nothing until a list has been loaded.
        If swListLoaded = False Then Exit Sub
        Try
            Dim WkIndex As Integer
            Dim wkRow As Row
            Dim m_RowIndex As Integer

            Select Case e.KeyData

                Case Keys.Down
                    ' With five rows and row 3 selected, WkIndex becomes 4, which is at most 4, so
                    ' row 4 is selected. On row 4 the index becomes 5 and the selection stays put.
                    WkIndex = ladvCart.DataRows.IndexOf(ladvCart.SelectedRow) + 1
                    If WkIndex <= ladvCart.DataRows.Count - 1 Then
                        ladvCart.SelectedRow = ladvCart.DataRows.Item(WkIndex)
                        ladvCart.SetScrollPos(WkIndex, 32)
                    End If

                Case Keys.Up
                    WkIndex = ladvCart.DataRows.IndexOf(ladvCart.SelectedRow) - 1
                    If WkIndex >= 0 Then
                        ladvCart.SelectedRow = ladvCart.DataRows.Item(WkIndex)
                        ladvCart.SetScrollPos(WkIndex, 32)
                    End If

                Case Keys.Right
                    ' --- must be used to select ListMarkets --- 
                    cbxMarketSelect.Focus()
                    ' Right wraps around: from the last market (index Count - 1) it goes back to
                    ' index 0.
                    If cbxMarketSelect.SelectedIndex <> (cbxMarketSelect.Items.Count - 1) Then
                        cbxMarketSelect.SelectedIndex += 1
                    Else
                        cbxMarketSelect.SelectedIndex = 0
                    End If

                Case Keys.Left
                    ' --- must be used to select ListMarkets --- 
                    cbxMarketSelect.Focus()
                    If cbxMarketSelect.SelectedIndex <> 0 Then
                        cbxMarketSelect.SelectedIndex -= 1
                    Else
                        ' Left wraps the other way: from index 0 it jumps to the last market.
                        cbxMarketSelect.SelectedIndex = (cbxMarketSelect.Items.Count - 1)
                    End If

                ' F23 acts on the selected row. The row's template index tells a header row from
                ' an article row.
                Case Keys.F23
                    m_RowIndex = ladvCart.DataRows.IndexOf(ladvCart.SelectedRow)

                    ladvCart.Focus()
                    wkRow = ladvCart.DataRows.Item(m_RowIndex)

                    ' Templates 0 and 5 are treated the same way. Item(2) holds both the header
                    ' kind and its state: 0/1 for a collapsed/expanded category, 2/3 for a
                    ' collapsed/expanded unity header. Each press swaps the value within its pair,
                    ' e.g. 0 becomes 1 and 3 becomes 2.
                    If wkRow.CurrentTemplateIndex = 0 Then
                        If wkRow.Item(2) = 0 Then 'This row displays the category header collapsed
                            wkRow.Item(0) = 11   '-- an open Category 
                            wkRow.Item(2) = 1    'Put the new index to Item(2), it is will be used to toggle the header by pressing the action key
                            ' LoadCatContent gets the header's name from Item(1), the row's
                            ' position and the expand flag. Its result is joined with the
                            ' localized mnuNew_Article text to form the header caption in Item(3).
                            wkRow.Item(3) = CType(LoadCatContent(CType(wkRow.Item(1), String), m_RowIndex, True), String) & " " & modMain.int_pW_LanguageText.getMessage("mnuNew_Article")
                        ElseIf wkRow.Item(2) = 1 Then 'This row displays the category header expanded
                            wkRow.Item(0) = 10   '-- an closed Category 
                            wkRow.Item(2) = 0    'Put the new index to Item(2), it is will be used to toggle the header by pressing the action key
                            wkRow.Item(3) = CType(LoadCatContent(CType(wkRow.Item(1), String), m_RowIndex, False), String) & " " & modMain.int_pW_LanguageText.getMessage("mnuNew_Article")
                        ElseIf wkRow.Item(2) = 2 Then 'This row displays the unity header collapsed

                            wkRow.Item(0) = 11   '-- an open Category 
                            wkRow.Item(2) = 3    'Put the new index to Item(2), it is will be used to toggle the header by pressing the action key
                            ' Unity headers pass an empty name to LoadCatContent instead of
                            ' Item(1).
                            wkRow.Item(3) = CType(LoadCatContent("", m_RowIndex, True), String) & " " & modMain.int_pW_LanguageText.getMessage("mnuNew_Article")
                        ElseIf wkRow.Item(2) = 3 Then 'This row displays the unity header expanded

                            wkRow.Item(0) = 10   '-- an closed Category 
                            wkRow.Item(2) = 2    'Put the new index to Item(2), it is will be used to toggle the header by pressing the action key
                            wkRow.Item(3) = CType(LoadCatContent("", m_RowIndex, False), String) & " " & modMain.int_pW_LanguageText.getMessage("mnuNew_Article")
                        End If

                    ElseIf wkRow.CurrentTemplateIndex = 5 Then
                        If wkRow.Item(2) = 0 Then 'This row displays the category header collapsed
                            wkRow.Item(0) = 11   '-- an open Category 
                            wkRow.Item(2) = 1    'Put the new index to Item(2), it is will be used to toggle the header by pressing the action key
                            wkRow.Item(3) = CType(LoadCatContent(CType(wkRow.Item(1), String), m_RowIndex, True), String) & " " & modMain.int_pW_LanguageText.getMessage("mnuNew_Article")
                        ElseIf wkRow.Item(2) = 1 Then 'This row displays the category header expanded
                            wkRow.Item(0) = 10   '-- an closed Category 
                            wkRow.Item(2) = 0    'Put the new index to Item(2), it is will be used to toggle the header by pressing the action key
                            wkRow.Item(3) = CType(LoadCatContent(CType(wkRow.Item(1), String), m_RowIndex, False), String) & " " & modMain.int_pW_LanguageText.getMessage("mnuNew_Article")
                        ElseIf wkRow.Item(2) = 2 Then 'This row displays the unity header collapsed
                            wkRow.Item(0) = 11   '-- an open Category 
                            wkRow.Item(2) = 3    'Put the new index to Item(2), it is will be used to toggle the header by pressing the action key
                            wkRow.Item(3) = CType(LoadCatContent("", m_RowIndex, True), String) & " " & modMain.int_pW_LanguageText.getMessage("mnuNew_Article")
                        ElseIf wkRow.Item(2) = 3 Then 'This row displays the unity header expanded
                            wkRow.Item(0) = 10   '-- an closed Category 
                            wkRow.Item(2) = 2    'Put the new index to Item(2), it is will be used to toggle the header by pressing the action key
                            wkRow.Item(3) = CType(LoadCatContent("", m_RowIndex, False), String) & " " & modMain.int_pW_LanguageText.getMessage("mnuNew_Article")
                        End If

                    ElseIf ladvCart.SelectedRow.Item(6) = 2 Then
                        'This row displays an article with no check
                        wkRow = ladvCart.SelectedRow
                        If CheckArticle(CStr(wkRow.Item(0)), CStr(wkRow.Item(11)), False) Then
                            wkRow.Item(6) = 1

                        End If
                        wkRow = Nothing
                        ' Selecting the same index again and scrolling to it keeps the toggled row
                        ' in view and selected.
                        ladvCart.SelectedRow = ladvCart.DataRows.Item(m_RowIndex)
                        ladvCart.SetScrollPos(m_RowIndex, 32)
                    Else
                        'This row displays an article marked as read (means already bought)
                        wkRow = ladvCart.SelectedRow
                        If CheckArticle(CStr(wkRow.Item(0)), CStr(wkRow.Item(11)), True) Then
                            wkRow.Item(6) = 2

                        End If
                        wkRow = Nothing
                        ladvCart.SelectedRow = ladvCart.DataRows.Item(m_RowIndex)
                        ladvCart.SetScrollPos(m_RowIndex, 32)
                    End If
                    ladvCart.Focus()

            End Select

            Exit Sub

        Catch exc As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Stores the press position in point on every press. ctxLAdvCart_Popup later uses it to find
    ''' the tapped cell.
    ''' </summary>
    Private Sub ladvCart_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ladvCart.MouseDown
        point.Y = e.Y
        point.X = e.X
    End Sub

    Private Sub ctxLAdvCart_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxLAdvCart.Popup
        Try
            ' Selects the row under the last tap stored by ladvCart_MouseDown, so the menu acts on
            ' the tapped row rather than on the previous selection.
            ladvCart.SelectedRow = CType(ladvCart.GetCellAtPoint(point), RowEventArgs).DataRow
            Dim wkItemsCount As Integer = cbxMarketSelect.Items.Count - 1
            Dim tmpList As String


            Try
                ' The Move To submenu is rebuilt on each popup, so old market entries and their
                ' handlers do not pile up.
                mnuMoveTo.MenuItems.Clear()
            Catch ex As Exception
            End Try

            ' Every market in tblMarkets is offered, whatever markets the current list uses.
            tmpList = "SELECT fldMarketName FROM tblMarkets"

            Dim wkCommand As New SqlCeCommand(tmpList, intConDatabase)
            Dim wkReader As SqlCeDataReader

            wkReader = wkCommand.ExecuteReader

            With wkReader
                Do While .Read
                    Dim tmpItem As New MenuItem

                    tmpItem.Text = CType(.Item("fldMarketName"), String)
                    ' All market entries share one handler, which reads the chosen market from the
                    ' clicked item's Text.
                    AddHandler tmpItem.Click, AddressOf Me.mnuItMarket_Click
                    mnuMoveTo.MenuItems.Add(tmpItem)
                    ' Both menu items are enabled inside the loop. With an empty market table they
                    ' keep whatever state an earlier popup left them in.
                    mnuMoveTo.Enabled = True
                    mnuToItemsToBuy.Enabled = True
                Loop
                .Close()
                .Dispose()
                wkCommand.Dispose()
            End With


        Catch exc As Exception
            ' Any failure, such as a tap that hits no row, empties and disables both menu entries,
            ' so they cannot act on a stale selection.
            Try
                mnuMoveTo.MenuItems.Clear()
            Catch ex As Exception

            End Try
            mnuMoveTo.Enabled = False
            mnuToItemsToBuy.Enabled = False

        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected article to the market named by the clicked menu item. It then reloads the
    ''' list and keeps the market filter the user had chosen.
    ''' </summary>
    Private Sub mnuItMarket_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim wkString As String = CType(sender, MenuItem).Text
        Dim wkComm As SqlCeCommand
        Dim wkTrans As SqlCeTransaction
        Dim tmpStr As String
        Dim wkMarket As String

        Try
            wkTrans = intConDatabase.BeginTransaction

            ' For an article in market A moved to B, the statement sets fldMarket to B where the
            ' list, the article name (column 0) and the old market A (column 11) match.
            tmpStr = "UPDATE tblListContent SET fldMarket = '"
            tmpStr &= wkString.Replace("'", "''") & "', fldSynced = 0 WHERE fldListGuid = '" & swCurrListID
            tmpStr &= "' AND fldArt = '" & ladvCart.SelectedRow(0).ToString.Replace("'", "''") & "'"
            tmpStr &= " AND fldMarket = '" & ladvCart.SelectedRow(11).ToString.Replace("'", "''") & "'"

            wkComm = New SqlCeCommand(tmpStr, intConDatabase)
            wkComm.ExecuteNonQuery()
            wkTrans.Commit()
            wkTrans.Dispose()
            wkComm.Dispose()

        Catch SqlExc As SqlCeException
            ' A SqlCeException with native error 25016 is not shown to the user, while every other
            ' one is. The transaction is rolled back in both cases.
            If SqlExc.NativeError = 25016 Then
            Else
                MessageBox.Show(SqlExc.Message)
            End If
            wkTrans.Rollback()
            wkTrans.Dispose()
            wkComm.Dispose()
        End Try


        ' The combo text is saved before LoadList and written back afterwards, so the same market
        ' stays selected after the reload.
        wkMarket = cbxMarketSelect.Text
        LoadList(swCurrListID)
        cbxMarketSelect.Text = wkMarket
    End Sub

    ''' <summary>
    ''' Moves the selected article from the current list to the list identified by swMasterListID,
    ''' keeping its name and market, and resets fldSynced.
    ''' </summary>
    Private Sub mnuToItemsToBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToItemsToBuy.Click
        Cursor.Current = Cursors.WaitCursor

        Dim wkComm As SqlCeCommand
        Dim wkTrans As SqlCeTransaction
        Dim tmpStr As String

        Try
            wkTrans = intConDatabase.BeginTransaction

            ' Only fldListGuid changes; the row is matched by the current list, article name and
            ' market, as in the other cart updates.
            tmpStr = "UPDATE tblListContent SET fldListGuid = '"
            tmpStr &= swMasterListID & "', fldSynced = 0 WHERE fldListGuid = '" & swCurrListID
            tmpStr &= "' AND fldArt = '" & ladvCart.SelectedRow(0).ToString.Replace("'", "''") & "'"
            tmpStr &= " AND fldMarket = '" & ladvCart.SelectedRow(11).ToString.Replace("'", "''") & "'"

            wkComm = New SqlCeCommand(tmpStr, intConDatabase)
            wkComm.ExecuteNonQuery()
            wkTrans.Commit()
            wkTrans.Dispose()
            wkComm.Dispose()

        Catch SqlExc As SqlCeException
            MessageBox.Show(SqlExc.Message)
            wkTrans.Rollback()
            wkTrans.Dispose()
            wkComm.Dispose()
        End Try

        ' With exactly two rows in the cart the whole list is reloaded; otherwise only the content
        ' of the market shown in the combo box is reloaded.
        If ladvCart.DataRows.Count = 2 Then
            LoadList(swCurrListID)
        Else
            LoadMarketContent(cbxMarketSelect.Text)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Taps on the header, the cart panel or the cart list all close the menu overlay. wkMenuIndex
    ''' is reset so it stays in step with the hidden menu.
    ''' </summary>
    Private Sub lblHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHeader.Click
        If advL_MenuSys.Visible = True Then
            advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If
    End Sub

    Private Sub pnlShopCart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlShopCart.Click
        If advL_MenuSys.Visible = True Then
            advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If
    End Sub

    Private Sub ladvCart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ladvCart.Click
        If advL_MenuSys.Visible = True Then
            advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If
    End Sub

    ''' <summary>
    ''' Opens the import dialog in category mode. The wait cursor covers the dialog's construction
    ''' and is cleared once the modal dialog closes.
    ''' </summary>
    Private Sub cmdCatImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCatImport.Click
        Cursor.Current = Cursors.WaitCursor


        Dim frmImport As New frm_Import(frm_Import.ImportType.Category)
        frmImport.ShowDialog()

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Imports markets and articles through int_pW_Import. This runs only on a registered licence
    ''' and after the user confirms.
    ''' </summary>
    Private Sub cmdLiteImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLiteImport.Click
        Dim wkImport As int_pW_Import
        Dim tmpStr As String

        ' Unregistered copies get only an information message, and no import object is created.
        If License.REGISTERED = False Then
            With modMain.int_pW_LanguageText
                MessageBox.Show(.getMessage("msgInf_NotIncludedInShareware"), _
                                .getMessage("msgCapt_NotRegistered"), _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
            End With
        Else
            With modMain.int_pW_LanguageText
                If MessageBox.Show(.getMessage("msgQ_StartImp"), _
                                   .getMessage("msgCapt_Question"), _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Information, _
                                   MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                    wkImport = New int_pW_Import(intConDatabase)
                    Cursor.Current = Cursors.WaitCursor
                    If wkImport.DoImport() Then
                        Cursor.Current = Cursors.Default
                        With modMain.int_pW_LanguageText
                            tmpStr = .getMessage("msgInf_ImportResult")
                            ' The result text holds the placeholders MMMM and AAAA. For a text
                            ' "MMMM markets, AAAA articles" and counts 3 and 40, the user sees "3
                            ' markets, 40 articles".
                            tmpStr = tmpStr.Replace("MMMM", wkImport.MarketsImported)
                            tmpStr = tmpStr.Replace("AAAA", wkImport.ArticlesImported)


                            MessageBox.Show(tmpStr, _
                                            .getMessage("msgCapt_Info"), _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information, _
                                            MessageBoxDefaultButton.Button1)
                        End With
                    Else
                        Cursor.Current = Cursors.Default
                        With modMain.int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_ImportFailed"), _
                                            .getMessage("msgCapt_Error"), _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation, _
                                            MessageBoxDefaultButton.Button1)
                        End With

                    End If
                End If
            End With
        End If

        ' Resetting the cursor here also covers the paths where the user declined or the licence
        ' check stopped the import.
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdUnitImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnitImport.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmImport As New frm_Import(frm_Import.ImportType.Unity)
        frmImport.ShowDialog()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the cart full-screen in frm_ShopCart. Resize handling is turned off while the dialog
    ''' is open.
    ''' </summary>
    Private Sub cmdShopMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShopMode.Click
        frmShopCart = New frm_ShopCart
        swFullScreen = True
        swResizeEnabled = False

        If (frmShopCart.ShowDialog = DialogResult.OK) Then
            swFullScreen = False

            ' Controls.Add puts each control back into pnlShopCart, taking it out of any other
            ' container that holds it.
            Me.pnlShopCart.Controls.Add(Me.ladvCart)
            ladvCart.Visible = True
            Me.pnlShopCart.Controls.Add(Me.cmdLAdvDown)
            Me.pnlShopCart.Controls.Add(Me.cmdLAdvUp)
            Me.pnlShopCart.Controls.Add(Me.cmdQuickAdd)
            Me.pnlShopCart.Controls.Add(Me.cbxMarketSelect)

            ' Resize is turned back on before frm_Main_Resize is called directly, so the restored
            ' controls are laid out again.
            swResizeEnabled = True
            frm_Main_Resize(cmdShopMode, New EventArgs)
        End If
    End Sub

#End Region

End Class
