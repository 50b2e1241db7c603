' Shows totals from tblStatistics in a Resco AdvancedList, grouped by year, by month or by
' category, and in admin mode lets the user delete whole groups. The StatsType given to New picks
' the mode, and every other method branches on it. Load builds the toolbar, layout, captions and
' colors, then sets swLoaded and assigns the combo index, so the resulting SelectedIndexChanged
' calls LoadData, which clears and refills the list. In admin mode CellClick deletes the tapped
' group inside a transaction and reloads. In the other modes it inserts or removes detail rows
' under the tapped row, keeping one group open at a time. Resize sets control sizes and
' cell-template bounds from the form's height-to-width ratio.
Imports System.Data.SqlServerCe
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions
Imports Resco.Controls.AdvancedList

Public Class frm_Stats

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fixed for the form's lifetime once passed to New. Admin adds the grouping combo and group
    ''' deletion. Yearly, Monthly and Category each show one grouping whose rows expand on tap.
    ''' </summary>
    Public Enum StatsType
        Admin = 0
        Yearly = 1
        Monthly = 2
        Category = 3
    End Enum

#Region "Vars"

    ''' <summary>
    ''' Read by BuildScreen, setCaptions, LoadData, CellClick and Resize to choose their branch.
    ''' </summary>
    Private statType As StatsType
    ''' <summary>
    ''' Stays False while Load builds the form, so SelectedIndexChanged ignores any change before
    ''' the form is ready.
    ''' </summary>
    Private swLoaded As Boolean = False

#End Region

#Region "New"

    ''' <summary>
    ''' Only records the mode; no query runs until Load triggers LoadData through the combo box.
    ''' </summary>
    Public Sub New(ByVal type As StatsType)

        Me.InitializeComponent()
        Me.statType = type

    End Sub

#End Region

    ''' <summary>
    ''' The order matters: the combo items must exist (setCaptions) before index 0 is assigned, and
    ''' swLoaded must be True at that moment or the list stays empty.
    ''' </summary>
    Private Sub frm_Stats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        modMain.MakeToolbar(tbarMain, modMain.tbarType.choice)
        ' Only button 0 is handled in tbarMain_ButtonClick, so the other buttons made by
        ' MakeToolbar are hidden.
        Me.tbarMain.Buttons(1).Visible = False
        Me.tbarMain.Buttons(2).Visible = False
        Me.tbarMain.Buttons(3).Visible = False
        BuildScreen()
        Me.setCaptions()
        Me.setColors()

        ' Set just before the index assignment, so a SelectedIndexChanged raised by it reaches
        ' LoadData.
        Me.swLoaded = True

        ' Index 0 is the yearly grouping for Admin. The other modes ignore the index, but the
        ' assignment still drives their first LoadData.
        Me.cbxActionType.SelectedIndex = 0

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Every way of closing, including the title-bar close, gives the caller OK; the form never
    ''' returns another result.
    ''' </summary>
    Private Sub frm_Stats_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

