Partial Class frm_Categories
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents lblStdDescr As System.Windows.Forms.Label
    Friend WithEvents lblDefault As System.Windows.Forms.Label
    Friend WithEvents chbxDefault As System.Windows.Forms.CheckBox
    Friend WithEvents txtCatDescr As Mooseworks.MwTextBox
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblCatDescr As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label
    Public WithEvents txtCatName As Mooseworks.MwTextBox

    'Das Formular überschreibt den Löschvorgang von Dispose, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim tmplHelp As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.lblStdDescr = New System.Windows.Forms.Label
        Me.lblDefault = New System.Windows.Forms.Label
        Me.chbxDefault = New System.Windows.Forms.CheckBox
        Me.txtCatDescr = New Mooseworks.MwTextBox
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblCatDescr = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.txtCatName = New Mooseworks.MwTextBox
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        '
        'tbarMain
        '
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.lblStdDescr)
        Me.pnlControl.Controls.Add(Me.lblDefault)
        Me.pnlControl.Controls.Add(Me.chbxDefault)
        Me.pnlControl.Controls.Add(Me.txtCatDescr)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Controls.Add(Me.lblCatDescr)
        Me.pnlControl.Controls.Add(Me.lblName)
        Me.pnlControl.Controls.Add(Me.txtCatName)
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        '
        'lblStdDescr
        '
        Me.lblStdDescr.Location = New System.Drawing.Point(8, 120)
        Me.lblStdDescr.Size = New System.Drawing.Size(224, 80)
        Me.lblStdDescr.Text = "lblStdInfo"
        '
        'lblDefault
        '
        Me.lblDefault.Location = New System.Drawing.Point(98, 98)
        Me.lblDefault.Size = New System.Drawing.Size(144, 16)
        Me.lblDefault.Text = "Standard Kategorie?"
        '
        'chbxDefault
        '
        Me.chbxDefault.Location = New System.Drawing.Point(80, 96)
        Me.chbxDefault.Size = New System.Drawing.Size(16, 20)
        Me.chbxDefault.Text = "CheckBox1"
        '
        'txtCatDescr
        '
        Me.txtCatDescr.AcceptsReturn = False
        Me.txtCatDescr.AcceptsTab = False
        Me.txtCatDescr.AutoSize = False
        Me.txtCatDescr.BorderColor = System.Drawing.Color.Black
        Me.txtCatDescr.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtCatDescr.BorderSize = CType(1, Short)
        Me.txtCatDescr.BorderStyle = Mooseworks.MwBorderStyle.bsShadow
        Me.txtCatDescr.Location = New System.Drawing.Point(96, 56)
        Me.txtCatDescr.MaxLength = 32767
        Me.txtCatDescr.MaxLimit = 0
        Me.txtCatDescr.MinLimit = 0
        Me.txtCatDescr.Multiline = True
        Me.txtCatDescr.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCatDescr.ReadOnlyText = False
        Me.txtCatDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCatDescr.Size = New System.Drawing.Size(142, 40)
        Me.txtCatDescr.Tag = ""
        Me.txtCatDescr.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtCatDescr.WordWrap = True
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
        Me.lblHeader.Size = New System.Drawing.Size(232, 16)
        Me.lblHeader.Text = "Artikel bearbeiten / Neuanlage ..."
        '
        'lblCatDescr
        '
        Me.lblCatDescr.Location = New System.Drawing.Point(8, 57)
        Me.lblCatDescr.Size = New System.Drawing.Size(88, 16)
        Me.lblCatDescr.Text = "Beschreibung:"
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 33)
        Me.lblName.Size = New System.Drawing.Size(88, 16)
        Me.lblName.Text = "Name:"
        '
        'txtCatName
        '
        Me.txtCatName.AcceptsReturn = False
        Me.txtCatName.AcceptsTab = False
        Me.txtCatName.AutoSize = False
        Me.txtCatName.BorderColor = System.Drawing.Color.Black
        Me.txtCatName.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtCatName.BorderSize = CType(1, Short)
        Me.txtCatName.BorderStyle = Mooseworks.MwBorderStyle.bsFlat
        Me.txtCatName.Location = New System.Drawing.Point(96, 32)
        Me.txtCatName.MaxLength = 50
        Me.txtCatName.MaxLimit = 0
        Me.txtCatName.MinLimit = 0
        Me.txtCatName.Multiline = False
        Me.txtCatName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCatName.ReadOnlyText = False
        Me.txtCatName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtCatName.Size = New System.Drawing.Size(142, 18)
        Me.txtCatName.Tag = ""
        Me.txtCatName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtCatName.WordWrap = True
        '
        'Timer1
        '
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
        '
        'tmplHelp
        '
        ImageCell1.Alignment = Resco.Controls.Alignment.MiddleCenter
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
        'frm_Categories
        '
        Me.ClientSize = New System.Drawing.Size(570, 432)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"

    End Sub

End Class
