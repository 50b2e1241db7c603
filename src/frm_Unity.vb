' A dialog that creates or edits one unit row in tblUnity: a short name, a description and a
' default flag, all held on the shared intConDatabase connection. On Load it sets captions and
' colours and, in edit mode, reads the row named by strUID into the controls, keeping the loaded
' short name in txtUnityShort.Tag. Saving happens in the Closing handler: unless DialogResult is
' Cancel, SaveData validates, checks the name is not already taken and writes inside one
' transaction. An edit also renames the unit in tblArticle and tblListContent, using the old name
' from the Tag. A failed save cancels the close so the user can correct input. After an insert the
' new row's GUID is read back into strUID for the caller through NewUID.
Imports pocketWorks.int
Imports System.Environment
Imports Mooseworks
Imports System.Data.SqlServerCe
Imports Microsoft.WindowsCE.Forms
Imports ctlMwTextBox
Imports Resco.Controls


Public Class frm_Unity
    Inherits System.Windows.Forms.Form

#Region "Variablendeklarationen"
    ' Globale Variablen
    Private swEditMode As Boolean = False ' EditModus einschalten '

    ''' <summary>
    ''' GUID of the row being edited; empty for a new unit until SaveData's insert succeeds and
    ''' reads the generated value back.
    ''' </summary>
    Private strUID As String
    Private dset As DataSet
    ''' <summary>
    ''' Command object shared by LoadData and SaveData; each query either replaces it or rewrites
    ''' its text and parameters.
    ''' </summary>
    Private rs As SqlCeCommand

    ''' <summary>
    ''' Text box that last got focus, kept so Timer1_Tick can select its text once the focus change
    ''' is over.
    ''' </summary>
    Private swActiveBox As Object