#Region "Form Building (Colors, Captions, Buttons, Pictures)"

    ''' <summary>
    ''' Lays out the list for the initial size; Resize later repeats the same choice with sizes that
    ''' depend on orientation.
    ''' </summary>
    Private Sub BuildScreen()

        Select Case Me.statType
            Case StatsType.Admin
                ' Admin leaves the 72-pixel strip above the list for the header and the grouping
                ' combo; the list ends at 72 + 198 = 270.
                Me.ladvStats.Location = New Point(0, 72)
                Me.ladvStats.Height = 198
            Case Else
                ' Other modes move the list up to 24 and over the admin panel, making it 48 taller
                ' so its bottom stays at 24 + 246 = 270.
                Me.ladvStats.BringToFront()
                Me.ladvStats.Location = New Point(0, 24)
                Me.ladvStats.Height = 198 + 48
        End Select

    End Sub

    ''' <summary>
    ''' Template 0 is the admin row, 1 the collapsed top row, 2 the same row when selected, and 3
    ''' the detail row added on expand.
    ''' </summary>
    Private Sub setColors()

        Me.lblHeader.BackColor = wkMenuBackColor
        Me.ladvStats.BackColor = wkBackColor

        Me.ladvStats.Templates(0).BackColor = wkTabSelColor
        Me.ladvStats.Templates(1).BackColor = wkTabBackColor
        Me.ladvStats.Templates(2).BackColor = wkTabSelColor
        Me.ladvStats.Templates(3).BackColor = wkTabSelColor

        ' These are the image cells filled by numeric items in LoadData: cell 3 of template 0 gets
        ' 14, and cell 0 of templates 1 and 2 gets 10, both as indexes into frmMain.lstimg16.
        CType(Me.ladvStats.Templates(0).CellTemplates(3), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16
        CType(Me.ladvStats.Templates(1).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16
        CType(Me.ladvStats.Templates(2).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16

    End Sub

    ''' <summary>
    ''' Runs before swLoaded is set, so adding the combo items cannot trigger a load.
    ''' </summary>
    Private Sub setCaptions()

        Select Case Me.statType
            Case StatsType.Admin
                Me.lblActionAdmin.Text = int_pW_LanguageText.getMessage("lbl_StatsAdminAction")
                Me.lblHeader.Text = int_pW_LanguageText.getMessage("lbl_StatHeaderAdmin")
            Case Else
                Me.lblHeader.Text = int_pW_LanguageText.getMessage("lbl_StatHeaderNorm")
        End Select

        ' Item order is a contract: LoadData and CellClick treat index 0 as yearly, 1 as monthly
        ' and 2 as category.
        Me.cbxActionType.Items.Add(int_pW_LanguageText.getMessage("lbl_StatsAdminYearly"))
        Me.cbxActionType.Items.Add(int_pW_LanguageText.getMessage("lbl_StatsAdminMonthly"))
        Me.cbxActionType.Items.Add(int_pW_LanguageText.getMessage("lbl_StatsAdminCategory"))

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch for the current mode and, in Admin, the current combo index.
    ''' Admin rows use template 0 with a tappable cell 3; the other modes use template 1 rows that
    ''' CellClick can expand.
    ''' </summary>
    Private Sub LoadData()

        ' Clearing first makes a reload after a delete replace the rows instead of appending
        ' duplicates.
        Me.ladvStats.DataRows.Clear()

        Select Case Me.statType
            Case StatsType.Admin

                Dim sqlStr As String
                Dim sqlComm As SqlCeCommand
                Dim sqlRead As SqlCeDataReader

                Select Case Me.cbxActionType.SelectedIndex
                    Case 0 'Yearly
                        ' One row per year, with the summed fldSumCat and the record count; a year
                        ' with no records produces no row.
                        sqlStr = "SELECT fldYear, " & _
                                        "SUM (fldSumCat) AS TotalSum, " & _
                                        "COUNT(*) AS TotalCount " & _
                                        "FROM tblStatistics " & _
                                        "GROUP BY fldYear"
                        sqlComm = New SqlCeCommand(sqlStr, intConDatabase)
                        sqlRead = sqlComm.ExecuteReader()

                        While sqlRead.Read
                            ' Template 0 with four items; CellClick reads item 0 back as the year
                            ' key when deleting.
                            Dim locRow As New Resco.Controls.Row(0, 0, 4)
                            locRow.Item(0) = sqlRead.Item("fldYear")
                            ' The sum is handed over as text to DBaseHandling.GetLocalMoney, and
                            ' its result is what the cell shows.
                            locRow.Item(1) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)
                            ' The count is joined to a localized label, so a count of 5 shows as
                            ' "5 " followed by the lbl_Entries text.
                            locRow.Item(2) = sqlRead.Item("TotalCount") & " " & int_pW_LanguageText.getMessage("lbl_Entries")
                            ' Image index 14 into lstimg16 goes to image cell 3, the cell whose
                            ' tap starts a delete.
                            locRow.Item(3) = 14

                            Me.ladvStats.DataRows.Add(locRow)
                        End While

                        ' The reader is closed before the command is disposed; each query branch
                        ' repeats this cleanup.
                        sqlRead.Close()
                        sqlRead.Dispose()
                        sqlComm.Dispose()
                    Case 1 'Monthly
                        sqlStr = "SELECT fldYear, " & _
                                        "fldMonth, " & _
                                        "SUM (fldSumCat) AS TotalSum, " & _
                                        "COUNT(*) AS TotalCount " & _
                                        "FROM tblStatistics " & _
                                        "GROUP BY fldYear, fldMonth"
                        sqlComm = New SqlCeCommand(sqlStr, intConDatabase)
                        sqlRead = sqlComm.ExecuteReader()

                        While sqlRead.Read
                            ' Six items: besides the four shown, items 4 and 5 keep the raw year
                            ' and month, which the delete handler needs because item 0 holds only
                            ' display text.
                            Dim locRow As New Resco.Controls.Row(0, 0, 6)
                            ' GetMonthName uses the current culture and accepts only 1 to 13, so
                            ' an fldMonth of 3 gives "March" under an English culture, followed by
                            ' a space and the year.
                            locRow.Item(0) = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(CType(sqlRead.Item("fldMonth"), Int32)) & " " & sqlRead.Item("fldYear")
                            locRow.Item(1) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)
                            locRow.Item(2) = sqlRead.Item("TotalCount") & " " & int_pW_LanguageText.getMessage("lbl_Entries")
                            locRow.Item(3) = 14
                            ' Raw key values used by the monthly delete in CellClick.
                            locRow.Item(4) = sqlRead.Item("fldYear")
                            locRow.Item(5) = sqlRead.Item("fldMonth")

                            Me.ladvStats.DataRows.Add(locRow)
                        End While

                        sqlRead.Close()
                        sqlRead.Dispose()
                        sqlComm.Dispose()
                    Case 2 'Category
                        ' Grouped by category name; the delete handler later matches fldCat
                        ' against item 0.
                        sqlStr = "SELECT fldCat, " & _
                                        "SUM (fldSumCat) AS TotalSum, " & _
                                        "COUNT(*) AS TotalCount " & _
                                        "FROM tblStatistics " & _
                                        "GROUP BY fldCat"
                        sqlComm = New SqlCeCommand(sqlStr, intConDatabase)
                        sqlRead = sqlComm.ExecuteReader()

                        While sqlRead.Read
                            Dim locRow As New Resco.Controls.Row(0, 0, 4)
                            locRow.Item(0) = sqlRead.Item("fldCat")
                            locRow.Item(1) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)
                            locRow.Item(2) = sqlRead.Item("TotalCount") & " " & int_pW_LanguageText.getMessage("lbl_Entries")
                            locRow.Item(3) = 14

                            Me.ladvStats.DataRows.Add(locRow)
                        End While

                        sqlRead.Close()
                        sqlRead.Dispose()
                        sqlComm.Dispose()
                End Select
            Case StatsType.Category
                Dim sqlStr As String
                Dim sqlComm As SqlCeCommand
                Dim sqlRead As SqlCeDataReader

                ' The read-only category view shows only the sum, with no record count.
                sqlStr = "SELECT fldCat, " & _
                                "SUM (fldSumCat) AS TotalSum " & _
                                "FROM tblStatistics " & _
                                "GROUP BY fldCat"
                sqlComm = New SqlCeCommand(sqlStr, intConDatabase)
                sqlRead = sqlComm.ExecuteReader()

                While sqlRead.Read
                    ' Template index 1 marks a top-level row; the collapse loops in CellClick stop
                    ' at the next row with this index, and detail rows use 3.
                    Dim locRow As New Resco.Controls.Row(1, 2, 3)
                    ' Image index 10 into lstimg16 for image cell 0 of templates 1 and 2.
                    locRow.Item(0) = 10
                    locRow.Item(1) = sqlRead.Item("fldCat")
                    locRow.Item(2) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)

                    Me.ladvStats.DataRows.Add(locRow)
                End While

                sqlRead.Close()
                sqlRead.Dispose()
                sqlComm.Dispose()
            Case StatsType.Monthly
                Dim sqlStr As String
                Dim sqlComm As SqlCeCommand
                Dim sqlRead As SqlCeDataReader

                sqlStr = "SELECT fldYear, " & _
                                "fldMonth, " & _
                                "SUM (fldSumCat) AS TotalSum " & _
                                "FROM tblStatistics " & _
                                "GROUP BY fldYear, fldMonth"
                sqlComm = New SqlCeCommand(sqlStr, intConDatabase)
                sqlRead = sqlComm.ExecuteReader()

                While sqlRead.Read
                    ' Five items: items 3 and 4 keep the raw year and month for the expand query
                    ' in CellClick.
                    Dim locRow As New Resco.Controls.Row(1, 2, 5)
                    locRow.Item(0) = 10
                    locRow.Item(1) = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(CType(sqlRead.Item("fldMonth"), Int32)) & " " & sqlRead.Item("fldYear")
                    locRow.Item(2) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)
                    locRow.Item(3) = sqlRead.Item("fldYear")
                    locRow.Item(4) = sqlRead.Item("fldMonth")

                    Me.ladvStats.DataRows.Add(locRow)
                End While

                sqlRead.Close()
                sqlRead.Dispose()
                sqlComm.Dispose()
            Case StatsType.Yearly
                Dim sqlStr As String
                Dim sqlComm As SqlCeCommand
                Dim sqlRead As SqlCeDataReader

                sqlStr = "SELECT fldYear, " & _
                                "SUM (fldSumCat) AS TotalSum " & _
                                "FROM tblStatistics " & _
                                "GROUP BY fldYear"
                sqlComm = New SqlCeCommand(sqlStr, intConDatabase)
                sqlRead = sqlComm.ExecuteReader()

                While sqlRead.Read
                    ' Item 1 is the year, which CellClick passes back as @Year when the row is
                    ' expanded.
                    Dim locRow As New Resco.Controls.Row(1, 2, 3)
                    locRow.Item(0) = 10
                    locRow.Item(1) = sqlRead.Item("fldYear")
                    locRow.Item(2) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)

                    Me.ladvStats.DataRows.Add(locRow)
                End While

                sqlRead.Close()
                sqlRead.Dispose()
                sqlComm.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' After load, each change of grouping reloads the list; the other modes never change the index
    ''' again.
    ''' </summary>
    Private Sub cbxActionType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxActionType.SelectedIndexChanged

        If Me.swLoaded = True Then
            Me.LoadData()
        End If

    End Sub

