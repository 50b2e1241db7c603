' A dialog that exports a stored list to a .S2Gl file, imports such a file as a new list, or
' imports a file into an existing list. detView holds the action, location, file, file name and
' list pickers, and the action choice decides which of them are shown. GetPaths fills the
' locations, GetListNames fills the lists, and fileSearch fills the files. The swLoaded flag is
' cleared while code refills these pickers, so detView_ItemChanged ignores the changes it causes.
' Closing the form with OK runs Save, which builds the path and calls int_pW_Exchange for the
' chosen action.
Imports System.Resources
Partial Public Class frm_ListImp

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem Aufruf InitializeComponent() hinzu.

    End Sub

    Dim Backup As Boolean = False
    ''' <summary>
    ''' Maps each cbxList position to its list's fldListGuid. It is rebuilt by GetListNames and read
    ''' by Save through the selected index.
    ''' </summary>
    Private lstTable As Hashtable
    ''' <summary>
    ''' Gate for detView_ItemChanged. It is False while pickers are being filled, so programmatic
    ''' selections do not run the change logic.
    ''' </summary>
    Dim swLoaded As Boolean = False

#Region " FormProc "
    Private Sub frm_ListImp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlHeader.BackColor = wkMenuBackColor
        pnlControl.BackColor = wkBackColor
        Me.detView.BackColor = wkBackColor
        Me.detView.Items("cbxAction").Label = int_pW_LanguageText.getMessage("lbl_DBAction")
        Me.detView.Items("cbxLocation").Label = int_pW_LanguageText.getMessage("lbl_DBLocation")
        Me.detView.Items("cbxFiles").Label = int_pW_LanguageText.getMessage("lbl_DBChooseFile")
        Me.detView.Items("txtFileName").Label = int_pW_LanguageText.getMessage("lbl_DBFilename")
        Me.detView.Items("cbxList").Label = int_pW_LanguageText.getMessage("lbl_ExpList")
        Dim strFileName As String = Date.Now.Year
        strFileName = strFileName & Date.Now.Month.ToString.PadLeft(2, "0")
        strFileName = strFileName & Date.Now.Day.ToString.PadLeft(2, "0")

        lblHeader.Text = int_pW_LanguageText.getMessage("mnuData_ListImEx")
        Dim strItem As String = int_pW_LanguageText.getMessage("lbl_ListExport")
        ' Entry order matters: Save and detView_ItemChanged treat index 0 as export, 1 as import
        ' and 2 as import into an existing list.
        CType(Me.detView.Items("cbxAction"), Resco.Controls.ItemComboBox).Add(strItem)
        strItem = int_pW_LanguageText.getMessage("lbl_ListImport")
        CType(Me.detView.Items("cbxAction"), Resco.Controls.ItemComboBox).Add(strItem)
        strItem = int_pW_LanguageText.getMessage("lbl_ListImportIntoList")
        CType(Me.detView.Items("cbxAction"), Resco.Controls.ItemComboBox).Add(strItem)

        ' Fills cbxLocation before any action is selected, because every action reads
        ' cbxLocation's index.
        GetPaths()

        modMain.MakeToolbar(Me.tbarMain, tbarType.dialog)
        ' Only buttons 0 (OK) and 1 (Cancel) are handled in tbarMain_ButtonClick, so the third
        ' toolbar button is hidden.
        tbarMain.Buttons(2).Visible = False
        Cursor.Current = Cursors.Default
        swLoaded = True
        ' swLoaded is set True before this selection so that detView_ItemChanged acts on it and
        ' lays out the export view with its lists.
        CType(Me.detView.Items("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Index 1 is a display label for the program directory rather than a real path. Save and
    ''' fileSearch replace it with modMain.AppPath, while every other entry's text is used as the
    ''' folder itself.
    ''' </summary>
    Private Sub GetPaths()
        swLoaded = False
        CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).Clear()
        Dim strLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).Add(strLocation)
        strLocation = "\" & int_pW_LanguageText.getMessage("lbl_ProgramDirectory")
        CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).Add(strLocation)
        strLocation = ""
        Dim count As Int32
        ' Storage cards follow the two fixed entries, so they start at index 2. With no card,
        ' nothing is added.
        Dim paths As String() = FindStorageCards()
        For count = 0 To paths.Length - 1
            strLocation = CType(paths(count), String)
            CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).Add(strLocation)
        Next
        swLoaded = True

    End Sub

    ''' <summary>
    ''' Collects the full names of root-folder entries and returns them as a String array.
    ''' </summary>
    Public Function FindStorageCards() As String()
        Dim rtnValue As String()
        Dim di As New IO.DirectoryInfo("\")
        Dim fsi As IO.FileSystemInfo
        Dim fList As New ArrayList
        ' An entry is kept only if both the Directory and Temporary bits are set. Having only one
        ' of them is not enough.
        Dim att As IO.FileAttributes = IO.FileAttributes.Temporary Or IO.FileAttributes.Directory
        For Each fsi In di.GetFileSystemInfos()
            If (fsi.Attributes And att) = att Then
                fList.Add(fsi.FullName)
            End If
        Next
        ' With no matches fCount is -1, so files(-1) is a zero-length array and the copy loop does
        ' not run.
        Dim fCount As Integer = fList.Count - 1
        Dim i As Integer
        Dim files(fCount) As String
        For i = 0 To fCount
            files(i) = CStr(fList(i))
        Next
        rtnValue = files
        Return rtnValue
    End Function

    ''' <summary>
    ''' Setting DialogResult on this modal form closes it and raises this event. It is the only
    ''' place Save runs.
    ''' </summary>
    Private Sub frm_ListImp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If SIP.Enabled = True Then
            SIP.Enabled = False
        End If
        ' A disabled OK button means GetListNames or fileSearch found nothing usable, so the close
        ' is turned into a Cancel and Save is skipped.
        If tbarMain.Buttons(0).Enabled = False Then
            Me.DialogResult = DialogResult.Cancel
        End If
        If Not Me.DialogResult = DialogResult.Cancel Then
            Cursor.Current = Cursors.WaitCursor
            If Save() = True Then
                Me.DialogResult = DialogResult.OK
                Cursor.Current = Cursors.Default
            Else
                ' A failed Save cancels the close. After the error message, the dialog stays open
                ' so the user can change the choice.
                e.Cancel = True
                Cursor.Current = Cursors.Default
            End If

        End If
    End Sub
#End Region

#Region " Klick-Events der Steuerelemente "
    ''' <summary>
    ''' Buttons are identified by position: 0 confirms and 1 cancels. Either one closes the form
    ''' through frm_ListImp_Closing.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
         Handles tbarMain.ButtonClick
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0
                Me.DialogResult = DialogResult.OK
            Case 1
                Me.DialogResult = DialogResult.Cancel
        End Select
    End Sub

    Private Sub detView_ItemChanged(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detView.ItemChanged
        If swLoaded = True Then
            ' Everything is re-enabled first. The refill methods below disable OK and pickers
            ' again when their source turns out to be empty.
            tbarMain.Buttons(0).Enabled = True
            Me.detView.Items("cbxList").Enabled = True
            Me.detView.Items("cbxLocation").Enabled = True
            Me.detView.Items("txtFileName").Enabled = True
            Me.detView.Items("cbxFiles").Enabled = True
            If e.Name = "cbxAction" Then
                ' Changing the action resets the location to the first entry.
                CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 0
                If CType(e.item, Resco.Controls.ItemComboBox).SelectedIndex = 0 Then
                    ' Export needs a list and a file name but no source file. GetListNames also
                    ' fills txtFileName with the first list's name.
                    swLoaded = False
                    Me.detView.Items("cbxFiles").Visible = False
                    Me.detView.Items("cbxList").Visible = True
                    Me.detView.Items("txtFileName").Visible = True
                    Me.detView.Items("cbxLocation").Visible = True
                    GetListNames()
                    swLoaded = True
                ElseIf CType(e.item, Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                    Me.detView.Items("cbxLocation").Visible = True
                    Me.detView.Items("cbxList").Visible = False
                    Me.detView.Items("cbxFiles").Visible = True
                    Me.detView.Items("txtFileName").Visible = False
                    fileSearch()
                ElseIf CType(e.item, Resco.Controls.ItemComboBox).SelectedIndex = 2 Then
                    Me.detView.Items("cbxLocation").Visible = True
                    Me.detView.Items("cbxList").Visible = True
                    Me.detView.Items("cbxFiles").Visible = True
                    Me.detView.Items("txtFileName").Visible = False
                    GetListNames()
                    fileSearch()
                End If
            ElseIf e.Name = "cbxLocation" Then
                ' Both imports read the file from the chosen location.
                If CType(Me.detView.Items("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex <> 0 Then
                    swLoaded = False
                    fileSearch()
                    swLoaded = True
                End If
            ElseIf e.Name = "cbxList" Then
                ' Picking a list proposes its name as the export file name. The user can still
                ' edit it.
                Me.detView.Items("txtFileName").Text = CStr(e.item.Value)
            End If
        End If
    End Sub

#End Region

#Region " Methods "
    ''' <summary>
    ''' Builds the folder the same way for every action: AppPath for location index 1, otherwise the
    ''' location text, then a backslash. If no action matches, the function returns False, so the
    ''' form stays open.
    ''' </summary>
    Private Function Save() As Boolean
        Dim strSaveName As String
        If CType(Me.detView.Items("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex = 0 Then
            If CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                strSaveName = modMain.AppPath & "\"
            Else
                strSaveName = Me.detView.Items("cbxLocation").Text & "\"
            End If
            ' Example: location text \Card and file name Weekly give \Card\Weekly.S2Gl.
            strSaveName = strSaveName & Me.detView.Items("txtFileName").Text & ".S2Gl"
            Dim intex As New int_pW_Exchange
            ' The selected cbxList index is looked up in lstTable to get the list GUID that
            ' ExportList works on.
            If intex.ExportList(lstTable.Item(CType(Me.detView.Items("cbxList"), Resco.Controls.ItemComboBox).SelectedIndex).ToString, strSaveName) = True Then
                Return True
            Else
                MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_ListExport"), _
                                int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If
        ElseIf CType(Me.detView.Items("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
            If CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                strSaveName = modMain.AppPath & "\"
            Else
                strSaveName = Me.detView.Items("cbxLocation").Text & "\"
            End If
            ' For import the chosen file's combo text is appended as is, with no extension added.
            strSaveName = strSaveName & Me.detView.Items("cbxFiles").Text
            Dim intex As New int_pW_Exchange
            If intex.ImportList(strSaveName) = True Then
                Return True
            Else
                MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_ListImport"), _
                                int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If
        ElseIf CType(Me.detView.Items("cbxAction"), Resco.Controls.ItemComboBox).SelectedIndex = 2 Then
            If CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                strSaveName = modMain.AppPath & "\"
            Else
                strSaveName = Me.detView.Items("cbxLocation").Text & "\"
            End If
            strSaveName = strSaveName & Me.detView.Items("cbxFiles").Text
            Dim intex As New int_pW_Exchange
            ' The chosen file is the source and the selected list's GUID is the target of the
            ' import.
            If intex.ImportListInto(strSaveName, lstTable.Item(CType(Me.detView.Items("cbxList"), Resco.Controls.ItemComboBox).SelectedIndex).ToString) = True Then
                Return True
            Else
                MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_ListImport"), _
                                int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Lists the .S2Gl files in the chosen location into cbxFiles and selects the first one. With
    ''' none, it shows a placeholder and blocks OK.
    ''' </summary>
    Private Sub fileSearch()
        Try
            Dim info As IO.FileInfo()
            Dim count As Integer
            Dim dirInfo As IO.DirectoryInfo

            swLoaded = False
            CType(Me.detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).Clear()

            ' Location index 1 maps to modMain.AppPath, matching Save. Any other entry's Value is
            ' used as the folder path.
            If CType(Me.detView.Items("cbxLocation"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then
                dirInfo = New IO.DirectoryInfo(modMain.AppPath)
            Else
                dirInfo = New IO.DirectoryInfo(CType(Me.detView.Items("cbxLocation").Value, String))
            End If
            info = dirInfo.GetFiles("*.S2Gl")
            count = info.GetUpperBound(0)
            ' The upper bound is evaluated once at loop start, so the loop runs once per file.
            ' With no files the bound is -1 and nothing runs.
            For count = 0 To count
                If dirInfo.FullName = modMain.AppPath Then
                    CType(Me.detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).Add(info.GetValue(count))
                Else
                    CType(Me.detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).Add(info.GetValue(count))
                End If
            Next
            ' An upper bound of -1 means no files were added. The placeholder and the disabled OK
            ' button keep Save from running without a file.
            If CType(Me.detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).Items.GetUpperBound(0) = -1 Then
                CType(Me.detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).Add(int_pW_LanguageText.getMessage("lbl_NoImportFile"))
                CType(Me.detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).SelectedIndex = 0
                Me.detView.Items("cbxFiles").Enabled = False
                tbarMain.Buttons(0).Enabled = False
            Else
                CType(Me.detView.Items.Item("cbxFiles"), Resco.Controls.ItemComboBox).SelectedIndex = 0
            End If
            swLoaded = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reloads cbxList and lstTable from the database, keeping index n in both pointing to the same
    ''' list.
    ''' </summary>
    Private Sub GetListNames()
        swLoaded = False
        ' Only non-default lists with at least one row in tblListContent are offered, sorted by
        ' fldFavList. Empty lists and the default list never appear.
        Dim strSQL As String = "SELECT tblLists.fldListName, tblLists.fldListGuid " & _
                                "FROM tblLists " & _
                                "WHERE EXISTS(SELECT * FROM tblListContent " & _
                                "WHERE tblListContent.fldListGuid = tblLists.fldListGuid) " & _
                                "AND NOT tblLists.fldDefault = 1 " & _
                                "ORDER BY tblLists.fldFavList ASC"
        Dim dataCmd As New SqlServerCe.SqlCeCommand(strSQL, modMain.intConDatabase)
        Dim dataReader As SqlServerCe.SqlCeDataReader = dataCmd.ExecuteReader
        ' A fresh table is built on each call, so the indexes always match the combo that is
        ' cleared just after.
        lstTable = New Hashtable
        Dim lstCount As Integer = 0
        CType(Me.detView.Items("cbxList"), Resco.Controls.ItemComboBox).Clear()
        While dataReader.Read
            CType(Me.detView.Items("cbxList"), Resco.Controls.ItemComboBox).Add(dataReader.Item("fldListName").ToString)
            lstTable.Add(lstCount, dataReader.Item("fldListGuid"))
            ' This runs on every row but always selects the first entry. swLoaded is False here,
            ' so no change logic fires.
            CType(Me.detView.Items("cbxList"), Resco.Controls.ItemComboBox).SelectedIndex = 0
            lstCount = lstCount + 1
        End While
        ' With no qualifying list, a placeholder fills the combo and file name, and list,
        ' location, file name and OK are disabled so nothing can be exported.
        If CType(Me.detView.Items.Item("cbxList"), Resco.Controls.ItemComboBox).Items.GetUpperBound(0) = -1 Then
            CType(Me.detView.Items.Item("cbxList"), Resco.Controls.ItemComboBox).Add(int_pW_LanguageText.getMessage("lbl_NoList"))
            CType(Me.detView.Items.Item("cbxList"), Resco.Controls.ItemComboBox).SelectedIndex = 0
            detView.Items("txtFileName").Text = int_pW_LanguageText.getMessage("lbl_NoList")
            Me.detView.Items("cbxList").Enabled = False
            Me.detView.Items("cbxLocation").Enabled = False
            Me.detView.Items("txtFileName").Enabled = False
            tbarMain.Buttons(0).Enabled = False
        Else
            CType(Me.detView.Items.Item("cbxList"), Resco.Controls.ItemComboBox).SelectedIndex = 0
            ' The first list's name becomes the default export file name.
            detView.Items("txtFileName").Text = CType(CType(detView.Items("cbxList"), Resco.Controls.ItemComboBox).Value, String)
        End If
        swLoaded = True
        dataReader.Close()
        dataReader.Dispose()
        dataCmd.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Lays out the panels by aspect ratio (height divided by width) and uses only widths of 240 or
    ''' 320.
    ''' </summary>
    Private Sub frm_ListImp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' A ratio strictly between 0.75 and 1 gets the 240-wide short layout. For example,
            ' 240×200 gives about 0.83.
            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                Me.pnlControl.Size = New Size(240, 188)
                Me.detView.Size = New Size(240, 158)
                Me.lblHeader.Width = 240
                Me.pnlHeader.Width = 240
            ElseIf Me.Height / Me.Width >= 1 Then
                Me.pnlControl.Size = New Size(240, 268)
                Me.detView.Size = New Size(240, 238)
                Me.lblHeader.Width = 240
                Me.pnlHeader.Width = 240
            Else
                Me.pnlControl.Size = New Size(320, 188)
                Me.detView.Size = New Size(320, 158)
                Me.lblHeader.Width = 320
                Me.pnlHeader.Width = 320
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
