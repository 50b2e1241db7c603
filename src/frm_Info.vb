' Shows product, version and license details in a dialog, lets an unregistered user enter a
' license key, and toggles a help panel over the form. Load chooses the toolbar and label layout
' from License.REGISTERED. The toolbar handler either sets DialogResult or switches help mode.
' Closing acts on that result: it either leaves help mode or registers the typed key, and it keeps
' the form open when registration fails. GetHelp refills the help list each time help opens, and
' Resize switches among three fixed layouts by height-to-width ratio.
Imports System.Reflection
Partial Public Class frm_Info

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Colours come from shared settings, and FakeTransparency flattens the logo onto the panel
    ''' colour before it is shown. A registered install gets a choice toolbar with buttons 1 and 3
    ''' hidden and no key entry. Otherwise it gets a dialog toolbar and the key field, and the owner
    ''' label moves lower to make room.
    ''' </summary>
    Private Sub frm_Info_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlInfo.BackColor = wkBackColor
        HR_Info.BackColor = wkMenuBackColor
        dtvLicenseKey.BackColor = wkBackColor
        pbxLogo.Image = FakeTransparency(pbxLogo.Image, pnlInfo.BackColor)
        pnlHeaderHelp.BackColor = wkMenuBackColor
        lblHeader_Help.Text = int_pW_LanguageText.getMessage("lbl_HeaderHelp")
        ladvHelp.BackColor = wkBackColor
        ladvHelp.Templates(0).BackColor = wkBackColor
        CType(ladvHelp.Templates(0).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16
        If License.REGISTERED Then
            Call MakeToolbar(tbarMain, tbarType.choice)
            tbarMain.Buttons(1).Visible = False
            tbarMain.Buttons(3).Visible = False
            lblOwnerName.Location() = New System.Drawing.Point(8, 24)
            lblLicenseInfo.Text = int_pW_LanguageText.getMessage("lbl_Registered")
            lblOwnerName.ForeColor = System.Drawing.Color.Black
            lblOwnerName.Text = License.OWNER_NAME
            lblLicenseKey.Visible = False
            dtvLicenseKey.Visible = False
        Else
            Call MakeToolbar(tbarMain, tbarType.dialog)
            lblOwnerName.Location() = New System.Drawing.Point(8, 59)
            lblLicenseKey.Visible = True
            dtvLicenseKey.Visible = True
            lblLicenseInfo.Text = int_pW_LanguageText.getMessage("lbl_FillLicense")
            ' An empty owner name is shown in red with a prompt message rather than left blank.
            If License.OWNER_NAME = "" Then
                lblOwnerName.ForeColor = System.Drawing.Color.Red
                lblOwnerName.Text = int_pW_LanguageText.getMessage("msg_NoOwnerName")
            Else
                lblOwnerName.ForeColor = System.Drawing.Color.Black
                lblOwnerName.Text = License.OWNER_NAME
            End If
            lblLicenseKey.Text = int_pW_LanguageText.getMessage("lbl_LicenseKey")
        End If
        ' FullName has the form "Name, Version=a.b.c.d, Culture=..., PublicKeyToken=...".
        ' Splitting on commas makes element 1 " Version=a.b.c.d", leading space included, and it
        ' is shown with the current culture name, such as de-DE.
        Dim Version As String = System.Reflection.Assembly.GetExecutingAssembly.FullName
        Dim VersionNr() As String = Version.Split(",")
        lblVersNr.Text = VersionNr(1) & " " & System.Globalization.CultureInfo.CurrentCulture.ToString
        ' Restores the normal cursor once setup has finished.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns the input panel on when the key field gets focus; Closing turns it off again after a
    ''' successful or cancelled close.
    ''' </summary>
    Private Sub dtvLicenseKey_ItemGotFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles dtvLicenseKey.ItemGotFocus
        If Not sipMain.Enabled Then
            sipMain.Enabled = True
        End If
    End Sub

    Private Sub frm_Info_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' While help is shown, closing only leaves help mode. It re-enables Save and Cancel and
        ' cancels the close, so the dialog stays open.
        If tbarMain.Buttons(2).Pushed Then
            pnlHelp.Visible = False
            tbarMain.Buttons(2).Pushed = False
            tbarMain.Buttons(0).Enabled = True
            tbarMain.Buttons(1).Enabled = True
            e.Cancel = True
        Else
            If Not DialogResult = Windows.Forms.DialogResult.Cancel Then
                Cursor.Current = Cursors.WaitCursor
                ' A non-empty key replaces the current registration: UnRegister runs first, then
                ' Register checks the typed key. An empty key turns the result into Cancel, so the
                ' caller sees no change even after pressing Save.
                If dtvLicenseKey.Items("dtvtxtLicenseKey").Text <> "" Then
                    Call License.UnRegister()
                    If Not License.Register(dtvLicenseKey.Items("dtvtxtLicenseKey").Text) Then
                        MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_WrongLicense"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ' When the key is rejected, the close is cancelled, the panel is brought
                        ' forward, and the whole text is selected so the user can type over it
                        ' directly.
                        e.Cancel = True
                        pnlInfo.BringToFront()
                        dtvLicenseKey.Items("dtvtxtLicenseKey").SetFocus()
                        CType(dtvLicenseKey.Items("dtvtxtLicenseKey"), Resco.Controls.ItemTextBox).SelectionStart = 0
                        CType(dtvLicenseKey.Items("dtvtxtLicenseKey"), Resco.Controls.ItemTextBox).SelectionLength = dtvLicenseKey.Items("dtvtxtLicenseKey").Text.Length
                    Else
                        If sipMain.Enabled Then
                            sipMain.Enabled = False
                        End If
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
                Cursor.Current = Cursors.Default
            Else
                If sipMain.Enabled Then
                    sipMain.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        ' Buttons are matched by position: 0 is Save, 1 is Cancel, 2 is Help. Setting DialogResult
        ' to OK or Cancel starts closing, which the Closing handler then checks.
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0  ' Speichern
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1  'Abbruch
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case 2  'Hilfe
                ' The pushed state tells whether help is open. Opening help rebuilds the list and
                ' covers the form from (0, 0). It also disables Save and Cancel until help is
                ' closed here or in Closing.
                If e.Button.Pushed Then
                    pnlHelp.Visible = False
                    e.Button.Pushed = False
                    tbarMain.Buttons(0).Enabled = True
                    tbarMain.Buttons(1).Enabled = True
                Else
                    If SIP.Enabled Then
                        SIP.Enabled = False
                    End If
                    pnlHelp.Location() = New System.Drawing.Point(0, 0)
                    Call GetHelp()
                    pnlHelp.Visible = True
                    pnlHelp.BringToFront()
                    tbarMain.Buttons(0).Enabled = False
                    tbarMain.Buttons(1).Enabled = False
                    e.Button.Pushed = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Each help entry is read from the S2GHelp text set and must hold a title and a body separated
    ''' by "|". Without a "|", reading the second element fails. The license key entry is listed
    ''' only when unregistered, matching the visible field. The list is cleared first so that
    ''' repeated openings do not duplicate rows.
    ''' </summary>
    Private Sub GetHelp()
        Dim row As Resco.Controls.Row
        Dim int_pW_Help As New int_pW_LanguageText("S2GHelp")
        Dim varHelp() As String
        ladvHelp.DataRows.Clear()
        If Not License.REGISTERED Then
            Dim helpList() As String = {"Help_LicenceKey", "Help_InfoVersion", "Help_cmdSave", "Help_cmdCancel", "Help_cmdHelp"}
            For Each strItems As String In helpList
                With ladvHelp
                    row = New Resco.Controls.Row(0, 0, 2)
                    varHelp = int_pW_Help.getMessage(strItems).Split("|")
                    row(0) = varHelp(0)
                    row(1) = varHelp(1)
                    .DataRows.Add(row)
                End With
            Next
        Else
            Dim helpList() As String = {"Help_InfoVersion", "Help_cmdSave", "Help_cmdCancel", "Help_cmdHelp"}
            For Each strItems As String In helpList
                With ladvHelp
                    row = New Resco.Controls.Row(0, 0, 2)
                    varHelp = int_pW_Help.getMessage(strItems).Split("|")
                    row(0) = varHelp(0)
                    row(1) = varHelp(1)
                    .DataRows.Add(row)
                End With
            Next
        End If
    End Sub

    Private Sub frm_Info_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any error while resizing is swallowed, and whatever layout steps already ran stay
        ' applied.
        Try
            ' The ratio picks the layout. A form 240 wide and 200 high gives 0.83, the compact
            ' branch. 240 by 320 gives 1.33, the tall branch. 320 by 240 gives exactly 0.75, which
            ' fails the strict test and falls through to landscape.
            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                'Smart Phone Screen 240 x 260 
                pnlInfo.Size() = New System.Drawing.Size(240, 188)
                pnlHelp.Size() = New System.Drawing.Size(240, 188)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size() = New System.Drawing.Size(240, 166)
                lblLicenseInfo.Width = 224
                lblOwnerName.Width = 240
                dtvLicenseKey.Width = 124
                HR_Info.Width = 224
                ' The logo is hidden in both short layouts and shown only in the tall one, where
                ' the panel is 268 high.
                pbxLogo.Visible = False
                lblProduct.Width = 240
                lblVersNr.Width = 240
                lblVersNr.Location() = New System.Drawing.Point(0, 168)
            ElseIf Me.Height / Me.Width >= 1 Then
                'Pocket PC 240 x 320
                pnlInfo.Size() = New System.Drawing.Size(240, 268)
                pnlHelp.Size() = New System.Drawing.Size(240, 268)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size() = New System.Drawing.Size(240, 246)
                lblLicenseInfo.Width = 224
                lblOwnerName.Width = 240
                dtvLicenseKey.Width = 124
                HR_Info.Width = 224
                pbxLogo.Visible = True
                lblProduct.Width = 240
                lblVersNr.Width = 240
                lblVersNr.Location() = New System.Drawing.Point(0, 248)
            Else
                'Landscape 320 x 240
                pnlInfo.Size() = New System.Drawing.Size(320, 188)
                pnlHelp.Size() = New System.Drawing.Size(320, 188)
                pnlHeaderHelp.Width = 320
                lblHeader_Help.Width = 320
                ladvHelp.Size() = New System.Drawing.Size(320, 166)
                lblLicenseInfo.Width = 304
                lblOwnerName.Width = 320
                ' The key field grows by the same 80 pixels the landscape form gains in width.
                dtvLicenseKey.Width = 204
                HR_Info.Width = 304
                pbxLogo.Visible = False
                lblProduct.Width = 320
                lblVersNr.Width = 320
                lblVersNr.Location() = New System.Drawing.Point(0, 168)
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