#End Region

#Region "MenuToolbar"

    ''' <summary>
    ''' The list position of the tapped button picks the action.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick

        Select Case Me.tbarMain.Buttons.IndexOf(e.Button)
            Case 0 'Back
                ' On a modal form, setting DialogResult closes it with OK.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1
            Case 2
        End Select

    End Sub

#End Region

#Region "List"

    ''' <summary>
    ''' Admin: a tap on cell 3 deletes every record of the tapped group after confirmation. Other
    ''' modes: a tap on a top-level row toggles its detail rows, and taps on detail rows are
    ''' ignored.
    ''' </summary>
    Private Sub ladvStats_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvStats.CellClick

        Select Case Me.statType
            Case StatsType.Admin
                ' Only image cell 3 starts a delete; taps elsewhere on an admin row do nothing.
                If e.CellIndex = 3 Then
                    ' Yes is the default button, so confirming needs a single tap.
                    If MessageBox.Show(int_pW_LanguageText.getMessage("msgQ_DeleteStats"), int_pW_LanguageText.getMessage("msgCapt_Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Select Case Me.cbxActionType.SelectedIndex
                            Case 0
                                ' The delete and the tblDeleted insert share one transaction, so
                                ' either both are kept or neither.
                                Dim sTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                                Dim sqlStr As String
                                Dim sqlComm As SqlCeCommand = Nothing

                                Try
                                    sqlStr = "DELETE FROM tblStatistics WHERE fldYear = @Year"
                                    sqlComm = New SqlCeCommand(sqlStr, intConDatabase, sTrans)
                                    ' For yearly rows item 0 is the raw fldYear value, so it works
                                    ' directly as the key.
                                    sqlComm.Parameters.Add(New SqlCeParameter("@Year", e.DataRow.Item(0)))

                                    sqlComm.ExecuteNonQuery()

                                    ' Only when swDesktop is True is the deleted key written to
                                    ' tblDeleted, as table name, field name and key value.
                                    If swDesktop = True Then
                                        sqlStr = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                        sqlStr = sqlStr & "'tblStatistics', 'fldYear', @KeyValue)"

                                        ' The same command and transaction are reused; parameters
                                        ' are cleared so @Year does not remain next to @KeyValue.
                                        sqlComm.CommandText = sqlStr
                                        sqlComm.Parameters.Clear()
                                        sqlComm.Parameters.Add(New SqlCeParameter("@KeyValue", e.DataRow.Item(0).ToString))
                                        sqlComm.ExecuteNonQuery()
                                    End If

                                    sTrans.Commit()
                                    sTrans.Dispose()

                                    sqlComm.Dispose()
                                Catch ex As Exception
                                    sTrans.Rollback()
                                    sTrans.Dispose()

                                    sqlComm.Dispose()
                                End Try
                            Case 1
                                Dim sTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                                Dim sqlStr As String
                                Dim sqlComm As SqlCeCommand = Nothing

                                Try
                                    ' Uses the raw year and month from items 4 and 5 rather than
                                    ' the display text in item 0.
                                    sqlStr = "DELETE FROM tblStatistics WHERE fldYear = @Year AND fldMonth = @Month"
                                    sqlComm = New SqlCeCommand(sqlStr, intConDatabase, sTrans)
                                    sqlComm.Parameters.Add(New SqlCeParameter("@Year", e.DataRow.Item(4)))
                                    sqlComm.Parameters.Add(New SqlCeParameter("@Month", e.DataRow.Item(5)))

                                    sqlComm.ExecuteNonQuery()

                                    If swDesktop = True Then
                                        sqlStr = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                        sqlStr = sqlStr & "'tblStatistics', 'fldYear|fldMonth', @KeyValue)"

                                        sqlComm.CommandText = sqlStr
                                        sqlComm.Parameters.Clear()
                                        ' The two key parts are joined with a pipe, matching the
                                        ' field name 'fldYear|fldMonth'; year Y and month 3 give
                                        ' "Y|3".
                                        sqlComm.Parameters.Add(New SqlCeParameter("@KeyValue", e.DataRow.Item(4) & "|" & e.DataRow.Item(5)))
                                        sqlComm.ExecuteNonQuery()
                                    End If

                                    sTrans.Commit()
                                    sTrans.Dispose()

                                    sqlComm.Dispose()
                                Catch ex As Exception
                                    sTrans.Rollback()
                                    sTrans.Dispose()

                                    sqlComm.Dispose()
                                End Try
                            Case 2
                                Dim sTrans As SqlCeTransaction = intConDatabase.BeginTransaction
                                Dim sqlStr As String
                                Dim sqlComm As SqlCeCommand = Nothing

                                Try
                                    sqlStr = "DELETE FROM tblStatistics WHERE fldCat = @Cat"
                                    sqlComm = New SqlCeCommand(sqlStr, intConDatabase, sTrans)
                                    ' Item 0 holds the category name as read from fldCat.
                                    sqlComm.Parameters.Add(New SqlCeParameter("@Cat", e.DataRow.Item(0).ToString))

                                    sqlComm.ExecuteNonQuery()

                                    If swDesktop = True Then
                                        sqlStr = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                        sqlStr = sqlStr & "'tblStatistics', 'fldCat', @KeyValue)"

                                        sqlComm.CommandText = sqlStr
                                        sqlComm.Parameters.Clear()
                                        ' Unlike the year and month keys, the category key is
                                        ' stored wrapped in single quotes.
                                        sqlComm.Parameters.Add(New SqlCeParameter("@KeyValue", "'" & e.DataRow.Item(0).ToString & "'"))
                                        sqlComm.ExecuteNonQuery()
                                    End If

                                    sTrans.Commit()
                                    sTrans.Dispose()

                                    sqlComm.Dispose()
                                Catch ex As Exception
                                    sTrans.Rollback()
                                    sTrans.Dispose()

                                    sqlComm.Dispose()
                                End Try
                        End Select

                        ' Reloads with the same grouping so the deleted group disappears, whether
                        ' or not the delete succeeded.
                        Me.LoadData()
                    End If
                End If
            Case StatsType.Yearly
                ' Detail rows use template 3 and do nothing on tap.
                If e.DataRow.CurrentTemplateIndex <> 3 Then
                    ' A selected top-level row is open, so the tap collapses it.
                    If e.DataRow.Selected = True Then
                        Try
                            ' Removes rows below the tapped one until the next template-1 row. For
                            ' the last group, indexing past the end raises an exception, and the
                            ' empty Catch ends the loop.
                            While Me.ladvStats.DataRows(e.RowIndex + 1).TemplateIndex <> 1
                                Me.ladvStats.DataRows.Remove(Me.ladvStats.DataRows(e.RowIndex + 1))
                            End While
                        Catch ex As Exception
                        End Try

                        Me.ladvStats.DataRows(e.RowIndex).Selected = False
                    Else
                        ' Expands the year into one row per month, each showing that month's sum.
                        Dim sqlStr As String = "SELECT fldMonth, SUM(fldSumCat) AS TotalSum FROM tblStatistics WHERE fldYear = @Year GROUP BY fldMonth"
                        Dim sqlCmd As New SqlCeCommand(sqlStr, intConDatabase)
                        sqlCmd.Parameters.Add(New SqlCeParameter("@Year", e.DataRow.Item(1)))
                        Dim sqlRead As SqlCeDataReader = sqlCmd.ExecuteReader

                        While sqlRead.Read
                            Dim locRow As New Resco.Controls.Row(3, 3, 2)
                            locRow.Item(0) = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(CType(sqlRead.Item("fldMonth"), Int32))
                            locRow.Item(1) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)

                            ' Each insert goes directly under the parent and pushes earlier ones
                            ' down, so details appear in reverse reader order: months read as 1,
                            ' 2, 3 show as 3, 2, 1.
                            Me.ladvStats.DataRows.Insert(e.RowIndex + 1, locRow)
                        End While

                        sqlRead.Close()
                        sqlRead.Dispose()
                        sqlCmd.Dispose()

                        ' If another row is still selected, its detail rows are removed in the
                        ' same way, so only one group stays open.
                        If Me.ladvStats.DataRows.SelectedCount <> 0 Then
                            Try
                                While Me.ladvStats.DataRows(Me.ladvStats.DataRows.IndexOf(Me.ladvStats.SelectedRow) + 1).TemplateIndex <> 1
                                    Me.ladvStats.DataRows.Remove(Me.ladvStats.DataRows(Me.ladvStats.DataRows.IndexOf(Me.ladvStats.SelectedRow) + 1))
                                End While

                                Me.ladvStats.DataRows(e.RowIndex).Selected = False
                            Catch ex As Exception
                            End Try
                        End If

                        ' Marks the row as open, so the next tap on it takes the collapse branch.
                        e.DataRow.Selected = True
                    End If
                End If
            Case StatsType.Category
                If e.DataRow.CurrentTemplateIndex <> 3 Then
                    If e.DataRow.Selected = True Then
                        Try
                            While Me.ladvStats.DataRows(e.RowIndex + 1).TemplateIndex <> 1
                                Me.ladvStats.DataRows.Remove(Me.ladvStats.DataRows(e.RowIndex + 1))
                            End While
                        Catch ex As Exception
                        End Try

                        Me.ladvStats.DataRows(e.RowIndex).Selected = False
                    Else
                        ' Not grouped: each record under the category becomes its own detail row,
                        ' labelled with its month name and year.
                        Dim sqlStr As String = "SELECT fldMonth, fldYear, fldSumCat AS TotalSum FROM tblStatistics WHERE fldCat = @Cat"
                        Dim sqlCmd As New SqlCeCommand(sqlStr, intConDatabase)
                        sqlCmd.Parameters.Add(New SqlCeParameter("@Cat", e.DataRow.Item(1).ToString))
                        Dim sqlRead As SqlCeDataReader

                        ' A query error is shown to the user and the row is left unexpanded.
                        Try
                            sqlRead = sqlCmd.ExecuteReader
                        Catch ex As SqlCeException
                            MessageBox.Show(ex.Message)
                            sqlCmd.Dispose()
                            Exit Sub
                        End Try

                        While sqlRead.Read
                            Dim locRow As New Resco.Controls.Row(3, 3, 2)
                            locRow.Item(0) = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(CType(sqlRead.Item("fldMonth"), Int32)) & " " & sqlRead.Item("fldYear")
                            locRow.Item(1) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)

                            Me.ladvStats.DataRows.Insert(e.RowIndex + 1, locRow)
                        End While

                        sqlRead.Close()
                        sqlRead.Dispose()
                        sqlCmd.Dispose()

                        If Me.ladvStats.DataRows.SelectedCount <> 0 Then
                            Try
                                While Me.ladvStats.DataRows(Me.ladvStats.DataRows.IndexOf(Me.ladvStats.SelectedRow) + 1).TemplateIndex <> 1
                                    Me.ladvStats.DataRows.Remove(Me.ladvStats.DataRows(Me.ladvStats.DataRows.IndexOf(Me.ladvStats.SelectedRow) + 1))
                                End While

                                Me.ladvStats.DataRows(e.RowIndex).Selected = False
                            Catch ex As Exception
                            End Try
                        End If

                        e.DataRow.Selected = True
                    End If
                End If
            Case StatsType.Monthly
                If e.DataRow.CurrentTemplateIndex <> 3 Then
                    If e.DataRow.Selected = True Then
                        Try
                            While Me.ladvStats.DataRows(e.RowIndex + 1).TemplateIndex <> 1
                                Me.ladvStats.DataRows.Remove(Me.ladvStats.DataRows(e.RowIndex + 1))
                            End While
                        Catch ex As Exception
                        End Try

                        Me.ladvStats.DataRows(e.RowIndex).Selected = False
                    Else
                        ' Breaks one month of one year down by category, each with its summed
                        ' amount.
                        Dim sqlStr As String = "SELECT fldCat, SUM(fldSumCat) AS TotalSum FROM tblStatistics WHERE fldMonth = @Month AND fldYear = @Year GROUP BY fldCat"
                        Dim sqlCmd As New SqlCeCommand(sqlStr, intConDatabase)
                        ' Item 4 is the raw month and item 3 the raw year, as stored by LoadData.
                        sqlCmd.Parameters.Add(New SqlCeParameter("@Month", e.DataRow.Item(4)))
                        sqlCmd.Parameters.Add(New SqlCeParameter("@Year", e.DataRow.Item(3)))
                        Dim sqlRead As SqlCeDataReader = sqlCmd.ExecuteReader

                        While sqlRead.Read
                            Dim locRow As New Resco.Controls.Row(3, 3, 2)
                            locRow.Item(0) = sqlRead.Item("fldCat").ToString
                            locRow.Item(1) = DBaseHandling.GetLocalMoney(sqlRead.Item("TotalSum").ToString, True, True, True)

                            Me.ladvStats.DataRows.Insert(e.RowIndex + 1, locRow)
                        End While

                        sqlRead.Close()
                        sqlRead.Dispose()
                        sqlCmd.Dispose()

                        If Me.ladvStats.DataRows.SelectedCount <> 0 Then
                            Try
                                While Me.ladvStats.DataRows(Me.ladvStats.DataRows.IndexOf(Me.ladvStats.SelectedRow) + 1).TemplateIndex <> 1
                                    Me.ladvStats.DataRows.Remove(Me.ladvStats.DataRows(Me.ladvStats.DataRows.IndexOf(Me.ladvStats.SelectedRow) + 1))
                                End While

                                Me.ladvStats.DataRows(e.RowIndex).Selected = False
                            Catch ex As Exception
                            End Try
                        End If

                        e.DataRow.Selected = True
                    End If
                End If
        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Chooses one of three layouts from the height-to-width ratio: two at 240 wide and one at 320
    ''' wide. Each sets control widths, list position and size, and every cell-template bound.
    ''' </summary>
    Private Sub frm_Stats_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Try
            With Me
                ' Strictly between 0.75 and 1, e.g. 240 wide by 200 high (0.83): narrow layout
                ' with a short list. A 320 by 240 form gives exactly 0.75, fails the strict test
                ' and uses the last, 320-wide branch.
                If (.Height / .Width) > 3 / 4 And (.Height / .Width) < 1 Then
                    Me.lblHeader.Width = 240
                    Me.pnlAdminMenu.Width = 240
                    Me.lblActionAdmin.Width = 228
                    Me.cbxActionType.Width = 228

                    Select Case Me.statType
                        Case StatsType.Admin
                            Me.ladvStats.Location = New Point(0, 72)
                            ' Admin bottom edge is 72 + 116 = 188; the other modes start 48 higher
                            ' and are 48 taller, ending at the same 188.
                            Me.ladvStats.Size = New Size(240, 116)
                        Case Else
                            Me.ladvStats.BringToFront()
                            Me.ladvStats.Location = New Point(0, 24)
                            Me.ladvStats.Size = New Size(240, 116 + 48)
                    End Select

                    Me.ladvStats.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 1, 100, 16)
                    Me.ladvStats.Templates(0).CellTemplates(1).Bounds = New Rectangle(100, 1, 80, 16)
                    ' Cell 2 overlaps cell 1, which spans 100 to 180, by starting at 151.
                    Me.ladvStats.Templates(0).CellTemplates(2).Bounds = New Rectangle(151, 1, -1, 16)
                    Me.ladvStats.Templates(0).CellTemplates(3).Bounds = New Rectangle(211, 1, 16, 16)

                    ' Templates 1 and 2 share one layout: a 16-pixel image, then the label and
                    ' amount ending at x 227.
                    Me.ladvStats.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 16, 18)
                    Me.ladvStats.Templates(1).CellTemplates(1).Bounds = New Rectangle(16, 0, 110, 18)
                    Me.ladvStats.Templates(1).CellTemplates(2).Bounds = New Rectangle(126, 0, 101, 18)

                    Me.ladvStats.Templates(2).CellTemplates(0).Bounds = New Rectangle(0, 0, 16, 18)
                    Me.ladvStats.Templates(2).CellTemplates(1).Bounds = New Rectangle(16, 0, 110, 18)
                    Me.ladvStats.Templates(2).CellTemplates(2).Bounds = New Rectangle(126, 0, 101, 18)

                    ' Detail rows have no image and start at 16, lining up under the label and
                    ' amount of the parent row.
                    Me.ladvStats.Templates(3).CellTemplates(0).Bounds = New Rectangle(16, 0, 110, 16)
                    Me.ladvStats.Templates(3).CellTemplates(1).Bounds = New Rectangle(126, 0, 101, 16)
                ElseIf (.Height / .Width) >= 1 Then
                    Me.lblHeader.Width = 240
                    Me.pnlAdminMenu.Width = 240
                    Me.lblActionAdmin.Width = 228
                    Me.cbxActionType.Width = 228

                    Select Case Me.statType
                        Case StatsType.Admin
                            Me.ladvStats.Location = New Point(0, 72)
                            Me.ladvStats.Size = New Size(240, 196)
                        Case Else
                            Me.ladvStats.BringToFront()
                            Me.ladvStats.Location = New Point(0, 24)
                            Me.ladvStats.Size = New Size(240, 196 + 48)
                    End Select

                    Me.ladvStats.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 1, 100, 16)
                    Me.ladvStats.Templates(0).CellTemplates(1).Bounds = New Rectangle(100, 1, 80, 16)
                    Me.ladvStats.Templates(0).CellTemplates(2).Bounds = New Rectangle(151, 1, -1, 16)
                    Me.ladvStats.Templates(0).CellTemplates(3).Bounds = New Rectangle(211, 1, 16, 16)

                    Me.ladvStats.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 16, 18)
                    Me.ladvStats.Templates(1).CellTemplates(1).Bounds = New Rectangle(16, 0, 110, 18)
                    Me.ladvStats.Templates(1).CellTemplates(2).Bounds = New Rectangle(126, 0, 101, 18)

                    Me.ladvStats.Templates(2).CellTemplates(0).Bounds = New Rectangle(0, 0, 16, 18)
                    Me.ladvStats.Templates(2).CellTemplates(1).Bounds = New Rectangle(16, 0, 110, 18)
                    Me.ladvStats.Templates(2).CellTemplates(2).Bounds = New Rectangle(126, 0, 101, 18)

                    Me.ladvStats.Templates(3).CellTemplates(0).Bounds = New Rectangle(16, 0, 110, 16)
                    Me.ladvStats.Templates(3).CellTemplates(1).Bounds = New Rectangle(126, 0, 101, 16)
                Else
                    Me.lblHeader.Width = 320
                    Me.pnlAdminMenu.Width = 320
                    Me.lblActionAdmin.Width = 308
                    Me.cbxActionType.Width = 308

                    Select Case Me.statType
                        Case StatsType.Admin
                            Me.ladvStats.Location = New Point(0, 72)
                            Me.ladvStats.Size = New Size(320, 116)
                        Case Else
                            Me.ladvStats.BringToFront()
                            Me.ladvStats.Location = New Point(0, 24)
                            Me.ladvStats.Size = New Size(320, 116 + 48)
                    End Select

                    Me.ladvStats.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 1, 140, 16)
                    Me.ladvStats.Templates(0).CellTemplates(1).Bounds = New Rectangle(140, 1, 120, 16)
                    Me.ladvStats.Templates(0).CellTemplates(2).Bounds = New Rectangle(231, 1, -1, 16)
                    Me.ladvStats.Templates(0).CellTemplates(3).Bounds = New Rectangle(291, 1, 16, 16)

                    Me.ladvStats.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 16, 18)
                    Me.ladvStats.Templates(1).CellTemplates(1).Bounds = New Rectangle(16, 0, 150, 18)
                    Me.ladvStats.Templates(1).CellTemplates(2).Bounds = New Rectangle(166, 0, 141, 18)

                    Me.ladvStats.Templates(2).CellTemplates(0).Bounds = New Rectangle(0, 0, 16, 18)
                    Me.ladvStats.Templates(2).CellTemplates(1).Bounds = New Rectangle(16, 0, 150, 18)
                    Me.ladvStats.Templates(2).CellTemplates(2).Bounds = New Rectangle(166, 0, 141, 18)

                    Me.ladvStats.Templates(3).CellTemplates(0).Bounds = New Rectangle(16, 0, 150, 16)
                    Me.ladvStats.Templates(3).CellTemplates(1).Bounds = New Rectangle(166, 0, 141, 16)
                End If
            End With
        Catch ex As Exception
        End Try

    End Sub

End Class
