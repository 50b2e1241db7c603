' Shows a settings dialog with three preferences (menu sound, price display and a category-header
' option) and stores them. The dialog reads its starting values from shared globals. On close it
' writes them to the tblConfigs row whose fldID is 0 and back into those globals. Load builds the
' toolbar, fills in the localized captions and combo entries, then selects entries to match the
' globals. The toolbar buttons only set DialogResult, and the Closing handler does the saving. The
' soft input panel is kept switched off while the form is open.
Option Explicit On 

Imports Microsoft.WindowsCE.Forms

Imports System.ComponentModel
Imports System.Data.SqlServerCe

Public Class frm_Settings


#Region "Parameter"
    Private dset As New DataSet

    Private rs As SqlCeCommand

    Private swLoaded As Boolean = False
#End Region


#Region "Form_Event"
    Private Sub frm_Settings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MakeToolbar(Me.tbarMain, tbarType.dialog)
    
        ' Only buttons 0 and 1 are handled in tbarMain_ButtonClick, so the third toolbar button is
        ' hidden.
        tbarMain.Buttons(2).Visible = False

        SetCaptions()
        SetColors()
        ' LoadData must run after SetCaptions, because SelectedIndex 0 or 1 only exists once the
        ' combo entries have been added.
        LoadData()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub SetCaptions()
        lblHeader.Text = int_pW_LanguageText.getMessage("lbl_Header_Settings")
        With Me.detVSettings
            .Items("cbxMenSound").Label = int_pW_LanguageText.getMessage("lbl_PricesMenSound")
            .Items("cbxPrices").Label = int_pW_LanguageText.getMessage("lbl_SettPrices")
            .Items("lblSetListView").Label = int_pW_LanguageText.getMessage("lbl_SetListView")
            .Items("chkCatHeader").Label = int_pW_LanguageText.getMessage("lbl_SetInclCatHeader")

            ' Each combo is cleared and then refilled with exactly two entries. Index 0 means off
            ' or without prices and index 1 means on or with prices, which is the mapping LoadData
            ' and SaveData rely on.
            CType(.Items("cbxMenSound"), Resco.Controls.itemComboBox).Clear()
            CType(.Items("cbxMenSound"), Resco.Controls.itemComboBox).Add(int_pW_LanguageText.getMessage("cbx_MenSoundOff"))
            CType(.Items("cbxMenSound"), Resco.Controls.itemComboBox).Add(int_pW_LanguageText.getMessage("cbx_MenSoundOn"))

            CType(.Items("cbxPrices"), Resco.Controls.itemComboBox).Clear()
            CType(.Items("cbxPrices"), Resco.Controls.itemComboBox).Add(int_pW_LanguageText.getMessage("cbx_SettWithoutPrices"))
            CType(.Items("cbxPrices"), Resco.Controls.itemComboBox).Add(int_pW_LanguageText.getMessage("cbx_SettWithPrices"))
        End With
    End Sub

    Private Sub SetColors()
        pnlControl.BackColor = wkBackColor
        pnlHeader.BackColor = wkMenuBackColor
    End Sub

    Private Sub LoadData()
        ' True selects index 1 and False selects index 0, mirroring the order the entries were
        ' added in SetCaptions.
        If PlaySound Then
            CType(detVSettings.Items("cbxMenSound"), Resco.Controls.itemComboBox).SelectedIndex = 1
        Else
            CType(detVSettings.Items("cbxMenSound"), Resco.Controls.itemComboBox).SelectedIndex = 0
        End If

        If WithMoney Then
            CType(detVSettings.Items("cbxPrices"), Resco.Controls.itemComboBox).SelectedIndex = 1
        Else
            CType(detVSettings.Items("cbxPrices"), Resco.Controls.itemComboBox).SelectedIndex = 0
        End If

        CType(detVSettings.Items("chkCatHeader"), Resco.Controls.itemCheckBox).Checked = InclCatHeader
    End Sub
#End Region

