' Lets the user pick categories or units from a language-specific XML file and insert the picked
' ones into the SQL CE database. On load the XML is read into a DataSet, and ladvCategory is
' filled with only those entries whose name is not yet in tblCategory or tblUnity. Rows move
' between ladvCategory (available) and ladvCatSort (to insert) through icon clicks and the two
' move-all buttons. When the form closes with any result other than Cancel, SaveData inserts every
' ladvCatSort row in one transaction, and a failed save keeps the form open. The third toolbar
' button toggles a help panel that covers the form and disables the first two buttons.
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Globalization
Imports Resco.Controls
Imports OpenNETCF.Windows
Imports OpenNETCF.Windows.Forms
Imports Microsoft.WindowsCE.Forms

Public Class frm_Import
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled once in Load; LoadData reads its "Categories" or "Unities" table, depending on
    ''' selImpType.
    ''' </summary>
    Private dsetData As DataSet
    Private strFileName As String
    ''' <summary>
    ''' Two-letter culture prefix; for example "de-DE" gives "de", which becomes "DE" in the file
    ''' name S2GData.DE.xml.
    ''' </summary>
    Private LanguageID As String
    ''' <summary>
    ''' Chooses the XML table, the database table, the row layout and the captions in LoadData,
    ''' SaveData and SetCaptions.
    ''' </summary>
    Private selImpType As ImportType

    Enum ImportType
        Category = 0
        Unity = 1
    End Enum

    Public Sub New(ByVal impType As ImportType)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Stored before Load fires, because LoadData and SetCaptions branch on it.
        selImpType = impType

    End Sub

#Region "Form-Events & Methoden"
    Private Sub frm_Import_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LanguageID = CultureInfo.CurrentCulture.ToString.Substring(0, 2)
        strFileName = AppPath() & "\S2GData." & LanguageID.ToUpper & ".xml"

        dsetData = New DataSet("S2GData")
        ' If the localized file cannot be read for any reason, the English file is tried; if that
        ' also fails, only a message is shown and loading continues.
        Try
            dsetData.ReadXml(strFileName)
        Catch ex As Exception
            Try
                dsetData.ReadXml(AppPath() & "\S2GData." & "EN" & ".xml")
            Catch ex2 As Exception
                MessageBox.Show(ex2.Message)
            End Try
        End Try

        MakeToolbar(tbarMain, tbarType.dialog)

        ' Formular aufbereiten
        ' --------------------
        SetCaptions()
        SetColors()
        ' Runs after SetColors, so the image lists that resolve the icon numbers stored in the
        ' rows are already assigned.
        LoadData()

        Cursor.Current = Cursors.Default

        ' apply changes to controls
        If SIP.Enabled = True Then
            SIP.Enabled = False
        End If

    End Sub
#End Region

