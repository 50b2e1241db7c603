''' <summary>
''' A dialog form that creates a new category in tblCategory or edits an existing one identified by
''' the GUID string given to the constructor. On load it builds the toolbar, captions and colors,
''' and in edit mode fills the name, description and default checkbox from the database. Saving is
''' driven by closing: the save button only sets DialogResult to OK, and the Closing handler then
''' calls SaveData and cancels the close when it returns False. Renaming an existing category also
''' rewrites the old name in several tables that store the name rather than the GUID, all in one
''' transaction. After an insert, the new GUID is read back and exposed through NewUID.
''' </summary>
Public Class frm_Categories
    Inherits System.Windows.Forms.Form

#Region " variables "
    ''' <summary>
    ''' True means update the row whose GUID is in strUID; False means insert a new row. It also
    ''' chooses the header caption and whether LoadData runs on load.
    ''' </summary>
    Dim swEditMode As Boolean = False
    ''' <summary>
    ''' Category GUID. In edit mode it comes from the caller; in new mode it is filled from the
    ''' database after a successful insert.
    ''' </summary>
    Dim strUID As String
    Dim dset As System.Data.DataSet
    ''' <summary>
    ''' Reused for every statement. It is reassigned per query, and in the rename path only its
    ''' CommandText is swapped, so the later statements stay bound to the same transaction.
    ''' </summary>
    Dim rs As System.Data.SqlServerCe.SqlCeCommand
    ''' <summary>
    ''' Remembers which text box last got focus, so that Timer1_Tick can select its text after the
    ''' focus event has been handled.
    ''' </summary>
    Dim swActiveBox As Object
#End Region

#Region " properties "
    ''' <summary>
    ''' After a successful save of a new category this returns the GUID read back from tblCategory;
    ''' in edit mode it returns the GUID passed to the constructor.
    ''' </summary>
    ReadOnly Property NewUID() As String
        Get
            Return strUID
        End Get
    End Property
#End Region

#Region " constructor, dispose "
    ''' <summary>
    ''' In edit mode, UID must hold the fldCatGuid of an existing tblCategory row, because LoadData
    ''' and SaveData both look the row up by it.
    ''' </summary>
    Public Sub New(ByVal EditMode As Boolean, Optional ByVal UID As String = "")

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Initialisierungen nach dem Aufruf InitializeComponent() hinzufügen
        swEditMode = EditMode
        strUID = UID
    End Sub

#End Region

#Region " Form - Handlers "
    ''' <summary>
    ''' Captions and colors are set before any data is loaded; the cursor is then reset to the
    ''' default.
    ''' </summary>
    Private Sub frm_Categories_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MakeToolbar(tbarMain, tbarType.dialog)
        SetCaptions()
        SetColors()

        'daten laden
        If swEditMode Then LoadData()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Only a new category starts with the cursor in the name box; in edit mode no control is
        ' focused explicitly.
        If Not swEditMode Then
            txtCatName.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Copies the row matching strUID into the controls. The original name kept in Tag is what
    ''' SaveData later compares against to detect a rename. It is also the key used to find the
    ''' dependent rows.
    ''' </summary>
    Private Sub LoadData()
        'daten laden und in controls übertragen
        Dim dr As System.Data.SqlServerCe.SqlCeDataReader

        ' Single quotes in the GUID are doubled so the value stays inside the SQL string literal.
        Dim strSql As String = "SELECT * FROM tblCategory WHERE fldCatGuid = '" & Replace(strUID, "'", "''") & "'"
        rs = New System.Data.SqlServerCe.SqlCeCommand(strSql, intConDatabase)
        dr = rs.ExecuteReader

        Do While dr.Read()
            txtCatName.Text = CType(dr("fldCategoryName"), String)
            'original-bezeichnung hinzufügen, da sie als identifikation in der db-anpassung genutzt wird
            txtCatName.Tag = dr("fldCategoryName")
            txtCatDescr.Text = CType(dr("fldCategoryDescr"), String)
            chbxDefault.Checked = CType(dr("fldDefault"), Boolean)
            ' The current default category cannot be unchecked here. Another category becomes
            ' default only when it is checked and saved, and that save clears the flag on all
            ' other rows.
            If chbxDefault.Checked Then
                chbxDefault.Enabled = False
            End If
        Loop

        dr.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True once the row is written. On an empty name, a duplicate name or a SqlCeException
    ''' it shows a message and returns False, and the Closing handler then keeps the form open. The
    ''' order is: empty-name check, duplicate check, then all writes inside one transaction.
    ''' </summary>
    Public Function SaveData() As Boolean
        'werte speichern
        If txtCatName.Text = "" Then
            With int_pW_LanguageText
                ' The name label's text is appended to the message so the user sees which field is
                ' empty.
                MessageBox.Show(.getMessage("msgErr_Saving") & lblName.Text, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtCatName.Focus()
            End With
            Return False
        End If

        Dim strSql As String
        If swEditMode Then
            'prüfen, ob bezeichnung verändert wurde
            strSql = "SELECT fldCategoryName FROM tblCategory WHERE fldCategoryName = '"
            strSql &= txtCatName.Text.Replace("'", "''")
            ' Excluding the edited row's own GUID means that saving an unchanged name is not a
            ' duplicate. For example, editing "Fruit" and keeping "Fruit" finds no other row, so
            ' the save proceeds.
            strSql &= "' AND NOT fldCatGuid = '" & Replace(strUID, "'", "''") & "'"
            rs = New System.Data.SqlServerCe.SqlCeCommand(strSql, intConDatabase)

            ' ExecuteScalar yields Nothing when the query returns no row, so this branch runs only
            ' when no other category already has the name.
            If rs.ExecuteScalar = Nothing Then
                Dim TX As System.Data.SqlServerCe.SqlCeTransaction
                Try
                    TX = intConDatabase.BeginTransaction()
                    ' The default flag is cleared on every row first, and the following UPDATE
                    ' sets it on this row. Afterwards at most one row has fldDefault = 1 from this
                    ' path. Every row written here also gets fldSynced = 0.
                    If chbxDefault.Checked Then
                        strSql = "UPDATE tblCategory SET fldDefault = 0, fldSynced = 0 WHERE fldDefault = 1"
                        rs = New System.Data.SqlServerCe.SqlCeCommand(strSql, intConDatabase, TX)
                        rs.ExecuteNonQuery()
                    End If
                    strSql = "UPDATE tblCategory SET fldCategoryName = '"
                    strSql &= txtCatName.Text.Replace("'", "''") & "', fldCategoryDescr = '"
                    strSql &= txtCatDescr.Text.Replace("'", "''") & "', fldDefault = "
                    ' Concatenating the CheckState enum inserts its numeric value, so a checked
                    ' box yields "fldDefault = 1" and an unchecked one "fldDefault = 0".
                    strSql &= chbxDefault.CheckState & ", fldTimeStamp = "
                    strSql &= "GetDate(), fldSynced = 0 WHERE fldCatGuid = '"
                    strSql &= Replace(strUID, "'", "''") & "'"

                    rs = New System.Data.SqlServerCe.SqlCeCommand(strSql, intConDatabase, TX)
                    rs.ExecuteNonQuery()

                    'jetzt die felder checken, die die bezeichnung benutzen
                    'also direkt tblArticles und tblCatOrder
                    If Not txtCatName.Text = txtCatName.Tag Then
                        'tblArticle
                        strSql = "UPDATE tblArticle SET fldCat = '"
                        ' Rows are matched on the old name held in Tag. Renaming "Fruit" to
                        ' "Fruits" rewrites every tblArticle row whose fldCat is 'Fruit'.
                        strSql &= txtCatName.Text.Replace("'", "''") & "', fldTimeStamp = "
                        strSql &= "GetDate(), fldSynced = 0 WHERE fldCat = '"
                        strSql &= txtCatName.Tag.ToString.Replace("'", "''") & "'"

                        ' rs still holds the command created with TX for the category update, so
                        ' replacing only CommandText keeps this statement inside the same
                        ' transaction.
                        rs.CommandText = strSql
                        rs.ExecuteNonQuery()

                        'tblCatOrder
                        strSql = "UPDATE tblCatOrder SET fldCat = '"
                        strSql &= txtCatName.Text.Replace("'", "''") & "', fldTimeStamp = "
                        strSql &= "GetDate(), fldSynced = 0 WHERE fldCat = '"
                        strSql &= txtCatName.Tag.ToString.Replace("'", "''") & "'"

                        rs.CommandText = strSql
                        rs.ExecuteNonQuery()

                        ' The key value is stored with its own quotes. The three quotes open the
                        ' literal and add an escaped quote, so for an old name of Fruit the stored
                        ' fldKeyValue is the text 'Fruit' including the single quotes.
                        strSql = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                        strSql &= "'tblCatOrder', 'fldCat', '''" & txtCatName.Tag.ToString.Replace("'", "''") & "''')"
                        rs.CommandText = strSql
                        rs.ExecuteNonQuery()

                        'tblListContent
                        strSql = "UPDATE tblListContent SET fldCat = '"
                        strSql &= txtCatName.Text.Replace("'", "''") & "', fldTimeStamp = "
                        strSql &= "GetDate(), fldSynced = 0 WHERE fldCat = '"
                        strSql &= txtCatName.Tag.ToString.Replace("'", "''") & "'"

                        rs.CommandText = strSql
                        rs.ExecuteNonQuery()

                        'tblStatistics
                        strSql = "UPDATE tblStatistics SET fldCat = '"
                        strSql &= txtCatName.Text.Replace("'", "''") & "', fldTimeStamp = "
                        strSql &= "GetDate(), fldSynced = 0 WHERE fldCat = '"
                        strSql &= txtCatName.Tag.ToString.Replace("'", "''") & "'"

                        rs.CommandText = strSql
                        rs.ExecuteNonQuery()

                        strSql = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                        strSql &= "'tblStatistics', 'fldCat', '''" & txtCatName.Tag.ToString.Replace("'", "''") & "''')"
                        rs.CommandText = strSql
                        rs.ExecuteNonQuery()
                    End If 'txtCatName.Text = txtCatName.Tag

                    ' The transaction is committed only after all of the category, default and
                    ' rename statements have succeeded.
                    TX.Commit()
                    TX.Dispose()
                    'den tag hier updaten, damit der exception-fall nicht auftritt,
                    'wenn dann die interne uid strUID abgefragt wird
                    txtCatName.Tag = txtCatName.Text
                    Return True
                Catch etx As System.Data.SqlServerCe.SqlCeException
                    ' A SqlCeException with this HResult value shows the category-exists message;
                    ' any other SqlCeException shows the generic saving error. Exceptions of other
                    ' types are not caught here.
                    If etx.HResult = -2147217873 Then
                        With int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_CategoryExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End With
                    Else
                        With int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End With
                    End If
                    ' Rolling back undoes everything done since BeginTransaction, including the
                    ' clearing of the other rows' default flags.
                    TX.Rollback()
                    TX.Dispose()
                    Return False
                End Try
            Else
                ' Another category already uses this name, so nothing is written.
                With int_pW_LanguageText
                    MessageBox.Show(.getMessage("msgErr_CategoryExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End With
                Return False
            End If
        Else
            'prüfen, ob der Name nicht schon vorhanden ist
            strSql = "SELECT fldCategoryName FROM tblCategory WHERE fldCategoryName = '"
            ' For a new category there is no own row to exclude, so any existing row with this
            ' name blocks the insert.
            strSql &= txtCatName.Text.Replace("'", "''") & "'"

            rs = New System.Data.SqlServerCe.SqlCeCommand(strSql, intConDatabase)

            If rs.ExecuteScalar = Nothing Then
                Dim TX As System.Data.SqlServerCe.SqlCeTransaction
                Try
                    TX = intConDatabase.BeginTransaction()
                    If chbxDefault.Checked Then
                        strSql = "UPDATE tblCategory SET fldDefault = 0, fldSynced = 0 WHERE fldDefault = 1"
                        rs = New System.Data.SqlServerCe.SqlCeCommand(strSql, intConDatabase, TX)
                        rs.ExecuteNonQuery()
                    End If
                    ' fldCatGuid is not supplied in the INSERT. The GUID is read back by name
                    ' after the commit.
                    strSql = "INSERT INTO tblCategory (fldCategoryName, fldCategoryDescr, fldDefault) VALUES ('"
                    strSql &= txtCatName.Text.Replace("'", "''") & "', '"
                    strSql &= txtCatDescr.Text.Replace("'", "''") & "', "
                    strSql &= chbxDefault.CheckState & ")"
                    rs = New System.Data.SqlServerCe.SqlCeCommand(strSql, intConDatabase, TX)
                    rs.ExecuteNonQuery()

                    TX.Commit()
                    TX.Dispose()

                    'kopieren der AktUnity-Guid in die globale Variable strUID 
                    strSql = "SELECT fldCatGuid FROM tblCategory WHERE fldCategoryName = '"
                    strSql &= txtCatName.Text.Replace("'", "''") & "'"

                    ' This lookup by name runs after the commit and outside the transaction. It
                    ' relies on the earlier duplicate check so that the name identifies only the
                    ' new row.
                    rs = New System.Data.SqlServerCe.SqlCeCommand(strSql, intConDatabase)
                    strUID = rs.ExecuteScalar().ToString
                    Return True
                Catch etx As System.Data.SqlServerCe.SqlCeException
                    If etx.HResult = -2147217873 Then
                        With int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_CategoryExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End With
                    Else
                        With int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End With
                    End If
                    TX.Rollback()
                    TX.Dispose()
                    Return False
                End Try
            Else
                With int_pW_LanguageText
                    MessageBox.Show(.getMessage("msgErr_CategoryExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End With
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Header, field labels and help header are taken from the language texts; the header text
    ''' depends on swEditMode.
    ''' </summary>
    Private Sub SetCaptions()
        With int_pW_LanguageText
            lblHeader_Help.Text = int_pW_LanguageText.getMessage("lbl_HeaderHelp")
            If swEditMode Then
                lblHeader.Text = .getMessage("lbl_HeaderCategoryEdit")
            Else
                lblHeader.Text = .getMessage("lbl_HeaderCategoryNew")
            End If
            lblName.Text = .getMessage("lbl_UnityName")
            lblCatDescr.Text = .getMessage("lbl_Descr")
            lblDefault.Text = .getMessage("lbl_CategoryDefault")
            lblStdDescr.Text = .getMessage("lbl_StdDescr")
        End With
        ' The first cell template of the help list is an image cell; it is given the lstimg16
        ' image list from frmMain.
        DirectCast(Me.ladvHelp.Templates(0).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16

    End Sub

    ''' <summary>
    ''' Both text boxes start in wkBackColor; the focus handlers switch them to white and back.
    ''' </summary>
    Private Sub SetColors()
        pnlControl.BackColor = wkBackColor
        pnlHeader.BackColor = wkMenuBackColor
        txtCatName.BackColor = wkBackColor
        txtCatDescr.BackColor = wkBackColor
        pnlHeaderHelp.BackColor = wkMenuBackColor
        ladvHelp.BackColor = wkBackColor
        ladvHelp.Templates(0).BackColor = wkBackColor

    End Sub
#End Region

#Region " Control - Handlers "
    ''' <summary>
    ''' Toolbar indices are 0 = save, 1 = close, 2 = help. Save and close only set DialogResult, and
    ''' the Closing handler does the actual work. The help button toggles the help panel and
    ''' disables save and close while it is shown.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0  'save
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1 'close
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case 2   'Info
                If e.Button.Pushed Then
                    pnlHelp.Visible = False
                    e.Button.Pushed = False
                    tbarMain.Buttons(0).Enabled = True
                    tbarMain.Buttons(1).Enabled = True
                Else
                    'if sip is visible, close it allways helpscreen
                    If SIP.Enabled = True Then
                        ' The SIP is switched off before the help panel is shown over the form.
                        SIP.Enabled = False
                    End If
                    pnlHelp.Location = New System.Drawing.Point(0, 0)
                    GetHelp()
                    pnlHelp.Visible = True
                    pnlHelp.BringToFront()
                    tbarMain.Buttons(0).Enabled = False
                    tbarMain.Buttons(1).Enabled = False
                    e.Button.Pushed = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The focused box turns white and the SIP is switched on. SelectAll is deferred to Timer1's
    ''' tick, which runs after this handler returns.
    ''' </summary>
    Private Sub txtElements_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCatName.GotFocus, txtCatDescr.GotFocus
        DirectCast(sender, Mooseworks.MwTextBox).BackColor = Color.White
        If Not SIP.Enabled Then SIP.Enabled = True
        swActiveBox = sender
        Timer1.Enabled = True
    End Sub

    Private Sub txtElements_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCatName.LostFocus, txtCatDescr.LostFocus
        DirectCast(sender, Mooseworks.MwTextBox).BackColor = wkBackColor
    End Sub

    ''' <summary>
    ''' While help is shown, a close request only hides the help panel and cancels the close.
    ''' Otherwise, any close whose DialogResult is not Cancel triggers SaveData, including a close
    ''' with no DialogResult set. A failed save cancels the close so the user can correct the input.
    ''' </summary>
    Private Sub frm_Categories_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If tbarMain.Buttons(2).Pushed Then
            pnlHelp.Visible = False
            tbarMain.Buttons(2).Pushed = False
            tbarMain.Buttons(0).Enabled = True
            tbarMain.Buttons(1).Enabled = True
            e.Cancel = True
        Else
            'if sip is visible, close it before closing the form
            If SIP.Enabled Then SIP.Enabled = False
            If Me.DialogResult <> Windows.Forms.DialogResult.Cancel Then
                If SaveData() Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself after selecting the text of the box stored by the
    ''' GotFocus handler.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        DirectCast(swActiveBox, Mooseworks.MwTextBox).SelectAll()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Whenever a box's text becomes exactly one character, that character is upper-cased and the
    ''' caret is placed after it. Typing "a" into an empty box gives "A"; deleting "ab" back to "a"
    ''' also gives "A".
    ''' </summary>
    Private Sub txtBoxes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCatName.TextChanged, txtCatDescr.TextChanged
        With DirectCast(sender, Mooseworks.MwTextBox)
            If .TextLength = 1 Then
                .Text = .Text.ToUpper
                .SelectionStart = 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills the help list with one two-column row per help key. A local language-text object built
    ''' with "S2GHelp" shadows the global one here. Each message is split on "|", so every message
    ''' must contain at least one "|"; otherwise strParts(1) throws an exception.
    ''' </summary>
    Private Sub GetHelp()
        'daten aus ini laden und in grid schreiben
        Dim strFields(3) As String

        strFields(0) = "Help_Standard"
        strFields(1) = "Help_cmdSave"
        strFields(2) = "Help_cmdCancel"
        strFields(3) = "Help_cmdHelp"

        Dim int_pW_LanguageText As New Global.int_pW_LanguageText("S2GHelp")
        Dim strItem As String
        Dim row As Resco.Controls.Row
        Dim strParts() As String

        With ladvHelp
            ' Rows are cleared first so that opening the help panel repeatedly does not add the
            ' same rows again.
            .DataRows.Clear()
            'mit Beschreibung
            For Each strItem In strFields
                row = New Resco.Controls.Row(0, 0, 2)
                strParts = int_pW_LanguageText.getMessage(strItem).Split("|")
                row(0) = strParts(0)
                row(1) = strParts(1)
                .DataRows.Add(row)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Picks one of three fixed layouts from the ratio of height to width. A 240×320 form has a
    ''' ratio of 1.33 and gets the portrait sizes. A 320×240 form has a ratio of exactly 0.75, which
    ''' fails the strict test, so it gets the 320-wide sizes. Any exception during resizing is
    ''' caught and ignored.
    ''' </summary>
    Private Sub frm_Categories_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            If (Me.Height / Me.Width) > (3 / 4) And (Me.Height / Me.Width) < 1 Then
                'QVGA width Landscape
                pnlControl.Size = New System.Drawing.Size(240, 188)
                lblStdDescr.Size = New Size(224, 68)
                txtCatName.Width = 142
                txtCatDescr.Width = 142
                lblDefault.Width = 144
                lblHeader.Width = 232
                pnlHeader.Width = 240

                pnlHelp.Size = New System.Drawing.Size(240, 188)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New System.Drawing.Size(240, 166)

            ElseIf (Me.Height / Me.Width) >= 1 Then 'QVGA Portrait

                pnlControl.Size = New System.Drawing.Size(240, 268)
                lblStdDescr.Size = New Size(224, 80)

                txtCatName.Width = 142
                txtCatDescr.Width = 142
                lblDefault.Width = 144
                lblHeader.Width = 232
                pnlHeader.Width = 240

                pnlHelp.Size = New System.Drawing.Size(240, 268)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New System.Drawing.Size(240, 246)

            Else  'VGA landscape 

                pnlControl.Size = New System.Drawing.Size(320, 188)
                lblStdDescr.Size = New Size(304, 68)

                txtCatName.Width = 222
                txtCatDescr.Width = 222
                lblDefault.Width = 224
                lblHeader.Width = 312
                pnlHeader.Width = 320

                pnlHelp.Size = New System.Drawing.Size(320, 188)
                pnlHeaderHelp.Width = 320
                lblHeader_Help.Width = 320
                ladvHelp.Size = New System.Drawing.Size(320, 166)

            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
