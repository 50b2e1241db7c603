#Region "Imports"

Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.ComponentModel
Imports Shop2Go.TCPComm
Imports Shop2Go.BizTalk

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Designer Objekte"
 
#End Region


End Class