#Region "Basisformular Standard-Subs"

    ''' <summary>
    ''' Fills ladvCategory with the XML entries that do not exist yet, checking each name against
    ''' the database with a parameterized COUNT query. An entry is added only when the count is 0,
    ''' so running the import twice offers nothing already saved. Item 1 holds 19, an index into
    ''' frmMain.lstimg16 shown by the image cell, and item 0 holds the visible text.
    ''' </summary>
    Private Sub LoadData()

        Dim IsCat As SqlCeCommand

        Select Case selImpType
            Case ImportType.Category

                Dim dtCat As DataRow
                Dim rowCat As Row
                Dim sqlstr As String
                For Each dtCat In dsetData.Tables("Categories").Rows

                    sqlstr = "SELECT COUNT(*) AS TotCount FROM tblCategory WHERE fldCategoryName = @Name"
                    IsCat = New SqlCeCommand(sqlstr, intConDatabase)
                    IsCat.Parameters.Add(New SqlCeParameter("@Name", dtCat("Categories_Text").ToString))

                    ' ExecuteScalar returns the count as an object; it is turned into a string and
                    ' then a Double for the zero test.
                    If CDbl(IsCat.ExecuteScalar.ToString) = 0 Then
                        rowCat = New Row(0, 1, 3)
                        rowCat.Item(1) = 19
                        rowCat.Item(0) = dtCat("Categories_Text")
                        ladvCategory.DataRows.Add(rowCat)
                    End If

                Next

            Case ImportType.Unity

                Dim dtCat As DataRow
                Dim rowCat As Row
                Dim sqlstr As String
                Dim UnityStr() As String
                For Each dtCat In dsetData.Tables("Unities").Rows

                    sqlstr = "SELECT COUNT(*) AS TotCount FROM tblUnity WHERE fldUnityName = @Name"
                    IsCat = New SqlCeCommand(sqlstr, intConDatabase)
                    ' Unity entries are stored as "name|description"; only the part before the
                    ' first "|" is compared with fldUnityName.
                    IsCat.Parameters.Add(New SqlCeParameter("@Name", dtCat("Unities_Text").ToString.Split("|"c)(0)))

                    If CDbl(IsCat.ExecuteScalar.ToString) = 0 Then
                        ' For "A|B", column 0 shows "B" and column 2 keeps "A", which SaveData
                        ' later writes as the unit name.
                        UnityStr = dtCat("Unities_Text").ToString.Split("|"c)
                        rowCat = New Row(0, 1, 3)
                        rowCat.Item(1) = 19
                        rowCat.Item(0) = UnityStr(1)
                        rowCat.Item(2) = UnityStr(0)
                        ladvCategory.DataRows.Add(rowCat)
                    End If

                Next

        End Select

        IsCat.Dispose()
        ' When everything in the XML already exists, the user is told that nothing is left to
        ' import.
        If ladvCategory.DataRows.Count = 0 Then
            MessageBox.Show(int_pW_LanguageText.getMessage("msgInf_NoImportDataLeft"), int_pW_LanguageText.getMessage("msgCapt_Info"))
        End If

    End Sub

    ''' <summary>
    ''' Inserts every row of ladvCatSort inside one transaction and returns True after committing,
    ''' or False after rolling back on a SqlCeException. With an empty ladvCatSort it commits an
    ''' empty transaction and returns True. Rows in ladvCatSort carry an icon number in item 0, the
    ''' displayed text in item 1 and the carried value in item 2. That layout is why the columns
    ''' used here differ from the ones LoadData filled.
    ''' </summary>
    Private Function SaveData() As Boolean

        Cursor.Current = Cursors.WaitCursor

        Dim cmdSQL As SqlCeCommand
        Dim ceTrans As SqlCeTransaction
        Try

            Dim sqlstr As String
            ceTrans = intConDatabase.BeginTransaction

            Select Case selImpType
                Case ImportType.Category

                    Dim dataRow As Row
                    For Each dataRow In ladvCatSort.DataRows
                        ' Categories get the fixed description 'Imported'; only the name is passed
                        ' as a parameter.
                        sqlstr = "INSERT INTO tblCategory (fldCategoryName, fldCategoryDescr) VALUES ("
                        sqlstr &= "@Name, '" & "Imported" & "')"
                        cmdSQL = New SqlCeCommand(sqlstr, intConDatabase, ceTrans)
                        cmdSQL.Parameters.Add(New SqlCeParameter("@Name", dataRow.Item(1).ToString))
                        cmdSQL.ExecuteNonQuery()
                    Next

                Case ImportType.Unity

                    Dim dataRow As Row
                    For Each dataRow In ladvCatSort.DataRows
                        sqlstr = "INSERT INTO tblUnity (fldUnityName, fldUnityDescr) VALUES ("
                        sqlstr &= "@Name, "
                        sqlstr &= "@Descr)"
                        cmdSQL = New SqlCeCommand(sqlstr, intConDatabase, ceTrans)
                        ' Item 2 is the part before "|" in the XML (the name), and item 1 is the
                        ' part after it (the description).
                        cmdSQL.Parameters.Add(New SqlCeParameter("@Name", dataRow.Item(2).ToString))
                        cmdSQL.Parameters.Add(New SqlCeParameter("@Descr", dataRow.Item(1).ToString))
                        cmdSQL.ExecuteNonQuery()
                    Next

            End Select

            ceTrans.Commit()
            ceTrans.Dispose()

            Return True

        Catch ex As SqlCeException

            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), _
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
            ' Undoes every insert already made in this batch, so a failed save leaves the database
            ' as it was before the save.
            ceTrans.Rollback()
            ceTrans.Dispose()

            ' False makes the Closing handler cancel the close, so the user's selection is kept.
            Return False

        End Try

    End Function

    Private Sub SetCaptions()
        With int_pW_LanguageText
            Select Case selImpType
                Case ImportType.Category
                    lblHeader.Text = .getMessage("lbl_ImportCategories")
                    lblCurrSort.Text = .getMessage("lbl_ToInsert")
                    lblExistCat.Text = .getMessage("lbl_Available")
                Case ImportType.Unity
                    lblHeader.Text = .getMessage("lbl_ImportUnities")
                    lblCurrSort.Text = .getMessage("lbl_ToInsert")
                    lblExistCat.Text = .getMessage("lbl_Available")
            End Select
        End With

        ' The help list's first cell shows images from the shared 16-pixel image list.
        With CType(ladvHelp.Templates(0).CellTemplates(0), Resco.Controls.ImageCell)
            .ImageList = frmMain.lstimg16
        End With

    End Sub

    ''' <summary>
    ''' Applies the global colour settings and connects image cells to frmMain.lstimg16. The numbers
    ''' 17 and 19 stored in row items are indexes into that list.
    ''' </summary>
    Private Sub SetColors()
        pnlControl.BackColor = wkBackColor
        pnlHeader.BackColor = wkMenuBackColor

        ladvCategory.BackColor = wkTabBackColor
        ladvCategory.Templates(0).BackColor = wkTabBackColor
        ' Template 1 gets the selection colour, unlike template 0.
        ladvCategory.Templates(1).BackColor = wkTabSelColor
        ladvCatSort.BackColor = wkTabBackColor
        ladvCatSort.Templates(0).BackColor = wkTabBackColor
        ladvCatSort.Templates(1).BackColor = wkTabSelColor

        ' Buttons
        cmdDownAll.BackColor = wkButtonColor
        cmdUpAll.BackColor = wkButtonColor
        With frmMain.lstimg16
            cmdDownAll.Image = .Images(18)
            cmdUpAll.Image = .Images(16)
        End With

        With CType(ladvCategory.Templates(0).CellTemplates(1), Resco.Controls.ImageCell)
            .ImageList = frmMain.lstimg16
        End With
        With CType(ladvCategory.Templates(1).CellTemplates(1), Resco.Controls.ImageCell)
            .ImageList = frmMain.lstimg16
        End With
        ' In ladvCatSort the icon is in cell 0, which is why ladvCatSort_CellClick reacts to cell
        ' 0.
        With CType(ladvCatSort.Templates(1).CellTemplates(0), Resco.Controls.ImageCell)
            .ImageList = frmMain.lstimg16
        End With

        pnlHeaderHelp.BackColor = wkMenuBackColor

        ladvHelp.BackColor = wkBackColor
        ladvHelp.Templates(0).BackColor = wkBackColor

    End Sub

    ''' <summary>
    ''' Buttons are identified by position. Setting DialogResult with buttons 0 or 1 closes the
    ''' form, and saving happens in the Closing handler, not here.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0 ' übernehmen
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1 ' abbrechen
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case 2
                ' A pushed button means help is showing; this hides it and re-enables OK and
                ' Cancel.
                If e.Button.Pushed = True Then
                    pnlHelp.Visible = False
                    e.Button.Pushed = False
                    tbarMain.Buttons(0).Enabled = True
                    tbarMain.Buttons(1).Enabled = True
                Else

                    ' apply changes to controls
                    If SIP.Enabled = True Then
                        SIP.Enabled = False
                    End If

                    pnlHelp.Location = New Point(0, 0)
                    GetHelp()
                    pnlHelp.Visible = True
                    pnlHelp.BringToFront()
                    ' OK and Cancel are disabled while help covers the form, so the dialog cannot
                    ' close with help open through these buttons.
                    tbarMain.Buttons(0).Enabled = False
                    tbarMain.Buttons(1).Enabled = False
                    e.Button.Pushed = True
                End If
        End Select
    End Sub

