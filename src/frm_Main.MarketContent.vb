' Fills the ladvCart list with the contents of the current shopping list (swCurrListID) for the
' market chosen in cbxMarketSelect, where index 0 stands for all markets, and opens or closes
' single groups in it. LoadMarketContent rebuilds the whole list from tblListContent and
' tblCatOrder: a header line with the total, then category groups of unbilled items, then a group
' of billed items. LoadCatContent inserts or removes the item rows under one header row. It also
' keeps swExpandAll and the cmdExpand image in step with whether any header is still collapsed.
' Both depend on the open connection intConDatabase and on the form-wide flags swExpandAll,
' swDetailView, InclCatHeader, swFirstRun and PerClick.
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports OpenNETCF.Windows.Forms
Imports Resco.Controls
Imports Microsoft
Imports Microsoft.WindowsCE.Forms


Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Code"

    ''' <summary>
    ''' Rebuilds ladvCart from scratch for MarketName; an empty name resets the view instead. For a
    ''' specific market, the categories listed in tblCatOrder for it come first in their stored
    ''' order, then the remaining categories alphabetically, then the billed group. With index 0
    ''' only the alphabetical pass runs. In collapsed mode only header rows are added, and
    ''' afterwards one group is opened automatically unless the reload came from a click.
    ''' </summary>
    Private Sub LoadMarketContent(ByVal MarketName As String)

        ' The menu list lies over the cart, so it is hidden and wkMenuIndex reset before the cart
        ' is redrawn.
        If Me.advL_MenuSys.Visible = True Then
            Me.advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If

        ' With no market, the cart, the market combo box, the button caption and the header return
        ' to their no-list state, and the view goes back to collapsed mode. Image 20 goes with
        ' swExpandAll False throughout this file.
        If MarketName = "" Then
            'Wenn kein Markt gewaehlt
            If Me.cbxMarketSelect.Items.Count > 0 Then
                Me.cbxMarketSelect.Items.Clear()
            End If
            Me.ladvCart.DataRows.Clear()
            Me.cmdListSelect.Text = " " & int_pW_LanguageText.getMessage("cmd_NoListLoaded")
            lblHeader.Text = int_pW_LanguageText.getMessage("lbl_ShoppingView")
            swExpandAll = False
            Me.cmdExpand.Image = Me.lstimg24.Images(20)
        Else
            'Kopfzeile der Liste anpassen
            If Me.cmdListSelect.Text.Length > 12 Then
                ' Shortens the caption to 12 characters plus " ...". The leading space and an
                ' earlier " ..." are stripped first, so repeated calls give the same text: "
                ' Weekend shopping" (17 chars) becomes "Weekend shopping", then "Weekend shop",
                ' then " Weekend shop ...". On the next call that 17-character text is stripped
                ' back to "Weekend shop" and rebuilt the same way.
                Me.cmdListSelect.Text = Me.cmdListSelect.Text.TrimStart(" "c)
                Me.cmdListSelect.Text = Me.cmdListSelect.Text.Replace(" ...", "")
                Me.cmdListSelect.Text = " " & Me.cmdListSelect.Text.Substring(0, 12) & " ..."   'Buttontext auf 12 Zeichen kurzen
            End If

            ' Every load starts from an empty list; rows are only appended below and never merged
            ' with earlier ones.
            Me.ladvCart.DataRows.Clear()

            Dim wkSumCmd As SqlCeCommand
            Dim wkText As String
            Dim SumMarket As String
            '************************************************
            'Gesamtsumme des Marktes laden
            '************************************************

            If Me.cbxMarketSelect.SelectedIndex = 0 Then
                ' Index 0 of the market box means all markets, so the total covers the whole list;
                ' otherwise it is limited to rows whose fldMarket matches. The sum counts billed
                ' and unbilled rows alike, and the scalar is passed as text to GetLocalMoney for
                ' display.
                wkText = "SELECT SUM(fldPrice * fldQuantity) AS TotalSumMarket FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "'"
                wkSumCmd = New SqlCeCommand(wkText, intConDatabase)
                SumMarket = DBaseHandling.GetLocalMoney(wkSumCmd.ExecuteScalar.ToString, True, True, True)
            Else
                wkText = "SELECT SUM(fldPrice * fldQuantity) AS TotalSumMarket FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' "
                ' Single quotes in the name are doubled so it can sit inside a SQL string literal;
                ' market and category names built into the queries below are handled the same way.
                wkText &= "AND tblListContent.fldMarket = '" & MarketName.Replace("'", "''") & "'"
                wkSumCmd = New SqlCeCommand(wkText, intConDatabase)
                SumMarket = DBaseHandling.GetLocalMoney(wkSumCmd.ExecuteScalar.ToString, True, True, True)
            End If
            ' The total is shown only when WithMoney is set; the market named in the header is the
            ' combo box text, not MarketName.
            If WithMoney Then lblHeader.Text = int_pW_LanguageText.getMessage("lbl_Market") & " " & cbxMarketSelect.Text & " - " & SumMarket Else lblHeader.Text = int_pW_LanguageText.getMessage("lbl_Market") & " " & cbxMarketSelect.Text

            '*************************************************


            If InclCatHeader = False Then swExpandAll = True

            '********************************************************
            'LANGE VERSION PER  PER REIHENFOLGENABFRAGE
            '********************************************************
            Dim wkRow As Row
            Dim wkText1 As String
            Dim wkTextL As String
            ' This ordered pass runs only for a specific market. The query returns that market's
            ' tblCatOrder entries that have at least one unbilled row in the current list for the
            ' same market, sorted by fldCatOrder. Categories without open items therefore get no
            ' header.
            If Me.cbxMarketSelect.SelectedIndex <> 0 Then


                wkText = "SELECT * FROM tblCatOrder WHERE tblCatOrder.fldMarket = '" & MarketName.Replace("'", "''") & "' "
                wkText &= "AND EXISTS (SELECT tblListContent.fldCat FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' "
                wkText &= "AND tblListContent.fldMarket = '" & MarketName.Replace("'", "''") & "' AND fldBilled = 0 AND tblListContent.fldCat = tblCatOrder.fldCat) ORDER BY fldCatOrder ASC"

                ' One command object is reused for every query in this method; only its
                ' CommandText changes from step to step.
                wkSumCmd.CommandText = wkText

                Dim CategoTable As SqlCeDataReader
                Try
                    ' A failing category query is shown to the user in a message box.
                    CategoTable = wkSumCmd.ExecuteReader
                Catch ex As System.Data.SqlServerCe.SqlCeException
                    MessageBox.Show(ex.Message)
                End Try

                Do While CategoTable.Read
                    ' Collapsed mode adds one header row per category and no item rows. Header
                    ' cells are: 0 = marker (10 collapsed, 11 expanded), 1 = category name, 2 =
                    ' state (0 collapsed, 1 expanded, 2 and 3 the same for the billed group), 3 =
                    ' item count followed by the localized word for articles.
                    If swExpandAll = False Then

                        wkText = "SELECT COUNT(*) AS TotalArticles FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' AND fldMarket = '" & MarketName.Replace("'", "''")
                        wkText &= "' AND fldCat = '" & CategoTable.Item("fldCat").ToString.Replace("'", "''") & "' AND fldBilled = 0"
                        wkSumCmd.CommandText = wkText
                        ' Header rows use template 0 with four cells, and LoadCatContent
                        ' recognises headers by that template index.
                        wkRow = New Resco.Controls.Row(0, 5, 4)
                        wkRow.Item(0) = 10
                        wkRow.Item(1) = CategoTable.Item("fldCat")
                        wkRow.Item(2) = 0
                        wkRow.Item(3) = wkSumCmd.ExecuteScalar & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
                        Me.ladvCart.DataRows.Add(wkRow)

                    Else
                        ' In expanded mode an expanded header (11, state 1) is added only when
                        ' headers are enabled, followed directly by the category's unbilled items
                        ' in ascending name order.
                        If InclCatHeader = True Then
                            wkText = "SELECT COUNT(*) AS TotalArticles FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' AND fldMarket = '" & MarketName.Replace("'", "''")
                            wkText &= "' AND fldCat = '" & CategoTable.Item("fldCat").ToString.Replace("'", "''") & "' AND fldBilled = 0"
                            wkSumCmd.CommandText = wkText

                            wkRow = New Resco.Controls.Row(0, 5, 4)
                            wkRow.Item(0) = 11
                            wkRow.Item(1) = CategoTable.Item("fldCat")
                            wkRow.Item(2) = 1
                            wkRow.Item(3) = wkSumCmd.ExecuteScalar.ToString & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
                            Me.ladvCart.DataRows.Add(wkRow)
                        End If
                        wkText1 = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' AND fldMarket = '" & MarketName.Replace("'", "''") & "' AND fldCat = '" & CategoTable.Item("fldCat").ToString.Replace("'", "''")
                        wkText1 &= "' AND fldBilled = 0 ORDER BY fldArt ASC"
                        wkSumCmd.CommandText = wkText1
                        ' A second reader is opened for the items while the category reader stays
                        ' positioned on the current category.
                        Dim ArticleTable As SqlCeDataReader = wkSumCmd.ExecuteReader
                        Do While ArticleTable.Read
                            ' Item rows use template 3 with twelve cells in detail view and
                            ' template 1 otherwise; when collapsing, LoadCatContent removes rows
                            ' by these templates (and 4 or 2). Here cell 11 gets the market from
                            ' the tblCatOrder row.
                            If swDetailView Then
                                wkRow = New Resco.Controls.Row(3, 4, 12)
                                wkRow.Item(11) = CategoTable.Item("fldMarket")
                            Else
                                wkRow = New Resco.Controls.Row(1, 2, 12)
                                wkRow.Item(11) = CategoTable.Item("fldMarket")

                            End If
                            wkRow.Item(0) = ArticleTable.Item("fldArt")
                            ' Item cells are: 0 name, 3 quantity with unit, 2 unit price, 4 line
                            ' total (fldPrice * fldQuantity computed in SQL), 5 selection flag, 6
                            ' status (1 to buy, 2 billed). Quantity goes through GetLocalMoney
                            ' with all three flags False, money values with all True.
                            wkRow.Item(3) = DBaseHandling.GetLocalMoney(ArticleTable.Item("fldQuantity").ToString, False, False, False) & " " & ArticleTable.Item("fldUnity")
                            wkRow.Item(2) = DBaseHandling.GetLocalMoney(ArticleTable.Item("fldPrice").ToString, True, True, True)
                            wkRow.Item(4) = DBaseHandling.GetLocalMoney(ArticleTable.Item("fldTotalSum").ToString, True, True, True)
                            wkRow.Item(5) = 0 'Unselected
                            wkRow.Item(6) = 1 'Uncomplete/To buy
                            Me.ladvCart.DataRows.Add(wkRow)
                        Loop
                        ArticleTable.Close()
                        ArticleTable.Dispose()

                    End If

                Loop
                CategoTable.Close()
            End If
            '*******************************************

            '******************************************************************
            'ALARM - ALARM - ALARM - ALARM - ALARM - ALARM - ALARM
            '******************************************************************

            If Me.cbxMarketSelect.SelectedIndex = 0 Then
                ' This is the second pass. With all markets selected, every unbilled row is listed
                ' here. With one market, only categories absent from that market's tblCatOrder are
                ' listed, so nothing from the first pass appears twice. Sorting by fldCat first is
                ' what lets the loop below detect category changes.
                wkTextL = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "'"
                wkTextL &= " AND fldBilled = 0 ORDER BY fldCat ASC, fldArt ASC"
                wkSumCmd.CommandText = wkTextL
            Else
                wkTextL = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' AND fldMarket = '" & MarketName.Replace("'", "''")
                wkTextL &= "' AND fldBilled = 0 AND fldCat NOT IN (SELECT fldCat FROM tblCatOrder WHERE fldMarket = '"
                wkTextL &= MarketName.Replace("'", "''") & "') ORDER BY fldCat ASC, fldArt ASC"
                wkSumCmd.CommandText = wkTextL
            End If

            Dim Articles As SqlCeDataReader = wkSumCmd.ExecuteReader
            ' PreCat holds the category of the previous row. A header is added whenever the
            ' current row's category differs, which works only because the rows arrive grouped by
            ' fldCat.
            Dim PreCat As String
            Do While Articles.Read
                If swExpandAll = False Then

                    ' Collapsed mode adds headers only. The count query repeats this pass's market
                    ' filter, so the number matches the rows LoadCatContent inserts when the
                    ' header is opened.
                    If Not PreCat = Articles.Item("fldCat") Then
                        PreCat = Articles.Item("fldCat")
                        If cbxMarketSelect.SelectedIndex = 0 Then
                            wkTextL = "SELECT COUNT(*) AS TotalArticles FROM tblListContent WHERE fldListGuid = '" _
                            & swCurrListID & "' AND fldBilled = 0 AND fldCat = '" & Articles.Item("fldCat").ToString.Replace("'", "''") & "'"
                            wkSumCmd.CommandText = wkTextL

                            wkRow = New Resco.Controls.Row(0, 5, 4)
                            wkRow.Item(0) = 10 'Cat
                            wkRow.Item(1) = Articles.Item("fldCat")
                            wkRow.Item(2) = 0 'Collapsed
                            wkRow.Item(3) = wkSumCmd.ExecuteScalar.ToString & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
                            Me.ladvCart.DataRows.Add(wkRow)
                        Else
                            wkTextL = "SELECT COUNT(*) AS TotalArticles FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' AND fldMarket = '" & MarketName.Replace("'", "''")
                            wkTextL &= "' AND fldBilled = 0 AND fldCat = '" & Articles.Item("fldCat").ToString.Replace("'", "''") & "'"
                            wkSumCmd.CommandText = wkTextL

                            wkRow = New Resco.Controls.Row(0, 5, 4)
                            wkRow.Item(0) = 10 'Cat
                            wkRow.Item(1) = Articles.Item("fldCat")
                            wkRow.Item(2) = 0 'Collapsed
                            wkRow.Item(3) = wkSumCmd.ExecuteScalar.ToString & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
                            Me.ladvCart.DataRows.Add(wkRow)
                        End If
                    End If
                Else
                    ' In expanded mode the header is optional, but every row of this pass becomes
                    ' an item row below it.
                    If InclCatHeader = True Then
                        If Not PreCat = Articles.Item("fldCat") Then
                            PreCat = CStr(Articles.Item("fldCat"))
                            If cbxMarketSelect.SelectedIndex = 0 Then
                                wkTextL = "SELECT COUNT(*) AS TotalArticles FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "'"
                                wkTextL &= " AND fldBilled = 0 AND fldCat = '" & Articles.Item("fldCat").ToString.Replace("'", "''") & "'"
                                wkSumCmd.CommandText = wkTextL

                                wkRow = New Resco.Controls.Row(0, 5, 4)
                                wkRow.Item(0) = 11 'Cat
                                wkRow.Item(1) = Articles.Item("fldCat")
                                wkRow.Item(2) = 1
                                wkRow.Item(3) = wkSumCmd.ExecuteScalar.ToString & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
                                Me.ladvCart.DataRows.Add(wkRow)
                            Else
                                wkTextL = "SELECT COUNT(*) AS TotalArticles FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' AND fldMarket = '" & MarketName.Replace("'", "''")
                                wkTextL &= "' AND fldBilled = 0 AND fldCat = '" & Articles.Item("fldCat").ToString.Replace("'", "''") & "'"
                                wkSumCmd.CommandText = wkTextL

                                wkRow = New Resco.Controls.Row(0, 5, 4)
                                wkRow.Item(0) = 11
                                wkRow.Item(1) = Articles.Item("fldCat")
                                wkRow.Item(2) = 1
                                wkRow.Item(3) = wkSumCmd.ExecuteScalar.ToString & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
                                Me.ladvCart.DataRows.Add(wkRow)
                            End If
                        End If
                    End If

                    If swDetailView Then
                        wkRow = New Resco.Controls.Row(3, 4, 12)
                        wkRow.Item(11) = Articles.Item("fldMarket")
                    Else
                        wkRow = New Resco.Controls.Row(1, 2, 12)
                        wkRow.Item(11) = Articles.Item("fldMarket")
                    End If

                    ' In this pass the market cell comes from the list row itself.
                    wkRow.Item(0) = Articles.Item("fldArt")
                    wkRow.Item(3) = DBaseHandling.GetLocalMoney(Articles.Item("fldQuantity").ToString, False, False, False) & " " & Articles.Item("fldUnity")
                    wkRow.Item(4) = DBaseHandling.GetLocalMoney(Articles.Item("fldTotalSum").ToString, True, True, True)
                    wkRow.Item(2) = DBaseHandling.GetLocalMoney(Articles.Item("fldPrice").ToString, True, True, True)
                    wkRow.Item(5) = 0 'Unselected
                    wkRow.Item(6) = 1 'Uncompleted/To Buy
                    Me.ladvCart.DataRows.Add(wkRow)
                End If

            Loop
            Articles.Close()

            '******************************************************************
            'ENDE ALARM - ENDE ALARM - ENDE ALARM - ENDE ALARM - ENDE ALARM
            '******************************************************************

            '******************************************************************
            'RECHNUNG ZAHLEN - RECHNUNG ZAHLEN - RECHNUNG ZAHLEN
            '******************************************************************
            If Me.cbxMarketSelect.SelectedIndex = 0 Then
                ' The billed pass counts rows with fldBilled = 1 for the list, and for the market
                ' when one is selected.
                wkTextL = "SELECT COUNT(*) AS TotalArticles FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                wkTextL &= "' AND fldBilled = 1"
                wkSumCmd.CommandText = wkTextL
            Else
                wkTextL = "SELECT COUNT(*) AS TotalArticles FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                wkTextL &= "' AND fldMarket = '" & MarketName.Replace("'", "''")
                wkTextL &= "' AND fldBilled = 1"
                wkSumCmd.CommandText = wkTextL
            End If


            Dim CntMarkBill As String = wkSumCmd.ExecuteScalar.ToString
            ' The count arrives as text; "0" means there are no billed rows, and the whole group,
            ' header included, is left out.
            If Not CntMarkBill = "0" Then
                ' The billed header uses the localized billed label as its name, with state 3 when
                ' expanded and 2 when collapsed. Both methods address this group with an empty
                ' category name.
                If swExpandAll = True Then
                    wkRow = New Resco.Controls.Row(0, 5, 4)
                    wkRow.Item(0) = 11 'Cat
                    wkRow.Item(1) = int_pW_LanguageText.getMessage("lbl_BilledArt")
                    wkRow.Item(2) = 3 'Marked as Solved
                    wkRow.Item(3) = CntMarkBill & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
                    Me.ladvCart.DataRows.Add(wkRow)
                Else
                    wkRow = New Resco.Controls.Row(0, 5, 4)
                    wkRow.Item(0) = 10 'Cat
                    wkRow.Item(1) = int_pW_LanguageText.getMessage("lbl_BilledArt")
                    wkRow.Item(2) = 2 'Marked as Solved
                    wkRow.Item(3) = CntMarkBill & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
                    Me.ladvCart.DataRows.Add(wkRow)
                End If

                If cbxMarketSelect.SelectedIndex = 0 Then
                    wkTextL = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkTextL &= "' AND fldBilled = 1 ORDER BY fldArt ASC"
                    wkSumCmd.CommandText = wkTextL
                Else
                    wkTextL = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkTextL &= "' AND fldMarket = '" & MarketName.Replace("'", "''")
                    wkTextL &= "' AND fldBilled = 1 ORDER BY fldArt ASC"
                    wkSumCmd.CommandText = wkTextL
                End If


                ' Billed rows are read in both modes but added only when everything is expanded;
                ' in collapsed mode LoadCatContent inserts them later.
                Articles = wkSumCmd.ExecuteReader
                Do While Articles.Read
                    If swExpandAll Then
                        If swDetailView Then
                            wkRow = New Resco.Controls.Row(3, 4, 12)
                            wkRow.Item(11) = Articles.Item("fldMarket")
                        Else
                            wkRow = New Resco.Controls.Row(1, 2, 12)
                            wkRow.Item(11) = Articles.Item("fldMarket")
                        End If
                        wkRow.Item(0) = Articles.Item("fldArt")
                        wkRow.Item(3) = DBaseHandling.GetLocalMoney(Articles.Item("fldQuantity").ToString, False, False, False) & " " & Articles.Item("fldUnity")
                        wkRow.Item(2) = DBaseHandling.GetLocalMoney(Articles.Item("fldPrice").ToString, True, True, True)
                        wkRow.Item(4) = DBaseHandling.GetLocalMoney(Articles.Item("fldTotalSum").ToString, True, True, True)
                        wkRow.Item(5) = 0 'Unselected
                        ' Status 2 marks the item as billed.
                        wkRow.Item(6) = 2 'Marked as Solved
                        Me.ladvCart.DataRows.Add(wkRow)
                    End If
                Loop
                Articles.Close()
            End If
            '******************************************************************
            'ENDE RECHNUNG ZAHLEN - ENDE RECHNUNG ZAHLEN - ENDE RECHNUNG ZAHLEN
            '******************************************************************
            Articles.Dispose()
            ' The reader and the shared command are released only after the last pass, since every
            ' pass reused them.
            wkSumCmd.Dispose()


            Try
                ' Selects the first row. On an empty list the indexer throws and the exception is
                ' ignored, so nothing is selected.
                Me.ladvCart.SelectedRow = Me.ladvCart.DataRows(0)
            Catch ex As System.Exception

            End Try
            ladvCart.Focus()
            ' A reload triggered by a click only clears PerClick. Expanded mode and an empty list
            ' need nothing more. In every other case one group is opened automatically.
            If PerClick = True Then
                PerClick = False
            ElseIf swExpandAll Then
            ElseIf Me.ladvCart.DataRows.Count = 0 Then

                'Keine Artikel vorhanden
            ElseIf swFirstRun = True Then
                ' On the first run both the first category and the billed group are opened. The
                ' billed index is taken after the first expansion, because the inserted item rows
                ' push the last row further down. Any exception ends the sequence silently, and
                ' swFirstRun then stays True.
                Try
                    ' Row 0 is the first category header here, since open categories are added
                    ' before the billed group, which is the last row.
                    LoadCatContent(Me.ladvCart.DataRows(0)(1), 0, True)
                    ' LoadCatContent only inserts rows. The header is switched to expanded here,
                    ' after the call, so the scan inside that call still counted it as collapsed.
                    Me.ladvCart.DataRows(0)(0) = 11
                    Me.ladvCart.DataRows(0)(2) = 1
                    Dim iBilled As Integer = Me.ladvCart.DataRows.Count - 1
                    LoadCatContent("", iBilled, True)
                    Me.ladvCart.DataRows(iBilled)(0) = 11
                    Me.ladvCart.DataRows(iBilled)(2) = 3
                    swFirstRun = False
                Catch ex As Exception
                End Try
            ElseIf Me.ladvCart.DataRows(0)(2) = 2 Then
                ' State 2 on row 0 means the billed header is the first row, so there is no open
                ' category and the billed group is expanded instead.
                LoadCatContent("", 0, True)
                Me.ladvCart.DataRows(0)(0) = 11
                Me.ladvCart.DataRows(0)(2) = 3
            Else
                ' Otherwise the first category is expanded, and its header is marked 11 with state
                ' 1.
                LoadCatContent(Me.ladvCart.DataRows(0)(1), 0, True)
                Me.ladvCart.DataRows(0)(0) = 11
                Me.ladvCart.DataRows(0)(2) = 1
            End If

        End If '***IF Maktpticker nicht leer***

    End Sub

    ''' <summary>
    ''' Opens or closes the group whose header is at CurrIdx; Cat names the category, and an empty
    ''' Cat means the billed group. With Expand True, the matching rows are inserted directly below
    ''' the header and their number is returned. With Expand False, the item rows below the header
    ''' are removed and the group's count from the database is returned without being written to the
    ''' header. The header's own marker and state are left to the caller. The market filter comes
    ''' from cbxMarketSelect.Text.
    ''' </summary>
    Private Function LoadCatContent(ByVal Cat As String, ByVal CurrIdx As Integer, Optional ByVal Expand As Boolean = False) As Integer
        If Expand Then
            If Not Cat = "" Then
                Dim wkText As String
                If cbxMarketSelect.SelectedIndex = 0 Then
                    ' Rows are fetched in descending name order because each one is inserted at
                    ' the same position, CurrIdx + 1. Reading C, B, A leaves them under the header
                    ' as A, B, C.
                    wkText = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkText &= "' AND fldBilled = 0 AND fldCat = '" & Cat.Replace("'", "''") & "' ORDER BY fldArt DESC"
                Else
                    wkText = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID & "' AND fldMarket = '" & cbxMarketSelect.Text.Replace("'", "''")
                    wkText &= "' AND fldBilled = 0 AND fldCat = '" & Cat.Replace("'", "''") & "' ORDER BY fldArt DESC"
                End If
                Dim wkCmd As New SqlCeCommand(wkText)
                wkCmd.Connection = intConDatabase
                Dim wkReader As SqlCeDataReader = wkCmd.ExecuteReader
                Dim Cnt As Integer
                Do While wkReader.Read
                    Dim wkRow As Row 'Neue Zeike
                    If swDetailView Then
                        wkRow = New Resco.Controls.Row(3, 4, 12)
                        wkRow.Item(11) = wkReader.Item("fldMarket")
                    Else
                        wkRow = New Resco.Controls.Row(1, 2, 12)
                        wkRow.Item(11) = wkReader.Item("fldMarket")
                    End If
                    wkRow.Item(0) = wkReader.Item("fldArt")
                    wkRow.Item(3) = DBaseHandling.GetLocalMoney(wkReader.Item("fldQuantity").ToString, False, False, False) & " " & wkReader.Item("fldUnity")
                    wkRow.Item(2) = DBaseHandling.GetLocalMoney(wkReader.Item("fldPrice").ToString, True, True, True)
                    wkRow.Item(4) = DBaseHandling.GetLocalMoney(wkReader.Item("fldTotalSum").ToString, True, True, True)
                    wkRow.Item(5) = 0 'Unselected
                    wkRow.Item(6) = 1 'Uncomplete
                    Me.ladvCart.DataRows.Insert(CurrIdx + 1, wkRow)
                    ' Cnt counts only the rows inserted here.
                    Cnt += 1
                Loop
                ' After expanding, all header rows are scanned. If none is still marked 10, the
                ' whole list counts as expanded, so swExpandAll is set and the button shows image
                ' 21. Otherwise the flag is left unchanged.
                Dim w As Boolean = False
                For Each R As Row In Me.ladvCart.DataRows
                    If R.CurrentTemplateIndex = 0 Then
                        If R.Item(0) = 10 Then w = True
                    End If

                Next

                If w = False Then
                    swExpandAll = True
                    Me.cmdExpand.Image = Me.lstimg24.Images(21)
                End If
                wkReader.Close()
                wkReader.Dispose()
                wkCmd.Dispose()
                Return Cnt
            Else
                Dim wkText As String

                If cbxMarketSelect.SelectedIndex = 0 Then
                    ' This is the same procedure for the billed group: fldBilled = 1 rows of any
                    ' category, in the same descending order, with status 2 in cell 6.
                    wkText = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkText &= "' AND fldBilled = 1 ORDER BY fldArt DESC"
                Else
                    wkText = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkText &= "' AND fldMarket = '" & cbxMarketSelect.Text.Replace("'", "''")
                    wkText &= "' AND fldBilled = 1 ORDER BY fldArt DESC"
                End If

                Dim wkCmd As New SqlCeCommand(wkText)
                wkCmd.Connection = intConDatabase
                Dim wkReader As SqlCeDataReader = wkCmd.ExecuteReader
                Dim Cnt As Integer
                Do While wkReader.Read
                    Dim wkRow As Row 'Neue Zeike
                    If swDetailView Then
                        wkRow = New Resco.Controls.Row(3, 4, 12)
                        wkRow.Item(11) = wkReader.Item("fldMarket")
                    Else
                        wkRow = New Resco.Controls.Row(1, 2, 12)
                        wkRow.Item(11) = wkReader.Item("fldMarket")
                    End If
                    wkRow.Item(0) = wkReader.Item("fldArt")
                    wkRow.Item(3) = DBaseHandling.GetLocalMoney(wkReader.Item("fldQuantity").ToString, False, False, False) & " " & wkReader.Item("fldUnity")
                    wkRow.Item(2) = DBaseHandling.GetLocalMoney(wkReader.Item("fldPrice").ToString, True, True, True)
                    wkRow.Item(4) = DBaseHandling.GetLocalMoney(wkReader.Item("fldTotalSum").ToString, True, True, True)
                    wkRow.Item(5) = 0
                    wkRow.Item(6) = 2 'Billed
                    Me.ladvCart.DataRows.Insert(CurrIdx + 1, wkRow)
                    Cnt += 1
                Loop
                Dim w As Boolean = False
                For Each R As Row In Me.ladvCart.DataRows
                    If R.CurrentTemplateIndex = 0 Then
                        If R.Item(0) = 10 Then w = True
                    End If
                Next

                If w = False Then
                    swExpandAll = True
                    Me.cmdExpand.Image = Me.lstimg24.Images(21)
                End If
                wkReader.Close()
                wkReader.Dispose()
                wkCmd.Dispose()
                Return Cnt
            End If


        Else '###################################################################################
            'Nicht expand
            '###################################################################################
            '***Vorhandene Artikel entfernen aus Zeile***

            'Has still something to remove:
            If swDetailView Then
                ' Collapsing removes the rows right after the header as long as they use the
                ' detail item templates 3 or 4, and stops at the next header or at the end of the
                ' list. The last-index check runs first and after each removal, so
                ' DataRows(CurrIdx + 1) is never read past the end. A header that is already the
                ' last row has nothing to remove.
                If Not CurrIdx = Me.ladvCart.DataRows.Count - 1 Then
                    Do
                        If Me.ladvCart.DataRows(CurrIdx + 1).CurrentTemplateIndex = 3 Or Me.ladvCart.DataRows(CurrIdx + 1).CurrentTemplateIndex = 4 Then
                            'Artikelzeile aus Cart refernzen
                            Me.ladvCart.DataRows.RemoveAt(CurrIdx + 1)

                        Else
                            Exit Do
                        End If
                        If CurrIdx = Me.ladvCart.DataRows.Count - 1 Then Exit Do
                    Loop
                End If
            Else
                ' This is the same loop for the compact item templates 1 and 2.
                If Not CurrIdx = Me.ladvCart.DataRows.Count - 1 Then
                    Do
                        If Not Me.ladvCart.DataRows(CurrIdx + 1).CurrentTemplateIndex = 1 AndAlso Not Me.ladvCart.DataRows(CurrIdx + 1).CurrentTemplateIndex = 2 Then
                            Exit Do
                        Else
                            'Artikelzeile aus Cart refernzen
                            Me.ladvCart.DataRows.RemoveAt(CurrIdx + 1)
                        End If
                        If CurrIdx = Me.ladvCart.DataRows.Count - 1 Then Exit Do
                    Loop
                End If
            End If
            Dim wkText As String
            Dim wkCmd As SqlCeCommand
            ' The count query mirrors the expand queries: billed rows for an empty Cat, otherwise
            ' unbilled rows of the category, with the market filter when a market is selected.
            If Cat = "" Then
                If Me.cbxMarketSelect.SelectedIndex = 0 Then
                    wkText = "SELECT Count(*) AS TotalCount FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkText &= "' AND fldBilled = 1"
                    wkCmd = New SqlCeCommand(wkText, intConDatabase)
                Else
                    wkText = "SELECT Count(*) AS TotalCount FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkText &= "' AND fldMarket = '" & cbxMarketSelect.Text.Replace("'", "''")
                    wkText &= "' AND fldBilled = 1"
                    wkCmd = New SqlCeCommand(wkText, intConDatabase)
                End If

            Else
                If cbxMarketSelect.SelectedIndex = 0 Then
                    wkText = "SELECT COUNT(*) AS TotalCount FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkText &= "' AND fldBilled = 0 AND fldCat = '" & Cat.Replace("'", "''") & "'"
                    wkCmd = New SqlCeCommand(wkText, intConDatabase)
                Else
                    wkText = "SELECT COUNT(*) AS TotalCount FROM tblListContent WHERE fldListGuid = '" & swCurrListID
                    wkText &= "' AND fldMarket = '" & cbxMarketSelect.Text.Replace("'", "''")
                    wkText &= "' AND fldBilled = 0 AND fldCat = '" & Cat.Replace("'", "''") & "'"
                    wkCmd = New SqlCeCommand(wkText, intConDatabase)
                End If

            End If
            Dim wkCnt As Integer
            ' The scalar is converted implicitly to Integer.
            wkCnt = wkCmd.ExecuteScalar
            wkCmd.Dispose()
            ' If any header is still collapsed after the removal, the list is no longer fully
            ' expanded, so swExpandAll is cleared and image 20 restored. When no header is
            ' collapsed, the flags stay as they were.
            Dim z As Boolean = False
            For Each R As Row In Me.ladvCart.DataRows
                If R.CurrentTemplateIndex = 0 Then
                    If R.Item(0) = 10 Then z = True
                End If

            Next

            If z = True Then
                swExpandAll = False
                Me.cmdExpand.Image = Me.lstimg24.Images(20)
            End If
            ' Returns the group's stored count rather than the number of rows removed.
            Return wkCnt

        End If

    End Function
#End Region

End Class
