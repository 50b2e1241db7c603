' Opens a shopping list on the main form, fills the market picker with the markets used in that
' list, and writes the current list's GUID back to tblConfigs. The button handlers at the end only
' set wkCurrSection and call ShowPanels. ShowPanels reloads the data through LoadChoiceData, then
' switches panels, menu, toolbar buttons and the minimize box for that section. LoadChoiceData
' refills the Resco lists from SQL CE tables and replaces the matching DataTable in the shared
' dsetData on each call. All queries run on the connection intConDatabase, and swCurrListID and
' swListLoaded record which list is open.
Imports System.Data.SqlServerCe
Imports Resco.Controls.OutlookControls
Imports Resco.Controls.AdvancedList
Imports OpenNETCF.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region " Variables - these are needed  "
    ' Variables / Declarations

#End Region

#Region "frm_Main: Load List - Shopping /opens a shopping list for use"
    ''' <summary>
    ''' opens a shopping list and fills the market selection
    ''' </summary>
    Private Sub LoadList(ByVal ListID As String)

        ' sqlComm is reused: first for the markets query, then with new CommandText but the same
        ' @ListID parameter for the list name, and finally for the config update.
        Dim sqlComm As SqlCeCommand
        Dim sqlReader As SqlCeDataReader
        Dim sqlStr As String


        ' An empty ListID clears the market picker, marks no list as loaded and passes an empty
        ' market to LoadMarketContent. Any other value rebuilds the picker from that list. Both
        ' paths end by storing swCurrListID in the config row.
        If ListID = "" Then
            ' Clear Cart / No List Selected
            If cbxMarketSelect.Items.Count > 0 Then
                cbxMarketSelect.Items.Clear()
            End If
            swListLoaded = False
            swCurrListID = ""
            LoadMarketContent("")
        Else
            ' Load List
            ' clear the context
            ladvCart.DataRows.Clear()
            ' Combobox
            If cbxMarketSelect.Items.Count > 0 Then
                cbxMarketSelect.Items.Clear()
            End If
            ' get all markets in this list
            sqlStr = "SELECT * FROM tblMarkets " &
                    "WHERE fldMarketName " &
                    "IN (SELECT fldMarket FROM tblListContent WHERE fldListGuid = @ListID)"

            sqlComm = New SqlCeCommand(sqlStr, intConDatabase)
            sqlComm.Parameters.Add(New SqlCeParameter("@ListID", ListID))
            ' The localized all-articles entry always takes index 0, so market names start at
            ' index 1; the selection further down relies on this offset.
            cbxMarketSelect.Items.Add(int_pW_LanguageText.getMessage("lbl_AllArticles"))
            ' Only markets whose name appears in tblListContent for this list are returned. A list
            ' with no content yields just the all-articles entry.
            sqlReader = sqlComm.ExecuteReader
            Do While sqlReader.Read
                cbxMarketSelect.Items.Add(sqlReader("fldMarketName"))
            Loop

            ' The reader is closed here because the same command runs ExecuteScalar next.
            sqlReader.Close()
            ' Listselect face text
            Try
                sqlStr = "SELECT fldListName FROM tblLists WHERE " &
                        "fldListGuid = @ListID"
                sqlComm.CommandText = sqlStr
                ' ExecuteScalar gives Nothing when no tblLists row has this GUID, and ToString on
                ' Nothing throws, so an unknown ID lands in the Catch below.
                cmdListSelect.Text = " " & sqlComm.ExecuteScalar().ToString()
            Catch excListFaceText As Exception
                ' On failure the state is reset and LoadList calls itself with an empty ID, which
                ' runs the empty branch and stores an empty last-list GUID. Exit Sub keeps this
                ' outer call from then marking the list loaded and storing the failed ID.
                sqlReader.Dispose()
                sqlComm.Dispose()
                swCurrListID = ""
                LoadList("")
                Exit Sub
            End Try


            ' Assign swListLoaded
            swListLoaded = True
            swCurrListID = ListID

            ' select the first market
            If cbxMarketSelect.Items.Count > 1 Then
                ' Count > 1 means at least one real market besides the all-articles entry, and
                ' index 1 picks the first market the reader returned. With only the all-articles
                ' entry nothing is selected here.
                cbxMarketSelect.SelectedIndex = 1
            End If

            sqlReader.Dispose()
            sqlComm.Dispose()
        End If

        ' The list shown now is the one that the next start opens.
        sqlComm = New SqlCeCommand("UPDATE tblConfigs SET fldLastListGuid = @ListID WHERE fldID = 0", intConDatabase)
        ' swCurrListID is used rather than ListID, so after the empty branch or a failed lookup an
        ' empty string is stored. The UPDATE touches only the row with fldID 0; if that row is
        ' absent, nothing is written and no error is raised.
        sqlComm.Parameters.Add(New SqlCeParameter("@ListID", swCurrListID))
        sqlComm.ExecuteNonQuery()
        sqlComm.Dispose()
    End Sub

    ''' <summary>
    ''' sets whether the scroll arrows are enabled
    ''' </summary>
    Private Sub ladvCart_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles ladvCart.Scroll
        ' The position comes from the selected row, not from the scroll offset. With a single row
        ' its index is 0, so the first branch wins and the down arrow stays enabled. In all three
        ' branches FixedSingle goes with a disabled arrow and Fixed3D with an enabled one.
        Dim intCurrIndex As Integer
        intCurrIndex = Me.ladvCart.DataRows.IndexOf(Me.ladvCart.SelectedRow)
        If intCurrIndex = 0 Then
            ' Scrolled to first item
            cmdLAdvUp.Enabled = False
            cmdLAdvUp.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
            cmdLAdvDown.Enabled = True
            cmdLAdvDown.BorderStyle = Windows.Forms.BorderStyle.Fixed3D

        ElseIf intCurrIndex = Me.ladvCart.DataRows.Count - 1 Then
            ' Scrolled to last item
            cmdLAdvUp.Enabled = True
            cmdLAdvUp.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            cmdLAdvDown.Enabled = False
            cmdLAdvDown.BorderStyle = Windows.Forms.BorderStyle.FixedSingle

        Else
            ' Everywhere else
            cmdLAdvUp.Enabled = True
            cmdLAdvUp.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            cmdLAdvDown.Enabled = True
            cmdLAdvDown.BorderStyle = Windows.Forms.BorderStyle.Fixed3D


        End If
    End Sub

