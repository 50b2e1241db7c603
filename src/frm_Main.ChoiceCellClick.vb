' Handles taps on the shared choice list, ladvChoice, whose meaning changes with the section held
' in wkCurrSection. Within each section, the tapped cell index picks the action. Edit cells open a
' modal editor form and reload the list through LoadChoiceData when it returns OK. Delete cells
' ask for confirmation, then run every change on intConDatabase in one transaction: dependent rows
' move to the current default record, the record is deleted, and, when swDesktop is set, the
' removed keys are logged in tblDeleted. Default cells move the fldDefault flag to the tapped row,
' and any other cell expands or collapses the row's details through ShowDetails.
Imports System.Data.SqlServerCe
Imports Microsoft.WindowsCE.Forms
Imports Microsoft.VisualBasic
Imports System.Reflection.Assembly
Imports OpenNETCF.Drawing
Imports System.Drawing
Imports System.Windows.Forms
Imports OpenNETCF.IO
Imports OpenNETCF.Windows.Forms
Imports ADOCEDB = InTheHand.Data.SqlServerCE
Imports OpenNETcf.Threading

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Class level objects"
#End Region

#Region "AdvancedList events"
    ''' <summary>
    ''' Column positions in e.DataRow depend on the section and, in several sections, on the row
    ''' template shown. Each branch therefore reads its key from a fixed index tied to that layout,
    ''' so moving a column in the list templates requires changing the matching index here.
    ''' </summary>
    Private Sub ladvChoice_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvChoice.CellClick
        Select Case wkCurrSection
            Case Sections.Cashier
                Select Case e.CellIndex
                    Case 3
                        Cursor.Current = Cursors.WaitCursor
                        ' In the cashier section only cell 3 reacts, passing column 4 of the
                        ' tapped row to the settlement form. Taps on other cells do nothing.
                        Dim wkSettlement As New frm_Settlement(e.DataRow(4))

                        ' The list is rebuilt only when the dialog returns OK, so a cancelled
                        ' dialog leaves the rows and their selection as they were.
                        If wkSettlement.ShowDialog = DialogResult.OK Then
                            LoadChoiceData()
                        End If
                End Select

            Case Sections.ListSelect
                Select Case e.CellIndex
                    Case 2
                        Cursor.Current = Cursors.WaitCursor
                        ' Column 4 of the tapped row goes to frm_List along with fixed flags, and
                        ' the list is reloaded only when the editor returns OK.
                        Dim wkFrmList As New frm_List(True, False, e.DataRow(4), False)

                        If wkFrmList.ShowDialog = DialogResult.OK Then
                            LoadChoiceData()
                        End If
                    ' Any cell other than the edit cell opens the tapped list. Its name goes to
                    ' the select button and to the header, its contents are loaded from column 4,
                    ' and the view switches to the cart.
                    Case Else
                        cmdListSelect.Text = " " & e.DataRow(0)
                        ' For a row whose column 0 is "Weekly" and column 1 is "12", the header
                        ' reads "Weekly (12)" and the button reads " Weekly" with a leading space.
                        lblHeader.Text = e.DataRow(0) & " (" & e.DataRow(1) & ")"

                        LoadList(e.DataRow(4))
                        ' The section must change before ShowPanels runs, because ShowPanels is
                        ' called only after wkCurrSection is set to the cart section.
                        wkCurrSection = Sections.Cart

                        ShowPanels()
                End Select

            Case Sections.Articles
                Select Case e.CellIndex
                    Case 2
                        Cursor.Current = Cursors.WaitCursor
                        Dim wkFrmArticles As frm_Articles

                        ' Article rows come in two templates that keep the article's key in
                        ' different columns: template 2 stores it in column 4, and every other
                        ' template stores it in column 17.
                        If e.DataRow.CurrentTemplateIndex = 2 Then
                            wkFrmArticles = New frm_Articles(True, e.DataRow(4))
                        Else
                            wkFrmArticles = New frm_Articles(True, e.DataRow(17))
                        End If
                        If wkFrmArticles.ShowDialog = DialogResult.OK Then
                            LoadChoiceData()
                        End If
                    Case 3
                        With int_pW_LanguageText
                            ' Nothing is changed unless the user confirms with Yes; a No answer
                            ' skips straight past the reload.
                            If MessageBox.Show(.getMessage("msgQ_DeleteArticle"), _
                                            .getMessage("msgCapt_Delete"), _
                                            MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Warning, _
                                            MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                Dim wkTrans As SqlCeTransaction
                                Dim wkCommand As SqlCeCommand

                                Try
                                    ' Every statement below is bound to this one transaction, so
                                    ' the list entries, the article and the deletion log are
                                    ' committed together or not at all.
                                    wkTrans = intConDatabase.BeginTransaction

                                    ' List entries reference the article by the name in column 1,
                                    ' not by its key. They are removed first, in the same
                                    ' transaction as the article, so the commit never leaves
                                    ' entries pointing at a missing article. Single quotes are
                                    ' doubled to keep the literal intact.
                                    Dim wkSQL As String = "DELETE FROM tblListContent WHERE fldArt = '" & _
                                                          e.DataRow(1).ToString.Replace("'", "''") & "'"

                                    wkCommand = New SqlCeCommand(wkSQL, intConDatabase, wkTrans)
                                    wkCommand.ExecuteNonQuery()

                                    wkSQL = "DELETE FROM tblArticle WHERE fldArtGuid = '"
                                    ' The article row itself is deleted by its key, read from the
                                    ' same template-dependent column used when opening the editor.
                                    If e.DataRow.CurrentTemplateIndex = 2 Then
                                        wkSQL &= e.DataRow(4).ToString & "'"
                                    Else
                                        wkSQL &= e.DataRow(17).ToString & "'"
                                    End If
                                    wkCommand.CommandText = wkSQL
                                    wkCommand.ExecuteNonQuery()

                                    ' With swDesktop set, each removed key is logged in
                                    ' tblDeleted. The key is wrapped in tripled quotes, so the
                                    ' stored value keeps its quotes: a key abc becomes the literal
                                    ' '''abc''' and is stored as 'abc'.
                                    If swDesktop Then
                                        wkSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                        wkSQL &= "'tblArticle', 'fldArtGuid', '''"
                                        If e.DataRow.CurrentTemplateIndex = 2 Then
                                            wkSQL &= e.DataRow(4).ToString & "''')"
                                        Else
                                            wkSQL &= e.DataRow(17).ToString & "''')"
                                        End If
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        wkSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                        wkSQL &= "'tblListContent', 'fldArt', '''"
                                        ' A name such as O'Neil is doubled to O''Neil inside the
                                        ' tripled quotes, so the stored value is 'O'Neil' with its
                                        ' own quotes intact.
                                        wkSQL &= e.DataRow(1).ToString.Replace("'", "''") & "''')"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()
                                    End If

                                    ' Commit happens only after every statement succeeded; the
                                    ' transaction and command are then disposed.
                                    wkTrans.Commit()
                                    wkTrans.Dispose()
                                    wkCommand.Dispose()
                                Catch ex As SqlCeException
                                    wkTrans.Rollback()
                                    wkTrans.Dispose()
                                    wkCommand.Dispose()
                                End Try

                                ' Reloading runs whether the transaction committed or rolled back,
                                ' so the list always reflects what is actually stored.
                                LoadChoiceData()
                            End If
                        End With
                    Case Else
                        ' Template 3 rows are handled by calling ShowDetails with False and
                        ' clearing their selection; all other rows go through the else branch.
                        If e.DataRow.CurrentTemplateIndex = 3 Then
                            ShowDetails(ladvChoice, e.DataRow(17), e.RowIndex, False)
                            e.DataRow.Selected = False
                        Else
                            ' Other rows get ShowDetails with True for the tapped row. The row the
                            ' list reports as selected then gets ShowDetails with False, and
                            ' finally the tapped row is marked selected.
                            ShowDetails(ladvChoice, e.DataRow(4), e.RowIndex, True)

                            Try
                                ' Any exception from this call is swallowed, so the tapped row is
                                ' still selected and scrolled into view.
                                ShowDetails(ladvChoice, ladvChoice.SelectedRow(4), ladvChoice.DataRows.IndexOf(ladvChoice.SelectedRow), False)
                            Catch ex As Exception

                            End Try

                            e.DataRow.Selected = True
                        End If
                        ' Whichever branch ran, the tapped row is scrolled into view, since
                        ' changing its details can change its height.
                        ladvChoice.EnsureVisible(e.RowIndex)

                End Select

            Case Sections.Unity
                Dim wkFrmUnity As frm_Unity
                Select Case e.CellIndex
                    Case 1
                        Cursor.Current = Cursors.WaitCursor
                        ' Unit rows keep their key in column 5, which is also used to delete and
                        ' to set the default.
                        wkFrmUnity = New frm_Unity(True, e.DataRow(5))

                        If wkFrmUnity.ShowDialog = DialogResult.OK Then
                            LoadChoiceData()
                        End If
                    Case 2
                        With int_pW_LanguageText
                            ' A row whose column 4 equals 15 only shows an information message and
                            ' is never deleted; every other row asks for confirmation first.
                            If e.DataRow(4) = 15 Then
                                MessageBox.Show(.getMessage("msgInf_StdNotDeletable"), _
                                                .getMessage("msgCapt_Info"), _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information, _
                                                MessageBoxDefaultButton.Button1)
                            Else
                                If MessageBox.Show(.getMessage("msgQ_DeleteUnity"), _
                                                   .getMessage("msgCapt_Delete"), _
                                                   MessageBoxButtons.YesNo, _
                                                   MessageBoxIcon.Warning, _
                                                   MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                    Dim wkTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                                    Dim wkCommand As SqlCeCommand

                                    Try
                                        ' The default unit's name is read first, inside the
                                        ' transaction, because every following update reassigns
                                        ' rows to that name.
                                        Dim wkSQL As String = "SELECT fldUnityName FROM tblUnity WHERE fldDefault = 1"

                                        wkCommand = New SqlCeCommand(wkSQL, intConDatabase, wkTrans)
                                        Dim wkDefaultUnity As String = wkCommand.ExecuteScalar.ToString

                                        ' List entries and articles reference units by the name in
                                        ' column 3, not by key. For example, entries holding "kg",
                                        ' when "kg" is deleted and the default is "pcs", become
                                        ' "pcs" and get fldSynced = 0 with a fresh time stamp.
                                        wkSQL = "UPDATE tblListContent SET fldUnity = '" & wkDefaultUnity.Replace("'", "''")
                                        wkSQL &= "', fldTimeStamp = GetDate()"
                                        wkSQL &= ", fldSynced = 0 WHERE fldUnity = '" & e.DataRow(3).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        wkSQL = "UPDATE tblArticle SET fldUnity = '" & wkDefaultUnity.Replace("'", "''")
                                        wkSQL &= "', fldTimeStamp = GetDate()"
                                        wkSQL &= ", fldSynced = 0 WHERE fldUnity = '" & e.DataRow(3).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' Only after its dependents are reassigned is the unit row
                                        ' removed by the key in column 5.
                                        wkSQL = "DELETE FROM tblUnity WHERE fldUnityGuid = '" & e.DataRow(5).ToString & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' With swDesktop set, the key is logged with the same
                                        ' tripled-quote form used for articles, so the stored
                                        ' value keeps its quotes.
                                        If swDesktop Then
                                            wkSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                            wkSQL &= "'tblUnity', 'fldUnityGuid', '''"
                                            wkSQL &= e.DataRow(5).ToString & "''')"
                                            wkCommand.CommandText = wkSQL
                                            wkCommand.ExecuteNonQuery()
                                        End If

                                        wkTrans.Commit()
                                        wkTrans.Dispose()
                                        wkCommand.Dispose()
                                    Catch ex As SqlCeException
                                        wkTrans.Rollback()
                                        wkTrans.Dispose()
                                        wkCommand.Dispose()
                                    End Try

                                    LoadChoiceData()
                                End If
                            End If
                        End With
                    ' The default flag changes only when the cell's data equals 25; other values
                    ' in this cell do nothing.
                    Case 4
                        ' Set default unity
                        If e.CellData = 25 Then
                            Dim wkTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                            Dim wkCmd As SqlCeCommand

                            Try
                                ' Every current default is cleared before the tapped row is
                                ' flagged. If the tapped unit's key matches one row, it ends up
                                ' the only default, and both changed rows get fldSynced = 0.
                                Dim wkSQL As String = "UPDATE tblUnity SET fldDefault = 0, fldSynced = 0 WHERE fldDefault = 1"

                                wkCmd = New SqlCeCommand(wkSQL, intConDatabase, wkTrans)
                                wkCmd.ExecuteNonQuery()

                                wkSQL = "UPDATE tblUnity SET fldDefault = 1, fldSynced = 0 "
                                wkSQL &= "WHERE fldUnityGuid = '" & e.DataRow(5).ToString & "'"

                                wkCmd.CommandText = wkSQL
                                wkCmd.ExecuteNonQuery()

                                wkTrans.Commit()
                                wkTrans.Dispose()
                                wkCmd.Dispose()
                            Catch ex As Exception
                                wkTrans.Rollback()
                                wkTrans.Dispose()
                                wkCmd.Dispose()
                            End Try

                            ' After reloading, the tapped row index is scrolled into view again,
                            ' since LoadChoiceData rebuilds the rows.
                            LoadChoiceData()
                            ladvChoice.EnsureVisible(e.RowIndex)

                        End If
                End Select

            Case Sections.Categories
                Select Case e.CellIndex
                    ' Category rows keep their key in column 5 for template 4 and in column 6 for
                    ' every other template, and the same choice recurs in each category branch.
                    Case 2
                        ' Set default category
                        If e.CellData = 25 Then
                            Dim wkTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                            Dim wkCmd As SqlCeCommand

                            Try
                                ' Same two-step move of the default flag as for units, run in one
                                ' transaction so a failure cannot leave zero or two defaults
                                ' behind.
                                Dim wkSQL As String = "UPDATE tblCategory SET fldDefault = 0, fldSynced = 0 WHERE fldDefault = 1"

                                wkCmd = New SqlCeCommand(wkSQL, intConDatabase, wkTrans)
                                wkCmd.ExecuteNonQuery()

                                wkSQL = "UPDATE tblCategory SET fldDefault = 1, fldSynced = 0 "
                                wkSQL &= "WHERE fldCatGuid = '"

                                If e.DataRow.CurrentTemplateIndex = 4 Then
                                    wkSQL &= e.DataRow(5).ToString & "'"
                                Else
                                    wkSQL &= e.DataRow(6).ToString & "'"
                                End If

                                wkCmd.CommandText = wkSQL
                                wkCmd.ExecuteNonQuery()

                                wkTrans.Commit()
                                wkTrans.Dispose()
                                wkCmd.Dispose()
                            Catch ex As Exception
                                wkTrans.Rollback()
                                wkTrans.Dispose()
                                wkCmd.Dispose()
                            End Try

                            ' The reload runs after either commit or rollback, refreshing the flag
                            ' icons from stored data.
                            LoadChoiceData()
                        End If
                    Case 3
                        Cursor.Current = Cursors.WaitCursor
                        Dim wkFrmCategories As frm_Categories

                        ' The editor receives the key from the template-dependent column described
                        ' above.
                        If e.DataRow.CurrentTemplateIndex = 4 Then
                            wkFrmCategories = New frm_Categories(True, e.DataRow(5))
                        Else
                            wkFrmCategories = New frm_Categories(True, e.DataRow(6))
                        End If

                        If wkFrmCategories.ShowDialog = DialogResult.OK Then
                            LoadChoiceData()
                        End If
                    Case 4
                        With int_pW_LanguageText
                            ' Categories use column 2 for the undeletable check, where units use
                            ' column 4; a value of 15 only shows the information message.
                            If e.DataRow(2) = 15 Then
                                MessageBox.Show(.getMessage("msgInf_StdNotDeletable"), _
                                                .getMessage("msgCapt_Info"), _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information, _
                                                MessageBoxDefaultButton.Button1)
                            Else
                                If MessageBox.Show(.getMessage("msgQ_DeleteCategory"), _
                                                   .getMessage("msgCapt_Delete"), _
                                                   MessageBoxButtons.YesNo, _
                                                   MessageBoxIcon.Warning, _
                                                   MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                    Dim wkTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                                    Dim wkCommand As SqlCeCommand

                                    Try
                                        ' switch to default category first
                                        Dim wkSQL As String = "SELECT fldCategoryName FROM tblCategory WHERE fldDefault = 1"

                                        wkCommand = New SqlCeCommand(wkSQL, intConDatabase, wkTrans)
                                        ' The default category's name is read before any change,
                                        ' and every reassignment below uses it.
                                        Dim wkDefaultCat As String = wkCommand.ExecuteScalar.ToString

                                        ' List entries and articles reference categories by the
                                        ' name in column 1. Entries move to the default category
                                        ' name and are flagged unsynced.
                                        wkSQL = "UPDATE tblListContent SET fldCat = '" & wkDefaultCat.Replace("'", "''")
                                        wkSQL &= "', fldTimeStamp = GetDate()"
                                        wkSQL &= ", fldSynced = 0 WHERE fldCat = '" & e.DataRow(1).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' Ordering rows for the category are deleted outright
                                        ' rather than reassigned, since they belong to the removed
                                        ' category.
                                        wkSQL = "DELETE FROM tblCatOrder WHERE fldCat = '" & e.DataRow(1).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' Articles are moved to the default category the same way
                                        ' as list entries, with a new time stamp and fldSynced =
                                        ' 0.
                                        wkSQL = "UPDATE tblArticle SET fldCat = '" & wkDefaultCat.Replace("'", "''")
                                        wkSQL &= "', fldTimeStamp = GetDate()"
                                        wkSQL &= ", fldSynced = 0 WHERE fldCat = '" & e.DataRow(1).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' Delete record itself
                                        wkSQL = "DELETE FROM tblCategory WHERE fldCatGuid = '"
                                        ' The category row is removed last, by key, once nothing
                                        ' refers to its name any more.
                                        If e.DataRow.CurrentTemplateIndex = 4 Then
                                            wkSQL &= e.DataRow(5).ToString & "'"
                                        Else
                                            wkSQL &= e.DataRow(6).ToString & "'"
                                        End If
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' With swDesktop set, two log rows are written: the
                                        ' ordering rows are keyed by category name, with quotes
                                        ' doubled, and the category itself by key.
                                        If swDesktop Then
                                            wkSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                            wkSQL &= "'tblCatOrder', 'fldCat', '''"
                                            wkSQL &= e.DataRow(1).ToString.Replace("'", "''") & "''')"
                                            wkCommand.CommandText = wkSQL
                                            wkCommand.ExecuteNonQuery()

                                            wkSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                            wkSQL &= "'tblCategory', 'fldCatGuid', '''"
                                            If e.DataRow.CurrentTemplateIndex = 4 Then
                                                wkSQL &= e.DataRow(5).ToString & "''')"
                                            Else
                                                wkSQL &= e.DataRow(6).ToString & "''')"
                                            End If
                                            wkCommand.CommandText = wkSQL
                                            wkCommand.ExecuteNonQuery()
                                        End If

                                        ' All five or seven statements commit as one unit; a
                                        ' SqlCeException in any of them rolls back the whole set.
                                        wkTrans.Commit()
                                        wkTrans.Dispose()
                                        wkCommand.Dispose()
                                    Catch ex As SqlCeException
                                        wkTrans.Rollback()
                                        wkTrans.Dispose()
                                        wkCommand.Dispose()
                                    End Try

                                    LoadChoiceData()
                                End If
                            End If
                        End With

                    Case Else
                        ' Template 4 rows expand: the tapped row gets ShowDetails with True, the
                        ' row the list reports as selected gets False, and the tapped row is then
                        ' selected. Other templates call ShowDetails with False and are
                        ' deselected.
                        If e.DataRow.CurrentTemplateIndex = 4 Then
                            ShowDetails(ladvChoice, e.DataRow(5), e.RowIndex, True)

                            Try
                                ' Errors from updating the previously selected row are ignored so
                                ' the tapped row is still selected.
                                ShowDetails(ladvChoice, ladvChoice.SelectedRow(5), ladvChoice.DataRows.IndexOf(ladvChoice.SelectedRow), False)
                            Catch ex As Exception

                            End Try
                            e.DataRow.Selected = True
                        Else
                            ShowDetails(ladvChoice, e.DataRow(6), e.RowIndex, False)
                            e.DataRow.Selected = False
                        End If
                        ladvChoice.EnsureVisible(e.RowIndex)

                End Select

            Case Sections.Markets
                Select Case e.CellIndex
                    ' Market rows follow the category layout: the key is in column 5 for template
                    ' 4 and column 6 otherwise.
                    Case 2
                        ' Set default Market
                        If e.CellData = 25 Then
                            Dim wkTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                            Dim wkCmd As SqlCeCommand

                            Try
                                ' The default flag moves to the tapped market in two updates
                                ' inside one transaction, and the list is then reloaded and
                                ' scrolled back to the row.
                                Dim wkSQL As String = "UPDATE tblMarkets SET fldDefault = 0, fldSynced = 0 WHERE fldDefault = 1"

                                wkCmd = New SqlCeCommand(wkSQL, intConDatabase, wkTrans)
                                wkCmd.ExecuteNonQuery()

                                wkSQL = "UPDATE tblMarkets SET fldDefault = 1, fldSynced = 0 "
                                wkSQL &= "WHERE fldMarketGuid = '"

                                If e.DataRow.CurrentTemplateIndex = 4 Then
                                    wkSQL &= e.DataRow(5).ToString & "'"
                                Else
                                    wkSQL &= e.DataRow(6).ToString & "'"
                                End If

                                wkCmd.CommandText = wkSQL
                                wkCmd.ExecuteNonQuery()

                                wkTrans.Commit()
                                wkTrans.Dispose()
                                wkCmd.Dispose()
                            Catch ex As Exception
                                wkTrans.Rollback()
                                wkTrans.Dispose()
                                wkCmd.Dispose()
                            End Try

                            LoadChoiceData()
                            ladvChoice.EnsureVisible(e.RowIndex)

                        End If
                    Case 3
                        Cursor.Current = Cursors.WaitCursor
                        Dim wkFrmMarkets As frm_Markets

                        If e.DataRow.CurrentTemplateIndex = 4 Then
                            ' The market editor gets the key from the same template-dependent
                            ' column.
                            wkFrmMarkets = New frm_Markets(True, e.DataRow(5))
                        Else
                            wkFrmMarkets = New frm_Markets(True, e.DataRow(6))
                        End If

                        If wkFrmMarkets.ShowDialog = DialogResult.OK Then
                            LoadChoiceData()
                        End If
                    Case 4
                        With int_pW_LanguageText
                            ' A row whose column 2 equals 15 cannot be deleted and only produces
                            ' the information message.
                            If e.DataRow(2) = 15 Then
                                MessageBox.Show(.getMessage("msgInf_StdNotDeletable"), _
                                                .getMessage("msgCapt_Info"), _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information, _
                                                MessageBoxDefaultButton.Button1)
                            Else
                                If MessageBox.Show(.getMessage("msgQ_DeleteMarket"), _
                                                   .getMessage("msgCapt_Delete"), _
                                                   MessageBoxButtons.YesNo, _
                                                   MessageBoxIcon.Warning, _
                                                   MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                    Dim wkTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                                    Dim wkCommand As SqlCeCommand

                                    Try
                                        ' switch to default market first
                                        Dim wkSQL As String = "SELECT fldMarketName FROM tblMarkets WHERE fldDefault = 1"

                                        wkCommand = New SqlCeCommand(wkSQL, intConDatabase, wkTrans)
                                        ' The default market's name becomes the replacement for
                                        ' every reference to the deleted market.
                                        Dim wkDefaultMarket As String = wkCommand.ExecuteScalar.ToString

                                        ' List entries reference markets by the name in column 1
                                        ' and are moved to the default market name.
                                        wkSQL = "UPDATE tblListContent SET fldMarket = '" & wkDefaultMarket.Replace("'", "''")
                                        wkSQL &= "', fldTimeStamp = GetDate()"
                                        wkSQL &= ", fldSynced = 0 WHERE fldMarket = '" & e.DataRow(1).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' Ordering rows tied to the deleted market are removed
                                        ' rather than moved.
                                        wkSQL = "DELETE FROM tblCatOrder WHERE fldMarket = '" & e.DataRow(1).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' An article whose preferred market is being deleted gets
                                        ' the default market as preferred, with its preferred
                                        ' price reset to 0.00.
                                        wkSQL = "UPDATE tblArticle SET fldPrefMarket = '" & wkDefaultMarket.Replace("'", "''")
                                        wkSQL &= "', fldPrefMarketPrice = 0.00, fldTimeStamp = GetDate()"
                                        wkSQL &= ", fldSynced = 0 WHERE fldPrefMarket = '" & e.DataRow(1).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' This must follow the previous update. Articles whose
                                        ' best market is the deleted one copy their preferred
                                        ' market and price, which no longer point to the deleted
                                        ' market. For example, with preferred A and best B,
                                        ' deleting B gives best A at A's preferred price. With
                                        ' preferred B and best B, deleting B gives Default at
                                        ' 0.00.
                                        wkSQL = "UPDATE tblArticle SET fldBestMarket = fldPrefMarket"
                                        wkSQL &= ", fldBestMarketPrice = fldPrefMarketPrice, fldTimeStamp = GetDate()"
                                        wkSQL &= ", fldSynced = 0 WHERE fldBestMarket = '" & e.DataRow(1).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' Any article whose best market still names the deleted
                                        ' market after the copy gets the default market with price
                                        ' 0.00.
                                        wkSQL = "UPDATE tblArticle SET fldBestMarket = '" & wkDefaultMarket.Replace("'", "''")
                                        wkSQL &= "', fldBestMarketPrice = 0.00, fldTimeStamp = GetDate()"
                                        wkSQL &= ", fldSynced = 0 WHERE fldBestMarket = '" & e.DataRow(1).ToString.Replace("'", "''") & "'"
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' Delete record itself
                                        wkSQL = "DELETE FROM tblMarkets WHERE fldMarketGuid = '"
                                        ' Only after all references are moved is the market row
                                        ' removed by its key.
                                        If e.DataRow.CurrentTemplateIndex = 4 Then
                                            wkSQL &= e.DataRow(5).ToString & "'"
                                        Else
                                            wkSQL &= e.DataRow(6).ToString & "'"
                                        End If
                                        wkCommand.CommandText = wkSQL
                                        wkCommand.ExecuteNonQuery()

                                        ' With swDesktop set, both the ordering rows, keyed by
                                        ' market name, and the market row, keyed by its key, are
                                        ' recorded in tblDeleted.
                                        If swDesktop Then
                                            wkSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                            wkSQL &= "'tblCatOrder', 'fldMarket', '''"
                                            wkSQL &= e.DataRow(1).ToString.Replace("'", "''") & "''')"
                                            wkCommand.CommandText = wkSQL
                                            wkCommand.ExecuteNonQuery()

                                            wkSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                            wkSQL &= "'tblMarkets', 'fldMarketGuid', '''"
                                            If e.DataRow.CurrentTemplateIndex = 4 Then
                                                wkSQL &= e.DataRow(5).ToString & "''')"
                                            Else
                                                wkSQL &= e.DataRow(6).ToString & "''')"
                                            End If
                                            wkCommand.CommandText = wkSQL
                                            wkCommand.ExecuteNonQuery()
                                        End If

                                        ' Commit covers every update and deletion above; on
                                        ' SqlCeException the catch rolls all of them back.
                                        wkTrans.Commit()
                                        wkTrans.Dispose()
                                        wkCommand.Dispose()
                                    Catch ex As SqlCeException
                                        wkTrans.Rollback()
                                        wkTrans.Dispose()
                                        wkCommand.Dispose()
                                    End Try

                                    ' The list reloads after either outcome.
                                    LoadChoiceData()
                                End If
                            End If
                        End With
                    Case Else
                        ' Row expansion mirrors the category section. Template 4 rows show
                        ' details, collapse the row the list reports as selected, and become
                        ' selected; other templates call ShowDetails with False and are
                        ' deselected.
                        If e.DataRow.CurrentTemplateIndex = 4 Then
                            ShowDetails(ladvChoice, e.DataRow(5), e.RowIndex, True)

                            Try
                                ShowDetails(ladvChoice, ladvChoice.SelectedRow(5), ladvChoice.DataRows.IndexOf(ladvChoice.SelectedRow), False)
                            Catch ex As Exception

                            End Try
                            e.DataRow.Selected = True
                        Else
                            ShowDetails(ladvChoice, e.DataRow(6), e.RowIndex, False)
                            e.DataRow.Selected = False
                        End If
                        ' The tapped row is scrolled into view after its details change.
                        ladvChoice.EnsureVisible(e.RowIndex)

                End Select

        End Select

    End Sub

#End Region


End Class
