Partial Public Class frm_Articles
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cmdNewMarket As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNewCategory As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents cmdNewUnity As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdChangePrefMarket As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblCurrSymb1 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Public WithEvents detViewArticle As Resco.Controls.DetailView
    Friend WithEvents lblCurrSymb2 As System.Windows.Forms.Label
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Articles))
        Dim ItemTextBox1 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox2 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemComboBox1 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemTextBox3 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemComboBox2 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemTextBox4 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim Item1 As Resco.Controls.Item = New Resco.Controls.Item
        Dim ItemTextBox5 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox6 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox7 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemComboBox3 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemTextBox8 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemComboBox4 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemTextBox9 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox10 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim RowTemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.cmdChangePrefMarket = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.ctxMenu = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmdNewUnity = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNewCategory = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNewMarket = New OpenNETCF.Windows.Forms.ButtonEx
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.detViewArticle = New Resco.Controls.DetailView
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.lblCurrSymb2 = New System.Windows.Forms.Label
        Me.lblCurrSymb1 = New System.Windows.Forms.Label
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        '
        'cmdChangePrefMarket
        '
        Me.cmdChangePrefMarket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdChangePrefMarket.Image = CType(resources.GetObject("cmdChangePrefMarket.Image"), System.Drawing.Image)
        Me.cmdChangePrefMarket.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdChangePrefMarket.Location = New System.Drawing.Point(216, 220)
        Me.cmdChangePrefMarket.Size = New System.Drawing.Size(22, 20)
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(8, 4)
        Me.lblHeader.Size = New System.Drawing.Size(224, 16)
        Me.lblHeader.Text = "Artikel bearbeiten / Neuanlage ..."
        '
        'ctxMenu
        '
        Me.ctxMenu.MenuItems.Add(Me.MenuItem1)
        Me.ctxMenu.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "Kopieren"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "Einfügen"
        '
        'cmdNewUnity
        '
        Me.cmdNewUnity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNewUnity.Image = CType(resources.GetObject("cmdNewUnity.Image"), System.Drawing.Image)
        Me.cmdNewUnity.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNewUnity.Location = New System.Drawing.Point(216, 94)
        Me.cmdNewUnity.Size = New System.Drawing.Size(22, 20)
        '
        'cmdNewCategory
        '
        Me.cmdNewCategory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNewCategory.Image = CType(resources.GetObject("cmdNewCategory.Image"), System.Drawing.Image)
        Me.cmdNewCategory.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNewCategory.Location = New System.Drawing.Point(216, 174)
        Me.cmdNewCategory.Size = New System.Drawing.Size(22, 20)
        '
        'cmdNewMarket
        '
        Me.cmdNewMarket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNewMarket.Image = CType(resources.GetObject("cmdNewMarket.Image"), System.Drawing.Image)
        Me.cmdNewMarket.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNewMarket.Location = New System.Drawing.Point(216, 197)
        Me.cmdNewMarket.Size = New System.Drawing.Size(22, 20)
        '
        'detViewArticle
        '
        Me.detViewArticle.ForeColor = System.Drawing.SystemColors.ControlText
        ItemTextBox1.Label = "Name:"
        ItemTextBox1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox1.MaxLength = 50
        ItemTextBox1.Name = "txtName"
        ItemTextBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox2.Height = 32
        ItemTextBox2.Label = "Beschreibung:"
        ItemTextBox2.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox2.MultiLine = True
        ItemTextBox2.Name = "txtDescr"
        ItemTextBox2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox1.Height = 20
        ItemComboBox1.Label = "Strd-Menge:"
        ItemComboBox1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox1.Name = "cbxQty"
        ItemComboBox1.SelectedIndex = 0
        ItemComboBox1.StringData = New String() {"1", "2", "3", "4", "5", "10", "12", "15", "18", "20", "25", "30", "40", "50", "100", "125", "150", "200", "250", "300", "500", "750"}
        ItemComboBox1.Text = "1"
        ItemComboBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox3.Enabled = False
        ItemTextBox3.Height = 4
        ItemTextBox3.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox3.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox2.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox2.Height = 20
        ItemComboBox2.Label = "Verp.-Einheit:"
        ItemComboBox2.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox2.Name = "cbxUnity"
        ItemComboBox2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox4.Enabled = False
        ItemTextBox4.Height = 4
        ItemTextBox4.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox4.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Item1.Enabled = False
        Item1.ItemBorder = Resco.Controls.ItemBorder.None
        Item1.Label = "Preis für"
        Item1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Item1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Item1.Name = "txtPriceFor"
        Item1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox5.Height = 18
        ItemTextBox5.Label = "1 Kilogramm"
        ItemTextBox5.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox5.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox5.Name = "txtOneUnity"
        ItemTextBox5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox6.Height = 18
        ItemTextBox6.Label = "100 Kilogramm"
        ItemTextBox6.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox6.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox6.Name = "txtQuantUnity"
        ItemTextBox6.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox7.Enabled = False
        ItemTextBox7.Height = 3
        ItemTextBox7.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox7.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox3.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox3.Height = 20
        ItemComboBox3.Label = "Kategorie:"
        ItemComboBox3.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox3.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox3.Name = "cbxCategory"
        ItemComboBox3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox8.Enabled = False
        ItemTextBox8.Height = 3
        ItemTextBox8.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox8.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox4.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox4.Height = 20
        ItemComboBox4.Label = "Markt:"
        ItemComboBox4.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox4.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox4.Name = "cbxMarket"
        ItemComboBox4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox9.Enabled = False
        ItemTextBox9.Height = 3
        ItemTextBox9.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox9.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox10.Height = 18
        ItemTextBox10.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox10.Label = "Einkaufstipp:"
        ItemTextBox10.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox10.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemTextBox10.Name = "txtTipp"
        ItemTextBox10.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detViewArticle.Items.Add(ItemTextBox1)
        Me.detViewArticle.Items.Add(ItemTextBox2)
        Me.detViewArticle.Items.Add(ItemComboBox1)
        Me.detViewArticle.Items.Add(ItemTextBox3)
        Me.detViewArticle.Items.Add(ItemComboBox2)
        Me.detViewArticle.Items.Add(ItemTextBox4)
        Me.detViewArticle.Items.Add(Item1)
        Me.detViewArticle.Items.Add(ItemTextBox5)
        Me.detViewArticle.Items.Add(ItemTextBox6)
        Me.detViewArticle.Items.Add(ItemTextBox7)
        Me.detViewArticle.Items.Add(ItemComboBox3)
        Me.detViewArticle.Items.Add(ItemTextBox8)
        Me.detViewArticle.Items.Add(ItemComboBox4)
        Me.detViewArticle.Items.Add(ItemTextBox9)
        Me.detViewArticle.Items.Add(ItemTextBox10)
        Me.detViewArticle.LabelWidth = 94
        Me.detViewArticle.Location = New System.Drawing.Point(0, 24)
        Me.detViewArticle.SeparatorWidth = 2
        Me.detViewArticle.Size = New System.Drawing.Size(222, 246)
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.lblCurrSymb2)
        Me.pnlControl.Controls.Add(Me.lblCurrSymb1)
        Me.pnlControl.Controls.Add(Me.cmdChangePrefMarket)
        Me.pnlControl.Controls.Add(Me.cmdNewUnity)
        Me.pnlControl.Controls.Add(Me.cmdNewCategory)
        Me.pnlControl.Controls.Add(Me.cmdNewMarket)
        Me.pnlControl.Controls.Add(Me.detViewArticle)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        '
        'lblCurrSymb2
        '
        Me.lblCurrSymb2.Location = New System.Drawing.Point(216, 157)
        Me.lblCurrSymb2.Size = New System.Drawing.Size(32, 16)
        Me.lblCurrSymb2.Text = "lblCurrency2"
        '
        'lblCurrSymb1
        '
        Me.lblCurrSymb1.Location = New System.Drawing.Point(216, 139)
        Me.lblCurrSymb1.Size = New System.Drawing.Size(32, 16)
        Me.lblCurrSymb1.Text = "Label1"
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
        ImageCell1.Alignment = Resco.Controls.Alignment.MiddleCenter
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        ImageCell1.ImageList = Nothing
        TextCell1.AutoHeight = True
        TextCell1.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate1.CellTemplates.Add(ImageCell1)
        RowTemplate1.CellTemplates.Add(TextCell1)
        RowTemplate1.Name = "tmplHelp"
        Me.ladvHelp.Templates.Add(RowTemplate1)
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
        'frm_Articles
        '
        Me.ClientSize = New System.Drawing.Size(562, 432)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"

    End Sub

End Class
