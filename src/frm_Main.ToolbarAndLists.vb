' Builds the main form's list detail rows, toolbar behaviour, the new-item button and the
' saved-lists grid actions. ShowDetails expands or collapses a row in place according to the
' current section. In the Lists section it inserts or removes summary and item rows below the
' clicked row, and in the other sections it replaces the row with a larger or smaller one.
' ladvLists_CellClick sends cell clicks to copying, editing, deleting or opening a list, and row
' clicks to ShowDetails. The toolbar handler and the Closing handler share the help panel's on/off
' state, held in the pushed flag of toolbar button 2, and enable or disable the menus and buttons
' together.
Imports System.Data.SqlServerCe
Imports Resco.Controls

Partial Public Class frm_Main
  Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Methods"

  ''' <summary>
  ''' Redraws the row at CurrIdx of sender for the record identified by Guid, looked up in the
  ''' in-memory dataset or, for lists, in the database. If Guid matches no dataset row, indexing (0)
  ''' on the empty Select result throws.
  ''' </summary>
  Private Sub ShowDetails(ByVal sender As Resco.Controls.AdvancedList, _
                                          ByVal Guid As String, ByVal CurrIdx As Integer, _
                                          Optional ByVal Expand As Boolean = False)

    ' Sections other than Articles, Markets, Categories and Lists leave the row unchanged.
    Select Case wkCurrSection
      Case Sections.Articles
        If Expand Then
          Dim tmpRow As DataRow = dsetData.Tables("tblArticle").Select("fldArtGuid = '" & Guid & "'")(0)
          Dim wkRow As New Resco.Controls.Row(3, 3, 18)
          wkRow(1) = tmpRow("fldArticleName")
          wkRow(2) = 13
          wkRow(3) = 14
          wkRow(4) = int_pW_LanguageText.getMessage("lbl_Category")
          wkRow(5) = tmpRow("fldCat")
          wkRow(6) = int_pW_LanguageText.getMessage("lbl_Market")
          wkRow(7) = tmpRow("fldPrefMarket")
          wkRow(8) = int_pW_LanguageText.getMessage("lbl_Price")
          wkRow(9) = DBaseHandling.GetLocalMoney(tmpRow("fldPrefMarketPrice"), True, True, True)
          wkRow(10) = int_pW_LanguageText.getMessage("lbl_StdQuantity")
          wkRow(11) = tmpRow("fldPrefQty") & " " & tmpRow("fldUnity")
          wkRow(12) = int_pW_LanguageText.getMessage("lbl_MarketTipp")
          wkRow(13) = tmpRow("fldBestMarket") & " (" & DBaseHandling.GetLocalMoney(tmpRow("fldBestMarketPrice"), True, True, True) & ")"
          wkRow(14) = int_pW_LanguageText.getMessage("lbl_Descr")
          If tmpRow("fldArticleDescr") = "" Then
            wkRow(15) = int_pW_LanguageText.getMessage("lbl_NoDescr")
          Else
            wkRow(15) = tmpRow("fldArticleDescr")
          End If
          wkRow(17) = tmpRow("fldArtGuid").ToString
          ' The row is removed and a new one is inserted at the same index, so its position in the
          ' list is kept.
          sender.DataRows.RemoveAt(CurrIdx)
          sender.DataRows.Insert(CurrIdx, wkRow)
          ' swCurrChoiceIndex holds the index of the expanded row, or -1 once it is collapsed.
          swCurrChoiceIndex = CurrIdx
        Else
          Dim tmpRow As DataRow = dsetData.Tables("tblArticle").Select("fldArtGuid = '" & Guid & "'")(0)
          Dim wkRow As New Resco.Controls.Row(2, 2, 5)
          wkRow(1) = tmpRow("fldArticleName")
          wkRow(2) = 13
          wkRow(3) = 14
          wkRow(4) = tmpRow("fldArtGuid").ToString
          sender.DataRows.RemoveAt(CurrIdx)
          sender.DataRows.Insert(CurrIdx, wkRow)
          swCurrChoiceIndex = -1
        End If

      Case Sections.Markets
        If Expand Then
          Dim tmpRow As DataRow = dsetData.Tables("tblMarkets").Select("fldMarketGuid = '" & Guid & "'")(0)
          Dim wkRow As New Resco.Controls.Row(5, 5, 7)
          wkRow(1) = tmpRow("fldMarketName")
          ' The same two literals are chosen by fldDefault in both the expanded and collapsed
          ' rows, so the row keeps that value when toggled.
          If tmpRow("fldDefault") = True Then
            wkRow(2) = 15
          Else
            wkRow(2) = 25
          End If
          wkRow(3) = 13
          wkRow(4) = 14
          If tmpRow("fldMarketDescr") = "" Then
            wkRow(5) = int_pW_LanguageText.getMessage("lbl_NoDescr")
          Else
            wkRow(5) = tmpRow("fldMarketDescr")
          End If
          wkRow(6) = tmpRow("fldMarketGuid").ToString
          sender.DataRows.RemoveAt(CurrIdx)
          sender.DataRows.Insert(CurrIdx, wkRow)
          swCurrChoiceIndex = CurrIdx
        Else
          Dim tmpRow As DataRow = dsetData.Tables("tblMarkets").Select("fldMarketGuid = '" & Guid & "'")(0)
          Dim wkRow As New Resco.Controls.Row(4, 4, 6)
          wkRow(1) = tmpRow("fldMarketName")
          If tmpRow("fldDefault") = True Then
            wkRow(2) = 15
          Else
            wkRow(2) = 25
          End If
          wkRow(3) = 13
          wkRow(4) = 14
          wkRow(5) = tmpRow("fldMarketGuid").ToString
          sender.DataRows.RemoveAt(CurrIdx)
          sender.DataRows.Insert(CurrIdx, wkRow)
          swCurrChoiceIndex = -1
        End If
      Case Sections.Categories
        If Expand Then
          Dim tmpRow As DataRow = dsetData.Tables("tblCategory").Select("fldCatGuid = '" & Guid & "'")(0)
          Dim wkRow As New Resco.Controls.Row(5, 5, 7)
          wkRow(1) = tmpRow("fldCategoryName")
          If tmpRow("fldDefault") = True Then
            wkRow(2) = 15
          Else
            wkRow(2) = 25
          End If
          wkRow(3) = 13
          wkRow(4) = 14
          If tmpRow("fldCategoryDescr") = "" Then
            wkRow(5) = int_pW_LanguageText.getMessage("lbl_NoDescr")
          Else
            wkRow(5) = tmpRow("fldCategoryDescr")
          End If
          wkRow(6) = tmpRow("fldCatGuid").ToString
          sender.DataRows.RemoveAt(CurrIdx)
          sender.DataRows.Insert(CurrIdx, wkRow)
          swCurrChoiceIndex = CurrIdx
        Else
          Dim tmpRow As DataRow = dsetData.Tables("tblCategory").Select("fldCatGuid = '" & Guid & "'")(0)
          Dim wkRow As New Resco.Controls.Row(4, 4, 6)
          wkRow(1) = tmpRow("fldCategoryName")
          If tmpRow("fldDefault") = True Then
            wkRow(2) = 15
          Else
            wkRow(2) = 25
          End If
          wkRow(3) = 13
          wkRow(4) = 14
          wkRow(5) = tmpRow("fldCatGuid").ToString
          sender.DataRows.RemoveAt(CurrIdx)
          sender.DataRows.Insert(CurrIdx, wkRow)
          swCurrChoiceIndex = -1
        End If
      ' Unlike the other sections, the clicked row itself is left in place here, and the details
      ' go into separate rows under it.
      Case Sections.Lists
        If Expand Then
          ' One aggregate query gives the list's total value and item count for the summary row
          ' shown above the items.
          Dim tmpSQL As String = "SELECT SUM(fldPrice * fldQuantity) AS SumTotal, COUNT(*) as TotalCount " _
                                 & "FROM tblListContent WHERE fldListGuid = '" & Replace(Guid, "'", "''") & "'"
          Dim tmpCom As New SqlCeCommand(tmpSQL, intConDatabase)
          Dim tmpRead As SqlCeDataReader = tmpCom.ExecuteReader
          Dim tmpSum As String
          Dim tmpCount As String
          tmpSum = ""
          tmpCount = ""
          ' The aggregate returns a single row, so this loop runs at most once.
          While tmpRead.Read
            tmpSum = DBaseHandling.GetLocalMoney(tmpRead("SumTotal").ToString, True, True, True)
            ' The count is formatted with GetLocalMoney with all three flags off, the same way
            ' quantities are formatted below.
            tmpCount = DBaseHandling.GetLocalMoney(tmpRead("TotalCount").ToString, False, False, False) & " " & int_pW_LanguageText.getMessage("mnuNew_Article")
          End While
          tmpRead.Close()
          ' Rows are read in descending fldArt order but each is inserted at CurrIdx + 2, which
          ' reverses them. For example C, B, A are read: C goes in first, B pushes C down, A
          ' pushes both, leaving A, B, C in ascending order under the summary.
          tmpSQL = "SELECT * FROM tblListContent WHERE fldListGuid = '" & Replace(Guid, "'", "''") & "' ORDER BY fldArt Desc"
          tmpCom.CommandText = tmpSQL
          tmpRead = tmpCom.ExecuteReader
          Dim wkRow As Resco.Controls.Row
          Dim swData As Boolean = False
          Dim swSum As Boolean = False
          While tmpRead.Read
            ' The summary row is inserted only once, before the first item, so an empty list gets
            ' no summary row.
            If swSum = False Then
              wkRow = New Resco.Controls.Row(2, 2, 3)
              ' When WithMoney is off, the summary shows only the count and the total stays blank.
              If WithMoney = True Then
                wkRow(1) = tmpSum
              Else
                wkRow(1) = ""
              End If
              wkRow(0) = tmpCount
              wkRow(2) = tmpRead("fldListGuid").ToString
              sender.DataRows.Insert(CurrIdx + 1, wkRow)
              swSum = True
            End If
            wkRow = New Resco.Controls.Row(2, 2, 3)
            wkRow(0) = tmpRead("fldArt") & " (" & DBaseHandling.GetLocalMoney(tmpRead("fldQuantity").ToString, False, False, False) & ")"
            wkRow(1) = tmpRead("fldMarket")
            wkRow(2) = tmpRead("fldListGuid").ToString
            sender.DataRows.Insert(CurrIdx + 2, wkRow)
            swData = True
          End While
          tmpRead.Close()
          tmpRead.Dispose()
          tmpCom.Dispose()
          ' If the list has no content rows, a single "no data" row is shown in place of the
          ' summary and items.
          If swData = False Then
            wkRow = New Resco.Controls.Row(2, 2, 3)
            wkRow(0) = int_pW_LanguageText.getMessage("lbl_NoData")
            sender.DataRows.Insert(CurrIdx + 1, wkRow)
          End If
        Else
          ' Removes the rows that expanding inserted, all built with template 2, stopping at the
          ' first row of another template or at the end of the list. Nothing is removed if the
          ' clicked row is the last one.
          If CurrIdx <> sender.DataRows.Count - 1 Then
            While sender.DataRows(CurrIdx + 1).CurrentTemplateIndex = 2
              sender.DataRows.RemoveAt(CurrIdx + 1)
              If CurrIdx = sender.DataRows.Count - 1 Then
                Exit While
              End If
            End While
          End If
        End If
      ' Unity and Cashier rows are not expanded or collapsed.
      Case Sections.Unity
      Case Sections.Cashier
    End Select
  End Sub

#End Region

#Region "Events"

  ''' <summary>
  ''' Opens the editor form for the current section and reloads the choice list, so a new entry
  ''' appears. Sections without a case here do nothing.
  ''' </summary>
  Private Sub cmdChoiceNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChoiceNew.Click
    Select Case wkCurrSection
      Case Sections.Articles
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim wfArticle As New frm_Articles(False, "")
        ' The list is reloaded only when the dialog returns OK.
        If wfArticle.ShowDialog() = DialogResult.OK Then
          LoadChoiceData()
        End If

      Case Sections.Categories
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim wfCategory As New frm_Categories(False, "")
        If wfCategory.ShowDialog() = DialogResult.OK Then
          LoadChoiceData()
        End If

      Case Sections.Markets
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim wfMarket As New frm_Markets(False, "")
        ' For markets the list is reloaded whatever the dialog returns.
        wfMarket.ShowDialog()
        LoadChoiceData()

      Case Sections.Unity
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim wfUnity As New frm_Unity(False, "")
        If wfUnity.ShowDialog() = DialogResult.OK Then
          LoadChoiceData()
        End If

      Case Sections.ListSelect
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim wfList As New frm_List(False, False, "", False)
        If wfList.ShowDialog() = DialogResult.OK Then
          LoadChoiceData()
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Any button first hides the menu list. The button's index, read within the current section,
  ''' then picks the action.
  ''' </summary>
  Private Sub tbarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
    If advL_MenuSys.Visible Then
      advL_MenuSys.Visible = False
      wkMenuIndex = MenuType.None
    End If
    ' On first run, button 0 is switched back on at every click.
    If swFirstRun Then
      tbarMain.Buttons(0).Enabled = True
    End If
    Select Case wkCurrSection
      Case Sections.Cart
        Select Case tbarMain.Buttons.IndexOf(e.Button)
          Case 2
            ' Button 2 toggles the help panel. The code sets Pushed itself, and that flag marks
            ' whether help is open. While help is open, the four main menus and the section's
            ' other buttons stay disabled, so help must be closed first.
            If e.Button.Pushed = True Then
              pnlHelp.Visible = False
              e.Button.Pushed = False
              tbarMain.Buttons(3).Enabled = True
              menuMain.MenuItems(0).Enabled = True
              menuMain.MenuItems(1).Enabled = True
              menuMain.MenuItems(2).Enabled = True
              menuMain.MenuItems(3).Enabled = True
              Me.MinimizeBox = True
            Else
              pnlHelp.Location = New Point(0, 0)
              GetHelp(wkCurrSection)
              pnlHelp.Visible = True
              pnlHelp.BringToFront()
              e.Button.Pushed = True
              tbarMain.Buttons(3).Enabled = False
              menuMain.MenuItems(0).Enabled = False
              menuMain.MenuItems(1).Enabled = False
              menuMain.MenuItems(2).Enabled = False
              menuMain.MenuItems(3).Enabled = False
              Me.MinimizeBox = False
            End If
          ' Cart only: button 3 reloads the content for the market in the selector. It is disabled
          ' while help is open.
          Case 3
            LoadMarketContent(cbxMarketSelect.Text)
        End Select
      Case Sections.Cashier
        Select Case tbarMain.Buttons.IndexOf(e.Button)
          ' In the Cashier section there is no "new" button, so only Back and Help are handled.
          Case 0
            cmdChoiceBack.PerformClick()
          Case 2
            If e.Button.Pushed = True Then
              pnlHelp.Visible = False
              e.Button.Pushed = False
              menuMain.MenuItems(0).Enabled = True
              menuMain.MenuItems(1).Enabled = True
              menuMain.MenuItems(2).Enabled = True
              menuMain.MenuItems(3).Enabled = True
              tbarMain.Buttons(0).Enabled = True
              Me.MinimizeBox = False
            Else
              pnlHelp.Location = New Point(0, 0)
              GetHelp(wkCurrSection)
              pnlHelp.Visible = True
              pnlHelp.BringToFront()
              e.Button.Pushed = True
              menuMain.MenuItems(0).Enabled = False
              menuMain.MenuItems(1).Enabled = False
              menuMain.MenuItems(2).Enabled = False
              menuMain.MenuItems(3).Enabled = False
              tbarMain.Buttons(0).Enabled = False
              Me.MinimizeBox = False
            End If
        End Select
      ' Button 1 forwards to cmdChoiceNew, so the toolbar and the button share the new-item logic.
      Case Else
        Select Case tbarMain.Buttons.IndexOf(e.Button)
          Case 0
            cmdChoiceBack.PerformClick()
          Case 1
            cmdChoiceNew.PerformClick()
          Case 2
            If e.Button.Pushed = True Then
              pnlHelp.Visible = False
              e.Button.Pushed = False
              menuMain.MenuItems(0).Enabled = True
              menuMain.MenuItems(1).Enabled = True
              menuMain.MenuItems(2).Enabled = True
              menuMain.MenuItems(3).Enabled = True
              tbarMain.Buttons(0).Enabled = True
              tbarMain.Buttons(1).Enabled = True
              Me.MinimizeBox = False
            Else
              pnlHelp.Location = New Point(0, 0)
              GetHelp(wkCurrSection)
              pnlHelp.Visible = True
              pnlHelp.BringToFront()
              e.Button.Pushed = True
              menuMain.MenuItems(0).Enabled = False
              menuMain.MenuItems(1).Enabled = False
              menuMain.MenuItems(2).Enabled = False
              menuMain.MenuItems(3).Enabled = False
              tbarMain.Buttons(0).Enabled = False
              tbarMain.Buttons(1).Enabled = False
              Me.MinimizeBox = False
            End If
        End Select
    End Select
  End Sub

  ''' <summary>
  ''' Opens the route form for the selected market, but only after a list has been loaded and a
  ''' market has been chosen. The market content is reloaded only when the route dialog returns OK.
  ''' </summary>
  Private Sub cmdNavigatorSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNavigatorSet.Click
    If advL_MenuSys.Visible Then
      advL_MenuSys.Visible = False
      wkMenuIndex = MenuType.None
    End If
    If swListLoaded = True Then
      If cbxMarketSelect.Text <> "" Then
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim wfRoute As New frm_Route(cbxMarketSelect.Text)
        If wfRoute.ShowDialog() = DialogResult.OK Then
          LoadMarketContent(cbxMarketSelect.Text)
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' When help is open, closing only closes help: the menus and toolbar buttons are restored, and
  ''' the close is cancelled.
  ''' </summary>
  Private Sub frm_Main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    If tbarMain.Buttons(2).Pushed = True Then
      If swFirstRun = True Then
        tbarMain.Buttons(0).Enabled = True
      End If
      pnlHelp.Visible = False
      tbarMain.Buttons(2).Pushed = False
      menuMain.MenuItems(0).Enabled = True
      menuMain.MenuItems(1).Enabled = True
      menuMain.MenuItems(2).Enabled = True
      menuMain.MenuItems(3).Enabled = True
      tbarMain.Buttons(0).Enabled = True
      tbarMain.Buttons(1).Enabled = True
      tbarMain.Buttons(3).Enabled = True
      ' MinimizeBox is restored only for the Cart section.
      If wkCurrSection = Sections.Cart Then
        Me.MinimizeBox = True
      End If
      e.Cancel = True
    Else
      ' Outside the Cart section, closing first performs Back. A page shows the ok button
      ' instead of the minimize box, and its close is cancelled, so ok goes back.
      If wkCurrSection <> Sections.Cart Then
        e.Cancel = Not Me.MinimizeBox
        cmdChoiceBack.PerformClick()
        Me.MinimizeBox = True
      End If
    End If
  End Sub

  ''' <summary>
  ''' Cell indices pick the action. DataRow(5) holds the list's fldListGuid and DataRow(1) holds its
  ''' display name. Clicks on any other cell expand or collapse the row.
  ''' </summary>
  Private Sub ladvLists_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvLists.CellClick
    Select Case e.CellIndex
      ' Cell 2 copies the list as a favourite: a new tblLists row marked fldFavList = 1, with a
      ' copy of every content row. All of it runs in one transaction.
      Case 2
        With int_pW_LanguageText
          Dim swAnswer As DialogResult = MessageBox.Show(.getMessage("msgQ_MakeFav"), .getMessage("msgCapt_MakeFav"), MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
          If swAnswer = DialogResult.Yes Then
            Dim intTransaction As SqlCeTransaction = Nothing
            Dim tmpCom As SqlCeCommand = Nothing
            Dim tmpRead As SqlCeDataReader = Nothing
            Try
              intTransaction = intConDatabase.BeginTransaction()
              Dim tmpSQL As String = "SELECT * FROM tblLists WHERE fldListGuid = '" & Replace(CStr(e.DataRow(5)), "'", "''") & "'"
              tmpCom = New SqlCeCommand(tmpSQL, intConDatabase)
              tmpCom.Transaction = intTransaction
              tmpRead = tmpCom.ExecuteReader
              Dim tmpName As String
              Dim tmpFavGuid As String

              ' The name is the localized "copy of" prefix plus the original name. The original
              ' fldSumBrutto is carried over as the new list's total.
              While tmpRead.Read
                tmpName = .getMessage("lbl_CopyOf") & " " & tmpRead("fldListName")
                tmpSQL = "INSERT INTO tblLists (fldListName, fldSumBrutto, fldFavList) VALUES ('"
                tmpSQL = tmpSQL & tmpName.Replace("'", "''") & "', "
                tmpSQL = tmpSQL & DBaseHandling.MakeDBMoney(tmpRead("fldSumBrutto").ToString) & ", 1)"
                tmpCom.CommandText = tmpSQL
                tmpCom.ExecuteNonQuery()
              End While
              tmpRead.Close()

              ' The new list's guid is not returned by the insert, so it is read back as the
              ' fldListGuid of the row with the newest fldTimeStamp. This depends on the inserted
              ' row sorting first.
              tmpSQL = "SELECT fldListGuid FROM tblLists ORDER BY fldTimeStamp DESC"
              tmpCom.CommandText = tmpSQL
              tmpFavGuid = tmpCom.ExecuteScalar().ToString

              tmpSQL = "SELECT * FROM tblListContent WHERE fldListGuid = '" & Replace(CStr(e.DataRow(5)), "'", "''") & "'"
              tmpCom.CommandText = tmpSQL
              tmpRead = tmpCom.ExecuteReader
              ' Each content row of the source list is inserted again under tmpFavGuid. Text
              ' fields have their quotes doubled, and price and quantity go through MakeDBMoney.
              While tmpRead.Read
                tmpSQL = "INSERT INTO tblListContent (fldListGuid, fldCat, fldUnity, fldArt, fldMarket, fldPrice, fldQuantity) VALUES ('"
                tmpSQL = tmpSQL & tmpFavGuid & "', '" & tmpRead("fldCat").ToString.Replace("'", "''") & "', '"
                tmpSQL = tmpSQL & tmpRead("fldUnity").ToString.Replace("'", "''") & "', '" & tmpRead("fldArt").ToString.Replace("'", "''") & "', '"
                tmpSQL = tmpSQL & tmpRead("fldMarket").ToString.Replace("'", "''") & "', " & DBaseHandling.MakeDBMoney(tmpRead("fldPrice").ToString) & ", "
                tmpSQL = tmpSQL & DBaseHandling.MakeDBMoney(tmpRead("fldQuantity").ToString) & ")"
                tmpCom.CommandText = tmpSQL
                tmpCom.ExecuteNonQuery()
              End While
              tmpRead.Close()

              intTransaction.Commit()
              intTransaction.Dispose()
              tmpRead.Dispose()
              tmpCom.Dispose()
            Catch exCe As SqlCeException
              MessageBox.Show(.getMessage("msgErr_MakeFav"), .getMessage("msgCapt_Error"))
              If Not tmpRead Is Nothing Then
                tmpRead.Close()
                tmpRead.Dispose()
              End If
              If Not intTransaction Is Nothing Then
                intTransaction.Rollback()
                intTransaction.Dispose()
              End If
              If Not tmpCom Is Nothing Then
                tmpCom.Dispose()
              End If
            End Try
            ' The choice data is reloaded after both success and failure.
            LoadChoiceData()
          End If
        End With
      Case 3
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Cell 3 opens the list editor for this list and reloads the choice data on OK.
        Dim wfList As New frm_List(True, False, e.DataRow(5), False)
        If wfList.ShowDialog() = DialogResult.OK Then
          LoadChoiceData()
        End If
      ' Cell 4 deletes the list after confirmation. Content rows are deleted before the list row.
      Case 4
        With int_pW_LanguageText
          Dim swAnswer As DialogResult = MessageBox.Show(.getMessage("msgQ_DeleteList"), .getMessage("msgCapt_Delete"), MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
          If swAnswer = DialogResult.Yes Then
            Dim tmpSQL As String = "DELETE FROM tblListContent WHERE fldListGuid = '" & Replace(CStr(e.DataRow(5)), "'", "''") & "'"
            Dim tmpCom As New SqlCeCommand(tmpSQL, intConDatabase)
            tmpCom.ExecuteNonQuery()
            tmpSQL = "DELETE FROM tblLists WHERE fldListGuid = '" & Replace(CStr(e.DataRow(5)), "'", "''") & "'"
            tmpCom.CommandText = tmpSQL
            tmpCom.ExecuteNonQuery()
            ' When swDesktop is set, each deletion is recorded in tblDeleted with the key stored
            ' already wrapped in quotes. For example, guid abc builds the literal '''abc''', which
            ' stores 'abc'.
            If swDesktop = True Then
              tmpSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ('"
              tmpSQL = tmpSQL & "tblListContent', 'fldListGuid', '''" & e.DataRow(5).ToString.Replace("'", "''") & "''')"
              tmpCom.CommandText = tmpSQL
              tmpCom.ExecuteNonQuery()
              tmpSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ('"
              tmpSQL = tmpSQL & "tblLists', 'fldListGuid', '''" & e.DataRow(5).ToString.Replace("'", "''") & "''')"
              tmpCom.CommandText = tmpSQL
              tmpCom.ExecuteNonQuery()
            End If
            tmpCom.Dispose()
            LoadChoiceData()
          End If
        End With
      ' Cell 6 opens the list in the Cart section. The header and selector show its name, and
      ' ShowPanels redraws for the new section.
      Case 6
        cmdListSelect.Text = " " & e.DataRow(1)
        lblHeader.Text = e.DataRow(1)
        LoadList(e.DataRow(5))
        wkCurrSection = Sections.Cart
        ShowPanels()
      Case Else
        ' Template 1 marks an expanded row. Switching it to 0 before ShowDetails leaves the
        ' clicked row in its collapsed form, and ShowDetails then removes the detail rows under
        ' it.
        If e.DataRow.CurrentTemplateIndex = 1 Then
          e.DataRow.TemplateIndex = 0
          ShowDetails(ladvLists, e.DataRow(5), e.RowIndex, False)
          e.DataRow.Selected = False
        Else
          If e.DataRow.CurrentTemplateIndex = 0 Then
            ShowDetails(ladvLists, e.DataRow(5), e.RowIndex, True)
            Try
              ' Expanding here also collapses the selected row of ladvChoice. Any exception, for
              ' example when nothing is selected there, is ignored.
              ShowDetails(ladvChoice, ladvChoice.SelectedRow(5), ladvChoice.DataRows.IndexOf(ladvChoice.SelectedRow), False)
            Catch exLo As Exception
            End Try
            e.DataRow.Selected = True
            e.DataRow.TemplateIndex = 1
          End If
        End If
        ' Scrolls so that the clicked row, after any rows were inserted or removed, stays in view.
        ladvLists.SetScrollPos(ladvLists.DataRows.IndexOf(e.DataRow), 30)
        ladvLists.EnsureVisible(ladvLists.DataRows.IndexOf(e.DataRow))
    End Select
  End Sub

#End Region

End Class