#End Region

    Private Sub frm_Import_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' While help is open, a close request only hides help and is cancelled.
        If tbarMain.Buttons(2).Pushed() Then
            pnlHelp.Visible = False
            tbarMain.Buttons(2).Pushed = False
            tbarMain.Buttons(0).Enabled = True
            tbarMain.Buttons(1).Enabled = True
            e.Cancel = True

        Else

            ' apply changes to controls
            If SIP.Enabled Then
                SIP.Enabled = False
            End If

            ' Every result except Cancel triggers a save, including a close that sets no result.
            If Me.DialogResult <> Windows.Forms.DialogResult.Cancel Then
                If SaveData() Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking the icon cell (index 1) moves the row into ladvCatSort, one position below its
    ''' selected row. The columns are rearranged into the ladvCatSort layout: icon 17 in item 0,
    ''' text in item 1 and the carried value in item 2.
    ''' </summary>
    Private Sub ladvCategory_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvCategory.CellClick
        If e.CellIndex = 1 Then
            Dim rowCat As Row = New Row(0, 1, 3)
            rowCat.Item(0) = 17
            rowCat.Item(1) = CType(e, Resco.Controls.RowEventArgs).DataRow.Item(0)
            rowCat.Item(2) = CType(e, Resco.Controls.RowEventArgs).DataRow.Item(2)
            ladvCatSort.InsertRow(rowCat, ladvCatSort.DataRows.IndexOf(ladvCatSort.SelectedRow) + 1)
            ladvCategory.DataRows.Remove(CType(e, Resco.Controls.RowEventArgs).DataRow)
            ' Selecting the new row makes the next click insert below it, so rows clicked one
            ' after another keep their click order.
            rowCat.Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking the icon cell (index 0) moves the row back, appending it at the end of ladvCategory
    ''' with icon 19 in item 1.
    ''' </summary>
    Private Sub ladvCatSort_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvCatSort.CellClick
        If e.CellIndex = 0 Then
            Dim rowCat As Row = New Row(0, 1, 3)
            rowCat.Item(1) = 19
            rowCat.Item(0) = CType(e, Resco.Controls.RowEventArgs).DataRow.Item(1)
            rowCat.Item(2) = CType(e, Resco.Controls.RowEventArgs).DataRow.Item(2)
            ladvCategory.DataRows.Add(rowCat)
            ladvCatSort.DataRows.Remove(CType(e, Resco.Controls.RowEventArgs).DataRow)
        End If
    End Sub

    ''' <summary>
    ''' Moves every available row into ladvCatSort. Each new row is inserted at the same index one
    ''' past the unchanged selection, so each insert pushes the previous one down and the batch ends
    ''' up in reverse order.
    ''' </summary>
    Private Sub cmdDownAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownAll.Click
        Dim dRow, tRow As Row
        For Each dRow In ladvCategory.DataRows

            tRow = New Row(0, 1, 3)
            tRow.Item(0) = 17
            tRow.Item(1) = dRow.Item(0)
            tRow.Item(2) = dRow.Item(2)
            ladvCatSort.InsertRow(tRow, ladvCatSort.DataRows.IndexOf(ladvCatSort.SelectedRow) + 1)

        Next

        ' The source is cleared only after the loop, because rows cannot be removed from the
        ' collection being enumerated.
        ladvCategory.DataRows.Clear()
    End Sub

    ''' <summary>
    ''' Appends every ladvCatSort row to ladvCategory in its current order, swapping items 0 and 1
    ''' back, then clears ladvCatSort.
    ''' </summary>
    Private Sub cmdUpAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpAll.Click
        Dim dRow, tRow As Row
        For Each dRow In ladvCatSort.DataRows

            tRow = New Row(0, 1, 3)
            tRow.Item(1) = 19
            tRow.Item(0) = dRow.Item(1)
            tRow.Item(2) = dRow.Item(2)
            ladvCategory.DataRows.Add(tRow)

        Next

        ladvCatSort.DataRows.Clear()
    End Sub

    ''' <summary>
    ''' Builds the help list from five keys of the S2GHelp text set. Each text is "title|body" and
    ''' fills the two columns of a row.
    ''' </summary>
    Private Sub GetHelp()

        Dim rowHelp As Row
        Dim HelpInf() As String
        Dim HelpMap As New Global.int_pW_LanguageText("S2GHelp")

        Dim strHelpKeys() As String = {"Help_frmImport1", "Help_frmImport2", _
            "Help_cmdSave", "Help_cmdCancel", "Help_cmdHelp"}

        ' The list is cleared first because help is rebuilt on every opening.
        ladvHelp.DataRows.Clear()
        For Each Helpkey As String In strHelpKeys

            rowHelp = New Row(0, 0, 2)
            HelpInf = HelpMap.getMessage(Helpkey).Split("|"c)
            rowHelp.Item(0) = HelpInf(0)
            rowHelp.Item(1) = HelpInf(1)
            ladvHelp.DataRows.Add(rowHelp)

        Next

    End Sub

    ''' <summary>
    ''' Relays out the controls from the Height/Width ratio. A 240x320 client gives 1.33 and uses
    ''' the tall layout, 320x240 gives exactly 0.75 and falls into the wide 320-pixel layout, and
    ''' ratios strictly between 0.75 and 1 use the short 240-wide layout. Any exception thrown while
    ''' laying out is caught and discarded.
    ''' </summary>
    Private Sub frm_Import_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Try

            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                ' 3:4
                '6:8
                ' VGA Querformat
                pnlControl.Size = New Size(240, 188)
                'Control-Bereich
                ladvCategory.Size = New Size(118, 112)
                ' The two lists sit side by side with a 4-pixel gap: 118 + 4 + 118 = 240.
                ladvCatSort.Location = New Point(122, 48)
                ladvCatSort.Size = New Size(118, 112)

                'Control-Bereich
                lblExistCat.Width = 118
                lblCurrSort.Width = 118
                lblCurrSort.Location = New Point(122, 32)

                ' The name cell takes 89 pixels, and the 16-pixel icon cell starts right after it
                ' at x = 89.
                ladvCategory.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 89, 16)
                ladvCategory.Templates(0).CellTemplates(1).Bounds = New Rectangle(89, 0, 16, 16)
                ladvCategory.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 89, 16)
                ladvCategory.Templates(1).CellTemplates(1).Bounds = New Rectangle(89, 0, 16, 16)

                cmdDownAll.Location = New Point(86, 162)
                cmdUpAll.Location = New Point(122, 162)

                lblHeader.Width = 240
                pnlHeader.Width = 240

                ' Helpbereich
                pnlHelp.Size = New Size(240, 188)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New Size(240, 166)

            ElseIf Me.Height / Me.Width >= 1 Then
                ' 3:4
                ' VGA

                pnlControl.Size = New System.Drawing.Size(240, 268)
                ' Same column split as the short layout, but the lists are 80 pixels taller to use
                ' the extra height.
                ladvCategory.Size = New System.Drawing.Size(118, 192)

                ladvCatSort.Location = New Point(122, 48)

                'Control-Bereich
                ladvCatSort.Size = New System.Drawing.Size(118, 192)
                lblExistCat.Width = 118
                lblCurrSort.Width = 118
                lblCurrSort.Location = New Point(122, 32)

                cmdDownAll.Location = New Point(86, 242)
                cmdUpAll.Location = New Point(122, 242)

                ladvCategory.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 89, 16)
                ladvCategory.Templates(0).CellTemplates(1).Bounds = New Rectangle(89, 0, 16, 16)
                ladvCategory.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 89, 16)
                ladvCategory.Templates(1).CellTemplates(1).Bounds = New Rectangle(89, 0, 16, 16)

                lblHeader.Width = 240
                pnlHeader.Width = 240

                ' Helpbereich
                pnlHelp.Size = New System.Drawing.Size(240, 268)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New Size(240, 246)

            Else
                ' VGA Fullscreen
                ' 3:4
                ' '8:6

                ' Controlbereich
                pnlControl.Size = New System.Drawing.Size(320, 188)

                'Control-Bereich
                ladvCategory.Size = New System.Drawing.Size(158, 112)
                ' The wide layout splits 320 as 158 + 4 + 158, and the name cell widens to 129.
                ladvCatSort.Location = New Point(162, 48)
                ladvCatSort.Size = New System.Drawing.Size(158, 112)
                lblExistCat.Width = 158
                lblCurrSort.Width = 158
                lblCurrSort.Location = New Point(162, 32)
                ladvCategory.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 129, 16)
                ladvCategory.Templates(0).CellTemplates(1).Bounds = New Rectangle(129, 0, 16, 16)
                ladvCategory.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 129, 16)
                ladvCategory.Templates(1).CellTemplates(1).Bounds = New Rectangle(129, 0, 16, 16)

                cmdDownAll.Location = New Point(126, 162)
                cmdUpAll.Location = New Point(162, 162)

                lblHeader.Width = 320
                pnlHeader.Width = 320

                ' Helpbereich
                pnlHelp.Size = New System.Drawing.Size(320, 188)
                pnlHeaderHelp.Width = 320
                lblHeader_Help.Width = 320
                ladvHelp.Size = New Size(320, 166)

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
