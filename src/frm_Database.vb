' Backs up, restores or compacts the application's SQL Server CE database file from a small
' dialog. The load handler fills the action list and a dated default file name, and changes in
' detView rebuild the location and file lists through GetPaths and fileSearch. The chosen
' operation runs only when the form closes with a result other than Cancel. The Closing handler
' then calls Save, which closes the shared connection intConDatabase and clears swDBEventEnabled
' around each file operation. Backups and clean-ups both pass through CleanDB, which compacts a
' file into a ".tmp" sibling and swaps it into place.
Imports System.IO
Imports mwText.Language
Imports System.Data.SqlServerCe

Public Class frm_Database
    Inherits System.Windows.Forms.Form

#Region " Variables and Objects "


    Private Backup As Boolean = False

#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#Region " Form Functions and Subs "
    Private Sub frm_Database_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        pnlHeader.BackColor = wkMenuBackColor
        pnlControl.BackColor = wkBackColor
        detView.BackColor = wkBackColor

        'Einstellen der Labels
        detView.Items("cbxAction").Label = int_pW_LanguageText.getMessage("lbl_DBAction")
        detView.Items("cbxLocation").Label = int_pW_LanguageText.getMessage("lbl_DBLocation")
        detView.Items("cbxFiles").Label = int_pW_LanguageText.getMessage("lbl_DBChooseFile")
        detView.Items("txtFileName").Label = int_pW_LanguageText.getMessage("lbl_DBFilename")

        'Voreinstellung für die Dateinamen
        Dim msgTitle As String = Date.Now.Year
        ' The default name is the form caption, an underscore and the date as year, month and day.
        ' Month and day are zero-padded (month 3 becomes "03"), so the names sort by date.
        msgTitle &= Date.Now.Month.ToString.PadLeft(2, "0"c)
        msgTitle &= Date.Now.Day.ToString.PadLeft(2, "0"c)
        detView.Items("txtFileName").Text = Me.Text & "_" & msgTitle

        'Laden der Werte in die Combos
        lblHeader.Text = int_pW_LanguageText.getMessage("lbl_Backup") & " / " & int_pW_LanguageText.getMessage("lbl_Restore")
        ' The order of these entries fixes the action indexes used in detView_ItemChanged and
        ' Save: 0 is backup, 1 is restore, 2 is clean.
        Dim strTemp As String = int_pW_LanguageText.getMessage("lbl_Backup")
        CType(detView.Items("cbxAction"), Resco.Controls.ItemComboBox).Add(strTemp)
        strTemp = int_pW_LanguageText.getMessage("lbl_Restore")
        CType(detView.Items("cbxAction"), Resco.Controls.ItemComboBox).Add(strTemp)
        strTemp = int_pW_LanguageText.getMessage("lbl_CleanDB")
        CType(detView.Items("cbxAction"), Resco.Controls.ItemComboBox).Add(strTemp)

        ' Backup becomes the default action. The location list is not filled here; only
        ' detView_ItemChanged calls GetPaths.
        CType(detView.Items("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex = 0

        'Buttons der toolbar hinzufügen
        MakeToolbar(tbarMain, tbarType.dialog)
        ' Only buttons 0 and 1 are handled in tbarMain_ButtonClick.
        tbarMain.Buttons(2).Visible = False

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds the location list in a fixed order: the personal folder at index 0, the program
    ''' directory entry at index 1, then any entries from FindStorageCards.
    ''' </summary>
    Private Sub GetPaths()


        CType(detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).Clear()

        'read paths and add to dropdown

        Dim strTemp As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        CType(detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).Add(strTemp)

        ' This entry is a localized label with a leading backslash, not a usable path. For that
        ' reason Save and fileSearch test for index 1 and substitute AppPath() instead of reading
        ' this text.
        strTemp = "\" & int_pW_LanguageText.getMessage("lbl_ProgramDirectory")
        CType(detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).Add(strTemp)


        strTemp = ""
        Dim names() As String

        names = FindStorageCards()
        For Each strTemp In names
            CType(detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).Add(strTemp)
        Next

    End Sub

    ''' <summary>
    ''' Scans the entries of the root directory. An entry is kept only when every bit of the mask
    ''' built from 272 is set in its attributes. The full names of the kept entries are returned as
    ''' a string array.
    ''' </summary>
    Function FindStorageCards() As String()
        Dim di As New IO.DirectoryInfo("\")
        Dim fi As System.IO.FileSystemInfo
        Dim myAo As New ArrayList()
        Dim attrReadOnly As FileAttributes

        Dim intTest As Integer = 272
        attrReadOnly = CType(intTest, IO.FileAttributes)

        For Each fi In di.GetFileSystemInfos
            'if it is removable device
            If ((fi.Attributes And attrReadOnly) = attrReadOnly) Then
                myAo.Add(fi.FullName)
            End If
        Next

        ' With no matches, counter is -1, so the array is declared with upper bound -1 (zero
        ' length) and the copy loop does not run.
        Dim counter As Integer = myAo.Count - 1
        Dim myStirngArray(counter) As String
        Dim counter2 As Integer
        For counter2 = 0 To counter
            myStirngArray(counter2) = myAo.Item(counter2)
        Next

        FindStorageCards = myStirngArray

    End Function

    ''' <summary>
    ''' The dialog's work happens here, not in the button handler. Any result other than Cancel runs
    ''' Save, and a failed Save sets e.Cancel so the form stays open for the user to correct the
    ''' input.
    ''' </summary>
    Private Sub frm_Database_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If SIP.Enabled = True Then SIP.Enabled = False

        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
        Else
            'save database backup
            Cursor.Current = Cursors.WaitCursor

            If Save() Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Cursor.Current = Cursors.Default
            Else

                e.Cancel = True
                Cursor.Current = Cursors.Default
            End If

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Setting DialogResult on a form shown as a dialog closes it, which raises
    ''' frm_Database_Closing.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        'Speichern bzw. Abbrechen
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
    End Sub

    ''' <summary>
    ''' Shows the fields each action needs. Backup shows the location and file name, restore shows
    ''' the location and the file list, and clean hides all three because it works on the live
    ''' database only.
    ''' </summary>
    Private Sub detView_ItemChanged(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detView.ItemChanged
        If e.Name = "cbxAction" Then
            If CType(e.item, Resco.Controls.ItemComboBox).SelectedIndex = 0 Then
                GetPaths()
                detView.Items.Item("cbxFiles").Visible = False
                detView.Items.Item("txtFileName").Visible = True
                detView.Items.Item("cbxLocation").Visible = True
            ElseIf CType(e.item, Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                GetPaths()
                fileSearch()
                detView.Items.Item("cbxLocation").Visible = True
                detView.Items.Item("cbxFiles").Visible = True
                detView.Items.Item("txtFileName").Visible = False
            Else
                detView.Items.Item("cbxLocation").Visible = False
                detView.Items.Item("cbxFiles").Visible = False
                detView.Items.Item("txtFileName").Visible = False
            End If
            ' Each change of action points the location back at the personal folder entry.
            CType(detView.Items.Item("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 0
        ElseIf e.Name = "cbxLocation" Then
            ' A new location only needs the file list refreshed while restore is selected.
            If CType(detView.Items.Item("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                fileSearch()
            End If

        End If
    End Sub

#Region " Save Method "

    ''' <summary>
    ''' Runs the operation selected in cbxAction. A False result makes the Closing handler cancel
    ''' the close.
    ''' </summary>
    Private Function Save() As Boolean

        If CType(detView.Items.Item("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex = 0 Then
            Try
                'Prüfen auf vorhandenen Dateinamen
                If detView.Items.Item("txtFileName").Text = "" Then
                    ' An empty backup name stops the save with an error that names the file name
                    ' field.
                    MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_Saving") & detView.Items.Item("txtFileName").Label, int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return False
                End If
                'prüfen, welches Laufwerk abgespeichert werden soll
                Dim strSave As String
                If CType(detView.Items.Item("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                    'Programmverzeichnis
                    strSave = AppPath() & "\"
                Else

                    strSave = detView.Items.Item("cbxLocation").Text & "\"

                End If

                ' Both the location and the name come from the fields. For example, location
                ' "\Card" and name "Data" give "\Card\Data.sdf".
                strSave = strSave & detView.Items.Item("txtFileName").Text & ".sdf"

                'Backup erstellen
                Dim strTemp As String = AppPath() & "\dbShop2Go.sdf"
                ' An existing target is overwritten only after a Yes answer. No returns False, so
                ' the dialog stays open.
                If File.Exists(strSave) Then
                    If MessageBox.Show(int_pW_LanguageText.getMessage("msgQ_FileExists"), _
                        int_pW_LanguageText.getMessage("msgCapt_Error"), _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' The shared connection is closed and database events are switched off
                        ' while the file is copied, then both are restored.
                        swDBEventEnabled = False
                        intConDatabase.Close()
                        File.Copy(strTemp, strSave, True)  'Copy the database into the backup file
                        intConDatabase.Open()
                        swDBEventEnabled = True
                    Else
                        Return False
                    End If
                Else
                    swDBEventEnabled = False
                    intConDatabase.Close()
                    File.Copy(strTemp, strSave, True)  'Copy the database into the backup file
                    intConDatabase.Open()
                    swDBEventEnabled = True
                End If

                ' The new backup copy is compacted, not the live database.
                If CleanDB(strSave, "<database-password>") = False Then
                    Return False
                End If
                Return True
            Catch ex As Exception
                MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_MakeBackup"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ' After any failure the connection is reopened only if it is still closed, so the
                ' application keeps a working connection.
                If intConDatabase.State = System.Data.ConnectionState.Closed Then intConDatabase.Open()
                swDBEventEnabled = True
                Return False
            End Try

        ElseIf CType(detView.Items.Item("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
            Try
                'Prüfen auf vorhandenen Dateinamen
                If detView.Items.Item("cbxFiles").Text = "" Then
                    MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_Saving") & detView.Items.Item("cbxFiles").Label, int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Return False
                End If
                'prüfen, welches Laufwerk abgespeichert werden soll
                Dim strSave As String
                If CType(detView.Items.Item("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                    'Programmverzeichnis
                    strSave = AppPath() & "\"
                Else

                    strSave = detView.Items.Item("cbxLocation").Text & "\"

                End If
                ' The file list entries already carry the ".sdf" extension, so none is appended
                ' here.
                strSave = strSave & detView.Items.Item("cbxFiles").Text

                Dim strTemp As String = AppPath() & "\dbShop2Go.sdf"
                swDBEventEnabled = False
                intConDatabase.Close()
                ' Copies the live database to a "_temp" file before overwriting it. If copying the
                ' backup in fails, that copy is put back and the exception is rethrown to the
                ' outer handler.
                File.Copy(strTemp, strTemp & "_temp", True)
                Try
                    File.Copy(strSave, strTemp, True)  'Copy the backup file into the database
                Catch
                    File.Copy(strTemp & "_temp", strTemp, True)
                    Throw
                End Try
                File.Delete(strTemp & "_temp")
                intConDatabase.Open()
                swDBEventEnabled = True
                Return True
            Catch ex As Exception
                MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_RestoreBackup"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                If intConDatabase.State = System.Data.ConnectionState.Closed Then intConDatabase.Open()
                swDBEventEnabled = True
                Return False
            End Try
        Else
            ' Cleaning compacts the live file in place with the connection closed. The connection
            ' is reopened whether CleanDB succeeds or not.
            Dim strTemp As String = AppPath() & "\dbShop2Go.sdf"
            swDBEventEnabled = False
            intConDatabase.Close()
            If CleanDB(strTemp, "<database-password>") = True Then
                intConDatabase.Open()
                swDBEventEnabled = True
                Return True
            Else
                intConDatabase.Open()
                swDBEventEnabled = True
                Return False
            End If

        End If


    End Function

    ''' <summary>
    ''' Fills cbxFiles with the ".sdf" files of the chosen location, mapping index 1 to AppPath() as
    ''' Save does. Any error, such as a missing directory, is swallowed and leaves the list empty.
    ''' </summary>
    Private Sub fileSearch()
        Try
            CType(detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).Clear()
            Dim myDirectory As System.IO.DirectoryInfo

            If CType(detView.Items.Item("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                'Programmverzeichnis
                myDirectory = New System.IO.DirectoryInfo(AppPath())
            Else
                myDirectory = New System.IO.DirectoryInfo(detView.Items.Item("cbxLocation").Value)
            End If

            Dim FileObject() As System.IO.FileInfo = myDirectory.GetFiles("*.sdf")

            ' For an empty result GetUpperBound returns -1, so the loop body does not run.
            Dim counter As Integer = FileObject.GetUpperBound(0)
            Dim currentCounter As Integer
            For currentCounter = 0 To counter
                ' In the program directory the live database file is left out of the list, so it
                ' cannot be chosen as a restore source.
                If myDirectory.FullName = AppPath() Then
                    If FileObject(currentCounter).Name = "dbShop2Go.sdf" Then
                    Else
                        CType(detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).Add(FileObject.GetValue(currentCounter))
                    End If
                Else
                    CType(detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).Add(FileObject.GetValue(currentCounter))
                End If

            Next

        Catch ex As Exception

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Compacts strFilePath into strFilePath &amp; ".tmp" using the same password, then deletes the
    ''' original and renames the copy. For example, "\Card\Data.sdf" is compacted via
    ''' "\Card\Data.sdf.tmp". Only SqlCeException is caught and shown; other exceptions reach the
    ''' caller.
    ''' </summary>
    Public Function CleanDB(ByVal strFilePath As String, ByVal strPass As String) As Boolean

        Try

            Using SqlEngine As New System.Data.SqlServerCe.SqlCeEngine("Data Source=" & strFilePath & ";password=" & strPass)

                SqlEngine.Compact("Data Source=" & strFilePath & ".tmp;password=" & strPass)
            End Using
            ' The Using block has already disposed the engine, so the engine is released before
            ' the original is deleted.
            File.Delete(strFilePath)
            File.Move(strFilePath & ".tmp", strFilePath)
            Return True

        Catch sqlException As SqlCeException
            MessageBox.Show(sqlException.Message())
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Picks a layout from the height-to-width ratio. A 240x320 form gives 1.33 and the full-screen
    ''' sizes. A 320x240 form gives exactly 0.75, which fails the portrait test and falls through to
    ''' landscape. Only ratios strictly between 0.75 and 1.0 use the portrait sizes.
    ''' </summary>
    Private Sub frm_Database_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Try
            If ((Me.Height / Me.Width) > 0.75) And _
               ((Me.Height / Me.Width) < 1.0) Then
                ' Portrait
                Me.pnlControl.Size = New Size(240, 188)
                Me.detView.Size = New Size(240, 166)
                lblHeader.Width = 240
                pnlHeader.Width = 240

            ElseIf (Me.Height / Me.Width) >= 1.0 Then
                ' Vollbild
                Me.pnlControl.Size = New Size(240, 268)
                Me.detView.Size = New Size(240, 246)
                lblHeader.Width = 240
                pnlHeader.Width = 240

            Else
                ' Landscape
                Me.pnlControl.Size = New Size(320, 188)
                Me.detView.Size = New Size(320, 166)
                lblHeader.Width = 320
                pnlHeader.Width = 320

            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
