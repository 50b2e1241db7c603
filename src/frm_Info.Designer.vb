Partial Public Class frm_Info
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents HR_Info As System.Windows.Forms.Panel
    Friend WithEvents lblVersNr As System.Windows.Forms.Label
    Friend WithEvents sipMain As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents lblOwnerName As System.Windows.Forms.Label
    Public WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents dtvLicenseKey As Resco.Controls.DetailView
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKey As System.Windows.Forms.Label
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents pbxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblLicenseInfo As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim itemtextbox1 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Info))
        Dim rowtemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim imagecell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim textcell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.dtvLicenseKey = New Resco.Controls.DetailView
        Me.HR_Info = New System.Windows.Forms.Panel
        Me.lblVersNr = New System.Windows.Forms.Label
        Me.lblOwnerName = New System.Windows.Forms.Label
        Me.lblLicenseKey = New System.Windows.Forms.Label
        Me.lblLicenseInfo = New System.Windows.Forms.Label
        Me.lblProduct = New System.Windows.Forms.Label
        Me.pbxLogo = New System.Windows.Forms.PictureBox
        Me.sipMain = New Microsoft.WindowsCE.Forms.InputPanel
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.dtvLicenseKey)
        Me.pnlInfo.Controls.Add(Me.HR_Info)
        Me.pnlInfo.Controls.Add(Me.lblVersNr)
        Me.pnlInfo.Controls.Add(Me.lblOwnerName)
        Me.pnlInfo.Controls.Add(Me.lblLicenseKey)
        Me.pnlInfo.Controls.Add(Me.lblLicenseInfo)
        Me.pnlInfo.Controls.Add(Me.lblProduct)
        Me.pnlInfo.Controls.Add(Me.pbxLogo)
        Me.pnlInfo.Size = New System.Drawing.Size(240, 270)
        '
        'dtvLicenseKey
        '
        Me.dtvLicenseKey.ForeColor = System.Drawing.SystemColors.ControlText
        itemtextbox1.Name = "dtvtxtLicenseKey"
        itemtextbox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.dtvLicenseKey.Items.Add(itemtextbox1)
        Me.dtvLicenseKey.LabelWidth = 0
        Me.dtvLicenseKey.Location = New System.Drawing.Point(112, 86)
        Me.dtvLicenseKey.ScrollbarWidth = 1
        Me.dtvLicenseKey.SeparatorWidth = 0
        Me.dtvLicenseKey.Size = New System.Drawing.Size(124, 18)
        '
        'HR_Info
        '
        Me.HR_Info.Location = New System.Drawing.Point(8, 112)
        Me.HR_Info.Size = New System.Drawing.Size(224, 2)
        '
        'lblVersNr
        '
        Me.lblVersNr.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersNr.Location = New System.Drawing.Point(0, 248)
        Me.lblVersNr.Size = New System.Drawing.Size(240, 20)
        Me.lblVersNr.Text = "lblVersNr"
        Me.lblVersNr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOwnerName
        '
        Me.lblOwnerName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblOwnerName.Location = New System.Drawing.Point(0, 59)
        Me.lblOwnerName.Size = New System.Drawing.Size(240, 20)
        Me.lblOwnerName.Text = "lblOwner"
        Me.lblOwnerName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLicenseKey
        '
        Me.lblLicenseKey.Location = New System.Drawing.Point(8, 88)
        Me.lblLicenseKey.Text = "lblLicenseKey"
        '
        'lblLicenseInfo
        '
        Me.lblLicenseInfo.Location = New System.Drawing.Point(8, 0)
        Me.lblLicenseInfo.Size = New System.Drawing.Size(224, 56)
        Me.lblLicenseInfo.Text = "lblRegister"
        '
        'lblProduct
        '
        Me.lblProduct.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblProduct.Location = New System.Drawing.Point(0, 120)
        Me.lblProduct.Size = New System.Drawing.Size(240, 20)
        Me.lblProduct.Text = "cylaRia - Shop2Go pro"
        Me.lblProduct.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbxLogo
        '
        Me.pbxLogo.Image = CType(resources.GetObject("pbxLogo.Image"), System.Drawing.Image)
        Me.pbxLogo.Location = New System.Drawing.Point(14, 144)
        Me.pbxLogo.Size = New System.Drawing.Size(216, 104)
        Me.pbxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'pnlHelp
        '
        Me.pnlHelp.Controls.Add(Me.ladvHelp)
        Me.pnlHelp.Controls.Add(Me.pnlHeaderHelp)
        Me.pnlHelp.Location = New System.Drawing.Point(248, 0)
        Me.pnlHelp.Size = New System.Drawing.Size(240, 270)
        Me.pnlHelp.Visible = False
        '
        'ladvHelp
        '
        Me.ladvHelp.Location = New System.Drawing.Point(0, 24)
        Me.ladvHelp.Size = New System.Drawing.Size(240, 246)
        imagecell1.Alignment = Resco.Controls.Alignment.TopLeft
        imagecell1.AutoHeight = False
        imagecell1.AutoTransparent = True
        imagecell1.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        imagecell1.ImageList = Nothing
        textcell1.AutoHeight = True
        textcell1.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        textcell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        rowtemplate1.CellTemplates.Add(imagecell1)
        rowtemplate1.CellTemplates.Add(textcell1)
        rowtemplate1.Name = "tmplHelp"
        Me.ladvHelp.Templates.Add(rowtemplate1)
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
        'frm_Info
        '
        Me.ClientSize = New System.Drawing.Size(530, 273)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.Menu = Me.mnuMain
        Me.MinimizeBox = False
        Me.Text = "Shop2Go"

    End Sub

#End Region

End Class