#End Region

#Region "frm_Main: Options - disable panels and show the right ones"
    ''' <summary>
    ''' shows only wanted panels
    ''' </summary>
    Private Sub ShowPanels()
        ' The wait cursor covers the data load in LoadChoiceData and the panel switching, and is
        ' set back to the default on the last line.
        Cursor.Current = Cursors.WaitCursor
        ' Hide everything, show only what you want to see !
        If advL_MenuSys.Visible = True Then
            ' An open system menu is closed first and wkMenuIndex reset to MenuType.None, so it
            ' does not stay over the newly shown panel.
            advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If

        ' LoadChoiceData branches on wkCurrSection as well, so the section must be set before
        ' ShowPanels is called, as the button handlers below do.
        LoadChoiceData()
        ' The new-entry button is shown by default; only the cashier branch hides it again.
        cmdChoiceNew.Visible = True
        ' Each branch hides the panels it does not use and moves the one it shows to 0,0 of the
        ' form. Each calls MakeToolbar with the same tbarType.choice and then hides buttons by
        ' index. The sections therefore differ in their toolbar only by which of buttons 0, 1 and
        ' 3 they hide afterwards.
        Select Case wkCurrSection

            Case Sections.Articles
                ' Hide the secondary menus
                pnlMenu.Visible = False
                pnlShopCart.Visible = False
                lblChoiceHeader.Text = int_pW_LanguageText.getMessage("lbl_ArticleOverview")
                pnlChoice.Location = New Point(0, 0)
                pnlChoice.Visible = True
                pnlTList.Visible = False
                ' Setting Menu to Nothing removes the menu bar; only the cart section assigns
                ' menuMain and turns the minimize box on.
                Menu = Nothing
                MakeToolbar(tbarMain, tbarType.choice)

                tbarMain.Buttons(3).Visible = False
                MinimizeBox = False
            Case Sections.Cart
                pnlMenu.Visible = True
                pnlShopCart.Visible = True
                pnlChoice.Visible = False
                pnlTList.Visible = False
                Me.Menu = menuMain
                MakeToolbar(tbarMain, tbarType.choice)
                ' The cart hides buttons 0 and 1 and keeps 3, the reverse of the other sections,
                ' which all hide button 3.
                tbarMain.Buttons(0).Visible = False
                tbarMain.Buttons(1).Visible = False
                MinimizeBox = True
            Case Sections.Cashier
                pnlMenu.Visible = False
                pnlShopCart.Visible = False
                ' Settlement only picks from existing lists, so the new-entry button is hidden and
                ' the header shows the settlement text.
                cmdChoiceNew.Visible = False

                pnlTList.Visible = False
                lblChoiceHeader.Text = int_pW_LanguageText.getMessage("lbl_ListSettlement")
                pnlChoice.Location = New Point(0, 0)
                pnlChoice.Visible = True
                MakeToolbar(tbarMain, tbarType.choice)
                tbarMain.Buttons(1).Visible = False
                tbarMain.Buttons(3).Visible = False
                Menu = Nothing
                MinimizeBox = False
            Case Sections.Lists
                pnlMenu.Visible = False
                pnlShopCart.Visible = False


                ' The lists section uses pnlTList, filled with ladvLists and ladvFavs, instead of
                ' pnlChoice and its header label.
                pnlTList.Location = New Point(0, 0)
                pnlTList.Visible = True

                Menu = Nothing

                MakeToolbar(tbarMain, tbarType.choice)
                tbarMain.Buttons(1).Visible = False
                tbarMain.Buttons(3).Visible = False
                MinimizeBox = False
            Case Sections.ListSelect
                pnlMenu.Visible = False
                pnlShopCart.Visible = False
                cmdChoiceNew.Visible = True
                lblChoiceHeader.Text = int_pW_LanguageText.getMessage("lbl_ExistingLists")
                pnlChoice.Location = New Point(0, 0)
                pnlChoice.Visible = True
                pnlTList.Visible = False
                Menu = Nothing
                MakeToolbar(tbarMain, tbarType.choice)
                tbarMain.Buttons(1).Visible = False
                tbarMain.Buttons(3).Visible = False
                MinimizeBox = False
            Case Sections.Markets
                pnlMenu.Visible = False
                pnlShopCart.Visible = False
                lblChoiceHeader.Text = int_pW_LanguageText.getMessage("lbl_MarketOverview")
                pnlChoice.Location = New Point(0, 0)
                pnlChoice.Visible = True
                pnlTList.Visible = False
                Menu = Nothing
                MakeToolbar(tbarMain, tbarType.choice)
                tbarMain.Buttons(3).Visible = False
                MinimizeBox = False
            Case Sections.Categories
                pnlMenu.Visible = False
                pnlShopCart.Visible = False
                lblChoiceHeader.Text = int_pW_LanguageText.getMessage("lbl_CategoryOverview")
                pnlChoice.Location = New Point(0, 0)
                pnlChoice.Visible = True
                pnlTList.Visible = False

                Menu = Nothing
                MakeToolbar(tbarMain, tbarType.choice)
                tbarMain.Buttons(3).Visible = False
                MinimizeBox = False
            Case Sections.Unity
                pnlMenu.Visible = False
                pnlShopCart.Visible = False
                lblChoiceHeader.Text = int_pW_LanguageText.getMessage("lbl_UnityOverview")
                pnlChoice.Location = New Point(0, 0)
                pnlChoice.Visible = True
                pnlTList.Visible = False

                Menu = Nothing
                MakeToolbar(tbarMain, tbarType.choice)
                tbarMain.Buttons(3).Visible = False
                MinimizeBox = False
            Case Sections.Import
                pnlMenu.Visible = False
                pnlShopCart.Visible = False
                pnlImport.Location = New Point(0, 0)
                pnlImport.Visible = True
                pnlTList.Visible = False
                Menu = Nothing
                MakeToolbar(tbarMain, tbarType.choice)
                tbarMain.Buttons(1).Visible = False
                tbarMain.Buttons(3).Visible = False
                ' On first run button 0 is disabled rather than hidden, so it stays visible but
                ' cannot be used during the initial import.
                If swFirstRun = True Then
                    tbarMain.Buttons(0).Enabled = False
                End If
                MinimizeBox = False
        End Select
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "frm_Main: LoadChoiceData - "
    ''' <summary>
    ''' puts the right data to the display list
    ''' </summary>
    Private Sub LoadChoiceData()
        ' da_SaleData is created anew in each branch and disposed at its end; sqlRow is a new Row
        ' for every record added.
        Dim da_SaleData As SqlCeDataAdapter
        Dim sqlRow As Resco.Controls.Row
        Dim sqlStr As String
        ' Clear the ladvList
        ladvChoice.DataRows.Clear()

        ' ladvChoice is cleared for every section, so sections without a branch here, such as the
        ' cart and import, leave it empty.
        Select Case wkCurrSection
            Case Sections.Articles
                ladvChoice.ShowHeader = True
                ' Remove throws when the table is not yet in dsetData, as on the first visit, and
                ' the empty Catch ignores that. Dropping the old table lets Fill start from an
                ' empty one instead of adding to rows from an earlier load.
                Try
                    dsetData.Tables.Remove("tblArticle")
                Catch exRemoveArticle As Exception
                End Try
                sqlStr = "SELECT * FROM tblArticle ORDER BY fldArticleName ASC"

                da_SaleData = New SqlCeDataAdapter(sqlStr, intConDatabase)
                da_SaleData.Fill(dsetData, "tblArticle")

                For Each dr As DataRow In dsetData.Tables("tblArticle").Rows
                    ' Loop for all members of resultset make a row
                    sqlRow = New Resco.Controls.Row(2, 2, 5)
                    ' Cell 1 carries the article name, cells 2 and 3 fixed integer values, and
                    ' cell 4 the article GUID as text; cell 0 is left unset.
                    sqlRow(1) = dr("fldArticleName")
                    sqlRow(2) = 13
                    sqlRow(3) = 14
                    sqlRow(4) = dr("fldArtGuid").ToString
                    ladvChoice.DataRows.Add(sqlRow)
                Next
                da_SaleData.Dispose()

            Case Sections.Cashier
                ladvChoice.ShowHeader = False

                Try
                    dsetData.Tables.Remove("tblLists")
                Catch exRemoveLists As Exception
                End Try
                sqlStr = "SELECT * FROM tblLists WHERE fldFavList = 0 ORDER BY fldShopDate ASC, fldListName ASC"
                da_SaleData = New SqlCeDataAdapter(sqlStr, intConDatabase)
                ' A SqlCeException from Fill is shown in a message box instead of propagating to
                ' the caller.
                Try
                    da_SaleData.Fill(dsetData, "tblLists")
                Catch excSqlCE As SqlCeException
                    MessageBox.Show(excSqlCE.Message)
                End Try

                ' An empty result gets one placeholder row with the localized no-list text, -1 in
                ' cells 2 and 3, and no GUID in cell 4.
                If dsetData.Tables("tblLists").Rows.Count > 0 Then
                    For Each dr As DataRow In dsetData.Tables("tblLists").Rows
                        ' Loop for all members of resultset put a row
                        sqlRow = New Resco.Controls.Row(0, 0, 5)
                        sqlRow(0) = dr("fldListName")
                        ' A shop date equal to SqlDateTime.MinValue counts as no date and shows
                        ' the localized none text. The check compares the ToString forms of both
                        ' values, not the dates themselves.
                        If dr("fldShopDate").ToString = SqlDateTime.MinValue.ToString Then
                            sqlRow(1) = int_pW_LanguageText.getMessage("lbl_None")
                        Else
                            sqlRow(1) = Format(dr("fldShopDate"), "Short Date")
                        End If
                        ' Cell 1 ends up as the date part, " - ", then the GetLocalMoney text of
                        ' fldSumBrutto, so a list without a date shows the none text followed by
                        ' its sum.
                        sqlRow(1) = sqlRow(1) & " - " & DBaseHandling.GetLocalMoney(dr("fldSumBrutto").ToString, True, True, True)
                        sqlRow(2) = -1
                        sqlRow(3) = 9
                        ' Cell 4 holds the list GUID as text, so the chosen row can be mapped back
                        ' to its tblLists record.
                        sqlRow(4) = dr("fldListGuid").ToString
                        ladvChoice.DataRows.Add(sqlRow)
                    Next
                Else
                    ' Anzeige: Keine Liste
                    sqlRow = New Resco.Controls.Row(0, 0, 5)
                    sqlRow(0) = int_pW_LanguageText.getMessage("cmd_NoList")
                    sqlRow(2) = -1
                    sqlRow(3) = -1
                    ladvChoice.DataRows.Add(sqlRow)
                End If

                da_SaleData.Dispose()

            ' Unlike the choice sections this one fills ladvLists and ladvFavs, leaving ladvChoice
            ' empty and its header setting unchanged. All lists are read, favourites included,
            ' ordered by name only.
            Case Sections.Lists

                Try
                    dsetData.Tables.Remove("tblLists")
                Catch excRemoveLists As Exception
                End Try
                sqlStr = "SELECT * FROM tblLists ORDER BY fldListName ASC"
                da_SaleData = New SqlCeDataAdapter(sqlStr, intConDatabase)
                Try
                    da_SaleData.Fill(dsetData, "tblLists")
                Catch excSqlCE As SqlCeException
                    MessageBox.Show(excSqlCE.Message)
                End Try

                ladvLists.DataRows.Clear()
                ladvFavs.DataRows.Clear()
                Dim sCommand As SqlCeCommand
                ' sqlListStats starts as an open parenthesis and is reset to it after each
                ' ordinary list, so each row gets only its own counts.
                Dim sqlListStats As String = "("
                For Each dr As DataRow In dsetData.Tables("tblLists").Rows
                    ' Loop for all members of resultset and sort them

                    If dr("fldFavList") = True Then
                        ' Favourites go to ladvFavs without counts. A default favourite gets -1 in
                        ' cell 4, the others 14, and cell 5 holds the GUID.
                        sqlRow = New Resco.Controls.Row(0, 1, 6)
                        ' Image
                        sqlRow(0) = 10
                        sqlRow(1) = dr("fldListName")
                        sqlRow(2) = 3
                        sqlRow(3) = 13
                        ' Change color if swDefault = True
                        If dr("fldDefault") = True Then
                            sqlRow(4) = -1
                        Else
                            sqlRow(4) = 14
                        End If

                        sqlRow(5) = dr("fldListGuid").ToString

                        ladvFavs.DataRows.Add(sqlRow)
                    Else
                        ' For each ordinary list two counts are read, the billed items and all
                        ' items. A list with seven entries, three of them billed, gets the prefix
                        ' "(3|7) " before its name.
                        sqlStr = "SELECT COUNT(*) AS TotalCount FROM tblListContent " &
                            "WHERE fldListGuid = @ListGuid " &
                            "AND fldBilled = 1"
                        sCommand = New SqlCeCommand(sqlStr, intConDatabase)
                        sCommand.Parameters.Add(New SqlCeParameter("@ListGuid", dr("fldListGuid").ToString))
                        sqlListStats &= sCommand.ExecuteScalar.ToString

                        sqlStr = "SELECT COUNT(*) FROM tblListContent WHERE fldListGuid = @ListGuid"
                        ' The second query reuses the command and its @ListGuid parameter; only
                        ' the command text changes before the command is disposed.
                        sCommand.CommandText = sqlStr
                        sqlListStats &= "|" & sCommand.ExecuteScalar.ToString & ") "

                        sCommand.Dispose()

                        sqlRow = New Resco.Controls.Row(0, 1, 6)
                        ' Image
                        sqlRow(0) = 10
                        sqlRow(1) = sqlListStats & dr("fldListName")
                        ' Reset right after use, otherwise the next list's counts would be
                        ' appended to this list's prefix.
                        sqlListStats = "("
                        sqlRow(2) = 6
                        sqlRow(3) = 13
                        sqlRow(4) = 14

                        sqlRow(5) = dr("fldListGuid").ToString

                        ladvLists.DataRows.Add(sqlRow)
                    End If

                Next
                da_SaleData.Dispose()
            Case Sections.ListSelect
                ladvChoice.ShowHeader = False

                Try
                    dsetData.Tables.Remove("tblLists")
                Catch exRemoveLists As Exception
                End Try
                sqlStr = "SELECT * FROM tblLists WHERE fldFavList = 0 ORDER BY fldShopDate ASC, fldListName ASC"
                da_SaleData = New SqlCeDataAdapter(sqlStr, intConDatabase)
                Try
                    da_SaleData.Fill(dsetData, "tblLists")
                Catch excSqlCE As SqlCeException
                    MessageBox.Show(excSqlCE.Message)
                End Try

                ' Same query, ordering, placeholder and row layout as the cashier section; only
                ' the fixed integers in cells 2 and 3 differ.
                If dsetData.Tables("tblLists").Rows.Count > 0 Then
                    For Each dr As DataRow In dsetData.Tables("tblLists").Rows
                        ' Loop for all members of resultset put a row
                        sqlRow = New Resco.Controls.Row(0, 0, 5)
                        sqlRow(0) = dr("fldListName")
                        If dr("fldShopDate").ToString = SqlDateTime.MinValue.ToString Then
                            sqlRow(1) = int_pW_LanguageText.getMessage("lbl_None")
                        Else
                            sqlRow(1) = Format(dr("fldShopDate"), "Short Date")
                        End If
                        sqlRow(1) = sqlRow(1) & " - " & DBaseHandling.GetLocalMoney(dr("fldSumBrutto").ToString, True, True, True)
                        sqlRow(2) = 23
                        sqlRow(3) = 17
                        sqlRow(4) = dr("fldListGuid").ToString
                        ladvChoice.DataRows.Add(sqlRow)
                    Next
                Else
                    ' Anzeige: Keine Liste
                    sqlRow = New Resco.Controls.Row(0, 0, 5)
                    sqlRow(0) = int_pW_LanguageText.getMessage("cmd_NoList")
                    sqlRow(2) = -1
                    sqlRow(3) = -1
                    ladvChoice.DataRows.Add(sqlRow)
                End If

                da_SaleData.Dispose()
            Case Sections.Markets
                ladvChoice.ShowHeader = True
                Try
                    dsetData.Tables.Remove("tblMarkets")
                Catch exRemoveMarkets As Exception
                End Try
                sqlStr = "SELECT * FROM tblMarkets ORDER BY fldMarketName ASC"
                da_SaleData = New SqlCeDataAdapter(sqlStr, intConDatabase)
                Try
                    da_SaleData.Fill(dsetData, "tblMarkets")
                Catch excSqlCE As SqlCeException
                    MessageBox.Show(excSqlCE.Message)
                End Try

                ' Markets use a six-cell row: cell 1 the name, cell 2 15 for the default market
                ' and 25 for the others, and cell 5 the market GUID; cell 0 stays unset.
                For Each dr As DataRow In dsetData.Tables("tblMarkets").Rows
                    ' Loop for all members of resultset put a row
                    sqlRow = New Resco.Controls.Row(4, 4, 6)
                    sqlRow(1) = dr("fldMarketName")
                    If dr("fldDefault") = True Then
                        sqlRow(2) = 15
                    Else
                        sqlRow(2) = 25
                    End If

                    sqlRow(3) = 13
                    sqlRow(4) = 14
                    sqlRow(5) = dr("fldMarketGuid").ToString

                    ladvChoice.DataRows.Add(sqlRow)
                Next
                da_SaleData.Dispose()

            Case Sections.Categories
                ladvChoice.ShowHeader = True
                ' tblCategory

                Try
                    dsetData.Tables.Remove("tblCategory")
                Catch exRemoveCategory As Exception
                End Try
                sqlStr = "SELECT * FROM tblCategory ORDER BY fldCategoryName ASC"
                da_SaleData = New SqlCeDataAdapter(sqlStr, intConDatabase)
                Try
                    da_SaleData.Fill(dsetData, "tblCategory")
                Catch excSqlCE As SqlCeException
                    MessageBox.Show(excSqlCE.Message)
                End Try

                ' Categories share the market layout, with the default flag again choosing between
                ' 15 and 25 in cell 2 and cell 5 holding the category GUID.
                For Each dr As DataRow In dsetData.Tables("tblCategory").Rows
                    ' Loop for all members of resultset put a row
                    sqlRow = New Resco.Controls.Row(4, 4, 6)
                    sqlRow(1) = dr("fldCategoryName")
                    sqlRow(3) = 13
                    sqlRow(4) = 14
                    If dr("fldDefault") = True Then
                        sqlRow(2) = 15
                    Else
                        sqlRow(2) = 25
                    End If

                    sqlRow(5) = dr("fldCatGuid").ToString
                    ladvChoice.DataRows.Add(sqlRow)
                Next
                da_SaleData.Dispose()

            Case Sections.Unity
                ladvChoice.ShowHeader = True
                Try
                    dsetData.Tables.Remove("tblUnity")
                Catch exRemoveCategory As Exception
                End Try
                sqlStr = "SELECT * FROM tblUnity ORDER BY fldUnityName ASC"
                da_SaleData = New SqlCeDataAdapter(sqlStr, intConDatabase)
                ' Unlike the other sections, Fill here has no Catch, so a SqlCeException
                ' propagates out of LoadChoiceData and ShowPanels.
                da_SaleData.Fill(dsetData, "tblUnity")

                For Each dr As DataRow In dsetData.Tables("tblUnity").Rows
                    ' Loop for all members of resultset put a row
                    sqlRow = New Resco.Controls.Row(1, 1, 6)
                    ' The unity layout differs: cell 0 shows name and description joined by " - ",
                    ' cell 3 repeats the bare name, the default flag decides cell 4, and cell 5
                    ' holds the GUID.
                    sqlRow(0) = dr("fldUnityName") & " - " & dr("fldUnityDescr")
                    sqlRow(1) = 13
                    sqlRow(2) = 14
                    sqlRow(3) = dr("fldUnityName")
                    If dr("fldDefault") = True Then
                        sqlRow(4) = 15
                    Else
                        sqlRow(4) = 25
                    End If

                    sqlRow(5) = dr("fldUnityGuid").ToString
                    ladvChoice.DataRows.Add(sqlRow)
                Next
                da_SaleData.Dispose()
        End Select
    End Sub
