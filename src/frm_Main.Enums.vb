' Declares the main form's menu and section enumerations, plus two click handlers: one flips the
' WithMoney flag, and one shows the cart control's height as text.
Imports OpenNETCF.Net.NetworkInformation
Imports System.Data.SqlServerCe
Imports OpenNETCF.Net
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.VBMath
Imports VB = Microsoft.VisualBasic
Imports Shop2Go.DAL
Imports Shop2Go.HelperModules
Imports Resco.Controls

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' None is 0, so an unassigned MenuType value reads as None.
    ''' </summary>
    Private Enum MenuType As Integer
        None = 0
        mnuNew = 1
        mnuStats = 2
        mnuData = 3
        mnuExtra = 4
    End Enum

    ''' <summary>
    ''' Lists is 0, so an unassigned Sections value reads as Lists.
    ''' </summary>
    Private Enum Sections As Integer
        Lists = 0
        ListSelect = 1
        Cart = 2
        Cashier = 3
        Markets = 4
        Articles = 5
        Categories = 6
        Unity = 7
        Import = 8
    End Enum

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click inverts WithMoney, so two clicks restore its prior value.
        WithMoney = Not WithMoney
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show(CStr(ladvCart.Height))
    End Sub
End Class
