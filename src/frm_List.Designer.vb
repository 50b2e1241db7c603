Partial Class frm_List
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents pnlEditList As System.Windows.Forms.Panel
    Friend WithEvents detVList As Resco.Controls.DetailView
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ladvItemsToBuy As Resco.Controls.AdvancedList
    Friend WithEvents cmdEditArticles As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblHeaderEditArticles As System.Windows.Forms.Label
    Friend WithEvents cmdClearFields As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNewUnity As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNewCategory As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNewMarket As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ladvCurrentList As Resco.Controls.AdvancedList
    Friend WithEvents txtArtName As Mooseworks.MwTextBox
    Friend WithEvents txtPrice As Mooseworks.MwTextBox
    Friend WithEvents cmdTipp As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents txtQuant As Mooseworks.MwTextBox
    Friend WithEvents cbxQuant As System.Windows.Forms.ComboBox
    Friend WithEvents cbxUnity As System.Windows.Forms.ComboBox
    Friend WithEvents cbxMarket As System.Windows.Forms.ComboBox
    Friend WithEvents cbxCategory As System.Windows.Forms.ComboBox
    Friend WithEvents pnlEditArticles As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderEditArticles As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents cmdSaveArticle As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlArtSelection As System.Windows.Forms.Panel
    Friend WithEvents lstArtSelection As System.Windows.Forms.ListBox
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label
    Friend WithEvents lblCurrSymb As System.Windows.Forms.Label
    Friend WithEvents lblMarket As System.Windows.Forms.Label
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents lblArtName As System.Windows.Forms.Label
    Friend WithEvents lblQuantity As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim RowTemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell1 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim RowTemplate2 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell2 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell3 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell4 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim ItemTextBox1 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox2 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemDateTime1 As Resco.Controls.ItemDateTime = New Resco.Controls.ItemDateTime
        Dim ItemTextBox3 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox4 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim RowTemplate3 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell5 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell6 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell2 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim RowTemplate4 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell7 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell8 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell2 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim ImageCell3 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell9 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell10 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell3 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim RowTemplate5 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell4 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell11 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.pnlEditList = New System.Windows.Forms.Panel
        Me.cmdEditArticles = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ladvItemsToBuy = New Resco.Controls.AdvancedList
        Me.detVList = New Resco.Controls.DetailView
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.pnlEditArticles = New System.Windows.Forms.Panel
        Me.cmdTipp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.txtPrice = New Mooseworks.MwTextBox
        Me.ladvCurrentList = New Resco.Controls.AdvancedList
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lblMarket = New System.Windows.Forms.Label
        Me.cbxCategory = New System.Windows.Forms.ComboBox
        Me.lblCurrSymb = New System.Windows.Forms.Label
        Me.cmdClearFields = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSaveArticle = New OpenNETCF.Windows.Forms.ButtonEx
        Me.txtArtName = New Mooseworks.MwTextBox
        Me.cbxMarket = New System.Windows.Forms.ComboBox
        Me.cmdNewCategory = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNewMarket = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdNewUnity = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlHeaderEditArticles = New System.Windows.Forms.Panel
        Me.lblHeaderEditArticles = New System.Windows.Forms.Label
        Me.cbxUnity = New System.Windows.Forms.ComboBox
        Me.txtQuant = New Mooseworks.MwTextBox
        Me.cbxQuant = New System.Windows.Forms.ComboBox
        Me.lblQuantity = New System.Windows.Forms.Label
        Me.lblArtName = New System.Windows.Forms.Label
        Me.Timer2 = New System.Windows.Forms.Timer
        Me.pnlArtSelection = New System.Windows.Forms.Panel
        Me.lstArtSelection = New System.Windows.Forms.ListBox
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        '
        'pnlEditList
        '
        Me.pnlEditList.Controls.Add(Me.cmdEditArticles)
        Me.pnlEditList.Controls.Add(Me.ladvItemsToBuy)
        Me.pnlEditList.Controls.Add(Me.detVList)
        Me.pnlEditList.Location = New System.Drawing.Point(0, 24)
        Me.pnlEditList.Size = New System.Drawing.Size(240, 244)
        '
        'cmdEditArticles
        '
        Me.cmdEditArticles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdEditArticles.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdEditArticles.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdEditArticles.Location = New System.Drawing.Point(112, 123)
        Me.cmdEditArticles.Size = New System.Drawing.Size(124, 28)
        Me.cmdEditArticles.Text = "Listeninhalt"
        '
        'ladvItemsToBuy
        '
        Me.ladvItemsToBuy.HeaderRow = New Resco.Controls.HeaderRow(0, New String() {""})
        Me.ladvItemsToBuy.Location = New System.Drawing.Point(0, 153)
        Me.ladvItemsToBuy.ScrollbarWidth = 20
        Me.ladvItemsToBuy.SelectionMode = Resco.Controls.SelectionMode.SelectDeselect
        Me.ladvItemsToBuy.ShowHeader = True
        Me.ladvItemsToBuy.Size = New System.Drawing.Size(240, 91)
        TextCell1.Alignment = Resco.Controls.Alignment.MiddleLeft
        TextCell1.AutoHeight = True
        TextCell1.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        TextCell1.Name = "txtVormerkliste"
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        SeparatorCell1.AutoHeight = False
        SeparatorCell1.Bounds = New System.Drawing.Rectangle(0, 18, -1, 1)
        SeparatorCell1.SeparatorType = Resco.Controls.SeparatorType.Horizontal
        RowTemplate1.CellTemplates.Add(TextCell1)
        RowTemplate1.CellTemplates.Add(SeparatorCell1)
        RowTemplate1.Height = 19
        TextCell2.Alignment = Resco.Controls.Alignment.MiddleLeft
        TextCell2.AutoHeight = False
        TextCell2.Bounds = New System.Drawing.Rectangle(26, 0, 126, 24)
        TextCell2.Name = "txtName"
        TextCell2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell3.Alignment = Resco.Controls.Alignment.MiddleLeft
        TextCell3.AutoHeight = True
        TextCell3.Bounds = New System.Drawing.Rectangle(152, 0, -1, 24)
        TextCell3.Name = "txtDescr"
        TextCell3.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell4.AutoHeight = False
        TextCell4.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell4.Name = "txtListID"
        ImageCell1.Alignment = Resco.Controls.Alignment.MiddleLeft
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 1, 24, 24)
        ImageCell1.CellSource.ConstantData = "17"
        ImageCell1.ImageIndex = 17
        ImageCell1.ImageList = Nothing
        RowTemplate2.CellTemplates.Add(TextCell2)
        RowTemplate2.CellTemplates.Add(TextCell3)
        RowTemplate2.CellTemplates.Add(TextCell4)
        RowTemplate2.CellTemplates.Add(ImageCell1)
        RowTemplate2.Height = 25
        Me.ladvItemsToBuy.Templates.Add(RowTemplate1)
        Me.ladvItemsToBuy.Templates.Add(RowTemplate2)
        '
        'detVList
        '
        Me.detVList.ForeColor = System.Drawing.SystemColors.ControlText
        ItemTextBox1.Height = 18
        ItemTextBox1.Label = "Name:"
        ItemTextBox1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox1.MaxLength = 50
        ItemTextBox1.Name = "txtName"
        ItemTextBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox2.Height = 48
        ItemTextBox2.Label = "Beschreibung:"
        ItemTextBox2.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox2.MultiLine = True
        ItemTextBox2.Name = "txtFavDescr"
        ItemTextBox2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemDateTime1.AllowNoneDate = True
        ItemDateTime1.DateTimeStyle = Resco.Controls.RescoDateTimePickerStyle.Date
        ItemDateTime1.Height = 18
        ItemDateTime1.Label = "Datum:"
        ItemDateTime1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemDateTime1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemDateTime1.Name = "cbxDate"
        ItemDateTime1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox3.Enabled = False
        ItemTextBox3.Height = 18
        ItemTextBox3.Label = "Summe:"
        ItemTextBox3.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox3.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox3.Name = "txtSum"
        ItemTextBox3.Text = "0"
        ItemTextBox3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox4.Enabled = False
        ItemTextBox4.Height = 18
        ItemTextBox4.Label = "Artikel #:"
        ItemTextBox4.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox4.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox4.Name = "txtArtCount"
        ItemTextBox4.Text = "0"
        ItemTextBox4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detVList.Items.Add(ItemTextBox1)
        Me.detVList.Items.Add(ItemTextBox2)
        Me.detVList.Items.Add(ItemDateTime1)
        Me.detVList.Items.Add(ItemTextBox3)
        Me.detVList.Items.Add(ItemTextBox4)
        Me.detVList.LabelWidth = 111
        Me.detVList.SeparatorWidth = 2
        Me.detVList.Size = New System.Drawing.Size(240, 120)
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
        'pnlEditArticles
        '
        Me.pnlEditArticles.Controls.Add(Me.cmdTipp)
        Me.pnlEditArticles.Controls.Add(Me.txtPrice)
        Me.pnlEditArticles.Controls.Add(Me.ladvCurrentList)
        Me.pnlEditArticles.Controls.Add(Me.lblCategory)
        Me.pnlEditArticles.Controls.Add(Me.lblMarket)
        Me.pnlEditArticles.Controls.Add(Me.cbxCategory)
        Me.pnlEditArticles.Controls.Add(Me.lblCurrSymb)
        Me.pnlEditArticles.Controls.Add(Me.cmdClearFields)
        Me.pnlEditArticles.Controls.Add(Me.cmdSaveArticle)
        Me.pnlEditArticles.Controls.Add(Me.txtArtName)
        Me.pnlEditArticles.Controls.Add(Me.cbxMarket)
        Me.pnlEditArticles.Controls.Add(Me.cmdNewCategory)
        Me.pnlEditArticles.Controls.Add(Me.cmdNewMarket)
        Me.pnlEditArticles.Controls.Add(Me.cmdNewUnity)
        Me.pnlEditArticles.Controls.Add(Me.pnlHeaderEditArticles)
        Me.pnlEditArticles.Controls.Add(Me.cbxUnity)
        Me.pnlEditArticles.Controls.Add(Me.txtQuant)
        Me.pnlEditArticles.Controls.Add(Me.cbxQuant)
        Me.pnlEditArticles.Controls.Add(Me.lblQuantity)
        Me.pnlEditArticles.Controls.Add(Me.lblArtName)
        Me.pnlEditArticles.Location = New System.Drawing.Point(248, 0)
        Me.pnlEditArticles.Size = New System.Drawing.Size(240, 268)
        Me.pnlEditArticles.Visible = False
        '
        'cmdTipp
        '
        Me.cmdTipp.ActiveBackColor = System.Drawing.Color.Red
        Me.cmdTipp.BorderColor = System.Drawing.Color.Red
        Me.cmdTipp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdTipp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdTipp.Location = New System.Drawing.Point(212, 25)
        Me.cmdTipp.Size = New System.Drawing.Size(22, 20)
        '
        'txtPrice
        '
        Me.txtPrice.AcceptsReturn = False
        Me.txtPrice.AcceptsTab = False
        Me.txtPrice.AutoSize = False
        Me.txtPrice.BorderColor = System.Drawing.Color.Black
        Me.txtPrice.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtPrice.BorderSize = CType(1, Short)
        Me.txtPrice.BorderStyle = Mooseworks.MwBorderStyle.Shadow
        Me.txtPrice.Location = New System.Drawing.Point(172, 29)
        Me.txtPrice.MaxLength = 32767
        Me.txtPrice.MaxLimit = 0.0R
        Me.txtPrice.MinLimit = 0.0R
        Me.txtPrice.Multiline = False
        Me.txtPrice.PasswordChar = ChrW(0)
        Me.txtPrice.ReadOnlyText = False
        Me.txtPrice.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPrice.Size = New System.Drawing.Size(38, 16)
        Me.txtPrice.Tag = ""
        Me.txtPrice.Text = "0"
        Me.txtPrice.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtPrice.WordWrap = True
        '
        'ladvCurrentList
        '
        Me.ladvCurrentList.HeaderRow = New Resco.Controls.HeaderRow(0, New String() {""})
        Me.ladvCurrentList.Location = New System.Drawing.Point(0, 158)
        Me.ladvCurrentList.SelectionMode = Resco.Controls.SelectionMode.SelectDeselect
        Me.ladvCurrentList.ShowHeader = True
        Me.ladvCurrentList.Size = New System.Drawing.Size(240, 110)
        TextCell5.Alignment = Resco.Controls.Alignment.MiddleLeft
        TextCell5.AutoHeight = False
        TextCell5.Bounds = New System.Drawing.Rectangle(0, 0, 120, 18)
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell6.Alignment = Resco.Controls.Alignment.MiddleRight
        TextCell6.AutoHeight = False
        TextCell6.Bounds = New System.Drawing.Rectangle(121, 0, -1, 18)
        TextCell6.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        SeparatorCell2.AutoHeight = False
        SeparatorCell2.Bounds = New System.Drawing.Rectangle(0, 18, -1, 1)
        SeparatorCell2.SeparatorType = Resco.Controls.SeparatorType.Horizontal
        RowTemplate3.CellTemplates.Add(TextCell5)
        RowTemplate3.CellTemplates.Add(TextCell6)
        RowTemplate3.CellTemplates.Add(SeparatorCell2)
        RowTemplate3.Height = 19
        RowTemplate3.Name = "tmplHeader"
        TextCell7.AutoHeight = False
        TextCell7.Bounds = New System.Drawing.Rectangle(0, 0, 115, 16)
        TextCell7.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell8.AutoHeight = False
        TextCell8.Bounds = New System.Drawing.Rectangle(116, 0, 79, 16)
        TextCell8.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        ImageCell2.AutoHeight = False
        ImageCell2.AutoTransparent = True
        ImageCell2.Bounds = New System.Drawing.Rectangle(195, 0, 16, 16)
        ImageCell2.ImageList = Nothing
        ImageCell3.AutoHeight = False
        ImageCell3.AutoTransparent = True
        ImageCell3.Bounds = New System.Drawing.Rectangle(211, 0, 16, 16)
        ImageCell3.ImageList = Nothing
        TextCell9.AutoHeight = False
        TextCell9.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell9.Name = "txtArt"
        TextCell10.AutoHeight = False
        TextCell10.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell10.Name = "fldItemGuid"
        SeparatorCell3.AutoHeight = False
        SeparatorCell3.Bounds = New System.Drawing.Rectangle(115, 0, 1, 16)
        RowTemplate4.CellTemplates.Add(TextCell7)
        RowTemplate4.CellTemplates.Add(TextCell8)
        RowTemplate4.CellTemplates.Add(ImageCell2)
        RowTemplate4.CellTemplates.Add(ImageCell3)
        RowTemplate4.CellTemplates.Add(TextCell9)
        RowTemplate4.CellTemplates.Add(TextCell10)
        RowTemplate4.CellTemplates.Add(SeparatorCell3)
        RowTemplate4.Name = "tmplArticles"
        Me.ladvCurrentList.Templates.Add(RowTemplate3)
        Me.ladvCurrentList.Templates.Add(RowTemplate4)
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lblCategory.Location = New System.Drawing.Point(2, 100)
        Me.lblCategory.Size = New System.Drawing.Size(62, 16)
        Me.lblCategory.Text = "Kategorie:"
        '
        'lblMarket
        '
        Me.lblMarket.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lblMarket.Location = New System.Drawing.Point(2, 76)
        Me.lblMarket.Size = New System.Drawing.Size(62, 16)
        Me.lblMarket.Text = "Markt:"
        '
        'cbxCategory
        '
        Me.cbxCategory.Items.Add("Milchprodukte")
        Me.cbxCategory.Items.Add("Zutaten")
        Me.cbxCategory.Items.Add("Standard")
        Me.cbxCategory.Location = New System.Drawing.Point(66, 96)
        Me.cbxCategory.Size = New System.Drawing.Size(144, 22)
        '
        'lblCurrSymb
        '
        Me.lblCurrSymb.Location = New System.Drawing.Point(154, 29)
        Me.lblCurrSymb.Size = New System.Drawing.Size(29, 16)
        Me.lblCurrSymb.Text = "€"
        '
        'cmdClearFields
        '
        Me.cmdClearFields.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdClearFields.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdClearFields.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdClearFields.Location = New System.Drawing.Point(4, 125)
        Me.cmdClearFields.Size = New System.Drawing.Size(112, 28)
        Me.cmdClearFields.Text = "Felder leeren"
        '
        'cmdSaveArticle
        '
        Me.cmdSaveArticle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSaveArticle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdSaveArticle.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSaveArticle.Location = New System.Drawing.Point(124, 125)
        Me.cmdSaveArticle.Size = New System.Drawing.Size(112, 28)
        Me.cmdSaveArticle.Text = "Hinzufügen"
        '
        'txtArtName
        '
        Me.txtArtName.AcceptsReturn = False
        Me.txtArtName.AcceptsTab = False
        Me.txtArtName.AutoSize = False
        Me.txtArtName.BorderColor = System.Drawing.Color.Black
        Me.txtArtName.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtArtName.BorderSize = CType(1, Short)
        Me.txtArtName.BorderStyle = Mooseworks.MwBorderStyle.Shadow
        Me.txtArtName.Location = New System.Drawing.Point(64, 29)
        Me.txtArtName.MaxLength = 32767
        Me.txtArtName.MaxLimit = 0.0R
        Me.txtArtName.MinLimit = 0.0R
        Me.txtArtName.Multiline = False
        Me.txtArtName.PasswordChar = ChrW(0)
        Me.txtArtName.ReadOnlyText = False
        Me.txtArtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtArtName.Size = New System.Drawing.Size(88, 16)
        Me.txtArtName.Tag = ""
        Me.txtArtName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtArtName.WordWrap = True
        '
        'cbxMarket
        '
        Me.cbxMarket.Items.Add("ALDI")
        Me.cbxMarket.Items.Add("Leinekauf")
        Me.cbxMarket.Items.Add("Rewe")
        Me.cbxMarket.Location = New System.Drawing.Point(66, 72)
        Me.cbxMarket.Size = New System.Drawing.Size(144, 22)
        '
        'cmdNewCategory
        '
        Me.cmdNewCategory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNewCategory.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNewCategory.Location = New System.Drawing.Point(212, 96)
        Me.cmdNewCategory.Size = New System.Drawing.Size(22, 20)
        '
        'cmdNewMarket
        '
        Me.cmdNewMarket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNewMarket.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNewMarket.Location = New System.Drawing.Point(212, 72)
        Me.cmdNewMarket.Size = New System.Drawing.Size(22, 20)
        '
        'cmdNewUnity
        '
        Me.cmdNewUnity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNewUnity.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNewUnity.Location = New System.Drawing.Point(212, 48)
        Me.cmdNewUnity.Size = New System.Drawing.Size(22, 20)
        '
        'pnlHeaderEditArticles
        '
        Me.pnlHeaderEditArticles.Controls.Add(Me.lblHeaderEditArticles)
        Me.pnlHeaderEditArticles.Size = New System.Drawing.Size(240, 24)
        '
        'lblHeaderEditArticles
        '
        Me.lblHeaderEditArticles.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeaderEditArticles.Location = New System.Drawing.Point(4, 4)
        Me.lblHeaderEditArticles.Size = New System.Drawing.Size(224, 16)
        Me.lblHeaderEditArticles.Text = "Artikel bearbeiten / Neuanlage ..."
        '
        'cbxUnity
        '
        Me.cbxUnity.Items.Add("St")
        Me.cbxUnity.Items.Add("Pckg")
        Me.cbxUnity.Items.Add("Karton")
        Me.cbxUnity.Items.Add("Tüte")
        Me.cbxUnity.Location = New System.Drawing.Point(122, 48)
        Me.cbxUnity.Size = New System.Drawing.Size(88, 22)
        '
        'txtQuant
        '
        Me.txtQuant.AcceptsReturn = False
        Me.txtQuant.AcceptsTab = False
        Me.txtQuant.AutoSize = False
        Me.txtQuant.BorderColor = System.Drawing.Color.Black
        Me.txtQuant.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtQuant.BorderSize = CType(1, Short)
        Me.txtQuant.BorderStyle = Mooseworks.MwBorderStyle.None
        Me.txtQuant.Location = New System.Drawing.Point(69, 50)
        Me.txtQuant.MaxLength = 32767
        Me.txtQuant.MaxLimit = 0.0R
        Me.txtQuant.MinLimit = 0.0R
        Me.txtQuant.Multiline = False
        Me.txtQuant.PasswordChar = ChrW(0)
        Me.txtQuant.ReadOnlyText = False
        Me.txtQuant.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtQuant.Size = New System.Drawing.Size(40, 16)
        Me.txtQuant.Tag = ""
        Me.txtQuant.Text = "1"
        Me.txtQuant.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtQuant.WordWrap = True
        '
        'cbxQuant
        '
        Me.cbxQuant.Items.Add("1")
        Me.cbxQuant.Items.Add("2")
        Me.cbxQuant.Items.Add("3")
        Me.cbxQuant.Items.Add("4")
        Me.cbxQuant.Items.Add("5")
        Me.cbxQuant.Items.Add("6")
        Me.cbxQuant.Items.Add("7")
        Me.cbxQuant.Items.Add("8")
        Me.cbxQuant.Items.Add("9")
        Me.cbxQuant.Items.Add("10")
        Me.cbxQuant.Items.Add("15")
        Me.cbxQuant.Items.Add("20")
        Me.cbxQuant.Items.Add("25")
        Me.cbxQuant.Items.Add("30")
        Me.cbxQuant.Items.Add("40")
        Me.cbxQuant.Items.Add("50")
        Me.cbxQuant.Items.Add("100")
        Me.cbxQuant.Items.Add("125")
        Me.cbxQuant.Items.Add("150")
        Me.cbxQuant.Items.Add("200")
        Me.cbxQuant.Items.Add("250")
        Me.cbxQuant.Items.Add("300")
        Me.cbxQuant.Items.Add("500")
        Me.cbxQuant.Items.Add("750")
        Me.cbxQuant.Location = New System.Drawing.Point(66, 48)
        Me.cbxQuant.Size = New System.Drawing.Size(57, 22)
        '
        'lblQuantity
        '
        Me.lblQuantity.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lblQuantity.Location = New System.Drawing.Point(2, 51)
        Me.lblQuantity.Size = New System.Drawing.Size(62, 16)
        Me.lblQuantity.Text = "Menge:"
        '
        'lblArtName
        '
        Me.lblArtName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lblArtName.Location = New System.Drawing.Point(2, 30)
        Me.lblArtName.Size = New System.Drawing.Size(62, 16)
        Me.lblArtName.Text = "Artikel:"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'pnlArtSelection
        '
        Me.pnlArtSelection.BackColor = System.Drawing.Color.RoyalBlue
        Me.pnlArtSelection.Controls.Add(Me.lstArtSelection)
        Me.pnlArtSelection.Location = New System.Drawing.Point(248, 280)
        Me.pnlArtSelection.Size = New System.Drawing.Size(160, 87)
        Me.pnlArtSelection.Visible = False
        '
        'lstArtSelection
        '
        Me.lstArtSelection.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lstArtSelection.Size = New System.Drawing.Size(159, 86)
        '
        'pnlHelp
        '
        Me.pnlHelp.Controls.Add(Me.ladvHelp)
        Me.pnlHelp.Controls.Add(Me.pnlHeaderHelp)
        Me.pnlHelp.Location = New System.Drawing.Point(496, 0)
        Me.pnlHelp.Size = New System.Drawing.Size(240, 268)
        Me.pnlHelp.Visible = False
        '
        'ladvHelp
        '
        Me.ladvHelp.Location = New System.Drawing.Point(0, 24)
        Me.ladvHelp.Size = New System.Drawing.Size(240, 244)
        ImageCell4.Alignment = Resco.Controls.Alignment.TopCenter
        ImageCell4.AutoHeight = False
        ImageCell4.AutoTransparent = True
        ImageCell4.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        ImageCell4.ImageList = Nothing
        TextCell11.AutoHeight = True
        TextCell11.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        TextCell11.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate5.CellTemplates.Add(ImageCell4)
        RowTemplate5.CellTemplates.Add(TextCell11)
        RowTemplate5.Name = "tmplHelp"
        Me.ladvHelp.Templates.Add(RowTemplate5)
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
        'frm_List
        '
        Me.ClientSize = New System.Drawing.Size(754, 401)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlArtSelection)
        Me.Controls.Add(Me.pnlEditArticles)
        Me.Controls.Add(Me.pnlEditList)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"

    End Sub

End Class
