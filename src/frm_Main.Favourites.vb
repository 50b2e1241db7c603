' Drives the favourites list on the main form and its top menu and expand buttons. Tapping a cell
' in ladvFavs creates a new list from the tapped one, opens it in frm_List, deletes it, or toggles
' its detail view. The two top buttons open frm_List for a new entry, and cmdExpand toggles an
' expand-all mode for the market content. Every branch addresses a list by the GUID in column 5 of
' the tapped row and works through the shared connection intConDatabase. LoadChoiceData is called
' afterwards to rebuild the list from the database.
Imports Microsoft.WindowsCE.Forms
Imports OpenNETCF
Imports Resco.Controls.AdvancedList
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports OpenNETCF.Windows.Forms

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region " Local form variables "

#End Region

#Region " Controls "

#Region "Choice / Favorites Selector"

    ''' <summary>
    ''' Chooses the action by the tapped cell index. Cells 2, 3 and 4 are action cells, and any
    ''' other cell expands or collapses the row.
    ''' </summary>
    Private Sub ladvFavs_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvFavs.CellClick

        Select Case e.CellIndex

            Case 2 ' Make from favorite
                With modMain.int_pW_LanguageText

                    ' Column 4 equal to -1 selects the items-to-buy path, which moves the source
                    ' list's content rows to the new list. Any other value selects the favourite
                    ' path below, which copies the rows and leaves the source list untouched.
                    If e.DataRow(4) = -1 Then
                        If MessageBox.Show(.getMessage("msgQ_MakeListFromItemsToBuy"), .getMessage("msgCapt_MakeList"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then
                            Dim transaction As SqlCeTransaction
                            Dim sqlCmd1 As SqlCeCommand
                            Dim dr As SqlCeDataReader
                            Dim sqlString As String

                            Try
                                ' The header insert and the content change share one transaction,
                                ' so a database error undoes both together.
                                transaction = intConDatabase.BeginTransaction

                                ' Step 1: Query name and sums of origin list
                                sqlString = "SELECT * FROM tblLists " & _
                                            "WHERE fldListGuid = '" & e.DataRow(5) & "'"
                                sqlCmd1 = New SqlCeCommand(sqlString, intConDatabase)
                                sqlCmd1.Transaction = transaction

                                Dim liName As String
                                Dim liGuid As String
                                dr = sqlCmd1.ExecuteReader()

                                ' A GUID normally matches a single row, so one new header is
                                ' inserted. The new name is the localized "lbl_ListOf" text, a
                                ' space, and the source name, with quotes doubled because values
                                ' are spliced into the SQL text. For example, "Mum's party" is
                                ' written as 'Mum''s party'.
                                Do While dr.Read

                                    ' generate the automatic new List Name
                                    liName = .getMessage("lbl_ListOf") & " " & dr("fldListName")

                                    ' Step 2: Create a new list.
                                    sqlString = "INSERT INTO tblLists (fldListName, fldSumBrutto, fldShopDate) " & _
                                                "VALUES ('" & liName.Replace("'", "''") & "', " & _
                                                DBaseHandling.MakeDBMoney(dr("fldSumBrutto").ToString) & ", " & _
                                                "'" & System.Data.SqlTypes.SqlDateTime.MinValue.ToString & "')"
                                    sqlCmd1.CommandText = sqlString
                                    sqlCmd1.ExecuteNonQuery()

                                Loop

                                ' The reader is closed before sqlCmd1 is reused for the next
                                ' statements.
                                dr.Close()

                                ' get List Guid
                                sqlString = "SELECT fldListGuid FROM tblLists " & _
                                            "ORDER BY fldTimeStamp DESC"
                                ' The INSERT does not return the new key. ExecuteScalar instead
                                ' takes the first fldListGuid of tblLists sorted by fldTimeStamp
                                ' descending, which is the row with the newest timestamp and is
                                ' expected to be the header just inserted.
                                sqlCmd1.CommandText = sqlString
                                liGuid = sqlCmd1.ExecuteScalar().ToString

                                ' Step 3: Update the list
                                sqlString = "UPDATE tblListContent SET fldListGuid = '" & liGuid & "', " & _
                                            "fldSynced = 0 " & _
                                            "WHERE fldListGuid = '" & e.DataRow(5) & "'"
                                ' Re-points every content row of the source list to the new list
                                ' and sets fldSynced to 0. The rows move rather than being copied,
                                ' and they are marked as not yet synced.
                                sqlCmd1.CommandText = sqlString
                                sqlCmd1.ExecuteNonQuery()

                                transaction.Commit()
                                ' The transaction, reader and command are disposed here only on
                                ' the success path. The Catch block releases them when an error
                                ' occurs.
                                transaction.Dispose()
                                dr.Dispose()
                                sqlCmd1.Dispose()

                            Catch ex As SqlCeException
                                ' Only SqlCeException is caught. The user sees the localized
                                ' error, the transaction is rolled back, and the reader and
                                ' command are closed if they were created.
                                With modMain.int_pW_LanguageText
                                    MessageBox.Show(.getMessage("msgErr_MakeList"), .getMessage("msgCapt_Error"))
                                End With
                                If transaction IsNot Nothing Then
                                    transaction.Rollback()
                                    transaction.Dispose()
                                End If
                                If dr IsNot Nothing Then
                                    dr.Close()
                                    dr.Dispose()
                                End If
                                If sqlCmd1 IsNot Nothing Then sqlCmd1.Dispose()

                            End Try
                        End If
                    Else
                        ' The favourite path builds the new header in the same way as the path
                        ' above, then copies the content rows instead of moving them.
                        If MessageBox.Show(.getMessage("msgQ_MakeList"), .getMessage("msgCapt_MakeList"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then
                            Dim transaction As SqlCeTransaction
                            Dim sqlCmd1 As SqlCeCommand
                            Dim dr As SqlCeDataReader
                            Dim sqlString As String

                            Try
                                transaction = intConDatabase.BeginTransaction

                                ' Step 1: Query name and sums of origin list
                                sqlString = "SELECT * FROM tblLists " & _
                                            "WHERE fldListGuid = '" & e.DataRow(5) & "'"
                                sqlCmd1 = New SqlCeCommand(sqlString, intConDatabase)
                                sqlCmd1.Transaction = transaction

                                Dim liName As String
                                Dim liGuid As String
                                dr = sqlCmd1.ExecuteReader()

                                Do While dr.Read

                                    ' generate the automatic new List Name
                                    liName = .getMessage("lbl_ListOf") & " " & dr("fldListName")

                                    ' Step 2: Create a new list.
                                    sqlString = "INSERT INTO tblLists (fldListName, fldSumBrutto, fldShopDate) " & _
                                                "VALUES ('" & liName.Replace("'", "''") & "', " & _
                                                DBaseHandling.MakeDBMoney(dr("fldSumBrutto").ToString) & ", " & _
                                                "'" & System.Data.SqlTypes.SqlDateTime.MinValue.ToString & "')"
                                    sqlCmd1.CommandText = sqlString
                                    sqlCmd1.ExecuteNonQuery()

                                Loop

                                dr.Close()

                                ' get List Guid
                                sqlString = "SELECT fldListGuid FROM tblLists " & _
                                            "ORDER BY fldTimeStamp DESC"
                                sqlCmd1.CommandText = sqlString
                                liGuid = sqlCmd1.ExecuteScalar().ToString

                                ' Step 3: Make list from favorite
                                sqlString = "SELECT * FROM tblListContent " & _
                                            "WHERE fldListGuid = '" & e.DataRow(5) & "'"
                                sqlCmd1.CommandText = sqlString
                                ' dr is reused for a second reader over the source list's content
                                ' rows.
                                dr = sqlCmd1.ExecuteReader()

                                Do While dr.Read
                                    ' Each copy keeps category, unit, article, market, price and
                                    ' quantity under the new GUID. Text values have their quotes
                                    ' doubled, and price and quantity pass through
                                    ' DBaseHandling.MakeDBMoney before being spliced in.
                                    sqlString = "INSERT INTO tblListContent (fldListGuid, fldCat, fldUnity, fldArt, fldMarket, " & _
                                                "fldPrice, fldQuantity) " & _
                                                "VALUES ('" & liGuid & "', " & _
                                                "'" & dr("fldCat").ToString.Replace("'", "''") & "', " & _
                                                "'" & dr("fldUnity").ToString.Replace("'", "''") & "', " & _
                                                "'" & dr("fldArt").ToString.Replace("'", "''") & "', " & _
                                                "'" & dr("fldMarket").ToString.Replace("'", "''") & "', " & _
                                                DBaseHandling.MakeDBMoney(dr("fldPrice").ToString) & ", " & _
                                                DBaseHandling.MakeDBMoney(dr("fldQuantity").ToString) & ")"
                                    sqlCmd1.CommandText = sqlString
                                    sqlCmd1.ExecuteNonQuery()
                                Loop
                                dr.Close()

                                transaction.Commit()
                                transaction.Dispose()
                                dr.Dispose()
                                sqlCmd1.Dispose()

                            Catch ex As SqlCeException
                                With modMain.int_pW_LanguageText
                                    MessageBox.Show(.getMessage("msgErr_MakeList"), .getMessage("msgCapt_Error"))
                                End With
                                If transaction IsNot Nothing Then
                                    transaction.Rollback()
                                    transaction.Dispose()
                                End If
                                If dr IsNot Nothing Then
                                    dr.Close()
                                    dr.Dispose()
                                End If
                                If sqlCmd1 IsNot Nothing Then sqlCmd1.Dispose()

                            End Try
                        End If
                    End If
                    ' This reload runs after either path even when the user answered No or an
                    ' error was caught, so the list is refreshed in every case.
                    Me.LoadChoiceData()
                End With

            Case 3 ' Open for view
                Cursor.Current = Cursors.WaitCursor
                ' The list's GUID is passed to frm_List, and the favourites list is reloaded only
                ' when the dialog closes with OK.
                Dim lstViewform As New frm_List(True, True, CStr(e.DataRow(5)), False)

                If lstViewform.ShowDialog = DialogResult.OK Then
                    Me.LoadChoiceData()
                End If
                lstViewform.Dispose()

            Case 4 ' Remove list

                ' A remove cell holding -1 makes the tap do nothing, so that row cannot be deleted
                ' from here.
                If Not e.CellData = -1 Then
                    With modMain.int_pW_LanguageText

                        ' test if it is realy deleting a entrie
                        If MessageBox.Show(.getMessage("msgQ_DeleteList"), .getMessage("msgCapt_Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then
                            Dim sqlString As String
                            Dim sqlCmd As SqlCeCommand

                            ' The content rows are deleted first, then the list header. Both
                            ' statements run on the connection without a transaction.
                            sqlString = "DELETE FROM tblListContent " & _
                                        "WHERE fldListGuid = '" & e.DataRow(5) & "'"
                            sqlCmd = New SqlCeCommand(sqlString, intConDatabase)
                            sqlCmd.ExecuteNonQuery()

                            sqlString = "DELETE FROM tblLists " & _
                                        "WHERE fldListGuid = '" & e.DataRow(5) & "'"
                            sqlCmd.CommandText = sqlString
                            sqlCmd.ExecuteNonQuery()

                            ' delete from desktop
                            If swDesktop = True Then
                                ' When swDesktop is set, both deletions are logged in tblDeleted
                                ' as table name, key field and key value. The tripled quotes store
                                ' the key already wrapped in single quotes; for a GUID text 1234,
                                ' the literal '''1234''' stores '1234'.
                                sqlString = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) " & _
                                            "VALUES ('"
                                sqlString = sqlString & "tblListContent', " & _
                                            "'fldListGuid', " & _
                                            "'''" & e.DataRow(5).ToString & "''')"
                                sqlCmd.CommandText = sqlString
                                sqlCmd.ExecuteNonQuery()

                                sqlString = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) " & _
                                            "VALUES ('"
                                sqlString = sqlString & "tblLists', " & _
                                            "'fldListGuid', " & _
                                            "'''" & e.DataRow(5).ToString & "''')"
                                sqlCmd.CommandText = sqlString
                                sqlCmd.ExecuteNonQuery()
                            End If

                            ' Only one command object serves all four statements, so it is
                            ' disposed once after the last one.
                            sqlCmd.Dispose()

                            Me.LoadChoiceData()

                        End If
                    End With
                End If

            Case Else
                ' An expanded row (template 1) collapses back to template 0, its details are
                ' redrawn with False, and it is deselected.
                If e.DataRow.CurrentTemplateIndex = 1 Then
                    e.DataRow.TemplateIndex = 0
                    ShowDetails(ladvFavs, CStr(e.DataRow(5)), e.RowIndex, False)
                    e.DataRow.Selected = False

                ElseIf e.DataRow.CurrentTemplateIndex = 0 Then
                    ' A collapsed row is expanded with True. ladvChoice's selected row is then
                    ' redrawn with False, and the empty Catch ignores any failure there, such as
                    ' when ladvChoice has no selected row.
                    ShowDetails(ladvFavs, CStr(e.DataRow(5)), e.RowIndex, True)      ' All other no highlitKeywords
                    Try
                        ShowDetails(ladvChoice, CStr(ladvChoice.SelectedRow(5)), ladvChoice.DataRows.IndexOf(ladvChoice.SelectedRow), False)
                    Catch ex As Exception

                    End Try
                    ' Selection and template 1 are set after the ShowDetails calls, so the next
                    ' tap on this row takes the collapse branch.
                    e.DataRow.Selected = True
                    e.DataRow.TemplateIndex = 1

                End If
                ' Scrolls to the tapped row and keeps it visible after its height changes between
                ' templates.
                ladvFavs.SetScrollPos(ladvFavs.DataRows.IndexOf(e.DataRow), 30)
                ladvFavs.EnsureVisible(ladvFavs.DataRows.IndexOf(e.DataRow))

        End Select

    End Sub

#End Region

#Region "Top Menu "

    ''' <summary>
    ''' Opens an empty frm_List for a new list and reloads the favourites only on OK. It differs
    ''' from cmdTNewFav_Click only in the second constructor argument.
    ''' </summary>
    Private Sub cmdTNewList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTNewList.Click

        Cursor.Current = Cursors.WaitCursor
        Dim lstViewform As New frm_List(False, False, "", False)

        If lstViewform.ShowDialog = DialogResult.OK Then
            Me.LoadChoiceData()
        End If
        lstViewform.Dispose()
        ' The form is disposed and the reference cleared, so no instance outlives the dialog.
        lstViewform = Nothing

    End Sub

    ''' <summary>
    ''' Same flow as cmdTNewList_Click, but passes True as the second argument to frm_List for a new
    ''' favourite.
    ''' </summary>
    Private Sub cmdTNewFav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTNewFav.Click

        Cursor.Current = Cursors.WaitCursor
        Dim lstViewform As New frm_List(False, True, "", False)

        If lstViewform.ShowDialog = DialogResult.OK Then
            Me.LoadChoiceData()
        End If
        lstViewform.Dispose()
        lstViewform = Nothing

    End Sub

#End Region

#Region "WasteMarket Selector"

    ''' <summary>
    ''' A visible menu list is hidden first, and wkMenuIndex is reset to MenuType.None so no menu
    ''' counts as open.
    ''' </summary>
    Private Sub cmdExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpand.Click

        If advL_MenuSys.Visible = True Then
            advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If

        ' PerClick is set on every tap, even when nothing is reloaded below.
        PerClick = True
        ' List loaded at least once, then load content and change button image
        If swListLoaded Then
            ' Once the market list has been loaded, each tap flips swExpandAll. The button shows
            ' image 21 while expand-all is on and image 20 while it is off, and the content of the
            ' market named in cbxMarketSelect is reloaded in the new mode. Before the first load,
            ' the tap only hides the menu and sets PerClick.
            If swExpandAll = True Then
                swExpandAll = False
                cmdExpand.Image = lstimg24.Images(20)
            Else
                swExpandAll = True
                cmdExpand.Image = lstimg24.Images(21)
            End If
            Me.LoadMarketContent(cbxMarketSelect.Text)

        End If

    End Sub

#End Region

#End Region

#Region " Windows Form Designer generated code "

#End Region

End Class