#Region "Menu_Toolbar"
    ''' <summary>
    ''' Builds one UPDATE from the selected indexes: fldWithMoney as a bare number, fldAdd1 and
    ''' fldAdd3 as quoted text. For example, prices shown, sound off and header checked gives
    ''' "UPDATE tblConfigs SET fldWithMoney = 1, fldAdd1 = '0', fldAdd3 = '1' WHERE fldID = 0".
    ''' </summary>
    Private Function SaveData() As Boolean
        With Me.detVSettings
            Dim sbSQL As String = "UPDATE tblConfigs SET fldWithMoney = "
            sbSQL = sbSQL & CInt(CType(.Items("cbxPrices"), Resco.Controls.itemComboBox).SelectedIndex) & ", fldAdd1 = '"
            sbSQL = sbSQL & CInt(CType(.Items("cbxMenSound"), Resco.Controls.itemComboBox).SelectedIndex) & "', "
            If CType(.Items("chkCatHeader"), Resco.Controls.itemCheckBox).Checked Then
                sbSQL = sbSQL & "fldAdd3 = '1' WHERE fldID = 0"
            Else
                sbSQL = sbSQL & "fldAdd3 = '0' WHERE fldID = 0"
            End If

            Using rsUpdate As New SqlCeCommand(sbSQL, intConDatabase)
                rsUpdate.ExecuteNonQuery()
            End Using

            ' The globals are only updated after ExecuteNonQuery returns, so an exception from the
            ' update leaves them at their old values.
            WithMoney = CType(.Items("cbxPrices"), Resco.Controls.itemComboBox).SelectedIndex
            PlaySound = CType(.Items("cbxMenSound"), Resco.Controls.itemComboBox).SelectedIndex
            InclCatHeader = CType(.Items("chkCatHeader"), Resco.Controls.itemCheckBox).Checked

        End With

        Return True
    End Function

    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        ' Setting DialogResult on this dialog closes it and raises frm_Settings_Closing, where the
        ' save happens.
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0
                Me.DialogResult = DialogResult.OK
            Case 1
                Me.DialogResult = DialogResult.Cancel
        End Select
    End Sub

    Private Sub frm_Settings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If SIP.Enabled Then SIP.Enabled = False
        ' Any close whose result is not Cancel saves, including a close that did not come from the
        ' toolbar.
        If Not Me.DialogResult = DialogResult.Cancel Then
            If SaveData() Then
                Me.DialogResult = DialogResult.OK
            Else
                Me.DialogResult = DialogResult.Cancel
            End If
        End If
        ' Detaches the SIP handler so that it no longer fires once the form is closing.
        RemoveHandler SIP.EnabledChanged, AddressOf SIP_EnabledChanged
    End Sub
#End Region

#Region "Events - SIP"
    Private Sub SIP_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SIP.EnabledChanged
        ' Whenever the input panel is switched on while this dialog is open, it is immediately
        ' switched off again.
        If SIP.Enabled Then SIP.Enabled = False
    End Sub
#End Region

    Private Sub frm_Settings_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' Height divided by width picks the layout. 240x320 gives 1.33 (portrait, tall panel),
            ' 240x240 gives 1.0 (also the second branch), and 320x240 gives exactly 0.75, which
            ' fails "> 0.75" and falls to the landscape branch.
            If (CDbl(Me.Height) / CDbl(Me.Width) > 0.75) And (CDbl(Me.Height) / CDbl(Me.Width) < 1.0) Then
                pnlHeader.Width = 240
                lblHeader.Width = 240
                pnlControl.Size = New Size(240, 188)
                detVSettings.Width = 240
            ElseIf CDbl(Me.Height) / CDbl(Me.Width) >= 1 Then
                pnlHeader.Width = 240
                lblHeader.Width = 240
                pnlControl.Size = New Size(240, 268)
                detVSettings.Width = 240
            Else
                'Querformat
                pnlHeader.Width = 320
                lblHeader.Width = 320
                pnlControl.Size = New Size(320, 188)
                detVSettings.Width = 320
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
