Partial Class frm_ShopCart
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmdLeft As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdRight As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdExit As OpenNETCF.Windows.Forms.ButtonEx

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdLeft = New OpenNETCF.Windows.Forms.ButtonEx()
        Me.cmdRight = New OpenNETCF.Windows.Forms.ButtonEx()
        Me.cmdExit = New OpenNETCF.Windows.Forms.ButtonEx()
        '
        'cmdLeft
        '
        Me.cmdLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdLeft.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLeft.Location = New System.Drawing.Point(4, 4)
        Me.cmdLeft.Size = New System.Drawing.Size(28, 28)
        '
        'cmdRight
        '
        Me.cmdRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdRight.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdRight.Location = New System.Drawing.Point(136, 4)
        Me.cmdRight.Size = New System.Drawing.Size(28, 28)
        '
        'cmdExit
        '
        Me.cmdExit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdExit.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdExit.Location = New System.Drawing.Point(171, 4)
        Me.cmdExit.Size = New System.Drawing.Size(64, 28)
        '
        'frm_ShopCart
        '
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdRight)
        Me.Controls.Add(Me.cmdLeft)
        Me.Text = "Shop2Go"

    End Sub
End Class
