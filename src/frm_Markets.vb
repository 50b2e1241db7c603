''' <summary>
''' Provides a dialog that creates a new market record or edits an existing one, including its name,
''' description and default flag. The constructor chooses the mode, Load fills the controls in edit
''' mode, and saving happens in the Closing handler: both toolbar buttons set DialogResult, which
''' starts the close, and SaveData decides whether the form may actually close. In edit mode,
''' renaming a market also rewrites the old name in tblArticle, tblCatOrder and tblListContent, and
''' records a delete entry, all inside one transaction. After a new market is inserted, its guid is
''' read back into strUID and exposed through NewUID, and the route button relies on this to switch
''' the form into edit mode.
''' </summary>
Public Class frm_Markets
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' EditMode True means UID must identify an existing tblMarkets row for LoadData to find. With
    ''' False, UID is ignored until SaveData inserts a row and replaces it.
    ''' </summary>
    Public Sub New(ByVal EditMode As Boolean, Optional ByVal UID As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        swEditMode = EditMode
        strUID = UID

    End Sub

#End Region

#Region " Private Definitions "

    ''' <summary>
    ''' A single command object is shared by LoadData and SaveData and is recreated for each
    ''' statement. Some statements reuse it only by changing CommandText, so they keep its
    ''' connection and transaction.
    ''' </summary>
    Private rs As SqlServerCe.SqlCeCommand
    ''' <summary>
    ''' Selects UPDATE over INSERT in SaveData. cmdRoute_Click sets it to True after a first
    ''' successful insert, so later saves update the same row.
    ''' </summary>
    Private swEditMode As Boolean = False
    Private dset As DataSet
    ''' <summary>
    ''' Holds the market guid. In new mode it is empty until SaveData reads back the guid of the
    ''' inserted row.
    ''' </summary>
    Private strUID As String
    ''' <summary>
    ''' The text box that last got focus, kept so Timer1_Tick knows which box to select.
    ''' </summary>
    Private swActiveBox As Object

#End Region

#Region " Properties "

    ''' <summary>
    ''' Meaningful to the caller only after a successful save. In new mode it returns the guid read
    ''' back after the insert.
    ''' </summary>
    ReadOnly Property NewUID() As String
        Get
            Return strUID
        End Get
    End Property

#End Region

#Region " Form Events "

    ' Form load
    Private Sub frm_Markets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Builds the dialog toolbar. The handlers below rely on button 0 being save, 1 cancel and
        ' 2 help.
        modMain.MakeToolbar(tbarMain, modMain.tbarType.dialog)
        SetCaptions()
        SetColors()

        'Load data if this is an edit
        If swEditMode = True Then
            LoadData()
        End If

        ' Restores the normal cursor once captions, colors and data are in place.
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'If this is a new market, set the focus to the
        'market name
        If swEditMode = False Then
            txtMarketName.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Fills the controls from the row whose fldMarketGuid equals strUID. Only the values of the
    ''' last row read remain, and nothing changes if no row matches.
    ''' </summary>
    Private Sub LoadData()

        Dim strSql As String

        'Prepare the sql statement for the datareader
        strSql = "SELECT * FROM tblMarkets WHERE fldMarketGuid = '" & Replace(strUID, "'", "''") & "'"
        rs = New SqlServerCe.SqlCeCommand(strSql, modMain.intConDatabase)

        'Read data into the controls
        Dim reader As SqlServerCe.SqlCeDataReader
        reader = rs.ExecuteReader()

        Do While reader.Read
            'Market data
            txtMarketName.Text = CType(reader("fldMarketName"), String)
            ' Tag keeps the name as loaded. SaveData compares it with the edited text to detect a
            ' rename and to find rows that still carry the old name.
            txtMarketName.Tag = reader("fldMarketName")
            txtMarketDescr.Text = CType(reader("fldMarketDescr"), String)
            chbxDefault.Checked = CType(reader("fldDefault"), Boolean)
            If chbxDefault.Checked = True Then
                ' A market that is already the default cannot be unchecked here. Another market
                ' becomes the default only by being saved with the box checked.
                chbxDefault.Enabled = False
            End If
        Loop

        reader.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True when the row was written. It returns False after showing a message for an empty
    ''' name, a duplicate name or a database error, and Closing then keeps the form open.
    ''' </summary>
    Private Function SaveData() As Boolean

        'Check for the required fields
        If txtMarketName.Text = "" Then
            With modMain.int_pW_LanguageText
                ' The message is followed by the caption of the name label, so the user sees which
                ' field is missing.
                MessageBox.Show(.getMessage("msgErr_Saving") & lblName.Text, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtMarketName.Focus()
            End With
            Return False
        Else

            Dim strSQL As String
            Dim swOK As Boolean

            If swEditMode = True Then
                'Update this market

                'First, check if this name already exists
                strSQL = "SELECT fldMarketName FROM tblMarkets WHERE fldMarketName = '"
                ' Single quotes are doubled for the SQL literal. For example, Bob's becomes
                ' Bob''s.
                strSQL = strSQL & txtMarketName.Text.Replace("'", "''")
                ' Excludes the market's own row, so saving an unchanged name does not count as a
                ' duplicate.
                strSQL = strSQL & "' AND NOT fldMarketGuid = '" & Replace(strUID, "'", "''") & "'"
                rs = New SqlServerCe.SqlCeCommand(strSQL, modMain.intConDatabase)
                ' ExecuteScalar returns a name only when another market already uses it, and then
                ' the save is refused before any transaction starts.
                If Not rs.ExecuteScalar = Nothing Then
                    'Found a duplicate name
                    With modMain.int_pW_LanguageText
                        MessageBox.Show(.getMessage("msgErr_MarketExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End With
                    Return False
                Else
                    Dim transact As SqlServerCe.SqlCeTransaction
                    Try
                        transact = modMain.intConDatabase.BeginTransaction
                        ' Clearing every default first and then writing this row with fldDefault =
                        ' 1 in the same transaction leaves this market as the only one flagged by
                        ' this save. In edit mode the first update also clears this row, and the
                        ' second update sets it again.
                        If chbxDefault.Checked = True Then
                            'Set all other defaults to 0
                            strSQL = "UPDATE tblMarkets SET fldDefault = 0, " & _
                                "fldSynced = 0 WHERE fldDefault = 1"
                            rs = New SqlServerCe.SqlCeCommand(strSQL, modMain.intConDatabase, transact)
                            rs.ExecuteNonQuery()
                        End If
                        strSQL = "UPDATE tblMarkets SET fldMarketName = '"
                        strSQL = strSQL & txtMarketName.Text.Replace("'", "''") & "', fldMarketDescr = '"
                        strSQL = strSQL & txtMarketDescr.Text.Replace("'", "''") & "', fldDefault = "
                        ' Concatenating the CheckState enum inserts its number. A checked box
                        ' gives "fldDefault = 1" and an unchecked box gives "fldDefault = 0".
                        strSQL = strSQL & chbxDefault.CheckState & ", fldTimeStamp = "
                        strSQL = strSQL & "GetDate(), fldSynced = 0 WHERE fldMarketGuid = '"
                        strSQL = strSQL & Replace(strUID, "'", "''") & "'"
                        rs = New SqlServerCe.SqlCeCommand(strSQL, modMain.intConDatabase, transact)
                        rs.ExecuteNonQuery()
                        'If the name has changed, update the tblCatOrder table to
                        'reflect this change and insert delete commands to delete
                        'entries from user devices
                        'Updaten der Artikeldaten wegen Namensänderung
                        If txtMarketName.Text <> txtMarketName.Tag Then
                            strSQL = "UPDATE tblArticle SET fldPrefMarket = '"
                            strSQL = strSQL & txtMarketName.Text.Replace("'", "''") & "', fldTimeStamp = "
                            strSQL = strSQL & "GetDate(), fldSynced = 0 WHERE fldPrefMarket = '"
                            strSQL = strSQL & txtMarketName.Tag.ToString.Replace("'", "''") & "'"
                            ' Only CommandText is changed, so this and the following statements
                            ' stay on the command created with transact and commit or roll back
                            ' together with the market update.
                            rs.CommandText = strSQL
                            rs.ExecuteNonQuery()

                            strSQL = "UPDATE tblArticle SET fldBestMarket = '"
                            strSQL = strSQL & txtMarketName.Text.Replace("'", "''") & "', fldTimeStamp = "
                            strSQL = strSQL & "GetDate(), fldSynced = 0 WHERE fldBestMarket = '"
                            strSQL = strSQL & txtMarketName.Tag.ToString.Replace("'", "''") & "'"
                            rs.CommandText = strSQL
                            rs.ExecuteNonQuery()

                            'Updaten der Sortierung wegen Namensänderung
                            strSQL = "UPDATE tblCatOrder SET fldMarket = '"
                            strSQL = strSQL & txtMarketName.Text.Replace("'", "''") & "', fldTimeStamp = "
                            strSQL = strSQL & "GetDate(), fldSynced = 0 WHERE fldMarket = '"
                            strSQL = strSQL & txtMarketName.Tag.ToString.Replace("'", "''") & "'"
                            rs.CommandText = strSQL
                            rs.ExecuteNonQuery()

                            'Löschen der synchronisierten Devizes
                            strSQL = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                            ' The key value is stored wrapped in single quotes. For an old name
                            ' Bob's, the SQL literal '''Bob''s''' stores 'Bob's' with the outer
                            ' quotes included.
                            strSQL = strSQL & "'tblCatOrder', 'fldMarket', '''" & txtMarketName.Tag.ToString.Replace("'", "''") & "''')"
                            rs.CommandText = strSQL
                            rs.ExecuteNonQuery()

                            'Updaten der Listendaten wegen Namensänderung
                            strSQL = "UPDATE tblListContent SET fldMarket = '"
                            strSQL = strSQL & txtMarketName.Text.Replace("'", "''") & "', fldTimeStamp = "
                            strSQL = strSQL & "GetDate(), fldSynced = 0 WHERE fldMarket = '"
                            strSQL = strSQL & txtMarketName.Tag.ToString.Replace("'", "''") & "'"
                            rs.CommandText = strSQL
                            rs.ExecuteNonQuery()

                        End If
                        transact.Commit()
                        transact.Dispose()
                        ' Tag now holds the saved name, so a second save from the route button or
                        ' from Closing does not repeat the rename updates.
                        txtMarketName.Tag = txtMarketName.Text
                        Return True
                    Catch sqlExc As SqlServerCe.SqlCeException
                        ' Only this specific HResult is reported as a duplicate market, and any
                        ' other database error gets the generic saving message. Both paths roll
                        ' back.
                        If sqlExc.HResult = -2147217873 Then
                            With modMain.int_pW_LanguageText
                                MessageBox.Show(.getMessage("msgErr_MarketExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End With
                        Else
                            With modMain.int_pW_LanguageText
                                MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End With
                        End If
                        transact.Rollback()
                        transact.Dispose()
                        Return False
                    End Try
                End If
            Else
                'New market

                'First, check if this name already exists
                strSQL = "SELECT fldMarketName FROM tblMarkets WHERE fldMarketName = '"
                strSQL = strSQL & txtMarketName.Text.Replace("'", "''") & "'"
                rs = New SqlServerCe.SqlCeCommand(strSQL, modMain.intConDatabase)
                If Not rs.ExecuteScalar = Nothing Then
                    'Found a duplicate name
                    With modMain.int_pW_LanguageText
                        MessageBox.Show(.getMessage("msgErr_MarketExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End With
                    Return False
                Else
                    Dim transact As SqlServerCe.SqlCeTransaction

                    Try
                        transact = modMain.intConDatabase.BeginTransaction
                        If chbxDefault.Checked = True Then
                            'Set all other defaults to 0
                            strSQL = "UPDATE tblMarkets SET fldDefault = 0, " & _
                                "fldSynced = 0 WHERE fldDefault = 1"
                            rs = New SqlServerCe.SqlCeCommand(strSQL, modMain.intConDatabase, transact)
                            rs.ExecuteNonQuery()
                        End If
                        ' The insert supplies no guid column, so the guid is read back by name
                        ' after the commit.
                        strSQL = "INSERT INTO tblMarkets (fldMarketName, fldMarketDescr, fldDefault) VALUES ('"
                        strSQL = strSQL & txtMarketName.Text.Replace("'", "''") & "', '"
                        strSQL = strSQL & txtMarketDescr.Text.Replace("'", "''") & "', "
                        strSQL = strSQL & chbxDefault.CheckState & ")"
                        rs = New SqlServerCe.SqlCeCommand(strSQL, modMain.intConDatabase, transact)
                        rs.ExecuteNonQuery()
                        transact.Commit()
                        transact.Dispose()
                        'Now update the market guid in the form
                        strSQL = "SELECT fldMarketGuid FROM tblMarkets WHERE fldMarketName = '"
                        strSQL = strSQL & txtMarketName.Text.Replace("'", "''") & "'"
                        rs = New SqlServerCe.SqlCeCommand(strSQL, modMain.intConDatabase)
                        ' From here on, strUID and NewUID identify the new row.
                        strUID = rs.ExecuteScalar.ToString
                        txtMarketName.Tag = txtMarketName.Text
                        Return True
                    Catch sqlExc As SqlServerCe.SqlCeException
                        If sqlExc.HResult = -2147217873 Then
                            With modMain.int_pW_LanguageText
                                MessageBox.Show(.getMessage("msgErr_MarketExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End With
                        Else
                            With modMain.int_pW_LanguageText
                                MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End With
                        End If
                        transact.Rollback()
                        transact.Dispose()
                        Return False
                    End Try

                End If
            End If

        End If

    End Function

#End Region

#Region " Rest "

    ''' <summary>
    ''' Caption texts come from the language text module. The header text depends on whether the
    ''' form is adding or editing a market.
    ''' </summary>
    Private Sub SetCaptions()

        With modMain.int_pW_LanguageText
            If swEditMode = True Then
                lblHeader.Text = .getMessage("lbl_HeaderMarketEdit")
            Else
                lblHeader.Text = .getMessage("lbl_HeaderMarketNew")
            End If
            lblName.Text = .getMessage("lbl_UnityName")
            lblDescr.Text = .getMessage("lbl_Descr")
            lblDefault.Text = .getMessage("lbl_MarketDefault")
            lblRoute.Text = .getMessage("lbl_MakeRoute")
            lblStdDescr.Text = .getMessage("lbl_StdDescr")
            lblHeader_Help.Text = modMain.int_pW_LanguageText.getMessage("lbl_HeaderHelp")
        End With
        ' Gives the first cell of the help list template the shared 16-pixel image list from the
        ' main form.
        CType(Me.ladvHelp.Templates(0).CellTemplates(0), Resco.Controls.ImageCell).ImageList = modMain.frmMain.lstimg16

    End Sub

    ''' <summary>
    ''' Applies the shared color scheme and the route button image from the main form's 24-pixel
    ''' image list.
    ''' </summary>
    Private Sub SetColors()

        pnlControl.BackColor = modMain.wkBackColor
        pnlHeader.BackColor = modMain.wkMenuBackColor
        txtMarketName.BackColor = modMain.wkBackColor
        txtMarketDescr.BackColor = modMain.wkBackColor
        cmdRoute.BackColor = modMain.wkButtonColor
        cmdRoute.Image = modMain.frmMain.lstimg24.Images(7)
        pnlHeaderHelp.BackColor = modMain.wkMenuBackColor
        ladvHelp.BackColor = modMain.wkBackColor
        ladvHelp.Templates(0).BackColor = modMain.wkBackColor

    End Sub

#End Region

#Region " Toolbar "

    ''' <summary>
    ''' Setting DialogResult on the modal form starts closing it, and the save happens in the
    ''' Closing handler. The button indices 0 to 2 are also used in frm_Markets_Closing.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick

        Const cnButtonSave As Short = 0
        Const cnButtonCancel As Short = 1
        Const cnButtonHelp As Short = 2

        With tbarMain
            Select Case .Buttons.IndexOf(e.Button)
                Case cnButtonSave
                    DialogResult = System.Windows.Forms.DialogResult.OK
                Case cnButtonCancel
                    DialogResult = System.Windows.Forms.DialogResult.Cancel
                Case cnButtonHelp
                    ' Button 2 works as a toggle. While help is shown, save and cancel are
                    ' disabled, so the dialog cannot close behind the help panel.
                    If e.Button.Pushed = True Then
                        Me.pnlHelp.Visible = False
                        e.Button.Pushed = False
                        .Buttons(0).Enabled = True
                        .Buttons(1).Enabled = True
                    Else
                        Me.pnlHelp.Location = New Point(0, 0)
                        ' SIP is switched off before the help panel covers the form.
                        If SIP.Enabled = True Then SIP.Enabled = False
                        GetHelp()
                        Me.pnlHelp.Visible = True
                        Me.pnlHelp.BringToFront()
                        e.Button.Pushed = True
                        .Buttons(0).Enabled = False
                        .Buttons(1).Enabled = False
                    End If
            End Select
        End With

    End Sub

#End Region

#Region " Textboxes "

    ''' <summary>
    ''' Highlights the focused box and enables SIP. Selecting the text is deferred to Timer1_Tick,
    ''' so it takes effect after the focus change completes.
    ''' </summary>
    Private Sub txtElements_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarketDescr.GotFocus, txtMarketName.GotFocus
        CType(sender, Mooseworks.MwTextBox).BackColor = Color.White
        If SIP.Enabled = False Then SIP.Enabled = True

        'Start the timer that will select the entire textbox content
        'after a short delay
        swActiveBox = sender
        Me.Timer1.Enabled = True

    End Sub

    Private Sub txtElements_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarketDescr.LostFocus, txtMarketName.LostFocus
        CType(sender, Mooseworks.MwTextBox).BackColor = modMain.wkBackColor
    End Sub

#End Region

#Region " Timer "

    ''' <summary>
    ''' Runs once per focus change, because it disables itself after selecting all text in
    ''' swActiveBox.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'We will use this timer to select the entire content of
        'the control after a brief moment after the control
        'got the focus. This will allow for overwriting the contents
        CType(swActiveBox, Mooseworks.MwTextBox).SelectAll()
        Me.Timer1.Enabled = False
    End Sub

#End Region

#Region " SIP "

    ''' <summary>
    ''' When the first character is typed, it is upper-cased. Assigning Text moves the caret, so
    ''' SelectionStart = 1 puts it back after that letter. For example, typing "m" shows "M" with
    ''' the caret at the end.
    ''' </summary>
    Private Sub txtBoxes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarketName.TextChanged, txtMarketDescr.TextChanged

        'Capitalize the first letter
        If CType(sender, Mooseworks.MwTextBox).TextLength = 1 Then
            CType(sender, Mooseworks.MwTextBox).Text = CType(sender, Mooseworks.MwTextBox).Text.ToUpper
            CType(sender, Mooseworks.MwTextBox).SelectionStart = 1
        End If

    End Sub

#End Region

#Region " Closing "

    ''' <summary>
    ''' Help open: the close is cancelled and only the help panel closes. Otherwise, any
    ''' DialogResult other than Cancel, including closing without a toolbar button, triggers
    ''' SaveData, and a failed save cancels the close so the user can correct the input.
    ''' </summary>
    Private Sub frm_Markets_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        'Close help if opened
        If tbarMain.Buttons(2).Pushed = True Then
            Me.pnlHelp.Visible = False
            tbarMain.Buttons(2).Pushed = False
            tbarMain.Buttons(0).Enabled = True
            tbarMain.Buttons(1).Enabled = True
            e.Cancel = True
        Else
            'Close SIP if opened
            If SIP.Enabled = True Then SIP.Enabled = False
            If DialogResult <> System.Windows.Forms.DialogResult.Cancel Then
                'Save, if successful return OK
                If SaveData() = True Then
                    DialogResult = System.Windows.Forms.DialogResult.OK
                Else
                    'More validation
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

#End Region

#Region " Popup Form "

    ''' <summary>
    ''' The route form works on a saved market, so the market is saved first. For a new market the
    ''' user must confirm. After success, swEditMode is True, so later saves update the inserted
    ''' row.
    ''' </summary>
    Private Sub cmdRoute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRoute.Click

        If swEditMode = False Then
            With modMain.int_pW_LanguageText
                If MessageBox.Show(.getMessage("msgQ_SaveMarketBeforeContinue"), .getMessage("msgCapt_Info"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) _
                    = Windows.Forms.DialogResult.Yes Then
                    If Me.SaveData Then
                        swEditMode = True
                        ' The route form receives the market name rather than the guid.
                        Dim frmRoute As New frm_Route(txtMarketName.Text)
                        frmRoute.ShowDialog()
                    End If
                End If
            End With
        Else
            If Me.SaveData Then
                swEditMode = True
                Dim frmRoute As New frm_Route(txtMarketName.Text)
                frmRoute.ShowDialog()
            End If
        End If

    End Sub

#End Region

#Region " Help "

    ''' <summary>
    ''' Rebuilds the help list from the "S2GHelp" texts in the order of HelpIDs. Each text must
    ''' contain a "|", with the part before it going to cell 0 and the part after it to cell 1. Any
    ''' further parts are ignored.
    ''' </summary>
    Private Sub GetHelp()

        Dim struc As Resco.Controls.Row
        Dim strParts() As String

        With New int_pW_LanguageText("S2GHelp")

            'First, get the help texts from the translation file
            Dim HelpIDs As String() = New String(4) {"Help_Standard", "Help_cmdRoute", "Help_cmdSave", "Help_cmdCancel", "Help_cmdHelp"}

            'Clear the array
            ladvHelp.DataRows.Clear()

            'then go through the list
            For Each i As String In HelpIDs
                struc = New Resco.Controls.Row(0, 0, 2)
                strParts = (.getMessage(i)).Split(CChar("|"))
                struc(0) = strParts(0)
                struc(1) = strParts(1)
                Me.ladvHelp.DataRows.Add(struc)
            Next

        End With

    End Sub

#End Region

    ''' <summary>
    ''' The layout is chosen by Height/Width. Above 0.75 and below 1 (for example 200/240 = 0.83)
    ''' gives the short 240-wide layout. 1 or more (for example 320/240 = 1.33) gives the tall
    ''' 240-wide layout with lblStdDescr shown. 0.75 or less (for example 240/320 = 0.75) gives the
    ''' 320-wide layout. Any exception during resizing is ignored.
    ''' </summary>
    Private Sub frm_Markets_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            'Adjust sizes and visibility of answers panel
            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                Me.pnlControl.Size = New System.Drawing.Size(240, 188)
                Me.lblStdDescr.Visible = False
                Me.txtMarketName.Width = 142
                Me.txtMarketDescr.Width = 142
                Me.lblDefault.Width = 144
                Me.lblRoute.Width = 144
                Me.lblHeader.Width = 232
                Me.pnlHeader.Width = 240
                Me.pnlHelp.Size = New System.Drawing.Size(240, 188)
                Me.pnlHeaderHelp.Width = 240
                Me.lblHeader_Help.Width = 240
                Me.ladvHelp.Size = New System.Drawing.Size(240, 166)
            ElseIf Me.Height / Me.Width >= 1 Then
                Me.pnlControl.Size = New System.Drawing.Size(240, 268)
                Me.lblStdDescr.Visible = True
                Me.txtMarketName.Width = 142
                Me.txtMarketDescr.Width = 142
                Me.lblDefault.Width = 144
                Me.lblRoute.Width = 144
                Me.lblHeader.Width = 232
                Me.pnlHeader.Width = 240
                Me.pnlHelp.Size = New System.Drawing.Size(240, 268)
                Me.pnlHeaderHelp.Width = 240
                Me.lblHeader_Help.Width = 240
                Me.ladvHelp.Size = New System.Drawing.Size(240, 246)
            Else
                Me.pnlControl.Size = New System.Drawing.Size(320, 188)
                Me.lblStdDescr.Visible = False
                Me.txtMarketName.Width = 222
                Me.txtMarketDescr.Width = 222
                Me.lblDefault.Width = 224
                Me.lblRoute.Width = 224
                Me.lblHeader.Width = 312
                Me.pnlHeader.Width = 320
                Me.pnlHelp.Size = New System.Drawing.Size(320, 188)
                Me.pnlHeaderHelp.Width = 320
                Me.lblHeader_Help.Width = 320
                Me.ladvHelp.Size = New System.Drawing.Size(320, 166)
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region " Public Sub "

#End Region

End Class
