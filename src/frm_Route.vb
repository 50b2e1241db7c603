''' <summary>
''' Lets the user build an ordered list of categories for the market key given to the constructor.
''' On load, LoadData fills two Resco lists from SQL Server CE: ladvCategory gets the categories not
''' yet ordered for that market, and ladvCatSort gets the market's saved order. Click and button
''' handlers move rows between the lists and reorder ladvCatSort. Icon index 19 marks a left-list
''' row and 17 a right-list row. Closing with anything but Cancel runs SaveData, which rewrites the
''' market's tblCatOrder rows in one transaction; a failed save keeps the form open. A toolbar help
''' panel blocks OK/Cancel while shown, and Closing hides it instead of closing.
''' </summary>
Public Class frm_Route

    Private strUID As String
    Private dset As DataSet
    ''' <summary>
    ''' Command object shared by LoadData and SaveData and reassigned for most statements.
    ''' </summary>
    Private rs As SqlServerCe.SqlCeCommand

    Public Sub New(ByVal UID As String)
        InitializeComponent()
        strUID = UID
    End Sub

    ''' <summary>
    ''' Returns the constructor's key unchanged, since nothing in the form assigns strUID
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property NewUID() As String
        Get
            Return strUID
        End Get
    End Property

    ''' <summary>
    ''' Data loads after SetColors, so the image cells already have their ImageList when rows
    ''' carrying icon indices are added.
    ''' </summary>
    Private Sub frm_Route_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MakeToolbar(tbarMain, tbarType.dialog)

        SetCaptions()
        SetColors()
        LoadData()

        ' Loading is finished, so the cursor goes back to normal.
        Windows.Forms.Cursor.Current = Cursors.Default

        ' Hides the soft input panel so it does not cover the lists.
        If SIP.Enabled Then
            SIP.Enabled = False
        End If

    End Sub


    Private Sub LoadData()

        Dim rdr As SqlServerCe.SqlCeDataReader
        Dim rw As Resco.Controls.Row
        Dim strSQL As String

        ' The subquery removes categories already ordered for this market, so a category ordered
        ' there does not also show as available.
        strSQL = "SELECT * FROM tblCategory WHERE fldCategoryName NOT IN (SELECT fldCat " & _
                 "FROM tblCatOrder WHERE fldMarket = @market) ORDER by fldCategoryName ASC"
        rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
        rs.Parameters.Add(New SqlServerCe.SqlCeParameter("@market", strUID))
        rdr = rs.ExecuteReader()
        Do While rdr.Read()
            rw = New Resco.Controls.Row(0, 1, 2)
            ' Column 0 holds the name and column 1 the icon index that image cell 1 draws from
            ' lstimg16.
            rw(0) = rdr("fldCategoryName") : rw(1) = 19
            ladvCategory.DataRows.Add(rw)
        Loop
        ' Each reader is disposed before the next query.
        rdr.Dispose()

        ' Ordering by fldCatOrder restores the positions SaveData stored as 0-based list indices.
        strSQL = "SELECT * FROM tblCatOrder WHERE fldMarket = @market ORDER BY fldCatOrder"
        rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
        rs.Parameters.Add(New SqlServerCe.SqlCeParameter("@market", strUID))
        rdr = rs.ExecuteReader()
        Do While rdr.Read()
            rw = New Resco.Controls.Row(0, 1, 2)
            ' This list uses the reverse layout: the icon goes in column 0 and the name in column
            ' 1.
            rw(0) = 17 : rw(1) = rdr("fldCat")
            ladvCatSort.DataRows.Add(rw)
        Loop

        rdr.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True after commit and False after a SqlCeException with rollback. Other exception
    ''' types are not caught here.
    ''' </summary>
    Private Function SaveData() As Boolean

        Dim myTrans As SqlServerCe.SqlCeTransaction = Nothing

        Try

            ' Delete and inserts share one transaction, so the market's order is replaced as a
            ' whole or not at all.
            myTrans = intConDatabase.BeginTransaction()

            Dim strSQL As String
            Dim rw As Resco.Controls.Row

            ' The whole order for the market is deleted and rebuilt from the list rather than
            ' updated row by row.
            strSQL = "DELETE FROM tblCatOrder WHERE fldMarket = @market"
            rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
            rs.Transaction = myTrans
            rs.Parameters.Add(New SqlServerCe.SqlCeParameter("@market", strUID))
            rs.ExecuteNonQuery()

            ' When swDesktop is set, the deletion is also logged in tblDeleted by table, field and
            ' key. The key is stored wrapped in single quotes, so market A1 is logged as 'A1'.
            If swDesktop Then
                strSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                strSQL = strSQL & "'tblCatOrder', 'fldMarket', @keyValue)"
                ' Reuses the command that ran the delete, keeping its transaction, by swapping its
                ' text and parameters.
                rs.CommandText = strSQL
                rs.Parameters.Clear()
                rs.Parameters.Add(New SqlServerCe.SqlCeParameter("@keyValue", "'" & strUID & "'"))
                rs.ExecuteNonQuery()
            End If

            Dim cat As String

            ' Each row's position in the list becomes its fldCatOrder value.
            For Each rw In ladvCatSort.DataRows
                cat = CStr(rw(1))
                strSQL = "INSERT INTO tblCatOrder (fldMarket, fldCat, fldCatOrder) VALUES ("
                strSQL = strSQL & "@market, "
                strSQL = strSQL & "@cat, "
                ' The index is concatenated into the SQL, so the first row gets 0 and the third
                ' gets 2.
                strSQL = strSQL & ladvCatSort.DataRows.IndexOf(rw) & ")"
                rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
                rs.Transaction = myTrans
                rs.Parameters.Add(New SqlServerCe.SqlCeParameter("@market", strUID))
                rs.Parameters.Add(New SqlServerCe.SqlCeParameter("@cat", cat))
                rs.ExecuteNonQuery()
            Next

            myTrans.Commit()
            myTrans.Dispose()
            Return True

        Catch ex As SqlServerCe.SqlCeException
            ' The error message appears before the rollback, and the False result lets Closing
            ' cancel the close.
            With modMain.int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_Saving"), _
                    .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
            myTrans.Rollback()
            myTrans.Dispose()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Captions come from the shared language text object.
    ''' </summary>
    Private Sub SetCaptions()

        With modMain.int_pW_LanguageText
            lblHeader_Help.Text = modMain.int_pW_LanguageText.getMessage("lbl_HeaderHelp")
            ' The header shows the localized label followed by a space and the market key.
            lblHeader.Text = .getMessage("lbl_HeaderMakeRoute") & " " & strUID
            lblCurrSort.Text = .getMessage("lbl_CurrentSort")
            lblExistCat.Text = .getMessage("lbl_ExistCat")
        End With

        ' The help list's image cell needs the shared image list to draw its icons.
        CType(ladvHelp.Templates(0).CellTemplates(0), Resco.Controls.ImageCell).ImageList = _
            frmMain.lstimg16

    End Sub

    ''' <summary>
    ''' Template 0 gets the normal tab color and template 1 the selection color in both category
    ''' lists.
    ''' </summary>
    Private Sub SetColors()

        pnlControl.BackColor = wkBackColor
        pnlHeader.BackColor = wkMenuBackColor
        ladvCategory.BackColor = wkTabBackColor
        ladvCategory.Templates(0).BackColor = wkTabBackColor
        ladvCategory.Templates(1).BackColor = wkTabSelColor
        ladvCatSort.BackColor = wkTabBackColor
        ladvCatSort.Templates(0).BackColor = wkTabBackColor
        ladvCatSort.Templates(1).BackColor = wkTabSelColor

        cmdAddCat.BackColor = wkButtonColor
        cmdDownAll.BackColor = wkButtonColor
        cmdSortDown.BackColor = wkButtonColor
        cmdSortUp.BackColor = wkButtonColor
        cmdUpAll.BackColor = wkButtonColor

        ' Button icons are picked by position from the shared 16-pixel image list.
        With frmMain.lstimg16
            cmdDownAll.Image = .Images(18)
            cmdUpAll.Image = .Images(16)
            cmdSortUp.Image = .Images(20)
            cmdSortDown.Image = .Images(21)
            cmdAddCat.Image = .Images(12)
        End With

        ' Without these image lists, the stored indices 19 and 17 would have no images to display.
        CType(ladvCategory.Templates(0).CellTemplates(1), Resco.Controls.ImageCell).ImageList = _
            frmMain.lstimg16
        CType(ladvCategory.Templates(1).CellTemplates(1), Resco.Controls.ImageCell).ImageList = _
            frmMain.lstimg16
        CType(ladvCatSort.Templates(0).CellTemplates(0), Resco.Controls.ImageCell).ImageList = _
            frmMain.lstimg16
        CType(ladvCatSort.Templates(1).CellTemplates(0), Resco.Controls.ImageCell).ImageList = _
            frmMain.lstimg16

        pnlHeaderHelp.BackColor = wkMenuBackColor
        ladvHelp.BackColor = wkBackColor
        ladvHelp.Templates(0).BackColor = wkBackColor

    End Sub

    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick

        ' Button 0 is OK, 1 is Cancel and 2 toggles help. Setting DialogResult closes the dialog,
        ' which runs the Closing handler where saving happens.
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0 : Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1 : Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case 2
                ' The Pushed state is toggled by hand and records whether the help panel is
                ' showing.
                If e.Button.Pushed Then
                    pnlHelp.Visible = False : e.Button.Pushed = False
                    tbarMain.Buttons(0).Enabled = True : tbarMain.Buttons(1).Enabled = True
                Else
                    If SIP.Enabled Then SIP.Enabled = False
                    pnlHelp.Location = New Point(0, 0) : GetHelp()
                    pnlHelp.Visible = True : pnlHelp.BringToFront()
                    ' OK and Cancel are disabled while help is shown, so the dialog cannot be
                    ' closed from the toolbar meanwhile.
                    tbarMain.Buttons(0).Enabled = False : tbarMain.Buttons(1).Enabled = False
                    e.Button.Pushed = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' If help is showing, a close request only hides the help panel and the form stays open.
    ''' </summary>
    Private Sub frm_Route_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If tbarMain.Buttons(2).Pushed Then
            pnlHelp.Visible = False : tbarMain.Buttons(2).Pushed = False
            tbarMain.Buttons(0).Enabled = True : tbarMain.Buttons(1).Enabled = True
            e.Cancel = True
            Exit Sub
        End If
        If SIP.Enabled Then SIP.Enabled = False
        ' Any result other than Cancel triggers a save. A failed save cancels the close so the
        ' user can retry or cancel.
        If Me.DialogResult <> Windows.Forms.DialogResult.Cancel Then
            If SaveData() Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the icon cell moves a category into the sorted list directly after its selected
    ''' row. For example, with index 2 selected, the new row goes in at 3.
    ''' </summary>
    Private Sub ladvCategory_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvCategory.CellClick
        If e.CellIndex = 1 Then
            Dim rw As New Resco.Controls.Row(0, 1, 2)
            rw(0) = 17 : rw(1) = e.DataRow(0)
            ladvCatSort.InsertRow(rw, ladvCatSort.DataRows.IndexOf(ladvCatSort.SelectedRow) + 1)
            ladvCategory.DataRows.Remove(e.DataRow)
            ' Selecting the inserted row makes repeated clicks add categories one after another in
            ' click order.
            rw.Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking the icon cell sends the category back to the end of the available list, not to its
    ''' alphabetical place.
    ''' </summary>
    Private Sub ladvCatSort_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvCatSort.CellClick
        If e.CellIndex = 0 Then
            Dim rw As New Resco.Controls.Row(0, 1, 2)
            rw(1) = 19 : rw(0) = e.DataRow(1)
            ladvCategory.DataRows.Add(rw)
            ladvCatSort.DataRows.Remove(e.DataRow)
        End If
    End Sub

    Private Sub cmdDownAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDownAll.Click
        Dim rw, rw1 As Resco.Controls.Row
        ' Inserts begin right after the selected row, and the index grows each time so the moved
        ' rows keep their order. With row 1 selected, three rows land at 2, 3 and 4.
        Dim intIndex As Integer = ladvCatSort.DataRows.IndexOf(ladvCatSort.SelectedRow) + 1
        For Each rw In ladvCategory.DataRows
            rw1 = New Resco.Controls.Row(0, 1, 2)
            rw1(0) = 17 : rw1(1) = rw(0)
            ladvCatSort.InsertRow(rw1, intIndex)
            intIndex += 1
        Next
        ladvCategory.DataRows.Clear()
    End Sub

    ''' <summary>
    ''' Every ordered category is appended to the available list, which leaves the market's order
    ''' empty.
    ''' </summary>
    Private Sub cmdUpAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpAll.Click
        Dim rw, rw1 As Resco.Controls.Row
        For Each rw In ladvCatSort.DataRows
            rw1 = New Resco.Controls.Row(0, 1, 2)
            rw1(1) = 19 : rw1(0) = rw(1)
            ladvCategory.DataRows.Add(rw1)
        Next
        ladvCatSort.DataRows.Clear()
    End Sub

    ''' <summary>
    ''' Moves the selected row up by inserting a copy above it and deleting the original. Errors,
    ''' such as no row being selected, are ignored silently.
    ''' </summary>
    Private Sub cmdSortUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSortUp.Click
        Dim intIndex As Integer
        Try
            intIndex = ladvCatSort.DataRows.IndexOf(ladvCatSort.SelectedRow)
            If intIndex > 0 Then
                Dim rw As New Resco.Controls.Row(ladvCatSort.SelectedRow)
                ' With row 3 selected, the copy goes in at 2 and the original shifts to 4, where
                ' it is deleted.
                ladvCatSort.DataRows.Insert(intIndex - 1, rw)
                ladvCatSort.SelectedRow.Delete()
                rw.Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected row down one place. The guard stops the last row from moving, and errors
    ''' are ignored silently.
    ''' </summary>
    Private Sub cmdSortDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSortDown.Click
        Dim intIndex As Integer
        Try
            intIndex = ladvCatSort.DataRows.IndexOf(ladvCatSort.SelectedRow)
            If intIndex < ladvCatSort.DataRows.Count - 1 Then
                Dim rw As New Resco.Controls.Row(ladvCatSort.SelectedRow)
                ' The insert uses index+2 because the original still occupies its slot. With row 1
                ' of 4 selected, the copy goes in at 3, the original is deleted, and the copy ends
                ' at 2.
                ladvCatSort.DataRows.Insert(intIndex + 2, rw)
                ladvCatSort.SelectedRow.Delete()
                rw.Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A name entered in the category dialog is added only to the available list here. It reaches
    ''' tblCatOrder only if the user moves it into the order before saving.
    ''' </summary>
    Private Sub cmdAddCat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddCat.Click
        Dim rw As Resco.Controls.Row
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frm_Categories(False, "")
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            rw = New Resco.Controls.Row(0, 1, 2) : rw(1) = 19 : rw(0) = frm.txtCatName.Text
            ladvCategory.DataRows.Add(rw)
        End If
        ' The dialog is disposed only after its text box has been read.
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Each help text holds a title and a body separated by a pipe; the title goes in column 0 and
    ''' the body in column 1.
    ''' </summary>
    Private Sub GetHelp()

        Dim rw As Resco.Controls.Row
        Dim strSplitter() As String

        Dim intHelp As New int_pW_LanguageText("S2GHelp")
        Dim strArr() As String = {"Help_Route", "Help_AddCat", "Help_cmdSave", "Help_cmdCancel", "Help_cmdHelp"}

        ' Clearing first stops entries from piling up each time help is opened.
        ladvHelp.DataRows.Clear()

        For Each strLabel As String In strArr
            With ladvHelp
                rw = New Resco.Controls.Row(0, 0, 2)
                strSplitter = intHelp.getMessage(strLabel).Split(CChar("|"))
                rw(0) = strSplitter(0) : rw(1) = strSplitter(1)
                .DataRows.Add(rw)
            End With
        Next

    End Sub

    ''' <summary>
    ''' The height-to-width ratio picks the layout. A ratio above 0.75 and below 1 (for example
    ''' 200/240) gives the 240-wide landscape layout. A ratio of 1 or more gives portrait. Anything
    ''' else (for example 188/320) gives the 320-wide layout. Layout errors are ignored.
    ''' </summary>
    Private Sub frm_Route_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                ' ''' ********** Landscape ************* ''''
                pnlControl.Size = New Size(240, 188)
                ladvCategory.Size = New Size(118, 112)
                ladvCatSort.Location = New Point(122, 48)
                ladvCatSort.Size = New Size(118, 112)
                lblExistCat.Width = 118
                lblCurrSort.Width = 118
                lblCurrSort.Location = New Point(122, 32)
                ' The name cell is 89 pixels wide with the 16-pixel icon at 89. In the wide layout
                ' both grow to 129, the same 40-pixel gain as the list itself (118 to 158).
                ladvCategory.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 89, 16)
                ladvCategory.Templates(0).CellTemplates(1).Bounds = New Rectangle(89, 0, 16, 16)
                ladvCategory.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 89, 16)
                ladvCategory.Templates(1).CellTemplates(1).Bounds = New Rectangle(89, 0, 16, 16)
                cmdAddCat.Location = New Point(0, 162)
                cmdDownAll.Location = New Point(86, 162)
                cmdUpAll.Location = New Point(122, 162)
                cmdSortUp.Location = New Point(176, 162) : cmdSortDown.Location = New Point(208, 162)
                lblHeader.Width = 240 : pnlHeader.Width = 240
                pnlHelp.Size = New System.Drawing.Size(240, 188)
                pnlHeaderHelp.Width = 240 : lblHeader_Help.Width = 240
                ladvHelp.Size = New Size(240, 166)
            ElseIf Me.Height / Me.Width >= 1 Then
                ' ''' ********** Portrait ************* ''''
                pnlControl.Size = New Size(240, 268)
                ladvCategory.Size = New Size(118, 192)
                ladvCatSort.Location = New Point(122, 48)
                ladvCatSort.Size = New Size(118, 192)
                lblExistCat.Width = 118
                lblCurrSort.Width = 118
                lblCurrSort.Location = New Point(122, 32)
                cmdAddCat.Location = New Point(0, 242) : cmdDownAll.Location = New Point(86, 242)
                cmdUpAll.Location = New Point(122, 242)
                cmdSortUp.Location = New Point(176, 242) : cmdSortDown.Location = New Point(208, 242)
                ladvCategory.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 89, 16)
                ladvCategory.Templates(0).CellTemplates(1).Bounds = New Rectangle(89, 0, 16, 16)
                ladvCategory.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 89, 16)
                ladvCategory.Templates(1).CellTemplates(1).Bounds = New Rectangle(89, 0, 16, 16)
                lblHeader.Width = 240 : pnlHeader.Width = 240
                pnlHelp.Size = New System.Drawing.Size(240, 268)
                pnlHeaderHelp.Width = 240 : lblHeader_Help.Width = 240
                ladvHelp.Size = New Size(240, 246)
            Else
                ' ''' ********** Landscape (QVGA hq) ************* ''''
                pnlControl.Size = New Size(320, 188)
                ladvCategory.Size = New Size(158, 112)
                ladvCatSort.Location = New Point(162, 48)
                ladvCatSort.Size = New Size(158, 112)
                lblExistCat.Width = 158
                lblCurrSort.Width = 158
                lblCurrSort.Location = New Point(162, 32)
                ladvCategory.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 129, 16)
                ladvCategory.Templates(0).CellTemplates(1).Bounds = New Rectangle(129, 0, 16, 16)
                ladvCategory.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 129, 16)
                ladvCategory.Templates(1).CellTemplates(1).Bounds = New Rectangle(129, 0, 16, 16)
                cmdAddCat.Location = New Point(0, 162)
                cmdDownAll.Location = New Point(126, 162)
                cmdUpAll.Location = New Point(162, 162)
                cmdSortUp.Location = New Point(256, 162) : cmdSortDown.Location = New Point(288, 162)
                lblHeader.Width = 320 : pnlHeader.Width = 320
                pnlHelp.Size = New System.Drawing.Size(320, 188)
                pnlHeaderHelp.Width = 320 : lblHeader_Help.Width = 320
                ladvHelp.Size = New Size(320, 166)
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