#End Region

    ' Konstruktor, Parameter werden hier
    ' übergeben, als werte für die
    ' Klassenvariablen
    Public Sub New(ByVal EditMode As Boolean, _
                        Optional ByVal UID As String = "")
        ' EditMode decides whether Load reads a row and whether SaveData updates or inserts, so
        ' with EditMode True the UID must name an existing tblUnity row.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Edit Modus einschalten
        Me.swEditMode = EditMode

        ' UID übergeben
        Me.strUID = UID

    End Sub

    ''' <summary>
    ''' Read by the caller after the dialog closes with OK; in edit mode it is simply the UID passed
    ''' to the constructor.
    ''' </summary>
    Public ReadOnly Property NewUID() As String
        Get
            Return strUID
        End Get
    End Property

    Private Sub frm_Unity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions come before data loading and depend on swEditMode for the header text.
        MakeToolbar(tbarMain, tbarType.dialog)

        ' Startmaske vorbereiten
        SetCaptions()
        SetColors()

        ' Ist edit mode, dann daten einlesen
        If swEditMode = True Then
            LoadData()
        End If

        Cursor.Current = Cursors.Default

        ' In new mode focus starts on the description box, and its GotFocus handler raises the SIP
        ' and selects its text.
        If swEditMode = False Then txtUnityName.Focus()

    End Sub

    ''' <summary>
    ''' Fills the controls from the row matching strUID; if no row matches, the loop never runs and
    ''' the fields stay empty.
    ''' </summary>
    Private Sub LoadData()
        Dim rd As SqlCeDataReader
        Dim strQuery As String

        ' Datensatz laden
        strQuery = "SELECT * FROM tblUnity " & _
            "WHERE fldUnityGuid = @UnityGuid"
        rs = New SqlCeCommand(strQuery, intConDatabase)
        rs.Parameters.Add(New SqlCeParameter("@UnityGuid", strUID))
        rd = rs.ExecuteReader()

        While rd.Read()

            txtUnityShort.Text = CType(rd("fldUnityName"), String)
            ' The loaded short name is kept in Tag so SaveData can find articles and list entries
            ' still pointing at the old name after a rename.
            txtUnityShort.Tag = rd("fldUnityName")
            txtUnityName.Text = CType(rd("fldUnityDescr"), String)
            chbxDefault.Checked = CType(rd("fldDefault"), Boolean)
            ' A default unit cannot be unchecked here; it stops being default only when another
            ' unit is saved as default, which clears this flag.
            If chbxDefault.Checked = True Then
                chbxDefault.Enabled = False
            End If

        End While

        ' Only the reader is disposed; rs stays as the form's current command.
        rd.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True only after a commit; False makes the Closing handler cancel the close, so the
    ''' form stays open with the user's input.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim strQuery As String
        Dim trnsSQL As SqlCeTransaction

        ' Daten in Datenbank übernehmen
        If txtUnityShort.Text = "" Then
            With int_pW_LanguageText
                ' The label text is appended so the message names the empty field, for example the
                ' short-name caption.
                MessageBox.Show(.getMessage("msgErr_Saving") & lblShortCut.Text, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtUnityShort.Focus()
            End With
            Return False
        ElseIf txtUnityName.Text = "" Then
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_Saving") & lblUnityName.Text, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtUnityName.Focus()
            End With
            Return False
        End If


        ' Speichern der daten in die Datenbank

        ' Transaktion starten
        If swEditMode Then

            ' Prüfen ob Name schon existiert
            strQuery = "SELECT fldUnityName FROM tblUnity " & _
                "WHERE fldUnityName = @UnityName" & _
                " AND NOT fldUnityGuid = @UnityGuid"

            ' Excluding the row's own GUID lets an edit keep its current name without hitting the
            ' duplicate check.
            rs = New SqlCeCommand(strQuery, intConDatabase)
            rs.Parameters.Add(New SqlCeParameter("@UnityName", txtUnityShort.Text))
            rs.Parameters.Add(New SqlCeParameter("@UnityGuid", strUID))
            ' Name schon vorhanden
            If Not rs.ExecuteScalar() = Nothing Then
                With int_pW_LanguageText
                    MessageBox.Show(.getMessage("msgErr_UnityExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End With
                Return False
            End If

            Try
                trnsSQL = intConDatabase.BeginTransaction()

                ' Defaultbit löschen
                If chbxDefault.Checked Then
                    ' Clearing every default first keeps at most one default row; the saved row
                    ' then gets its flag from the checkbox within the same transaction, so
                    ' re-saving the current default clears and then restores it.
                    strQuery = "UPDATE tblUnity SET fldDefault = 0, fldSynced = 0 WHERE fldDefault = 1"
                    rs = New SqlCeCommand(strQuery, intConDatabase, trnsSQL)
                    rs.ExecuteNonQuery()
                End If

                ' The check state goes into the SQL as its numeric value, for example Checked
                ' gives "fldDefault = 1" and Unchecked gives 0; every changed row also has
                ' fldSynced reset to 0.
                strQuery = "UPDATE tblUnity SET fldUnityName = @UnityName" & _
                    ", fldUnityDescr = @UnityDescr" & _
                    ", fldDefault = " & _
                    CType(chbxDefault.CheckState(), String) & ", fldTimeStamp = " & _
                    "GetDate(), fldSynced = 0 WHERE fldUnityGuid = @UnityGuid"
                rs = New SqlCeCommand(strQuery, intConDatabase, trnsSQL)
                rs.Parameters.Add(New SqlCeParameter("@UnityName", txtUnityShort.Text))
                rs.Parameters.Add(New SqlCeParameter("@UnityDescr", txtUnityName.Text))
                rs.Parameters.Add(New SqlCeParameter("@UnityGuid", strUID))
                rs.ExecuteNonQuery()

                ' Einheit in den Artikeln und Listencontent auswechseln
                strQuery = "UPDATE tblArticle SET fldUnity = @UnityName" & _
                    ", fldTimeStamp = " & _
                    "GetDate(), fldSynced = 0 WHERE fldUnity = @OldUnityName"
                ' Reuses the same command so it stays in the transaction; the parameters are
                ' cleared and rebound to the new name and the old name from Tag.
                rs.CommandText = strQuery
                rs.Parameters.Clear()
                rs.Parameters.Add(New SqlCeParameter("@UnityName", txtUnityShort.Text))
                rs.Parameters.Add(New SqlCeParameter("@OldUnityName", txtUnityShort.Tag.ToString()))
                rs.ExecuteNonQuery()

                ' This statement relies on the @UnityName and @OldUnityName parameters bound just
                ' above, so it must stay right after the tblArticle update.
                strQuery = "UPDATE tblListContent SET fldUnity = @UnityName" & _
                    ", fldTimeStamp = " & _
                    "GetDate(), fldSynced = 0 WHERE fldUnity = @OldUnityName"
                rs.CommandText = strQuery
                rs.ExecuteNonQuery()

                ' Alles ok, Änderungen schreiben
                trnsSQL.Commit()

                ' Tag now holds the saved name, so a later rename starts from it rather than from
                ' the name first loaded.
                txtUnityShort.Tag = txtUnityShort.Text

                Return True

            Catch exHandle As SqlCeException
                ' This one HResult value gets the "unit exists" message; any other SQL CE error
                ' gets the generic save error.
                If exHandle.HResult = -2147217873 Then
                    With int_pW_LanguageText
                        MessageBox.Show(.getMessage("msgErr_UnityExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End With
                Else
                    With int_pW_LanguageText
                        MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End With
                End If
                ' Rolling back also undoes the clearing of the old default, so a failed save
                ' leaves the defaults as they were.
                trnsSQL.Rollback()
                Return False
            End Try

        Else

            ' Prüfen ob Name schon existiert
            strQuery = "SELECT fldUnityName FROM tblUnity " & _
                "WHERE fldUnityName = @UnityName"

            rs = New SqlCeCommand(strQuery, intConDatabase)
            rs.Parameters.Add(New SqlCeParameter("@UnityName", txtUnityShort.Text))
            ' Name schon vorhanden
            If Not rs.ExecuteScalar() = Nothing Then
                With int_pW_LanguageText
                    MessageBox.Show(.getMessage("msgErr_UnityExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End With
                Return False
            End If

            Try
                trnsSQL = intConDatabase.BeginTransaction()

                ' Defaultbit löschen
                If chbxDefault.Checked Then
                    strQuery = "UPDATE tblUnity SET fldDefault = 0, fldSynced = 0 WHERE fldDefault = 1"
                    rs = New SqlCeCommand(strQuery, intConDatabase, trnsSQL)
                    rs.ExecuteNonQuery()
                End If

                ' fldUnityGuid is not supplied here; the query after the commit reads back the
                ' value the row was given.
                strQuery = "INSERT INTO tblUnity (fldUnityName, fldUnityDescr, fldDefault) VALUES (" & _
                     "@UnityName, " & _
                     "@UnityDescr, " & _
                     CType(chbxDefault.CheckState(), String) & ")"
                rs = New SqlCeCommand(strQuery, intConDatabase, trnsSQL)
                rs.Parameters.Add(New SqlCeParameter("@UnityName", txtUnityShort.Text))
                rs.Parameters.Add(New SqlCeParameter("@UnityDescr", txtUnityName.Text))
                rs.ExecuteNonQuery()

                ' Alles ok, Änderungen schreiben
                trnsSQL.Commit()

                ' Datensatz anzeigen zwecks UID
                strQuery = "SELECT fldUnityGuid FROM tblUnity " & _
                    "WHERE fldUnityName = @UnityName"

                rs = New SqlCeCommand(strQuery, intConDatabase)
                rs.Parameters.Add(New SqlCeParameter("@UnityName", txtUnityShort.Text))
                strUID = rs.ExecuteScalar().ToString

                Return True

            Catch exHandle As SqlCeException
                If exHandle.HResult = -2147217873 Then
                    With int_pW_LanguageText
                        MessageBox.Show(.getMessage("msgErr_UnityExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End With
                Else
                    With int_pW_LanguageText
                        MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End With
                End If
                trnsSQL.Rollback()
                Return False
            End Try

        End If

    End Function

    ''' <summary>
    ''' The header text differs between new and edit mode; all other captions are the same in both
    ''' modes.
    ''' </summary>
    Private Sub SetCaptions()
        With int_pW_LanguageText
            lblHeader_Help.Text = int_pW_LanguageText.getMessage("lbl_HeaderHelp")

            If swEditMode Then
                lblHeader.Text = .getMessage("lbl_HeaderUnityEdit")
            Else
                lblHeader.Text = .getMessage("lbl_HeaderUnityNew")
            End If

            lblShortCut.Text = .getMessage("lbl_UnityShort")
            lblUnityName.Text = .getMessage("lbl_UnityName")
            lblDefault.Text = .getMessage("lbl_UnityDefault")
            lblStdDescr.Text = .getMessage("lbl_StdDescr")
        End With

        ' The help list's first cell template takes its images from the main form's image list.
        CType(ladvHelp.Templates(0).CellTemplates(0), ImageCell).ImageList = frmMain.lstimg16
    End Sub

    Private Sub SetColors()
        pnlControl.BackColor = wkBackColor
        pnlHeader.BackColor = wkMenuBackColor
        txtUnityShort.BackColor = wkBackColor
        txtUnityName.BackColor = wkBackColor
        pnlHeaderHelp.BackColor = wkMenuBackColor
        ladvHelp.BackColor = wkBackColor
        ladvHelp.Templates(0).BackColor = wkBackColor
    End Sub

    ''' <summary>
    ''' Buttons are handled by position: 0 and 1 only set DialogResult, which closes the form and
    ''' leads to the Closing handler, where saving happens. Button 2 toggles the help panel.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
        Handles tbarMain.ButtonClick

        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0
                Me.DialogResult = DialogResult.OK
            Case 1
                Me.DialogResult = DialogResult.Cancel
            Case 2
                If e.Button.Pushed Then
                    pnlHelp.Visible = False
                    e.Button.Pushed = False
                    ' While help is shown, OK and Cancel are disabled, so hiding help must enable
                    ' them again.
                    tbarMain.Buttons(0).Enabled = True
                    tbarMain.Buttons(1).Enabled = True
                Else
                    ' Sip runter fahren
                    If SIP.Enabled Then
                        SIP.Enabled = False
                    End If

                    ' Hilfeeinträge neu aufbauen
                    pnlHelp.Location = New Point(0, 0)
                    ' Help rows are rebuilt each time the panel opens.
                    GetHelp()
                    pnlHelp.Visible = True
                    pnlHelp.BringToFront()

                    tbarMain.Buttons(0).Enabled = False
                    tbarMain.Buttons(1).Enabled = False

                    e.Button.Pushed = True
                End If
        End Select
    End Sub

    Private Sub txtElements_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtUnityName.GotFocus, txtUnityShort.GotFocus

        ' The focused box turns white; LostFocus sets it back to wkBackColor.
        CType(sender, MwTextBox).BackColor = Color.White

        ' Sip hoch fahren
        If SIP.Enabled = False Then
            SIP.Enabled = True
        End If

        ' Selected All nach dem Focus wechsel
        swActiveBox = sender
        ' SelectAll is left to the timer's next tick instead of being called here, so it runs
        ' after the focus change has finished.
        Timer1.Enabled = True

    End Sub

    Private Sub txtElements_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtUnityName.LostFocus, txtUnityShort.LostFocus

        CType(sender, MwTextBox).BackColor = wkBackColor

    End Sub

    ''' <summary>
    ''' Closing while help is shown only hides help and keeps the form open. Otherwise any close
    ''' except Cancel tries to save, including one not started from the toolbar.
    ''' </summary>
    Private Sub frm_Unity_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If tbarMain.Buttons(2).Pushed Then
            pnlHelp.Visible = False
            tbarMain.Buttons(2).Pushed = False
            tbarMain.Buttons(0).Enabled = True
            tbarMain.Buttons(1).Enabled = True
            e.Cancel = True
        Else
            ' Sip runter fahren
            If SIP.Enabled Then
                SIP.Enabled = False
            End If

            If Not Me.DialogResult = DialogResult.Cancel Then
                If SaveData() Then
                    Me.DialogResult = DialogResult.OK
                Else
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself after selecting the text of the box that last got focus.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Timer1.Tick

        CType(swActiveBox, MwTextBox).SelectAll()
        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Wired only to the description box: when it holds exactly one character, that character is
    ''' upper-cased and the caret is put after it, so typing "k" into an empty box gives "K".
    ''' </summary>
    Private Sub txtBoxes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtUnityName.TextChanged

        ' Ersten Buchstaben groß schreiben
        If CType(sender, MwTextBox).TextLength = 1 Then
            CType(sender, MwTextBox).Text = CType(sender, MwTextBox).Text.ToUpper
            CType(sender, MwTextBox).SelectionStart = 1
        End If

    End Sub

    ''' <summary>
    ''' Each help message is split on "|" into two cells: text before the first bar goes in cell 0
    ''' and text after it in cell 1, so "A|B" gives a row with A and B. Each message needs at least
    ''' one bar.
    ''' </summary>
    Private Sub GetHelp()
        Dim strHilfe As String = "S2GHelp"
        ' Array mit allen Hilfemessages
        Dim arrHilfeList As String() = {"Help_Standard", _
           "Help_cmdSave", "Help_cmdCancel", "Help_cmdHelp"}

        ' Messages are read from the language text for "S2GHelp", not from the default instance
        ' used for captions.
        With New int_pW_LanguageText(strHilfe)
            Dim strRowHelp() As String

            Dim strMsg As String
            Dim rowTemplate As Row

            ladvHelp.DataRows.Clear()

            For Each strMsg In arrHilfeList
                rowTemplate = New Row(0, 0, 2)
                strRowHelp = .getMessage(strMsg).Split(New Char() {CType("|", Char)})
                rowTemplate(0) = strRowHelp(0)
                rowTemplate(1) = strRowHelp(1)
                ladvHelp.DataRows.Add(rowTemplate)
            Next
        End With

    End Sub

    ''' <summary>
    ''' The layout is picked from the Height/Width ratio. Above 0.75 and below 1 gives the 240-wide
    ''' short layout (for example 240x200, ratio about 0.83). A ratio of 1 or more gives the
    ''' 240-wide tall layout (240x320 gives 1.33, and 240x240 gives exactly 1). Anything else gives
    ''' the 320-wide landscape layout (320x240 gives exactly 0.75). Any exception during resizing is
    ''' ignored.
    ''' </summary>
    Private Sub frm_Unity_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' Sä2
            If (Me.Height / Me.Width > 3 / 4) And (Me.Height / Me.Width < 1) Then
                Me.pnlControl.Size = New Size(240, 188)
                Me.lblStdDescr.Size = New Size(224, 68)

                txtUnityShort.Width = 142
                txtUnityName.Width = 142

                lblDefault.Width = 144

                lblHeader.Width = 232
                pnlHeader.Width = 240

                pnlHelp.Size = New Size(240, 188)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New Size(240, 166)

                '  Hochkant
            ElseIf Me.Height / Me.Width >= 1 Then
                Me.pnlControl.Size = New Size(240, 268)
                Me.lblStdDescr.Size = New Size(224, 80)

                txtUnityShort.Width = 142
                txtUnityName.Width = 142

                lblDefault.Width = 144

                lblHeader.Width = 232
                pnlHeader.Width = 240

                pnlHelp.Size = New Size(240, 268)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New Size(240, 246)

                ' Quer
            Else
                Me.pnlControl.Size = New Size(320, 188)
                Me.lblStdDescr.Size = New Size(304, 68)

                txtUnityShort.Width = 222
                txtUnityName.Width = 222

                lblDefault.Width = 224

                lblHeader.Width = 312
                pnlHeader.Width = 320

                pnlHelp.Size = New Size(320, 188)
                pnlHeaderHelp.Width = 320
                lblHeader_Help.Width = 320
                ladvHelp.Size = New Size(320, 166)

            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