#End Region

#Region "frm_Main: MainButtons - Handle mainbuttons"

    ''' <summary>
    ''' all fav and list selection
    ''' </summary>
    Private Sub cmdListSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListSelect.Click

        ' Each handler sets the section first, because ShowPanels and LoadChoiceData both branch
        ' on wkCurrSection.
        wkCurrSection = Sections.ListSelect
        ShowPanels()
    End Sub

    ''' <summary>
    ''' shows all lists and favorites in one screen and corrects
    ''' content of them
    ''' </summary>
    Private Sub cmdLists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLists.Click

        ' The lists section shows favourites and ordinary lists side by side, the latter with
        ' their billed and total item counts.
        wkCurrSection = Sections.Lists
        ShowPanels()
    End Sub

    ''' <summary>
    ''' Shows the current list a shoppingcart for ordering
    ''' </summary>
    Private Sub cmdShopCart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This handler has no Handles clause, so it runs only where it is attached with
        ' AddHandler.
        wkCurrSection = Sections.Cart
        ShowPanels()
    End Sub

    ''' <summary>
    ''' goes to the cashier screen for seettlement
    ''' concerns all list possibilities
    ''' </summary>
    Private Sub cmdCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCash.Click

        ' The cashier section offers only non-favourite lists, ordered by shop date and then by
        ' name.
        wkCurrSection = Sections.Cashier
        ShowPanels()
    End Sub


#End Region

End Class
