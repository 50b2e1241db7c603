Partial Class frm_Markets
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents lblStdDescr As System.Windows.Forms.Label
    Friend WithEvents lblDefault As System.Windows.Forms.Label
    Friend WithEvents chbxDefault As System.Windows.Forms.CheckBox
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents txtMarketDescr As Mooseworks.MwTextBox
    Friend WithEvents lblDescr As System.Windows.Forms.Label
    Friend WithEvents txtMarketName As Mooseworks.MwTextBox
    Friend WithEvents cmdRoute As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblRoute As System.Windows.Forms.Label
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim tmplHelp As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.lblRoute = New System.Windows.Forms.Label
        Me.cmdRoute = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblStdDescr = New System.Windows.Forms.Label
        Me.lblDefault = New System.Windows.Forms.Label
        Me.chbxDefault = New System.Windows.Forms.CheckBox
        Me.txtMarketDescr = New Mooseworks.MwTextBox
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblDescr = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.txtMarketName = New Mooseworks.MwTextBox
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.lblRoute)
        Me.pnlControl.Controls.Add(Me.cmdRoute)
        Me.pnlControl.Controls.Add(Me.lblStdDescr)
        Me.pnlControl.Controls.Add(Me.lblDefault)
        Me.pnlControl.Controls.Add(Me.chbxDefault)
        Me.pnlControl.Controls.Add(Me.txtMarketDescr)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Controls.Add(Me.lblDescr)
        Me.pnlControl.Controls.Add(Me.lblName)
        Me.pnlControl.Controls.Add(Me.txtMarketName)
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        '
        'lblRoute
        '
        Me.lblRoute.Location = New System.Drawing.Point(98, 136)
        Me.lblRoute.Size = New System.Drawing.Size(144, 28)
        Me.lblRoute.Text = "Wegeplan anlegen"
        '
        'cmdRoute
        '
        Me.cmdRoute.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdRoute.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdRoute.Location = New System.Drawing.Point(68, 136)
        Me.cmdRoute.Size = New System.Drawing.Size(28, 28)
        '
        'lblStdDescr
        '
        Me.lblStdDescr.Location = New System.Drawing.Point(8, 176)
        Me.lblStdDescr.Size = New System.Drawing.Size(224, 80)
        Me.lblStdDescr.Text = "lblStdInfo"
        '
        'lblDefault
        '
        Me.lblDefault.Location = New System.Drawing.Point(98, 114)
        Me.lblDefault.Size = New System.Drawing.Size(144, 16)
        Me.lblDefault.Text = "Standard Kategorie?"
        '
        'chbxDefault
        '
        Me.chbxDefault.Location = New System.Drawing.Point(80, 112)
        Me.chbxDefault.Size = New System.Drawing.Size(16, 20)
        Me.chbxDefault.Text = "CheckBox1"
        '
        'txtMarketDescr
        '
        Me.txtMarketDescr.AcceptsReturn = False
        Me.txtMarketDescr.AcceptsTab = False
        Me.txtMarketDescr.AutoSize = False
        Me.txtMarketDescr.BorderColor = System.Drawing.Color.Black
        Me.txtMarketDescr.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtMarketDescr.BorderSize = CType(1, Short)
        Me.txtMarketDescr.BorderStyle = Mooseworks.MwBorderStyle.FixedSingle
        Me.txtMarketDescr.Location = New System.Drawing.Point(96, 56)
        Me.txtMarketDescr.MaxLength = 32767
        Me.txtMarketDescr.MaxLimit = 0
        Me.txtMarketDescr.MinLimit = 0
        Me.txtMarketDescr.Multiline = True
        Me.txtMarketDescr.PasswordChar = ChrW(0)
        Me.txtMarketDescr.ReadOnlyText = False
        Me.txtMarketDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMarketDescr.Size = New System.Drawing.Size(142, 48)
        Me.txtMarketDescr.Tag = ""
        Me.txtMarketDescr.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtMarketDescr.WordWrap = True
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(4, 4)
        Me.lblHeader.Size = New System.Drawing.Size(224, 16)
        Me.lblHeader.Text = "Artikel bearbeiten / Neuanlage ..."
        '
        'lblDescr
        '
        Me.lblDescr.Location = New System.Drawing.Point(8, 57)
        Me.lblDescr.Size = New System.Drawing.Size(88, 16)
        Me.lblDescr.Text = "Beschreibung:"
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 33)
        Me.lblName.Size = New System.Drawing.Size(88, 16)
        Me.lblName.Text = "Name:"
        '
        'txtMarketName
        '
        Me.txtMarketName.AcceptsReturn = False
        Me.txtMarketName.AcceptsTab = False
        Me.txtMarketName.AutoSize = False
        Me.txtMarketName.BorderColor = System.Drawing.Color.Black
        Me.txtMarketName.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtMarketName.BorderSize = CType(1, Short)
        Me.txtMarketName.BorderStyle = Mooseworks.MwBorderStyle.FixedSingle
        Me.txtMarketName.Location = New System.Drawing.Point(96, 32)
        Me.txtMarketName.MaxLength = 50
        Me.txtMarketName.MaxLimit = 0
        Me.txtMarketName.MinLimit = 0
        Me.txtMarketName.Multiline = False
        Me.txtMarketName.PasswordChar = ChrW(0)
        Me.txtMarketName.ReadOnlyText = False
        Me.txtMarketName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMarketName.Size = New System.Drawing.Size(142, 18)
        Me.txtMarketName.Tag = ""
        Me.txtMarketName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtMarketName.WordWrap = True
        '
        'pnlHelp
        '
        Me.pnlHelp.Controls.Add(Me.ladvHelp)
        Me.pnlHelp.Controls.Add(Me.pnlHeaderHelp)
        Me.pnlHelp.Location = New System.Drawing.Point(256, 0)
        Me.pnlHelp.Size = New System.Drawing.Size(240, 270)
        Me.pnlHelp.Visible = False
        '
        'ladvHelp
        '
        Me.ladvHelp.Location = New System.Drawing.Point(0, 24)
        Me.ladvHelp.Size = New System.Drawing.Size(240, 246)
        ImageCell1.Alignment = CType(8, Resco.Controls.Alignment)
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        ImageCell1.ImageList = Nothing
        TextCell1.AutoHeight = True
        TextCell1.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        tmplHelp.CellTemplates.Add(ImageCell1)
        tmplHelp.CellTemplates.Add(TextCell1)
        tmplHelp.Name = "tmplHelp"
        Me.ladvHelp.Templates.Add(tmplHelp)
        '
        'pnlHeaderHelp
        '
        Me.pnlHeaderHelp.Controls.Add(Me.lblHeader_Help)
        Me.pnlHeaderHelp.Size = New System.Drawing.Size(240, 24)
        '
        'lblHeader_Help
        '
        Me.lblHeader_Help.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader_Help.Location = New System.Drawing.Point(0, 4)
        Me.lblHeader_Help.Size = New System.Drawing.Size(240, 16)
        Me.lblHeader_Help.Text = "Artikel bearbeiten / Neuanlage ..."
        Me.lblHeader_Help.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frm_Markets
        '
        Me.ClientSize = New System.Drawing.Size(618, 289)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"

    End Sub

#End Region

End Class
