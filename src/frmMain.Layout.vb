Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim RowTemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell1 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim TextCell2 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell2 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim Template1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell3 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell3 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim TextCell4 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell4 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim ImageCell2 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim Template2 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell5 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell5 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim TextCell6 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell6 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim ImageCell3 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim Template3 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell7 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell7 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim TextCell8 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell8 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim ImageCell4 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Me.limgCart = New System.Windows.Forms.ImageList
        Me.limgCartSmall = New System.Windows.Forms.ImageList
        Me.pnlList = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.cmdChangeList = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdLAdvDown = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdLAdvUp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cbxMarketCart = New System.Windows.Forms.ComboBox
        Me.ladvCart = New Resco.Controls.AdvancedList
        Me.ctxLAdvCart = New System.Windows.Forms.ContextMenu
        Me.mnuMoveTo = New System.Windows.Forms.MenuItem
        Me.mnuDelBilled = New System.Windows.Forms.MenuItem
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.pnlMenu = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.lblMessage = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdShoppingCart = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdEditMarkets = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdEditCart = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlNewList = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmdEditCancel = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlArtSelection = New System.Windows.Forms.Panel
        Me.lstArtSelection = New System.Windows.Forms.ListBox
        Me.cmdSaveArticle = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lstArticlesList = New System.Windows.Forms.ListBox
        Me.lstMarketList = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtQuant = New System.Windows.Forms.TextBox
        Me.txtArtikelIns = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbxMarketList = New System.Windows.Forms.ComboBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ctxArtList = New System.Windows.Forms.ContextMenu
        Me.mnuDelArticle = New System.Windows.Forms.MenuItem
        Me.pnlEditMarket = New System.Windows.Forms.Panel
        Me.rdioNone = New System.Windows.Forms.RadioButton
        Me.rdioNonFood = New System.Windows.Forms.RadioButton
        Me.rdioFood = New System.Windows.Forms.RadioButton
        Me.cmdDelMarket = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSaveEditMarket = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSaveNewMarket = New OpenNETCF.Windows.Forms.ButtonEx
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.cbxMarketEdit = New System.Windows.Forms.ComboBox
        Me.txtEditMarket = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNewMarket = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuShoppingCart = New System.Windows.Forms.MenuItem
        Me.mnuEditMarket = New System.Windows.Forms.MenuItem
        Me.mnuEditCart = New System.Windows.Forms.MenuItem
        Me.mnuExtras = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpContents = New System.Windows.Forms.MenuItem
        Me.mnuDirectHelp = New System.Windows.Forms.MenuItem
        Me.mnuFirstSteps = New System.Windows.Forms.MenuItem
        Me.mnuShortOvView = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuInfo = New System.Windows.Forms.MenuItem
        Me.limgSymbols = New System.Windows.Forms.ImageList
        Me.pnlCartMess = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cmdCartMessOK = New OpenNETCF.Windows.Forms.ButtonEx
        Me.rdioDelAll = New System.Windows.Forms.RadioButton
        Me.rdioDelBilledItems = New System.Windows.Forms.RadioButton
        Me.rdioChangeMarket = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.ButtonEx3 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.Label11 = New System.Windows.Forms.Label
        Me.ButtonEx2 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.Label10 = New System.Windows.Forms.Label
        Me.ButtonEx1 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.limgDisplayIcons = New System.Windows.Forms.ImageList
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.lblBuildNr = New System.Windows.Forms.Label
        Me.lblVersNr = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblWebUrl = New System.Windows.Forms.Label
        Me.lnkMail = New OpenNETCF.Windows.Forms.LinkLabel
        Me.lnkWebUrl = New OpenNETCF.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.timerFocus = New System.Windows.Forms.Timer
        Me.limgCart.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.limgCart.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.limgCart.ImageSize = New System.Drawing.Size(32, 32)
        Me.limgCartSmall.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.limgCartSmall.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.limgCartSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.pnlList.BackColor = System.Drawing.Color.Lavender
        Me.pnlList.Controls.Add(Me.Panel4)
        Me.pnlList.Controls.Add(Me.cmdChangeList)
        Me.pnlList.Controls.Add(Me.cmdLAdvDown)
        Me.pnlList.Controls.Add(Me.cmdLAdvUp)
        Me.pnlList.Controls.Add(Me.cbxMarketCart)
        Me.pnlList.Controls.Add(Me.ladvCart)
        Me.pnlList.Controls.Add(Me.PictureBox5)
        Me.pnlList.Location = New System.Drawing.Point(0, 41)
        Me.pnlList.Size = New System.Drawing.Size(240, 231)
        Me.pnlList.Visible = False
        Me.Panel4.BackColor = System.Drawing.Color.DarkBlue
        Me.Panel4.Location = New System.Drawing.Point(0, 40)
        Me.Panel4.Size = New System.Drawing.Size(240, 2)
        Me.cmdChangeList.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdChangeList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdChangeList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdChangeList.Image = CType(resources.GetObject("cmdChangeList.Image"), System.Drawing.Image)
        Me.cmdChangeList.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdChangeList.Location = New System.Drawing.Point(200, 6)
        Me.cmdChangeList.Size = New System.Drawing.Size(32, 32)
        Me.cmdLAdvDown.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdLAdvDown.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdLAdvDown.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdLAdvDown.DisabledBackColor = System.Drawing.Color.Gainsboro
        Me.cmdLAdvDown.Image = CType(resources.GetObject("cmdLAdvDown.Image"), System.Drawing.Image)
        Me.cmdLAdvDown.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLAdvDown.Location = New System.Drawing.Point(0, 200)
        Me.cmdLAdvDown.Size = New System.Drawing.Size(240, 28)
        Me.cmdLAdvUp.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdLAdvUp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdLAdvUp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdLAdvUp.DisabledBackColor = System.Drawing.Color.Gainsboro
        Me.cmdLAdvUp.Image = CType(resources.GetObject("cmdLAdvUp.Image"), System.Drawing.Image)
        Me.cmdLAdvUp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLAdvUp.Location = New System.Drawing.Point(0, 42)
        Me.cmdLAdvUp.Size = New System.Drawing.Size(240, 28)
        Me.cbxMarketCart.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular)
        Me.cbxMarketCart.Location = New System.Drawing.Point(43, 11)
        Me.cbxMarketCart.Size = New System.Drawing.Size(149, 24)
        Me.ladvCart.BackColor = System.Drawing.Color.Lavender
        Me.ladvCart.ContextMenu = Me.ctxLAdvCart
        Me.ladvCart.DbConnector.SelectedTemplateIndex = 1
        Me.ladvCart.GridColor = System.Drawing.Color.MidnightBlue
        Me.ladvCart.Location = New System.Drawing.Point(0, 69)
        Me.ladvCart.ScrollbarWidth = 1
        Me.ladvCart.SelectedTemplateIndex = 1
        Me.ladvCart.SelectionMode = Resco.Controls.SelectionMode.No
        Me.ladvCart.Size = New System.Drawing.Size(240, 131)
        RowTemplate1.BackColor = System.Drawing.Color.Ivory
        TextCell1.AutoHeight = False
        TextCell1.Bounds = New System.Drawing.Rectangle(0, 0, 165, 32)
        TextCell1.CellSource.ColumnName = "fldArticleName"
        TextCell1.Name = Nothing
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular)
        SeparatorCell1.AutoHeight = False
        SeparatorCell1.Bounds = New System.Drawing.Rectangle(166, 0, 1, 32)
        SeparatorCell1.Name = Nothing
        TextCell2.AutoHeight = False
        TextCell2.Bounds = New System.Drawing.Rectangle(167, 0, 40, 32)
        TextCell2.CellSource.ColumnName = "fldQuantity"
        TextCell2.Name = Nothing
        TextCell2.TextFont = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular)
        SeparatorCell2.AutoHeight = False
        SeparatorCell2.Bounds = New System.Drawing.Rectangle(207, 0, 1, 32)
        SeparatorCell2.Name = Nothing
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(208, 0, 32, 32)
        ImageCell1.CellSource.ColumnName = "fldBilled"
        ImageCell1.ImageList = Me.limgCart
        ImageCell1.Name = Nothing
        RowTemplate1.CellTemplates.Add(TextCell1)
        RowTemplate1.CellTemplates.Add(SeparatorCell1)
        RowTemplate1.CellTemplates.Add(TextCell2)
        RowTemplate1.CellTemplates.Add(SeparatorCell2)
        RowTemplate1.CellTemplates.Add(ImageCell1)
        RowTemplate1.Height = 32
        RowTemplate1.Name = Nothing
        Template1.BackColor = System.Drawing.Color.Lavender
        TextCell3.AutoHeight = False
        TextCell3.Bounds = New System.Drawing.Rectangle(0, 0, 165, 32)
        TextCell3.CellSource.ColumnName = "fldArticleName"
        TextCell3.TextFont = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular)
        SeparatorCell3.AutoHeight = False
        SeparatorCell3.Bounds = New System.Drawing.Rectangle(166, 0, 1, 32)
        TextCell4.AutoHeight = False
        TextCell4.Bounds = New System.Drawing.Rectangle(167, 0, 40, 32)
        TextCell4.CellSource.ColumnName = "fldQuantity"
        TextCell4.TextFont = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular)
        SeparatorCell4.AutoHeight = False
        SeparatorCell4.Bounds = New System.Drawing.Rectangle(207, 0, 1, 32)
        ImageCell2.AutoHeight = False
        ImageCell2.AutoTransparent = True
        ImageCell2.Bounds = New System.Drawing.Rectangle(208, 0, -1, 32)
        ImageCell2.CellSource.ColumnName = "fldBilled"
        ImageCell2.ImageList = Me.limgCart
        Template1.CellTemplates.Add(TextCell3)
        Template1.CellTemplates.Add(SeparatorCell3)
        Template1.CellTemplates.Add(TextCell4)
        Template1.CellTemplates.Add(SeparatorCell4)
        Template1.CellTemplates.Add(ImageCell2)
        Template1.Height = 32
        Template2.BackColor = System.Drawing.Color.Ivory
        TextCell5.AutoHeight = False
        TextCell5.Bounds = New System.Drawing.Rectangle(0, 0, 187, 16)
        TextCell5.CellSource.ColumnName = "fldArticleName"
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        SeparatorCell5.AutoHeight = False
        SeparatorCell5.Bounds = New System.Drawing.Rectangle(188, 0, 1, 16)
        TextCell6.AutoHeight = False
        TextCell6.Bounds = New System.Drawing.Rectangle(189, 0, 34, 16)
        TextCell6.CellSource.ColumnName = "fldQuantity"
        SeparatorCell6.AutoHeight = False
        SeparatorCell6.Bounds = New System.Drawing.Rectangle(223, 0, 1, 16)
        ImageCell3.AutoHeight = False
        ImageCell3.Bounds = New System.Drawing.Rectangle(224, 0, -1, 16)
        ImageCell3.CellSource.ColumnName = "fldBilled"
        ImageCell3.ImageList = Me.limgCartSmall
        Template2.CellTemplates.Add(TextCell5)
        Template2.CellTemplates.Add(SeparatorCell5)
        Template2.CellTemplates.Add(TextCell6)
        Template2.CellTemplates.Add(SeparatorCell6)
        Template2.CellTemplates.Add(ImageCell3)
        Template3.BackColor = System.Drawing.Color.Lavender
        TextCell7.AutoHeight = False
        TextCell7.Bounds = New System.Drawing.Rectangle(0, 0, 187, 16)
        TextCell7.CellSource.ColumnName = "fldArticleName"
        SeparatorCell7.AutoHeight = False
        SeparatorCell7.Bounds = New System.Drawing.Rectangle(188, 0, 1, 16)
        TextCell8.AutoHeight = False
        TextCell8.Bounds = New System.Drawing.Rectangle(189, 0, 34, 16)
        TextCell8.CellSource.ColumnName = "fldQuantity"
        SeparatorCell8.AutoHeight = False
        SeparatorCell8.Bounds = New System.Drawing.Rectangle(223, 0, 1, 16)
        ImageCell4.AutoHeight = False
        ImageCell4.Bounds = New System.Drawing.Rectangle(224, 0, -1, 16)
        ImageCell4.CellSource.ColumnName = "fldBilled"
        ImageCell4.ImageList = Me.limgCartSmall
        Template3.CellTemplates.Add(TextCell7)
        Template3.CellTemplates.Add(SeparatorCell7)
        Template3.CellTemplates.Add(TextCell8)
        Template3.CellTemplates.Add(SeparatorCell8)
        Template3.CellTemplates.Add(ImageCell4)
        Me.ladvCart.Templates.Add(RowTemplate1)
        Me.ladvCart.Templates.Add(Template1)
        Me.ladvCart.Templates.Add(Template2)
        Me.ladvCart.Templates.Add(Template3)
        Me.ctxLAdvCart.MenuItems.Add(Me.mnuMoveTo)
        Me.ctxLAdvCart.MenuItems.Add(Me.mnuDelBilled)
        Me.mnuMoveTo.Text = "Move article to..."
        Me.mnuDelBilled.Text = "Remove all billed items"
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(5, 3)
        Me.PictureBox5.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pnlMenu.BackColor = System.Drawing.Color.Lavender
        Me.pnlMenu.Controls.Add(Me.Panel7)
        Me.pnlMenu.Controls.Add(Me.lblMessage)
        Me.pnlMenu.Controls.Add(Me.Panel1)
        Me.pnlMenu.Controls.Add(Me.cmdShoppingCart)
        Me.pnlMenu.Controls.Add(Me.cmdEditMarkets)
        Me.pnlMenu.Controls.Add(Me.cmdEditCart)
        Me.pnlMenu.Size = New System.Drawing.Size(240, 40)
        Me.Panel7.BackColor = System.Drawing.Color.DarkBlue
        Me.Panel7.Location = New System.Drawing.Point(238, 0)
        Me.Panel7.Size = New System.Drawing.Size(2, 40)
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.ForeColor = System.Drawing.Color.Red
        Me.lblMessage.Location = New System.Drawing.Point(120, 3)
        Me.lblMessage.Size = New System.Drawing.Size(118, 32)
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMessage.Visible = False
        Me.Panel1.BackColor = System.Drawing.Color.DarkBlue
        Me.Panel1.Location = New System.Drawing.Point(0, 38)
        Me.Panel1.Size = New System.Drawing.Size(240, 8)
        Me.cmdShoppingCart.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdShoppingCart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdShoppingCart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdShoppingCart.Image = CType(resources.GetObject("cmdShoppingCart.Image"), System.Drawing.Image)
        Me.cmdShoppingCart.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdShoppingCart.Location = New System.Drawing.Point(88, 4)
        Me.cmdShoppingCart.Size = New System.Drawing.Size(32, 32)
        Me.cmdEditMarkets.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdEditMarkets.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdEditMarkets.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdEditMarkets.Image = CType(resources.GetObject("cmdEditMarkets.Image"), System.Drawing.Image)
        Me.cmdEditMarkets.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdEditMarkets.Location = New System.Drawing.Point(48, 4)
        Me.cmdEditMarkets.Size = New System.Drawing.Size(32, 32)
        Me.cmdEditCart.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdEditCart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdEditCart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdEditCart.Image = CType(resources.GetObject("cmdEditCart.Image"), System.Drawing.Image)
        Me.cmdEditCart.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdEditCart.Location = New System.Drawing.Point(8, 4)
        Me.cmdEditCart.Size = New System.Drawing.Size(32, 32)
        Me.pnlNewList.BackColor = System.Drawing.Color.Lavender
        Me.pnlNewList.Controls.Add(Me.Panel2)
        Me.pnlNewList.Controls.Add(Me.cmdEditCancel)
        Me.pnlNewList.Controls.Add(Me.pnlArtSelection)
        Me.pnlNewList.Controls.Add(Me.cmdSaveArticle)
        Me.pnlNewList.Controls.Add(Me.lstArticlesList)
        Me.pnlNewList.Controls.Add(Me.lstMarketList)
        Me.pnlNewList.Controls.Add(Me.Label3)
        Me.pnlNewList.Controls.Add(Me.txtQuant)
        Me.pnlNewList.Controls.Add(Me.txtArtikelIns)
        Me.pnlNewList.Controls.Add(Me.Label2)
        Me.pnlNewList.Controls.Add(Me.Label1)
        Me.pnlNewList.Controls.Add(Me.cbxMarketList)
        Me.pnlNewList.Controls.Add(Me.PictureBox6)
        Me.pnlNewList.Controls.Add(Me.Label9)
        Me.pnlNewList.Location = New System.Drawing.Point(256, 40)
        Me.pnlNewList.Size = New System.Drawing.Size(240, 231)
        Me.pnlNewList.Visible = False
        Me.Panel2.BackColor = System.Drawing.Color.DarkBlue
        Me.Panel2.Location = New System.Drawing.Point(8, 80)
        Me.Panel2.Size = New System.Drawing.Size(224, 2)
        Me.cmdEditCancel.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdEditCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdEditCancel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdEditCancel.Image = CType(resources.GetObject("cmdEditCancel.Image"), System.Drawing.Image)
        Me.cmdEditCancel.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdEditCancel.Location = New System.Drawing.Point(160, 43)
        Me.cmdEditCancel.Size = New System.Drawing.Size(32, 32)
        Me.pnlArtSelection.BackColor = System.Drawing.Color.RoyalBlue
        Me.pnlArtSelection.Controls.Add(Me.lstArtSelection)
        Me.pnlArtSelection.Location = New System.Drawing.Point(48, 48)
        Me.pnlArtSelection.Size = New System.Drawing.Size(160, 81)
        Me.pnlArtSelection.Visible = False
        Me.lstArtSelection.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.lstArtSelection.Size = New System.Drawing.Size(159, 80)
        Me.cmdSaveArticle.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdSaveArticle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdSaveArticle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSaveArticle.Image = CType(resources.GetObject("cmdSaveArticle.Image"), System.Drawing.Image)
        Me.cmdSaveArticle.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSaveArticle.Location = New System.Drawing.Point(200, 43)
        Me.cmdSaveArticle.Size = New System.Drawing.Size(32, 32)
        Me.lstArticlesList.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.lstArticlesList.Location = New System.Drawing.Point(8, 160)
        Me.lstArticlesList.Size = New System.Drawing.Size(224, 67)
        Me.lstMarketList.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.lstMarketList.Location = New System.Drawing.Point(8, 101)
        Me.lstMarketList.Size = New System.Drawing.Size(224, 41)
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(5, 85)
        Me.Label3.Size = New System.Drawing.Size(227, 16)
        Me.Label3.Text = "Your current shopping list:"
        Me.txtQuant.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.txtQuant.Location = New System.Drawing.Point(176, 19)
        Me.txtQuant.Size = New System.Drawing.Size(56, 21)
        Me.txtQuant.Text = "1"
        Me.txtArtikelIns.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.txtArtikelIns.Location = New System.Drawing.Point(8, 19)
        Me.txtArtikelIns.Size = New System.Drawing.Size(143, 21)
        Me.txtArtikelIns.Text = ""
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(176, 3)
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.Text = "Qty:"
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(8, 3)
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.Text = "Article:"
        Me.cbxMarketList.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.cbxMarketList.Location = New System.Drawing.Point(32, 51)
        Me.cbxMarketList.Size = New System.Drawing.Size(120, 21)
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(8, 51)
        Me.PictureBox6.Size = New System.Drawing.Size(21, 21)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label9.Location = New System.Drawing.Point(8, 144)
        Me.Label9.Size = New System.Drawing.Size(232, 16)
        Me.Label9.Text = "Articles can be deleted by contextmenu."
        Me.ctxArtList.MenuItems.Add(Me.mnuDelArticle)
        Me.mnuDelArticle.Text = "Delete item"
        Me.pnlEditMarket.BackColor = System.Drawing.Color.Lavender
        Me.pnlEditMarket.Controls.Add(Me.rdioNone)
        Me.pnlEditMarket.Controls.Add(Me.rdioNonFood)
        Me.pnlEditMarket.Controls.Add(Me.rdioFood)
        Me.pnlEditMarket.Controls.Add(Me.cmdDelMarket)
        Me.pnlEditMarket.Controls.Add(Me.cmdSaveEditMarket)
        Me.pnlEditMarket.Controls.Add(Me.cmdSaveNewMarket)
        Me.pnlEditMarket.Controls.Add(Me.Panel6)
        Me.pnlEditMarket.Controls.Add(Me.Panel5)
        Me.pnlEditMarket.Controls.Add(Me.cbxMarketEdit)
        Me.pnlEditMarket.Controls.Add(Me.txtEditMarket)
        Me.pnlEditMarket.Controls.Add(Me.Label5)
        Me.pnlEditMarket.Controls.Add(Me.Label4)
        Me.pnlEditMarket.Controls.Add(Me.txtNewMarket)
        Me.pnlEditMarket.Controls.Add(Me.Label6)
        Me.pnlEditMarket.Controls.Add(Me.PictureBox9)
        Me.pnlEditMarket.Location = New System.Drawing.Point(520, 41)
        Me.pnlEditMarket.Size = New System.Drawing.Size(240, 231)
        Me.pnlEditMarket.Visible = False
        Me.rdioNone.Checked = True
        Me.rdioNone.Location = New System.Drawing.Point(8, 102)
        Me.rdioNone.Size = New System.Drawing.Size(56, 20)
        Me.rdioNone.Text = "None"
        Me.rdioNonFood.Location = New System.Drawing.Point(120, 102)
        Me.rdioNonFood.Size = New System.Drawing.Size(75, 20)
        Me.rdioNonFood.Text = "Non Food"
        Me.rdioFood.Location = New System.Drawing.Point(64, 102)
        Me.rdioFood.Size = New System.Drawing.Size(56, 20)
        Me.rdioFood.Text = "Food"
        Me.cmdDelMarket.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdDelMarket.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdDelMarket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdDelMarket.Image = CType(resources.GetObject("cmdDelMarket.Image"), System.Drawing.Image)
        Me.cmdDelMarket.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDelMarket.Location = New System.Drawing.Point(200, 152)
        Me.cmdDelMarket.Size = New System.Drawing.Size(32, 32)
        Me.cmdSaveEditMarket.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdSaveEditMarket.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdSaveEditMarket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSaveEditMarket.Image = CType(resources.GetObject("cmdSaveEditMarket.Image"), System.Drawing.Image)
        Me.cmdSaveEditMarket.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSaveEditMarket.Location = New System.Drawing.Point(200, 192)
        Me.cmdSaveEditMarket.Size = New System.Drawing.Size(32, 32)
        Me.cmdSaveNewMarket.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdSaveNewMarket.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdSaveNewMarket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSaveNewMarket.Image = CType(resources.GetObject("cmdSaveNewMarket.Image"), System.Drawing.Image)
        Me.cmdSaveNewMarket.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSaveNewMarket.Location = New System.Drawing.Point(200, 86)
        Me.cmdSaveNewMarket.Size = New System.Drawing.Size(32, 32)
        Me.Panel6.BackColor = System.Drawing.Color.DarkBlue
        Me.Panel6.Location = New System.Drawing.Point(8, 44)
        Me.Panel6.Size = New System.Drawing.Size(224, 2)
        Me.Panel5.BackColor = System.Drawing.Color.DarkBlue
        Me.Panel5.Location = New System.Drawing.Point(8, 123)
        Me.Panel5.Size = New System.Drawing.Size(224, 2)
        Me.cbxMarketEdit.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.cbxMarketEdit.Location = New System.Drawing.Point(8, 164)
        Me.cbxMarketEdit.Size = New System.Drawing.Size(184, 21)
        Me.txtEditMarket.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.txtEditMarket.Location = New System.Drawing.Point(8, 196)
        Me.txtEditMarket.Size = New System.Drawing.Size(183, 21)
        Me.txtEditMarket.Text = ""
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(8, 132)
        Me.Label5.Size = New System.Drawing.Size(208, 29)
        Me.Label5.Text = "Select market and edit. Finally save it. You can also delete the selected."
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(40, 7)
        Me.Label4.Size = New System.Drawing.Size(200, 32)
        Me.Label4.Text = "Here you can insert or edit your market places."
        Me.txtNewMarket.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.txtNewMarket.Location = New System.Drawing.Point(9, 78)
        Me.txtNewMarket.Size = New System.Drawing.Size(183, 21)
        Me.txtNewMarket.Text = ""
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(8, 49)
        Me.Label6.Size = New System.Drawing.Size(184, 29)
        Me.Label6.Text = "Insert a new market place and save it on the right."
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(5, 6)
        Me.PictureBox9.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.mnuMain.MenuItems.Add(Me.mnuFile)
        Me.mnuMain.MenuItems.Add(Me.mnuExtras)
        Me.mnuFile.MenuItems.Add(Me.mnuShoppingCart)
        Me.mnuFile.MenuItems.Add(Me.mnuEditMarket)
        Me.mnuFile.MenuItems.Add(Me.mnuEditCart)
        Me.mnuFile.Text = "File"
        Me.mnuShoppingCart.Text = "View shopping Cart..."
        Me.mnuEditMarket.Text = "Edit markets..."
        Me.mnuEditCart.Text = "Edit shopping list..."
        Me.mnuExtras.MenuItems.Add(Me.mnuExit)
        Me.mnuExtras.MenuItems.Add(Me.MenuItem3)
        Me.mnuExtras.MenuItems.Add(Me.mnuHelp)
        Me.mnuExtras.MenuItems.Add(Me.mnuShortOvView)
        Me.mnuExtras.MenuItems.Add(Me.MenuItem2)
        Me.mnuExtras.MenuItems.Add(Me.mnuInfo)
        Me.mnuExtras.Text = "Extras"
        Me.mnuExit.Text = "Exit Shop2Go"
        Me.MenuItem3.Text = "-"
        Me.mnuHelp.MenuItems.Add(Me.mnuHelpContents)
        Me.mnuHelp.MenuItems.Add(Me.mnuDirectHelp)
        Me.mnuHelp.MenuItems.Add(Me.mnuFirstSteps)
        Me.mnuHelp.Text = "Help"
        Me.mnuHelpContents.Text = "Content"
        Me.mnuDirectHelp.Text = "Direct help"
        Me.mnuFirstSteps.Text = "First steps"
        Me.mnuShortOvView.Text = "Brief overview"
        Me.MenuItem2.Text = "-"
        Me.mnuInfo.Text = "Info"
        Me.limgSymbols.Images.Add(CType(resources.GetObject("resource4"), System.Drawing.Image))
        Me.limgSymbols.Images.Add(CType(resources.GetObject("resource5"), System.Drawing.Image))
        Me.limgSymbols.Images.Add(CType(resources.GetObject("resource6"), System.Drawing.Image))
        Me.limgSymbols.ImageSize = New System.Drawing.Size(16, 16)
        Me.pnlCartMess.BackColor = System.Drawing.Color.DarkBlue
        Me.pnlCartMess.Controls.Add(Me.Panel3)
        Me.pnlCartMess.Controls.Add(Me.Label8)
        Me.pnlCartMess.Location = New System.Drawing.Point(40, 296)
        Me.pnlCartMess.Size = New System.Drawing.Size(200, 161)
        Me.pnlCartMess.Visible = False
        Me.Panel3.BackColor = System.Drawing.Color.Ivory
        Me.Panel3.Controls.Add(Me.cmdCartMessOK)
        Me.Panel3.Controls.Add(Me.rdioDelAll)
        Me.Panel3.Controls.Add(Me.rdioDelBilledItems)
        Me.Panel3.Controls.Add(Me.rdioChangeMarket)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Location = New System.Drawing.Point(1, 16)
        Me.Panel3.Size = New System.Drawing.Size(198, 144)
        Me.cmdCartMessOK.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdCartMessOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdCartMessOK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdCartMessOK.Image = CType(resources.GetObject("cmdCartMessOK.Image"), System.Drawing.Image)
        Me.cmdCartMessOK.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCartMessOK.Location = New System.Drawing.Point(152, 104)
        Me.cmdCartMessOK.Size = New System.Drawing.Size(32, 32)
        Me.rdioDelAll.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.rdioDelAll.Location = New System.Drawing.Point(8, 104)
        Me.rdioDelAll.Size = New System.Drawing.Size(168, 20)
        Me.rdioDelAll.Text = "Delete all items"
        Me.rdioDelBilledItems.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.rdioDelBilledItems.Location = New System.Drawing.Point(8, 80)
        Me.rdioDelBilledItems.Size = New System.Drawing.Size(184, 20)
        Me.rdioDelBilledItems.Text = "Delete purchased items"
        Me.rdioChangeMarket.Checked = True
        Me.rdioChangeMarket.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.rdioChangeMarket.Location = New System.Drawing.Point(8, 56)
        Me.rdioChangeMarket.Size = New System.Drawing.Size(168, 20)
        Me.rdioChangeMarket.Text = "Just switch to next market"
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Size = New System.Drawing.Size(184, 48)
        Me.Label7.Text = "You have changed the market and you've got purchased items. What's your next step?"
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label8.Location = New System.Drawing.Point(3, 2)
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.Text = "Question..."
        Me.pnlHelp.BackColor = System.Drawing.Color.Lavender
        Me.pnlHelp.Controls.Add(Me.Label12)
        Me.pnlHelp.Controls.Add(Me.ButtonEx3)
        Me.pnlHelp.Controls.Add(Me.Label11)
        Me.pnlHelp.Controls.Add(Me.ButtonEx2)
        Me.pnlHelp.Controls.Add(Me.Label10)
        Me.pnlHelp.Controls.Add(Me.ButtonEx1)
        Me.pnlHelp.Location = New System.Drawing.Point(256, 296)
        Me.pnlHelp.Size = New System.Drawing.Size(240, 231)
        Me.pnlHelp.Visible = False
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label12.Location = New System.Drawing.Point(48, 8)
        Me.Label12.Size = New System.Drawing.Size(192, 64)
        Me.Label12.Text = "On this screen you can compile your own shopping list. You can call it at everyti" & _
            "me during your shopping to configure it."
        Me.ButtonEx3.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.ButtonEx3.BackColor = System.Drawing.Color.Lavender
        Me.ButtonEx3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ButtonEx3.Image = CType(resources.GetObject("ButtonEx3.Image"), System.Drawing.Image)
        Me.ButtonEx3.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx3.Location = New System.Drawing.Point(8, 8)
        Me.ButtonEx3.Size = New System.Drawing.Size(32, 32)
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label11.Location = New System.Drawing.Point(48, 80)
        Me.Label11.Size = New System.Drawing.Size(192, 56)
        Me.Label11.Text = "On this page you can create your personal markets and customize them to your wish" & _
            "es."
        Me.ButtonEx2.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.ButtonEx2.BackColor = System.Drawing.Color.Lavender
        Me.ButtonEx2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ButtonEx2.Image = CType(resources.GetObject("ButtonEx2.Image"), System.Drawing.Image)
        Me.ButtonEx2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx2.Location = New System.Drawing.Point(8, 80)
        Me.ButtonEx2.Size = New System.Drawing.Size(32, 32)
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Regular)
        Me.Label10.Location = New System.Drawing.Point(48, 144)
        Me.Label10.Size = New System.Drawing.Size(192, 64)
        Me.Label10.Text = "By clicking this icon you proceed to the shopping cart view. This view shall const" & _
            "antly accompany you during your shopping activity."
        Me.ButtonEx1.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.ButtonEx1.BackColor = System.Drawing.Color.Lavender
        Me.ButtonEx1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ButtonEx1.Image = CType(resources.GetObject("ButtonEx1.Image"), System.Drawing.Image)
        Me.ButtonEx1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx1.Location = New System.Drawing.Point(8, 144)
        Me.ButtonEx1.Size = New System.Drawing.Size(32, 32)
        Me.limgDisplayIcons.Images.Add(CType(resources.GetObject("resource7"), System.Drawing.Image))
        Me.limgDisplayIcons.Images.Add(CType(resources.GetObject("resource8"), System.Drawing.Image))
        Me.limgDisplayIcons.ImageSize = New System.Drawing.Size(24, 24)
        Me.pnlInfo.BackColor = System.Drawing.Color.Lavender
        Me.pnlInfo.Controls.Add(Me.lblBuildNr)
        Me.pnlInfo.Controls.Add(Me.lblVersNr)
        Me.pnlInfo.Controls.Add(Me.Label14)
        Me.pnlInfo.Controls.Add(Me.lblWebUrl)
        Me.pnlInfo.Controls.Add(Me.lnkMail)
        Me.pnlInfo.Controls.Add(Me.lnkWebUrl)
        Me.pnlInfo.Controls.Add(Me.PictureBox1)
        Me.pnlInfo.Location = New System.Drawing.Point(520, 296)
        Me.pnlInfo.Size = New System.Drawing.Size(240, 304)
        Me.pnlInfo.Visible = False
        Me.lblBuildNr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblBuildNr.Location = New System.Drawing.Point(8, 216)
        Me.lblBuildNr.Size = New System.Drawing.Size(224, 16)
        Me.lblBuildNr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblVersNr.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Bold)
        Me.lblVersNr.Location = New System.Drawing.Point(16, 144)
        Me.lblVersNr.Size = New System.Drawing.Size(208, 16)
        Me.lblVersNr.Text = "cylaRia Shop2Go Lite v1.1.1"
        Me.lblVersNr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(8, 192)
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.Text = "E-Mail:"
        Me.lblWebUrl.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Bold)
        Me.lblWebUrl.Location = New System.Drawing.Point(8, 168)
        Me.lblWebUrl.Size = New System.Drawing.Size(56, 16)
        Me.lblWebUrl.Text = "Internet:"
        Me.lnkMail.LinkData = "mailto:support@vendor.example"
        Me.lnkMail.Location = New System.Drawing.Point(64, 192)
        Me.lnkMail.Size = New System.Drawing.Size(160, 16)
        Me.lnkMail.Text = "support@vendor.example"
        Me.lnkWebUrl.LinkData = "http://www.vendor.example"
        Me.lnkWebUrl.Location = New System.Drawing.Point(64, 168)
        Me.lnkWebUrl.Size = New System.Drawing.Size(168, 16)
        Me.lnkWebUrl.Text = "http://www.vendor.example"
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(24, 8)
        Me.PictureBox1.Size = New System.Drawing.Size(200, 128)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.timerFocus.Interval = 200
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(778, 609)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlCartMess)
        Me.Controls.Add(Me.pnlMenu)
        Me.Controls.Add(Me.pnlNewList)
        Me.Controls.Add(Me.pnlEditMarket)
        Me.Controls.Add(Me.pnlList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.Text = "Shop2Go Lite"

    End Sub
End Class
