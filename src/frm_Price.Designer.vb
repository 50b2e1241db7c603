Option Strict On

Partial Class frm_Price
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents sipMain As Microsoft.WindowsCE.Forms.InputPanel
    Public WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents pnlNumBlock As System.Windows.Forms.Panel
    Friend WithEvents cmdNum1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum3 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum4 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum5 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum6 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum8 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum9 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNumDec As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum0 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNumClr As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNumBackTotalPrice As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNumBackOnePrice As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNumBackQuant As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents txtQuant As Mooseworks.MwTextBox
    Friend WithEvents txtTotalPrice As Mooseworks.MwTextBox
    Friend WithEvents txtOnePrice As Mooseworks.MwTextBox
    Friend WithEvents lblQuant As Mooseworks.MwLabel
    Friend WithEvents lblOnePice As Mooseworks.MwLabel
    Friend WithEvents lblTotalPrice As Mooseworks.MwLabel
    Friend WithEvents ButtonEx1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNum7 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSave As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdCancel As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.sipMain = New Microsoft.WindowsCE.Forms.InputPanel
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.pnlNumBlock = New System.Windows.Forms.Panel
        Me.cmdCancel = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSave = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx1 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNumBackTotalPrice = New OpenNETCF.Windows.Forms.ButtonEx
        Me.txtTotalPrice = New Mooseworks.MwTextBox
        Me.cmdNumBackOnePrice = New OpenNETCF.Windows.Forms.ButtonEx
        Me.txtOnePrice = New Mooseworks.MwTextBox
        Me.cmdNumBackQuant = New OpenNETCF.Windows.Forms.ButtonEx
        Me.txtQuant = New Mooseworks.MwTextBox
        Me.cmdNum1 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum2 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum3 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum4 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum5 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum6 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum7 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum8 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum9 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNumDec = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNum0 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNumClr = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblQuant = New Mooseworks.MwLabel
        Me.lblTotalPrice = New Mooseworks.MwLabel
        Me.lblOnePice = New Mooseworks.MwLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.pnlNumBlock.BackColor = System.Drawing.Color.PeachPuff
        Me.pnlNumBlock.Controls.Add(Me.cmdCancel)
        Me.pnlNumBlock.Controls.Add(Me.cmdSave)
        Me.pnlNumBlock.Controls.Add(Me.ButtonEx1)
        Me.pnlNumBlock.Controls.Add(Me.cmdNumBackTotalPrice)
        Me.pnlNumBlock.Controls.Add(Me.txtTotalPrice)
        Me.pnlNumBlock.Controls.Add(Me.cmdNumBackOnePrice)
        Me.pnlNumBlock.Controls.Add(Me.txtOnePrice)
        Me.pnlNumBlock.Controls.Add(Me.cmdNumBackQuant)
        Me.pnlNumBlock.Controls.Add(Me.txtQuant)
        Me.pnlNumBlock.Controls.Add(Me.lblQuant)
        Me.pnlNumBlock.Controls.Add(Me.lblTotalPrice)
        Me.pnlNumBlock.Controls.Add(Me.lblOnePice)
        Me.pnlNumBlock.Controls.Add(Me.Panel1)
        Me.pnlNumBlock.Size = New System.Drawing.Size(240, 270)
        '
        'cmdCancel
        '
        Me.cmdCancel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.Location = New System.Drawing.Point(200, 64)
        Me.cmdCancel.Size = New System.Drawing.Size(32, 32)
        '
        'cmdSave
        '
        Me.cmdSave.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSave.Location = New System.Drawing.Point(160, 64)
        Me.cmdSave.Size = New System.Drawing.Size(32, 32)
        '
        'ButtonEx1
        '
        Me.ButtonEx1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx1.Location = New System.Drawing.Point(8, 136)
        Me.ButtonEx1.Size = New System.Drawing.Size(75, 23)
        Me.ButtonEx1.Text = "ButtonEx1"
        Me.ButtonEx1.Visible = False
        '
        'cmdNumBackTotalPrice
        '
        Me.cmdNumBackTotalPrice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNumBackTotalPrice.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNumBackTotalPrice.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNumBackTotalPrice.Location = New System.Drawing.Point(84, 64)
        Me.cmdNumBackTotalPrice.Size = New System.Drawing.Size(32, 32)
        '
        'txtTotalPrice
        '
        Me.txtTotalPrice.AcceptsReturn = False
        Me.txtTotalPrice.AcceptsTab = False
        Me.txtTotalPrice.AutoSize = False
        Me.txtTotalPrice.BackColor = System.Drawing.Color.SeaShell
        Me.txtTotalPrice.BorderColor = System.Drawing.Color.Black
        Me.txtTotalPrice.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtTotalPrice.BorderSize = CType(1, Short)
        Me.txtTotalPrice.BorderStyle = Mooseworks.MwBorderStyle.Dash
        Me.txtTotalPrice.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular)
        Me.txtTotalPrice.Location = New System.Drawing.Point(4, 72)
        Me.txtTotalPrice.MaxLength = 32767
        Me.txtTotalPrice.MaxLimit = 0
        Me.txtTotalPrice.MinLimit = 0
        Me.txtTotalPrice.Multiline = False
        Me.txtTotalPrice.PasswordChar = Nothing
        Me.txtTotalPrice.ReadOnlyText = False
        Me.txtTotalPrice.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTotalPrice.Size = New System.Drawing.Size(77, 23)
        Me.txtTotalPrice.Tag = ""
        Me.txtTotalPrice.Text = "MwTextBox3"
        Me.txtTotalPrice.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtTotalPrice.WordWrap = True
        '
        'cmdNumBackOnePrice
        '
        Me.cmdNumBackOnePrice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNumBackOnePrice.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNumBackOnePrice.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNumBackOnePrice.Location = New System.Drawing.Point(200, 16)
        Me.cmdNumBackOnePrice.Size = New System.Drawing.Size(32, 32)
        '
        'txtOnePrice
        '
        Me.txtOnePrice.AcceptsReturn = False
        Me.txtOnePrice.AcceptsTab = False
        Me.txtOnePrice.AutoSize = False
        Me.txtOnePrice.BackColor = System.Drawing.Color.SeaShell
        Me.txtOnePrice.BorderColor = System.Drawing.Color.Black
        Me.txtOnePrice.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtOnePrice.BorderSize = CType(1, Short)
        Me.txtOnePrice.BorderStyle = Mooseworks.MwBorderStyle.Dash
        Me.txtOnePrice.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular)
        Me.txtOnePrice.Location = New System.Drawing.Point(120, 24)
        Me.txtOnePrice.MaxLength = 32767
        Me.txtOnePrice.MaxLimit = 0
        Me.txtOnePrice.MinLimit = 0
        Me.txtOnePrice.Multiline = False
        Me.txtOnePrice.PasswordChar = Nothing
        Me.txtOnePrice.ReadOnlyText = False
        Me.txtOnePrice.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtOnePrice.Size = New System.Drawing.Size(77, 23)
        Me.txtOnePrice.Tag = ""
        Me.txtOnePrice.Text = "MwTextBox2"
        Me.txtOnePrice.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtOnePrice.WordWrap = True
        '
        'cmdNumBackQuant
        '
        Me.cmdNumBackQuant.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNumBackQuant.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNumBackQuant.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNumBackQuant.Location = New System.Drawing.Point(84, 16)
        Me.cmdNumBackQuant.Size = New System.Drawing.Size(32, 32)
        '
        'txtQuant
        '
        Me.txtQuant.AcceptsReturn = False
        Me.txtQuant.AcceptsTab = False
        Me.txtQuant.AutoSize = False
        Me.txtQuant.BackColor = System.Drawing.Color.SeaShell
        Me.txtQuant.BorderColor = System.Drawing.Color.Black
        Me.txtQuant.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtQuant.BorderSize = CType(1, Short)
        Me.txtQuant.BorderStyle = Mooseworks.MwBorderStyle.Dash
        Me.txtQuant.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular)
        Me.txtQuant.Location = New System.Drawing.Point(4, 24)
        Me.txtQuant.MaxLength = 32767
        Me.txtQuant.MaxLimit = 0
        Me.txtQuant.MinLimit = 0
        Me.txtQuant.Multiline = False
        Me.txtQuant.PasswordChar = Nothing
        Me.txtQuant.ReadOnlyText = False
        Me.txtQuant.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtQuant.Size = New System.Drawing.Size(77, 23)
        Me.txtQuant.Tag = ""
        Me.txtQuant.Text = "MwTextBox1"
        Me.txtQuant.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtQuant.WordWrap = True
        '
        'cmdNum1
        '
        Me.cmdNum1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum1.Location = New System.Drawing.Point(6, 6)
        Me.cmdNum1.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum1.Text = "1"
        '
        'cmdNum2
        '
        Me.cmdNum2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum2.Location = New System.Drawing.Point(78, 6)
        Me.cmdNum2.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum2.Text = "2"
        '
        'cmdNum3
        '
        Me.cmdNum3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum3.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum3.Location = New System.Drawing.Point(150, 6)
        Me.cmdNum3.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum3.Text = "3"
        '
        'cmdNum4
        '
        Me.cmdNum4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum4.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum4.Location = New System.Drawing.Point(6, 46)
        Me.cmdNum4.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum4.Text = "4"
        '
        'cmdNum5
        '
        Me.cmdNum5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum5.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum5.Location = New System.Drawing.Point(78, 46)
        Me.cmdNum5.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum5.Text = "5"
        '
        'cmdNum6
        '
        Me.cmdNum6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum6.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum6.Location = New System.Drawing.Point(150, 46)
        Me.cmdNum6.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum6.Text = "6"
        '
        'cmdNum7
        '
        Me.cmdNum7.ActiveBackColor = System.Drawing.SystemColors.ControlText
        Me.cmdNum7.ActiveForeColor = System.Drawing.Color.PeachPuff
        Me.cmdNum7.BackColor = System.Drawing.Color.PeachPuff
        Me.cmdNum7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum7.DisabledBackColor = System.Drawing.Color.PeachPuff
        Me.cmdNum7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNum7.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum7.Location = New System.Drawing.Point(6, 87)
        Me.cmdNum7.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum7.Text = "7"
        '
        'cmdNum8
        '
        Me.cmdNum8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum8.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum8.Location = New System.Drawing.Point(78, 87)
        Me.cmdNum8.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum8.Text = "8"
        '
        'cmdNum9
        '
        Me.cmdNum9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum9.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum9.Location = New System.Drawing.Point(150, 87)
        Me.cmdNum9.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum9.Text = "9"
        '
        'cmdNumDec
        '
        Me.cmdNumDec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNumDec.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNumDec.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNumDec.Location = New System.Drawing.Point(6, 127)
        Me.cmdNumDec.Size = New System.Drawing.Size(66, 36)
        Me.cmdNumDec.Text = "dec"
        '
        'cmdNum0
        '
        Me.cmdNum0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNum0.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNum0.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNum0.Location = New System.Drawing.Point(78, 127)
        Me.cmdNum0.Size = New System.Drawing.Size(66, 36)
        Me.cmdNum0.Text = "0"
        '
        'cmdNumClr
        '
        Me.cmdNumClr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNumClr.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdNumClr.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNumClr.Location = New System.Drawing.Point(150, 127)
        Me.cmdNumClr.Size = New System.Drawing.Size(66, 36)
        Me.cmdNumClr.Text = "C"
        '
        'lblQuant
        '
        Me.lblQuant.AutoSize = False
        Me.lblQuant.BorderColor = System.Drawing.Color.Black
        Me.lblQuant.BorderShadowColor = System.Drawing.Color.LightGray
        Me.lblQuant.BorderSize = CType(1, Short)
        Me.lblQuant.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblQuant.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblQuant.Location = New System.Drawing.Point(2, 4)
        Me.lblQuant.MaxLimit = 0
        Me.lblQuant.MinLimit = 0
        Me.lblQuant.Size = New System.Drawing.Size(80, 16)
        Me.lblQuant.Tag = ""
        Me.lblQuant.Text = "Menge:"
        Me.lblQuant.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblTotalPrice
        '
        Me.lblTotalPrice.AutoSize = False
        Me.lblTotalPrice.BorderColor = System.Drawing.Color.Black
        Me.lblTotalPrice.BorderShadowColor = System.Drawing.Color.LightGray
        Me.lblTotalPrice.BorderSize = CType(1, Short)
        Me.lblTotalPrice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTotalPrice.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalPrice.Location = New System.Drawing.Point(2, 55)
        Me.lblTotalPrice.MaxLimit = 0
        Me.lblTotalPrice.MinLimit = 0
        Me.lblTotalPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblTotalPrice.Tag = ""
        Me.lblTotalPrice.Text = "10 Stück:"
        Me.lblTotalPrice.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblOnePice
        '
        Me.lblOnePice.AutoSize = False
        Me.lblOnePice.BorderColor = System.Drawing.Color.Black
        Me.lblOnePice.BorderShadowColor = System.Drawing.Color.LightGray
        Me.lblOnePice.BorderSize = CType(1, Short)
        Me.lblOnePice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblOnePice.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblOnePice.Location = New System.Drawing.Point(120, 4)
        Me.lblOnePice.MaxLimit = 0
        Me.lblOnePice.MinLimit = 0
        Me.lblOnePice.Size = New System.Drawing.Size(76, 16)
        Me.lblOnePice.Tag = ""
        Me.lblOnePice.Text = "1 Stück:"
        Me.lblOnePice.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Tomato
        Me.Panel1.Controls.Add(Me.cmdNum1)
        Me.Panel1.Controls.Add(Me.cmdNum2)
        Me.Panel1.Controls.Add(Me.cmdNum3)
        Me.Panel1.Controls.Add(Me.cmdNum4)
        Me.Panel1.Controls.Add(Me.cmdNum5)
        Me.Panel1.Controls.Add(Me.cmdNum6)
        Me.Panel1.Controls.Add(Me.cmdNum9)
        Me.Panel1.Controls.Add(Me.cmdNum8)
        Me.Panel1.Controls.Add(Me.cmdNum7)
        Me.Panel1.Controls.Add(Me.cmdNumDec)
        Me.Panel1.Controls.Add(Me.cmdNum0)
        Me.Panel1.Controls.Add(Me.cmdNumClr)
        Me.Panel1.Location = New System.Drawing.Point(8, 104)
        Me.Panel1.Size = New System.Drawing.Size(224, 168)
        '
        'Timer1
        '
        '
        'frm_Price
        '
        Me.ClientSize = New System.Drawing.Size(434, 289)
        Me.Controls.Add(Me.pnlNumBlock)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.Menu = Me.mnuMain
        Me.MinimizeBox = False
        Me.Text = "Shop2Go"

    End Sub

End Class
