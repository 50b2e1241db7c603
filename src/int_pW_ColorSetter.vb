Imports System.Data.SqlServerCe

''' <summary>
''' The colour dialog of the Extras menu: one swatch per program colour. OK stores the colours in
''' tblConfigs.fldAdd2, where LoadColors reads them; Cancel changes nothing.
''' </summary>
Public Class int_pW_ColorSetter
    Inherits System.Windows.Forms.Form

    Private WithEvents tbarMain As New ToolBar
    Private Swatches As New List(Of Button)

    Public Sub New()
        Dim TextIDs() As String = {"lbl_ColorBack", "lbl_ColorMenu", "lbl_ColorButton", "lbl_ColorTabBack", "lbl_ColorTabHead", "lbl_ColorTabSel"}
        Dim Colors() As Color = {wkBackColor, wkMenuBackColor, wkButtonColor, wkTabBackColor, wkTabHeadColor, wkTabSelColor}
        Me.Text = int_pW_LanguageText.getMessage("mnuExtra_Colors")
        Me.BackColor = wkBackColor
        For i As Integer = 0 To TextIDs.Length - 1
            Dim lblColor As New Label
            lblColor.Text = int_pW_LanguageText.getMessage(TextIDs(i))
            lblColor.SetBounds(8, 12 + i * 32, 150, 24)
            Dim cmdSwatch As New Button
            cmdSwatch.BackColor = Colors(i)
            cmdSwatch.SetBounds(170, 8 + i * 32, 60, 24)
            AddHandler cmdSwatch.Click, AddressOf Swatch_Click
            Me.Controls.Add(lblColor)
            Me.Controls.Add(cmdSwatch)
            Swatches.Add(cmdSwatch)
        Next
        Me.Controls.Add(tbarMain)
        MakeToolbar(tbarMain, tbarType.dialog)
        tbarMain.Buttons(2).Visible = False
    End Sub

    Private Sub Swatch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dlgColor As New ColorDialog
        dlgColor.Color = CType(sender, Button).BackColor
        If dlgColor.ShowDialog(Me) = DialogResult.OK Then
            CType(sender, Button).BackColor = dlgColor.Color
        End If
        dlgColor.Dispose()
    End Sub

    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        If tbarMain.Buttons.IndexOf(e.Button) = 0 Then
            Dim strColors As New List(Of String)
            For Each cmdSwatch As Button In Swatches
                strColors.Add(cmdSwatch.BackColor.ToArgb.ToString)
            Next
            Dim cmdUpdate As New SqlCeCommand("UPDATE tblConfigs SET fldAdd2 = @Colors WHERE fldID = 0", intConDatabase)
            cmdUpdate.Parameters.Add(New SqlCeParameter("@Colors", String.Join(";", strColors.ToArray)))
            cmdUpdate.ExecuteNonQuery()
            cmdUpdate.Dispose()
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub
End Class
