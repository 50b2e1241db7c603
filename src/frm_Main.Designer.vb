Option Strict Off
Option Explicit On

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    Private Function InitializeComponent() As Boolean
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Main))
        Dim RowTemplate1 As New Resco.Controls.RowTemplate
        Dim ImageCell1 As New Resco.Controls.ImageCell
        Dim TextCell1 As New Resco.Controls.TextCell
        Dim RowTemplate2 As New Resco.Controls.RowTemplate
        Dim ImageCell2 As New Resco.Controls.ImageCell
        Dim TextCell2 As New Resco.Controls.TextCell
        Dim TextCell3 As New Resco.Controls.TextCell
        Dim TextCell4 As New Resco.Controls.TextCell
        Dim SeparatorCell1 As New Resco.Controls.SeparatorCell
        Dim RowTemplate3 As New Resco.Controls.RowTemplate
        Dim TextCell5 As New Resco.Controls.TextCell
        Dim SeparatorCell2 As New Resco.Controls.SeparatorCell
        Dim TextCell6 As New Resco.Controls.TextCell
        Dim TextCell7 As New Resco.Controls.TextCell
        Dim TextCell8 As New Resco.Controls.TextCell
        Dim ImageCell3 As New Resco.Controls.ImageCell
        Dim ImageCell4 As New Resco.Controls.ImageCell
        Dim SeparatorCell3 As New Resco.Controls.SeparatorCell
        Dim SeparatorCell4 As New Resco.Controls.SeparatorCell
        Dim SeparatorCell5 As New Resco.Controls.SeparatorCell
        Dim SeparatorCell6 As New Resco.Controls.SeparatorCell
        Dim TextCell9 As New Resco.Controls.TextCell
        Dim RowTemplate4 As New Resco.Controls.RowTemplate
        Dim TextCell10 As New Resco.Controls.TextCell
        Dim SeparatorCell7 As New Resco.Controls.SeparatorCell
        Dim TextCell11 As New Resco.Controls.TextCell
        Dim TextCell12 As New Resco.Controls.TextCell
        Dim TextCell13 As New Resco.Controls.TextCell
        Dim ImageCell5 As New Resco.Controls.ImageCell
        Dim ImageCell6 As New Resco.Controls.ImageCell
        Dim SeparatorCell8 As New Resco.Controls.SeparatorCell
        Dim SeparatorCell9 As New Resco.Controls.SeparatorCell
        Dim SeparatorCell10 As New Resco.Controls.SeparatorCell
        Dim SeparatorCell11 As New Resco.Controls.SeparatorCell
        Dim TextCell14 As New Resco.Controls.TextCell
        Dim RowTemplate5 As New Resco.Controls.RowTemplate
        Dim TextCell15 As New Resco.Controls.TextCell
        Dim TextCell16 As New Resco.Controls.TextCell
        Dim TextCell17 As New Resco.Controls.TextCell
        Dim TextCell18 As New Resco.Controls.TextCell
        Dim TextCell19 As New Resco.Controls.TextCell
        Dim ImageCell7 As New Resco.Controls.ImageCell
        Dim ImageCell8 As New Resco.Controls.ImageCell
        Dim SeparatorCell12 As New Resco.Controls.SeparatorCell
        Dim TextCell20 As New Resco.Controls.TextCell
        Dim RowTemplate6 As New Resco.Controls.RowTemplate
        Dim TextCell21 As New Resco.Controls.TextCell
        Dim TextCell22 As New Resco.Controls.TextCell
        Dim TextCell23 As New Resco.Controls.TextCell
        Dim TextCell24 As New Resco.Controls.TextCell
        Dim TextCell25 As New Resco.Controls.TextCell
        Dim ImageCell9 As New Resco.Controls.ImageCell
        Dim ImageCell10 As New Resco.Controls.ImageCell
        Dim SeparatorCell13 As New Resco.Controls.SeparatorCell
        Dim TextCell26 As New Resco.Controls.TextCell
        Dim RowTemplate7 As New Resco.Controls.RowTemplate
        Dim ImageCell11 As New Resco.Controls.ImageCell
        Dim TextCell27 As New Resco.Controls.TextCell
        Dim TextCell28 As New Resco.Controls.TextCell
        Dim TextCell29 As New Resco.Controls.TextCell
        Dim SeparatorCell14 As New Resco.Controls.SeparatorCell
        Dim RowTemplate8 As New Resco.Controls.RowTemplate
        Dim TextCell30 As New Resco.Controls.TextCell
        Dim TextCell31 As New Resco.Controls.TextCell
        Dim ImageCell12 As New Resco.Controls.ImageCell
        Dim ImageCell13 As New Resco.Controls.ImageCell
        Dim TextCell32 As New Resco.Controls.TextCell
        Dim RowTemplate9 As New Resco.Controls.RowTemplate
        Dim TextCell33 As New Resco.Controls.TextCell
        Dim ImageCell14 As New Resco.Controls.ImageCell
        Dim ImageCell15 As New Resco.Controls.ImageCell
        Dim TextCell34 As New Resco.Controls.TextCell
        Dim ImageCell16 As New Resco.Controls.ImageCell
        Dim TextCell35 As New Resco.Controls.TextCell
        Dim RowTemplate10 As New Resco.Controls.RowTemplate
        Dim ImageCell17 As New Resco.Controls.ImageCell
        Dim TextCell36 As New Resco.Controls.TextCell
        Dim ImageCell18 As New Resco.Controls.ImageCell
        Dim ImageCell19 As New Resco.Controls.ImageCell
        Dim TextCell37 As New Resco.Controls.TextCell
        Dim RowTemplate11 As New Resco.Controls.RowTemplate
        Dim ImageCell20 As New Resco.Controls.ImageCell
        Dim TextCell38 As New Resco.Controls.TextCell
        Dim ImageCell21 As New Resco.Controls.ImageCell
        Dim ImageCell22 As New Resco.Controls.ImageCell
        Dim TextCell39 As New Resco.Controls.TextCell
        Dim TextCell40 As New Resco.Controls.TextCell
        Dim TextCell41 As New Resco.Controls.TextCell
        Dim TextCell42 As New Resco.Controls.TextCell
        Dim TextCell43 As New Resco.Controls.TextCell
        Dim TextCell44 As New Resco.Controls.TextCell
        Dim TextCell45 As New Resco.Controls.TextCell
        Dim TextCell46 As New Resco.Controls.TextCell
        Dim TextCell47 As New Resco.Controls.TextCell
        Dim TextCell48 As New Resco.Controls.TextCell
        Dim TextCell49 As New Resco.Controls.TextCell
        Dim TextCell50 As New Resco.Controls.TextCell
        Dim SeparatorCell15 As New Resco.Controls.SeparatorCell
        Dim TextCell51 As New Resco.Controls.TextCell
        Dim RowTemplate12 As New Resco.Controls.RowTemplate
        Dim ImageCell23 As New Resco.Controls.ImageCell
        Dim TextCell52 As New Resco.Controls.TextCell
        Dim ImageCell24 As New Resco.Controls.ImageCell
        Dim ImageCell25 As New Resco.Controls.ImageCell
        Dim ImageCell26 As New Resco.Controls.ImageCell
        Dim TextCell53 As New Resco.Controls.TextCell
        Dim RowTemplate13 As New Resco.Controls.RowTemplate
        Dim ImageCell27 As New Resco.Controls.ImageCell
        Dim TextCell54 As New Resco.Controls.TextCell
        Dim ImageCell28 As New Resco.Controls.ImageCell
        Dim ImageCell29 As New Resco.Controls.ImageCell
        Dim ImageCell30 As New Resco.Controls.ImageCell
        Dim TextCell55 As New Resco.Controls.TextCell
        Dim TextCell56 As New Resco.Controls.TextCell
        Dim RowTemplate14 As New Resco.Controls.RowTemplate
        Dim ImageCell31 As New Resco.Controls.ImageCell
        Dim TextCell57 As New Resco.Controls.TextCell
        Dim ImageCell32 As New Resco.Controls.ImageCell
        Dim ImageCell33 As New Resco.Controls.ImageCell
        Dim ImageCell34 As New Resco.Controls.ImageCell
        Dim TextCell58 As New Resco.Controls.TextCell
        Dim TextCell59 As New Resco.Controls.TextCell
        Dim RowTemplate15 As New Resco.Controls.RowTemplate
        Dim TextCell60 As New Resco.Controls.TextCell
        Dim SeparatorCell16 As New Resco.Controls.SeparatorCell
        Dim TextCell61 As New Resco.Controls.TextCell
        Dim SeparatorCell17 As New Resco.Controls.SeparatorCell
        Dim TextCell62 As New Resco.Controls.TextCell
        Dim SeparatorCell18 As New Resco.Controls.SeparatorCell
        Dim TextCell63 As New Resco.Controls.TextCell
        Dim SeparatorCell19 As New Resco.Controls.SeparatorCell
        Dim TextCell64 As New Resco.Controls.TextCell
        Dim SeparatorCell20 As New Resco.Controls.SeparatorCell
        Dim TextCell65 As New Resco.Controls.TextCell
        Dim SeparatorCell21 As New Resco.Controls.SeparatorCell
        Dim TextCell66 As New Resco.Controls.TextCell
        Dim SeparatorCell22 As New Resco.Controls.SeparatorCell
        Dim TextCell67 As New Resco.Controls.TextCell
        Dim SeparatorCell23 As New Resco.Controls.SeparatorCell
        Dim TextCell68 As New Resco.Controls.TextCell
        Dim RowTemplate16 As New Resco.Controls.RowTemplate
        Dim ImageCell35 As New Resco.Controls.ImageCell
        Dim TextCell69 As New Resco.Controls.TextCell
        Dim ImageCell36 As New Resco.Controls.ImageCell
        Dim ImageCell37 As New Resco.Controls.ImageCell
        Dim ImageCell38 As New Resco.Controls.ImageCell
        Dim TextCell70 As New Resco.Controls.TextCell
        Dim RowTemplate17 As New Resco.Controls.RowTemplate
        Dim ImageCell39 As New Resco.Controls.ImageCell
        Dim TextCell71 As New Resco.Controls.TextCell
        Dim ImageCell40 As New Resco.Controls.ImageCell
        Dim ImageCell41 As New Resco.Controls.ImageCell
        Dim ImageCell42 As New Resco.Controls.ImageCell
        Dim TextCell72 As New Resco.Controls.TextCell
        Dim RowTemplate18 As New Resco.Controls.RowTemplate
        Dim TextCell73 As New Resco.Controls.TextCell
        Dim TextCell74 As New Resco.Controls.TextCell
        Dim TextCell75 As New Resco.Controls.TextCell
        Dim RowTemplate19 As New Resco.Controls.RowTemplate
        Dim ImageCell43 As New Resco.Controls.ImageCell
        Dim TextCell76 As New Resco.Controls.TextCell
        Dim ImageCell44 As New Resco.Controls.ImageCell
        Dim ImageCell45 As New Resco.Controls.ImageCell
        Dim ImageCell46 As New Resco.Controls.ImageCell
        Dim TextCell77 As New Resco.Controls.TextCell
        Dim ImageCell47 As New Resco.Controls.ImageCell
        Dim RowTemplate20 As New Resco.Controls.RowTemplate
        Dim ImageCell48 As New Resco.Controls.ImageCell
        Dim TextCell78 As New Resco.Controls.TextCell
        Dim ImageCell49 As New Resco.Controls.ImageCell
        Dim ImageCell50 As New Resco.Controls.ImageCell
        Dim ImageCell51 As New Resco.Controls.ImageCell
        Dim TextCell79 As New Resco.Controls.TextCell
        Dim ImageCell52 As New Resco.Controls.ImageCell
        Dim RowTemplate21 As New Resco.Controls.RowTemplate
        Dim TextCell80 As New Resco.Controls.TextCell
        Dim TextCell81 As New Resco.Controls.TextCell
        Dim TextCell82 As New Resco.Controls.TextCell
        Dim RowTemplate22 As New Resco.Controls.RowTemplate
        Dim ImageCell53 As New Resco.Controls.ImageCell
        Dim TextCell83 As New Resco.Controls.TextCell
        Me.lstimg24 = New System.Windows.Forms.ImageList
        Me.lstimg16 = New System.Windows.Forms.ImageList
        Me.lstimgCart32 = New System.Windows.Forms.ImageList
        Me.lstimgCart16 = New System.Windows.Forms.ImageList
        Me.menuMain = New System.Windows.Forms.MainMenu
        Me.sysMenuNew = New System.Windows.Forms.MenuItem
        Me.sysMenuData = New System.Windows.Forms.MenuItem
        Me.sysMenuStats = New System.Windows.Forms.MenuItem
        Me.sysMenuExtras = New System.Windows.Forms.MenuItem
        Me.advL_MenuSys = New Resco.Controls.AdvancedList
        Me.cmdListSelect = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdScrollBack = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdScrollNext = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlButtonControl = New System.Windows.Forms.Panel
        Me.pnlButtonScroll = New System.Windows.Forms.Panel
        Me.cmdUnity = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdCategory = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdArticles = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdMarkets = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdLists = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdCash = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlMenu = New System.Windows.Forms.Panel
        Me.lblHeader = New Mooseworks.MwLabel
        Me.cmdLAdvDown = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdLAdvUp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ladvCart = New Resco.Controls.AdvancedList
        Me.ctxLAdvCart = New System.Windows.Forms.ContextMenu
        Me.mnuMoveTo = New System.Windows.Forms.MenuItem
        Me.mnuToItemsToBuy = New System.Windows.Forms.MenuItem
        Me.pnlShopCart = New System.Windows.Forms.Panel
        Me.cmdQuickAdd = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdShopMode = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdExpand = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdDetailView = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cbxMarketSelect = New System.Windows.Forms.ComboBox
        Me.cmdNavigatorSet = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlChoice = New System.Windows.Forms.Panel
        Me.ladvChoice = New Resco.Controls.AdvancedList
        Me.lblChoiceHeader = New Mooseworks.MwLabel
        Me.pnlChoiceMenu = New System.Windows.Forms.Panel
        Me.cmdChoiceBack = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdChoiceNew = New OpenNETCF.Windows.Forms.ButtonEx
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.pnlTList = New System.Windows.Forms.Panel
        Me.ladvFavs = New Resco.Controls.AdvancedList
        Me.pnlTMenFav = New System.Windows.Forms.Panel
        Me.cmdTNewFav = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblTMenFav = New System.Windows.Forms.Label
        Me.ladvLists = New Resco.Controls.AdvancedList
        Me.pnlTMenList = New System.Windows.Forms.Panel
        Me.cmdTNewList = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblTMenList = New System.Windows.Forms.Label
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        Me.pnlImport = New System.Windows.Forms.Panel
        Me.cmdUnitImport = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdCatImport = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdLiteImport = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlHeaderImport = New System.Windows.Forms.Panel
        Me.lblHeaderImport = New System.Windows.Forms.Label
        Me.lblUnitImport = New System.Windows.Forms.Label
        Me.lblCatImport = New System.Windows.Forms.Label
        Me.lblLiteImport = New System.Windows.Forms.Label
        '
        'lstimg24
        '
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource4"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource5"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource6"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource7"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource8"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource9"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource10"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource11"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource12"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource13"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource14"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource15"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource16"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource17"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource18"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource19"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource20"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource21"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource22"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource23"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource24"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource25"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource26"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource27"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource28"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource29"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource30"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource31"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource32"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource33"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource34"), System.Drawing.Image))
        Me.lstimg24.Images.Add(CType(resources.GetObject("resource35"), System.Drawing.Image))
        Me.lstimg24.ImageSize = New System.Drawing.Size(24, 24)
        '
        'lstimg16
        '
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource36"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource37"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource38"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource39"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource40"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource41"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource42"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource43"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource44"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource45"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource46"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource47"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource48"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource49"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource50"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource51"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource52"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource53"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource54"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource55"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource56"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource57"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource58"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource59"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource60"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource61"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource62"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource63"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource64"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource65"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource66"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource67"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource68"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource69"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource70"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource71"), System.Drawing.Image))
        Me.lstimg16.Images.Add(CType(resources.GetObject("resource72"), System.Drawing.Image))
        Me.lstimg16.ImageSize = New System.Drawing.Size(16, 16)
        '
        'lstimgCart32
        '
        Me.lstimgCart32.Images.Add(CType(resources.GetObject("resource73"), System.Drawing.Image))
        Me.lstimgCart32.Images.Add(CType(resources.GetObject("resource74"), System.Drawing.Image))
        Me.lstimgCart32.Images.Add(CType(resources.GetObject("resource75"), System.Drawing.Image))
        Me.lstimgCart32.Images.Add(CType(resources.GetObject("resource76"), System.Drawing.Image))
        Me.lstimgCart32.ImageSize = New System.Drawing.Size(32, 32)
        '
        'lstimgCart16
        '
        Me.lstimgCart16.Images.Add(CType(resources.GetObject("resource77"), System.Drawing.Image))
        Me.lstimgCart16.Images.Add(CType(resources.GetObject("resource78"), System.Drawing.Image))
        Me.lstimgCart16.Images.Add(CType(resources.GetObject("resource79"), System.Drawing.Image))
        Me.lstimgCart16.ImageSize = New System.Drawing.Size(16, 16)
        '
        'menuMain
        '
        Me.menuMain.MenuItems.Add(Me.sysMenuNew)
        Me.menuMain.MenuItems.Add(Me.sysMenuData)
        Me.menuMain.MenuItems.Add(Me.sysMenuStats)
        Me.menuMain.MenuItems.Add(Me.sysMenuExtras)
        Me.sysMenuNew.Text = "New"
        Me.sysMenuData.Text = "Daten"
        Me.sysMenuStats.Text = "Stats"
        Me.sysMenuExtras.Text = "extras"
        '
        'advL_MenuSys
        '
        Me.advL_MenuSys.GridColor = System.Drawing.Color.LightSlateGray
        Me.advL_MenuSys.Location = New System.Drawing.Point(8, 472)
        Me.advL_MenuSys.ScrollbarWidth = 1
        Me.advL_MenuSys.SelectionMode = CType(2, Resco.Controls.SelectionMode)
        Me.advL_MenuSys.Size = New System.Drawing.Size(115, 48)
        ImageCell1.Alignment = CType(0, Resco.Controls.Alignment)
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Border = CType(3, Resco.Controls.BorderType)
        ImageCell1.Bounds = New System.Drawing.Rectangle(3, 3, 24, 24)
        ImageCell1.CellSource.ColumnIndex = 0
        ImageCell1.ImageList = Me.lstimg24
        ImageCell1.Name = "imgCell"
        TextCell1.AutoHeight = False
        TextCell1.Bounds = New System.Drawing.Rectangle(32, 8, -1, 20)
        TextCell1.Name = "txtCell"
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate1.CellTemplates.Add(ImageCell1)
        RowTemplate1.CellTemplates.Add(TextCell1)
        RowTemplate1.Height = 30
        RowTemplate1.Name = "systemMenu"
        Me.advL_MenuSys.Templates.Add(RowTemplate1)
        Me.advL_MenuSys.Visible = False
        '
        'cmdListSelect
        '
        Me.cmdListSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdListSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdListSelect.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdListSelect.Location = New System.Drawing.Point(4, 4)
        Me.cmdListSelect.Size = New System.Drawing.Size(100, 28)
        Me.cmdListSelect.Text = "keine Liste geladen"
        '
        'cmdScrollBack
        '
        Me.cmdScrollBack.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdScrollBack.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdScrollBack.Location = New System.Drawing.Point(111, 10)
        Me.cmdScrollBack.Size = New System.Drawing.Size(16, 16)
        '
        'cmdScrollNext
        '
        Me.cmdScrollNext.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdScrollNext.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdScrollNext.Location = New System.Drawing.Point(222, 10)
        Me.cmdScrollNext.Size = New System.Drawing.Size(16, 16)
        '
        'pnlButtonControl
        '
        Me.pnlButtonControl.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.pnlButtonControl.Controls.Add(Me.pnlButtonScroll)
        Me.pnlButtonControl.Location = New System.Drawing.Point(128, 2)
        Me.pnlButtonControl.Size = New System.Drawing.Size(92, 32)
        '
        'pnlButtonScroll
        '
        Me.pnlButtonScroll.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.pnlButtonScroll.Controls.Add(Me.cmdUnity)
        Me.pnlButtonScroll.Controls.Add(Me.cmdCategory)
        Me.pnlButtonScroll.Controls.Add(Me.cmdArticles)
        Me.pnlButtonScroll.Controls.Add(Me.cmdMarkets)
        Me.pnlButtonScroll.Controls.Add(Me.cmdLists)
        Me.pnlButtonScroll.Controls.Add(Me.cmdCash)
        Me.pnlButtonScroll.Size = New System.Drawing.Size(210, 32)
        '
        'cmdUnity
        '
        Me.cmdUnity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdUnity.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdUnity.Location = New System.Drawing.Point(152, 2)
        Me.cmdUnity.Size = New System.Drawing.Size(28, 28)
        '
        'cmdCategory
        '
        Me.cmdCategory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdCategory.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdCategory.Location = New System.Drawing.Point(122, 2)
        Me.cmdCategory.Size = New System.Drawing.Size(28, 28)
        '
        'cmdArticles
        '
        Me.cmdArticles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdArticles.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdArticles.Location = New System.Drawing.Point(62, 2)
        Me.cmdArticles.Size = New System.Drawing.Size(28, 28)
        '
        'cmdMarkets
        '
        Me.cmdMarkets.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdMarkets.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdMarkets.Location = New System.Drawing.Point(92, 2)
        Me.cmdMarkets.Size = New System.Drawing.Size(28, 28)
        '
        'cmdLists
        '
        Me.cmdLists.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdLists.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdLists.Location = New System.Drawing.Point(2, 2)
        Me.cmdLists.Size = New System.Drawing.Size(28, 28)
        '
        'cmdCash
        '
        Me.cmdCash.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdCash.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdCash.Location = New System.Drawing.Point(32, 2)
        Me.cmdCash.Size = New System.Drawing.Size(28, 28)
        '
        'pnlMenu
        '
        Me.pnlMenu.Controls.Add(Me.pnlButtonControl)
        Me.pnlMenu.Controls.Add(Me.cmdListSelect)
        Me.pnlMenu.Controls.Add(Me.cmdScrollBack)
        Me.pnlMenu.Controls.Add(Me.cmdScrollNext)
        Me.pnlMenu.Size = New System.Drawing.Size(240, 36)
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = False
        Me.lblHeader.BackColor = System.Drawing.Color.Gray
        Me.lblHeader.BorderColor = System.Drawing.Color.Black
        Me.lblHeader.BorderShadowColor = System.Drawing.Color.LightGray
        Me.lblHeader.BorderSize = CType(1, Short)
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(0, 37)
        Me.lblHeader.MaxLimit = 0.0R
        Me.lblHeader.MinLimit = 0.0R
        Me.lblHeader.Size = New System.Drawing.Size(240, 16)
        Me.lblHeader.Tag = ""
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdLAdvDown
        '
        Me.cmdLAdvDown.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdLAdvDown.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdLAdvDown.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdLAdvDown.DisabledBackColor = System.Drawing.Color.Gainsboro
        Me.cmdLAdvDown.Image = CType(resources.GetObject("cmdLAdvDown.Image"), System.Drawing.Image)
        Me.cmdLAdvDown.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdLAdvDown.Location = New System.Drawing.Point(134, 240)
        Me.cmdLAdvDown.Size = New System.Drawing.Size(106, 28)
        '
        'cmdLAdvUp
        '
        Me.cmdLAdvUp.ActiveBackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdLAdvUp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdLAdvUp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdLAdvUp.DisabledBackColor = System.Drawing.Color.Gainsboro
        Me.cmdLAdvUp.Image = CType(resources.GetObject("cmdLAdvUp.Image"), System.Drawing.Image)
        Me.cmdLAdvUp.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdLAdvUp.Location = New System.Drawing.Point(0, 240)
        Me.cmdLAdvUp.Size = New System.Drawing.Size(106, 28)
        '
        'ladvCart
        '
        Me.ladvCart.BackColor = System.Drawing.Color.Lavender
        Me.ladvCart.ContextMenu = Me.ctxLAdvCart
        Me.ladvCart.DbConnector.SelectedTemplateIndex = 1
        Me.ladvCart.GridColor = System.Drawing.Color.MidnightBlue
        Me.ladvCart.GridLines = False
        Me.ladvCart.Location = New System.Drawing.Point(0, 88)
        Me.ladvCart.ScrollbarWidth = 12
        Me.ladvCart.SelectedTemplateIndex = 1
        Me.ladvCart.SelectionMode = CType(2, Resco.Controls.SelectionMode)
        Me.ladvCart.Size = New System.Drawing.Size(240, 152)
        ImageCell2.AutoHeight = False
        ImageCell2.AutoResize = True
        ImageCell2.AutoTransparent = True
        ImageCell2.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell2.ImageList = Me.lstimg16
        TextCell2.AutoHeight = False
        TextCell2.Bounds = New System.Drawing.Rectangle(16, 1, 134, 16)
        TextCell2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell3.AutoHeight = False
        TextCell3.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell3.Name = "ExpandBool"
        TextCell4.AutoHeight = False
        TextCell4.Bounds = New System.Drawing.Rectangle(150, 1, -1, 16)
        TextCell4.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell1.AutoHeight = False
        SeparatorCell1.Bounds = New System.Drawing.Rectangle(0, 18, -1, 1)
        SeparatorCell1.SeparatorType = CType(2, Resco.Controls.SeparatorType)
        RowTemplate2.CellTemplates.Add(ImageCell2)
        RowTemplate2.CellTemplates.Add(TextCell2)
        RowTemplate2.CellTemplates.Add(TextCell3)
        RowTemplate2.CellTemplates.Add(TextCell4)
        RowTemplate2.CellTemplates.Add(SeparatorCell1)
        RowTemplate2.Height = 19
        RowTemplate2.Name = "tmplCategory"
        TextCell5.AutoHeight = False
        TextCell5.Bounds = New System.Drawing.Rectangle(5, 0, 106, 16)
        TextCell5.Name = "txtName"
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        SeparatorCell2.AutoHeight = False
        SeparatorCell2.Bounds = New System.Drawing.Rectangle(111, 0, 1, 32)
        TextCell6.AutoHeight = False
        TextCell6.Bounds = New System.Drawing.Rectangle(112, 0, 50, 16)
        TextCell6.Name = "txtPrice"
        TextCell6.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell7.AutoHeight = False
        TextCell7.Bounds = New System.Drawing.Rectangle(5, 16, 106, 16)
        TextCell7.Name = "txtQuant"
        TextCell7.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell8.AutoHeight = False
        TextCell8.Bounds = New System.Drawing.Rectangle(112, 16, 50, 16)
        TextCell8.Name = "txtSum"
        TextCell8.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        ImageCell3.Alignment = CType(0, Resco.Controls.Alignment)
        ImageCell3.AutoHeight = False
        ImageCell3.AutoTransparent = True
        ImageCell3.Bounds = New System.Drawing.Rectangle(163, 0, 32, 32)
        ImageCell3.ImageList = Me.lstimgCart32
        ImageCell3.Name = "imgCashier"
        ImageCell4.Alignment = CType(0, Resco.Controls.Alignment)
        ImageCell4.AutoHeight = False
        ImageCell4.AutoTransparent = True
        ImageCell4.Bounds = New System.Drawing.Rectangle(196, 0, 32, 32)
        ImageCell4.ImageList = Me.lstimgCart32
        ImageCell4.Name = "imgCart"
        SeparatorCell3.AutoHeight = False
        SeparatorCell3.Bounds = New System.Drawing.Rectangle(5, 32, -1, 1)
        SeparatorCell3.SeparatorType = CType(2, Resco.Controls.SeparatorType)
        SeparatorCell4.AutoHeight = False
        SeparatorCell4.Bounds = New System.Drawing.Rectangle(162, 0, 1, 32)
        SeparatorCell5.AutoHeight = False
        SeparatorCell5.Bounds = New System.Drawing.Rectangle(195, 0, 1, 32)
        SeparatorCell6.AutoHeight = False
        SeparatorCell6.Bounds = New System.Drawing.Rectangle(4, 0, 1, 33)
        TextCell9.AutoHeight = False
        TextCell9.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell9.Name = "fldMarket"
        RowTemplate3.CellTemplates.Add(TextCell5)
        RowTemplate3.CellTemplates.Add(SeparatorCell2)
        RowTemplate3.CellTemplates.Add(TextCell6)
        RowTemplate3.CellTemplates.Add(TextCell7)
        RowTemplate3.CellTemplates.Add(TextCell8)
        RowTemplate3.CellTemplates.Add(ImageCell3)
        RowTemplate3.CellTemplates.Add(ImageCell4)
        RowTemplate3.CellTemplates.Add(SeparatorCell3)
        RowTemplate3.CellTemplates.Add(SeparatorCell4)
        RowTemplate3.CellTemplates.Add(SeparatorCell5)
        RowTemplate3.CellTemplates.Add(SeparatorCell6)
        RowTemplate3.CellTemplates.Add(TextCell9)
        RowTemplate3.Height = 33
        RowTemplate3.Name = "tmplArticleBig"
        TextCell10.AutoHeight = False
        TextCell10.Bounds = New System.Drawing.Rectangle(5, 0, 106, 16)
        TextCell10.Name = "txtName"
        TextCell10.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        SeparatorCell7.AutoHeight = False
        SeparatorCell7.Bounds = New System.Drawing.Rectangle(111, 0, 1, 32)
        TextCell11.AutoHeight = False
        TextCell11.Bounds = New System.Drawing.Rectangle(112, 0, 50, 16)
        TextCell11.Name = "txtPrice"
        TextCell11.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell12.AutoHeight = False
        TextCell12.Bounds = New System.Drawing.Rectangle(5, 16, 106, 16)
        TextCell12.Name = "txtQuant"
        TextCell12.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell13.AutoHeight = False
        TextCell13.Bounds = New System.Drawing.Rectangle(112, 16, 50, 16)
        TextCell13.Name = "txtSum"
        TextCell13.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        ImageCell5.Alignment = CType(0, Resco.Controls.Alignment)
        ImageCell5.AutoHeight = False
        ImageCell5.AutoTransparent = True
        ImageCell5.Bounds = New System.Drawing.Rectangle(163, 0, 32, 32)
        ImageCell5.ImageList = Me.lstimgCart32
        ImageCell5.Name = "imgCash"
        ImageCell6.Alignment = CType(0, Resco.Controls.Alignment)
        ImageCell6.AutoHeight = False
        ImageCell6.AutoTransparent = True
        ImageCell6.Bounds = New System.Drawing.Rectangle(196, 0, 32, 32)
        ImageCell6.ImageList = Me.lstimgCart32
        ImageCell6.Name = "imgCart"
        SeparatorCell8.AutoHeight = False
        SeparatorCell8.Bounds = New System.Drawing.Rectangle(5, 32, -1, 1)
        SeparatorCell8.SeparatorType = CType(2, Resco.Controls.SeparatorType)
        SeparatorCell9.AutoHeight = False
        SeparatorCell9.Bounds = New System.Drawing.Rectangle(162, 0, 1, 32)
        SeparatorCell10.AutoHeight = False
        SeparatorCell10.Bounds = New System.Drawing.Rectangle(195, 0, 1, 32)
        SeparatorCell11.AutoHeight = False
        SeparatorCell11.Bounds = New System.Drawing.Rectangle(4, 0, 1, 33)
        TextCell14.AutoHeight = False
        TextCell14.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell14.Name = "fldMarket"
        RowTemplate4.CellTemplates.Add(TextCell10)
        RowTemplate4.CellTemplates.Add(SeparatorCell7)
        RowTemplate4.CellTemplates.Add(TextCell11)
        RowTemplate4.CellTemplates.Add(TextCell12)
        RowTemplate4.CellTemplates.Add(TextCell13)
        RowTemplate4.CellTemplates.Add(ImageCell5)
        RowTemplate4.CellTemplates.Add(ImageCell6)
        RowTemplate4.CellTemplates.Add(SeparatorCell8)
        RowTemplate4.CellTemplates.Add(SeparatorCell9)
        RowTemplate4.CellTemplates.Add(SeparatorCell10)
        RowTemplate4.CellTemplates.Add(SeparatorCell11)
        RowTemplate4.CellTemplates.Add(TextCell14)
        RowTemplate4.Height = 33
        RowTemplate4.Name = "tmplArticleSelBig"
        TextCell15.AutoHeight = False
        TextCell15.Bounds = New System.Drawing.Rectangle(5, 1, 109, 16)
        TextCell15.Name = "txtName"
        TextCell15.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell16.AutoHeight = False
        TextCell16.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell16.Name = "Dummy1"
        TextCell17.AutoHeight = False
        TextCell17.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell17.Name = "Dummy2"
        TextCell18.AutoHeight = False
        TextCell18.Bounds = New System.Drawing.Rectangle(114, 1, 79, 16)
        TextCell18.Name = "txtQuant"
        TextCell18.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell19.AutoHeight = False
        TextCell19.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        ImageCell7.AutoHeight = False
        ImageCell7.AutoTransparent = True
        ImageCell7.Bounds = New System.Drawing.Rectangle(193, 1, 16, 16)
        ImageCell7.ImageList = Me.lstimgCart16
        ImageCell7.Name = "imgCash"
        ImageCell8.AutoHeight = False
        ImageCell8.AutoTransparent = True
        ImageCell8.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell8.ImageList = Me.lstimgCart16
        ImageCell8.Name = "imgCart"
        SeparatorCell12.AutoHeight = False
        SeparatorCell12.Bounds = New System.Drawing.Rectangle(0, 18, -1, 1)
        SeparatorCell12.SeparatorType = CType(2, Resco.Controls.SeparatorType)
        TextCell20.AutoHeight = False
        TextCell20.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell20.Name = "fldarket"
        RowTemplate5.CellTemplates.Add(TextCell15)
        RowTemplate5.CellTemplates.Add(TextCell16)
        RowTemplate5.CellTemplates.Add(TextCell17)
        RowTemplate5.CellTemplates.Add(TextCell18)
        RowTemplate5.CellTemplates.Add(TextCell19)
        RowTemplate5.CellTemplates.Add(ImageCell7)
        RowTemplate5.CellTemplates.Add(ImageCell8)
        RowTemplate5.CellTemplates.Add(SeparatorCell12)
        RowTemplate5.CellTemplates.Add(TextCell20)
        RowTemplate5.Height = 20
        RowTemplate5.Name = "tmplArticleSmall"
        TextCell21.AutoHeight = False
        TextCell21.Bounds = New System.Drawing.Rectangle(5, 1, 109, 16)
        TextCell21.Name = "txtName"
        TextCell21.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell22.AutoHeight = False
        TextCell22.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell23.AutoHeight = False
        TextCell23.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell24.AutoHeight = False
        TextCell24.Bounds = New System.Drawing.Rectangle(114, 1, 79, 16)
        TextCell24.Name = "txtQuant"
        TextCell24.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell25.AutoHeight = False
        TextCell25.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        ImageCell9.AutoHeight = False
        ImageCell9.AutoTransparent = True
        ImageCell9.Bounds = New System.Drawing.Rectangle(193, 1, 16, 16)
        ImageCell9.ImageList = Me.lstimgCart16
        ImageCell9.Name = "imgCash"
        ImageCell10.AutoHeight = False
        ImageCell10.AutoTransparent = True
        ImageCell10.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell10.ImageList = Me.lstimgCart16
        ImageCell10.Name = "imgCart"
        SeparatorCell13.AutoHeight = False
        SeparatorCell13.Bounds = New System.Drawing.Rectangle(0, 18, -1, 1)
        SeparatorCell13.SeparatorType = CType(2, Resco.Controls.SeparatorType)
        TextCell26.AutoHeight = False
        TextCell26.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell26.Name = "fldMarket"
        RowTemplate6.CellTemplates.Add(TextCell21)
        RowTemplate6.CellTemplates.Add(TextCell22)
        RowTemplate6.CellTemplates.Add(TextCell23)
        RowTemplate6.CellTemplates.Add(TextCell24)
        RowTemplate6.CellTemplates.Add(TextCell25)
        RowTemplate6.CellTemplates.Add(ImageCell9)
        RowTemplate6.CellTemplates.Add(ImageCell10)
        RowTemplate6.CellTemplates.Add(SeparatorCell13)
        RowTemplate6.CellTemplates.Add(TextCell26)
        RowTemplate6.Height = 20
        RowTemplate6.Name = "tmplArticleSelSmall"
        ImageCell11.AutoHeight = False
        ImageCell11.AutoTransparent = True
        ImageCell11.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell11.ImageList = Me.lstimg16
        TextCell27.AutoHeight = False
        TextCell27.Bounds = New System.Drawing.Rectangle(16, 1, 134, 16)
        TextCell27.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell28.AutoHeight = False
        TextCell28.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell28.Name = "ExpandBool"
        TextCell29.AutoHeight = False
        TextCell29.Bounds = New System.Drawing.Rectangle(150, 1, -1, 16)
        TextCell29.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell14.AutoHeight = False
        SeparatorCell14.Bounds = New System.Drawing.Rectangle(0, 18, -1, 1)
        SeparatorCell14.SeparatorType = CType(2, Resco.Controls.SeparatorType)
        RowTemplate7.CellTemplates.Add(ImageCell11)
        RowTemplate7.CellTemplates.Add(TextCell27)
        RowTemplate7.CellTemplates.Add(TextCell28)
        RowTemplate7.CellTemplates.Add(TextCell29)
        RowTemplate7.CellTemplates.Add(SeparatorCell14)
        RowTemplate7.Height = 19
        RowTemplate7.Name = "tmplCatSel"
        Me.ladvCart.Templates.Add(RowTemplate2)
        Me.ladvCart.Templates.Add(RowTemplate3)
        Me.ladvCart.Templates.Add(RowTemplate4)
        Me.ladvCart.Templates.Add(RowTemplate5)
        Me.ladvCart.Templates.Add(RowTemplate6)
        Me.ladvCart.Templates.Add(RowTemplate7)
        '
        'ctxLAdvCart
        '
        Me.ctxLAdvCart.MenuItems.Add(Me.mnuMoveTo)
        Me.ctxLAdvCart.MenuItems.Add(Me.mnuToItemsToBuy)
        Me.mnuMoveTo.Text = "Artikel verschieben nach..."
        Me.mnuToItemsToBuy.Text = "In Vormerkliste verschieben"
        '
        'pnlShopCart
        '
        Me.pnlShopCart.Controls.Add(Me.cmdQuickAdd)
        Me.pnlShopCart.Controls.Add(Me.cmdShopMode)
        Me.pnlShopCart.Controls.Add(Me.cmdExpand)
        Me.pnlShopCart.Controls.Add(Me.cmdDetailView)
        Me.pnlShopCart.Controls.Add(Me.cbxMarketSelect)
        Me.pnlShopCart.Controls.Add(Me.cmdNavigatorSet)
        Me.pnlShopCart.Controls.Add(Me.ladvCart)
        Me.pnlShopCart.Controls.Add(Me.cmdLAdvUp)
        Me.pnlShopCart.Controls.Add(Me.cmdLAdvDown)
        Me.pnlShopCart.Controls.Add(Me.pnlMenu)
        Me.pnlShopCart.Controls.Add(Me.lblHeader)
        Me.pnlShopCart.Size = New System.Drawing.Size(240, 270)
        '
        'cmdQuickAdd
        '
        Me.cmdQuickAdd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdQuickAdd.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdQuickAdd.Location = New System.Drawing.Point(106, 240)
        Me.cmdQuickAdd.Size = New System.Drawing.Size(28, 28)
        '
        'cmdShopMode
        '
        Me.cmdShopMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdShopMode.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdShopMode.Location = New System.Drawing.Point(112, 56)
        Me.cmdShopMode.Size = New System.Drawing.Size(28, 28)
        '
        'cmdExpand
        '
        Me.cmdExpand.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdExpand.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdExpand.Location = New System.Drawing.Point(144, 56)
        Me.cmdExpand.Size = New System.Drawing.Size(28, 28)
        '
        'cmdDetailView
        '
        Me.cmdDetailView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdDetailView.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdDetailView.Location = New System.Drawing.Point(176, 56)
        Me.cmdDetailView.Size = New System.Drawing.Size(28, 28)
        '
        'cbxMarketSelect
        '
        Me.cbxMarketSelect.Location = New System.Drawing.Point(4, 60)
        '
        'cmdNavigatorSet
        '
        Me.cmdNavigatorSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNavigatorSet.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdNavigatorSet.Location = New System.Drawing.Point(208, 56)
        Me.cmdNavigatorSet.Size = New System.Drawing.Size(28, 28)
        '
        'pnlChoice
        '
        Me.pnlChoice.BackColor = System.Drawing.Color.LightGray
        Me.pnlChoice.Controls.Add(Me.ladvChoice)
        Me.pnlChoice.Controls.Add(Me.lblChoiceHeader)
        Me.pnlChoice.Controls.Add(Me.pnlChoiceMenu)
        Me.pnlChoice.Location = New System.Drawing.Point(256, 0)
        Me.pnlChoice.Size = New System.Drawing.Size(240, 270)
        Me.pnlChoice.Visible = False
        '
        'ladvChoice
        '
        Me.ladvChoice.Border = False
        Me.ladvChoice.HeaderRow = New Resco.Controls.HeaderRow(7, New String() {"#ab", "", "cde", "", "fgh", "", "ijk", "", "lmn", "", "opq", "", "rst", "", "uvw", "", "xyz"})
        Me.ladvChoice.Location = New System.Drawing.Point(0, 54)
        Me.ladvChoice.SelectionMode = CType(2, Resco.Controls.SelectionMode)
        Me.ladvChoice.ShowHeader = True
        Me.ladvChoice.Size = New System.Drawing.Size(240, 214)
        TextCell30.AutoHeight = False
        TextCell30.Bounds = New System.Drawing.Rectangle(0, 0, 163, 16)
        TextCell30.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell31.AutoHeight = False
        TextCell31.Bounds = New System.Drawing.Rectangle(0, 16, 163, 16)
        TextCell31.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell12.Alignment = CType(0, Resco.Controls.Alignment)
        ImageCell12.AutoHeight = False
        ImageCell12.AutoTransparent = True
        ImageCell12.Bounds = New System.Drawing.Rectangle(163, 0, 32, 32)
        ImageCell12.ImageList = Me.lstimg24
        ImageCell13.Alignment = CType(0, Resco.Controls.Alignment)
        ImageCell13.AutoHeight = False
        ImageCell13.AutoTransparent = True
        ImageCell13.Bounds = New System.Drawing.Rectangle(195, 0, 32, 32)
        ImageCell13.ImageList = Me.lstimg24
        TextCell32.AutoHeight = False
        TextCell32.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell32.Name = "txtID"
        RowTemplate8.CellTemplates.Add(TextCell30)
        RowTemplate8.CellTemplates.Add(TextCell31)
        RowTemplate8.CellTemplates.Add(ImageCell12)
        RowTemplate8.CellTemplates.Add(ImageCell13)
        RowTemplate8.CellTemplates.Add(TextCell32)
        RowTemplate8.Height = 32
        RowTemplate8.Name = "tmplNormalView32"
        TextCell33.AutoHeight = False
        TextCell33.Bounds = New System.Drawing.Rectangle(0, 1, -1, 16)
        TextCell33.Name = "txtName"
        TextCell33.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell14.AutoHeight = False
        ImageCell14.AutoTransparent = True
        ImageCell14.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell14.ImageList = Me.lstimg16
        ImageCell14.Name = "imgEdit"
        ImageCell15.AutoHeight = False
        ImageCell15.AutoTransparent = True
        ImageCell15.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell15.ImageList = Me.lstimg16
        ImageCell15.Name = "imgDelete"
        TextCell34.AutoHeight = False
        TextCell34.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell34.Name = "txtUIDName"
        ImageCell16.AutoHeight = False
        ImageCell16.AutoTransparent = True
        ImageCell16.Bounds = New System.Drawing.Rectangle(179, 1, 16, 16)
        ImageCell16.ImageList = Me.lstimg16
        ImageCell16.Name = "imgDefault"
        TextCell35.AutoHeight = False
        TextCell35.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell35.Name = "fldID"
        RowTemplate9.CellTemplates.Add(TextCell33)
        RowTemplate9.CellTemplates.Add(ImageCell14)
        RowTemplate9.CellTemplates.Add(ImageCell15)
        RowTemplate9.CellTemplates.Add(TextCell34)
        RowTemplate9.CellTemplates.Add(ImageCell16)
        RowTemplate9.CellTemplates.Add(TextCell35)
        RowTemplate9.Height = 18
        RowTemplate9.Name = "tmplNormalView"
        ImageCell17.AutoHeight = False
        ImageCell17.AutoTransparent = True
        ImageCell17.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell17.CellSource.ConstantData = "10"
        ImageCell17.ImageIndex = 10
        ImageCell17.ImageList = Me.lstimg16
        ImageCell17.Name = "imgExpand"
        TextCell36.AutoHeight = False
        TextCell36.Bounds = New System.Drawing.Rectangle(16, 1, 179, 16)
        TextCell36.Name = "txtName"
        TextCell36.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell18.AutoHeight = False
        ImageCell18.AutoTransparent = True
        ImageCell18.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell18.ImageList = Me.lstimg16
        ImageCell18.Name = "imgEdit"
        ImageCell19.AutoHeight = False
        ImageCell19.AutoResize = True
        ImageCell19.AutoTransparent = True
        ImageCell19.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell19.ImageList = Me.lstimg16
        ImageCell19.Name = "imgDel"
        TextCell37.AutoHeight = False
        TextCell37.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell37.Name = "fldID"
        RowTemplate10.CellTemplates.Add(ImageCell17)
        RowTemplate10.CellTemplates.Add(TextCell36)
        RowTemplate10.CellTemplates.Add(ImageCell18)
        RowTemplate10.CellTemplates.Add(ImageCell19)
        RowTemplate10.CellTemplates.Add(TextCell37)
        RowTemplate10.Height = 18
        RowTemplate10.Name = "tmplArticle"
        ImageCell20.AutoHeight = False
        ImageCell20.AutoTransparent = True
        ImageCell20.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        ImageCell20.CellSource.ConstantData = "11"
        ImageCell20.ImageIndex = 11
        ImageCell20.ImageList = Me.lstimg16
        ImageCell20.Name = "imgExpand"
        TextCell38.AutoHeight = False
        TextCell38.Bounds = New System.Drawing.Rectangle(16, 0, 179, 16)
        TextCell38.Name = "txtName"
        TextCell38.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ImageCell21.AutoHeight = False
        ImageCell21.AutoTransparent = True
        ImageCell21.Bounds = New System.Drawing.Rectangle(195, 0, 16, 16)
        ImageCell21.ImageList = Me.lstimg16
        ImageCell21.Name = "imgEdit"
        ImageCell22.AutoHeight = False
        ImageCell22.AutoTransparent = True
        ImageCell22.Bounds = New System.Drawing.Rectangle(211, 0, 16, 16)
        ImageCell22.ImageList = Me.lstimg16
        ImageCell22.Name = "imgDel"
        TextCell39.AutoHeight = False
        TextCell39.Bounds = New System.Drawing.Rectangle(5, 17, 100, 16)
        TextCell39.Name = "txtCaptCat"
        TextCell39.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell40.AutoHeight = False
        TextCell40.Bounds = New System.Drawing.Rectangle(105, 17, -1, 16)
        TextCell40.Name = "txtCat"
        TextCell40.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell41.AutoHeight = False
        TextCell41.Bounds = New System.Drawing.Rectangle(5, 33, 100, 16)
        TextCell41.Name = "txtCaptMarket"
        TextCell41.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell42.AutoHeight = False
        TextCell42.Bounds = New System.Drawing.Rectangle(105, 33, -1, 16)
        TextCell42.Name = "txtMarket"
        TextCell42.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell43.AutoHeight = False
        TextCell43.Bounds = New System.Drawing.Rectangle(5, 65, 100, 16)
        TextCell43.Name = "txtCaptPrice"
        TextCell43.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell44.AutoHeight = False
        TextCell44.Bounds = New System.Drawing.Rectangle(105, 65, -1, 16)
        TextCell44.Name = "txtPrice"
        TextCell44.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell45.AutoHeight = False
        TextCell45.Bounds = New System.Drawing.Rectangle(5, 49, 100, 16)
        TextCell45.Name = "txtCaptStdQuant"
        TextCell45.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell46.AutoHeight = False
        TextCell46.Bounds = New System.Drawing.Rectangle(105, 49, -1, 16)
        TextCell46.Name = "txtStdQty"
        TextCell46.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell47.AutoHeight = False
        TextCell47.Bounds = New System.Drawing.Rectangle(5, 81, 100, 16)
        TextCell47.ForeColor = System.Drawing.Color.Red
        TextCell47.Name = "txtCaptTipp"
        TextCell47.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell48.AutoHeight = False
        TextCell48.Bounds = New System.Drawing.Rectangle(105, 81, -1, 16)
        TextCell48.ForeColor = System.Drawing.Color.Red
        TextCell48.Name = "txtTipp"
        TextCell48.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell49.AutoHeight = True
        TextCell49.Bounds = New System.Drawing.Rectangle(5, 97, 100, 16)
        TextCell49.Name = "txtCaptDescr"
        TextCell49.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell50.AutoHeight = True
        TextCell50.Bounds = New System.Drawing.Rectangle(105, 97, -1, 16)
        TextCell50.Name = "txtDescr"
        TextCell50.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        SeparatorCell15.AutoHeight = False
        SeparatorCell15.Bounds = New System.Drawing.Rectangle(0, 16, -1, 1)
        SeparatorCell15.SeparatorType = CType(2, Resco.Controls.SeparatorType)
        TextCell51.AutoHeight = False
        TextCell51.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell51.Name = "fldID"
        RowTemplate11.CellTemplates.Add(ImageCell20)
        RowTemplate11.CellTemplates.Add(TextCell38)
        RowTemplate11.CellTemplates.Add(ImageCell21)
        RowTemplate11.CellTemplates.Add(ImageCell22)
        RowTemplate11.CellTemplates.Add(TextCell39)
        RowTemplate11.CellTemplates.Add(TextCell40)
        RowTemplate11.CellTemplates.Add(TextCell41)
        RowTemplate11.CellTemplates.Add(TextCell42)
        RowTemplate11.CellTemplates.Add(TextCell43)
        RowTemplate11.CellTemplates.Add(TextCell44)
        RowTemplate11.CellTemplates.Add(TextCell45)
        RowTemplate11.CellTemplates.Add(TextCell46)
        RowTemplate11.CellTemplates.Add(TextCell47)
        RowTemplate11.CellTemplates.Add(TextCell48)
        RowTemplate11.CellTemplates.Add(TextCell49)
        RowTemplate11.CellTemplates.Add(TextCell50)
        RowTemplate11.CellTemplates.Add(SeparatorCell15)
        RowTemplate11.CellTemplates.Add(TextCell51)
        RowTemplate11.Height = 113
        RowTemplate11.Name = "tmplArticleDet"
        ImageCell23.AutoHeight = False
        ImageCell23.AutoTransparent = True
        ImageCell23.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell23.CellSource.ConstantData = "10"
        ImageCell23.ImageIndex = 10
        ImageCell23.ImageList = Me.lstimg16
        ImageCell23.Name = "imgExpand"
        TextCell52.AutoHeight = False
        TextCell52.Bounds = New System.Drawing.Rectangle(16, 1, -1, 16)
        TextCell52.Name = "txtName"
        TextCell52.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell24.AutoHeight = False
        ImageCell24.AutoTransparent = True
        ImageCell24.Bounds = New System.Drawing.Rectangle(175, 1, 16, 16)
        ImageCell24.ImageList = Me.lstimg16
        ImageCell24.Name = "imgDefault"
        ImageCell25.AutoHeight = False
        ImageCell25.AutoTransparent = True
        ImageCell25.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell25.ImageList = Me.lstimg16
        ImageCell25.Name = "imgEdit"
        ImageCell26.AutoHeight = False
        ImageCell26.AutoTransparent = True
        ImageCell26.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell26.ImageList = Me.lstimg16
        ImageCell26.Name = "imgDelete"
        TextCell53.AutoHeight = False
        TextCell53.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell53.Name = "fldID"
        RowTemplate12.CellTemplates.Add(ImageCell23)
        RowTemplate12.CellTemplates.Add(TextCell52)
        RowTemplate12.CellTemplates.Add(ImageCell24)
        RowTemplate12.CellTemplates.Add(ImageCell25)
        RowTemplate12.CellTemplates.Add(ImageCell26)
        RowTemplate12.CellTemplates.Add(TextCell53)
        RowTemplate12.Height = 18
        RowTemplate12.Name = "tmplViewExpandable"
        ImageCell27.AutoHeight = False
        ImageCell27.AutoTransparent = True
        ImageCell27.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell27.CellSource.ConstantData = "11"
        ImageCell27.ImageIndex = 11
        ImageCell27.ImageList = Me.lstimg16
        ImageCell27.Name = "imgExpand"
        TextCell54.AutoHeight = False
        TextCell54.Bounds = New System.Drawing.Rectangle(16, 1, -1, 16)
        TextCell54.Name = "txtName"
        TextCell54.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ImageCell28.AutoHeight = False
        ImageCell28.AutoTransparent = True
        ImageCell28.Bounds = New System.Drawing.Rectangle(175, 1, 16, 16)
        ImageCell28.ImageList = Me.lstimg16
        ImageCell28.Name = "imgDefault"
        ImageCell29.AutoHeight = False
        ImageCell29.AutoTransparent = True
        ImageCell29.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell29.ImageList = Me.lstimg16
        ImageCell29.Name = "imgEdit"
        ImageCell30.AutoHeight = False
        ImageCell30.AutoTransparent = True
        ImageCell30.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell30.ImageList = Me.lstimg16
        ImageCell30.Name = "imgDel"
        TextCell55.AutoHeight = True
        TextCell55.Bounds = New System.Drawing.Rectangle(5, 17, -1, 16)
        TextCell55.Name = "txtDescr"
        TextCell55.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell56.AutoHeight = False
        TextCell56.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell56.Name = "fldID"
        RowTemplate13.CellTemplates.Add(ImageCell27)
        RowTemplate13.CellTemplates.Add(TextCell54)
        RowTemplate13.CellTemplates.Add(ImageCell28)
        RowTemplate13.CellTemplates.Add(ImageCell29)
        RowTemplate13.CellTemplates.Add(ImageCell30)
        RowTemplate13.CellTemplates.Add(TextCell55)
        RowTemplate13.CellTemplates.Add(TextCell56)
        RowTemplate13.Height = 33
        RowTemplate13.Name = "tmplViewExpanded"
        ImageCell31.AutoHeight = False
        ImageCell31.AutoTransparent = True
        ImageCell31.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell31.CellSource.ConstantData = "10"
        ImageCell31.ImageIndex = 10
        ImageCell31.ImageList = Me.lstimg16
        ImageCell31.Name = "imgDown"
        TextCell57.AutoHeight = False
        TextCell57.Bounds = New System.Drawing.Rectangle(16, 1, 163, 16)
        TextCell57.Name = "txtName"
        TextCell57.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell32.AutoHeight = False
        ImageCell32.AutoTransparent = True
        ImageCell32.Bounds = New System.Drawing.Rectangle(179, 1, 16, 16)
        ImageCell32.ImageList = Me.lstimg16
        ImageCell32.Name = "imgFav"
        ImageCell33.AutoHeight = False
        ImageCell33.AutoTransparent = True
        ImageCell33.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell33.ImageList = Me.lstimg16
        ImageCell33.Name = "imgEdit"
        ImageCell34.AutoHeight = False
        ImageCell34.AutoTransparent = True
        ImageCell34.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell34.ImageList = Me.lstimg16
        ImageCell34.Name = "imgDelete"
        TextCell58.AutoHeight = True
        TextCell58.Bounds = New System.Drawing.Rectangle(20, 17, -1, 16)
        TextCell58.Name = "txtMore"
        TextCell58.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell59.AutoHeight = False
        TextCell59.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell59.Name = "txtID"
        RowTemplate14.CellTemplates.Add(ImageCell31)
        RowTemplate14.CellTemplates.Add(TextCell57)
        RowTemplate14.CellTemplates.Add(ImageCell32)
        RowTemplate14.CellTemplates.Add(ImageCell33)
        RowTemplate14.CellTemplates.Add(ImageCell34)
        RowTemplate14.CellTemplates.Add(TextCell58)
        RowTemplate14.CellTemplates.Add(TextCell59)
        RowTemplate14.Height = 33
        RowTemplate14.Name = "tmplListNormal"
        TextCell60.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell60.AutoHeight = False
        TextCell60.Bounds = New System.Drawing.Rectangle(0, 0, 26, 18)
        TextCell60.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell16.AutoHeight = False
        SeparatorCell16.Bounds = New System.Drawing.Rectangle(26, 0, 1, 18)
        TextCell61.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell61.AutoHeight = False
        TextCell61.Bounds = New System.Drawing.Rectangle(26, 0, 25, 18)
        TextCell61.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell17.AutoHeight = False
        SeparatorCell17.Bounds = New System.Drawing.Rectangle(51, 0, 1, 18)
        TextCell62.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell62.AutoHeight = False
        TextCell62.Bounds = New System.Drawing.Rectangle(51, 0, 24, 18)
        TextCell62.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell18.AutoHeight = False
        SeparatorCell18.Bounds = New System.Drawing.Rectangle(75, 0, 1, 18)
        TextCell63.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell63.AutoHeight = False
        TextCell63.Bounds = New System.Drawing.Rectangle(74, 0, 24, 18)
        TextCell63.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell19.AutoHeight = False
        SeparatorCell19.Bounds = New System.Drawing.Rectangle(97, 0, 1, 18)
        TextCell64.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell64.AutoHeight = False
        TextCell64.Bounds = New System.Drawing.Rectangle(98, 0, 25, 18)
        TextCell64.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell20.AutoHeight = False
        SeparatorCell20.Bounds = New System.Drawing.Rectangle(124, 0, 1, 18)
        TextCell65.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell65.AutoHeight = False
        TextCell65.Bounds = New System.Drawing.Rectangle(124, 0, 26, 18)
        TextCell65.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell21.AutoHeight = False
        SeparatorCell21.Bounds = New System.Drawing.Rectangle(150, 0, 1, 18)
        TextCell66.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell66.AutoHeight = False
        TextCell66.Bounds = New System.Drawing.Rectangle(151, 0, 24, 18)
        TextCell66.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell22.AutoHeight = False
        SeparatorCell22.Bounds = New System.Drawing.Rectangle(175, 0, 1, 18)
        TextCell67.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell67.AutoHeight = False
        TextCell67.Bounds = New System.Drawing.Rectangle(175, 0, 28, 18)
        TextCell67.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        SeparatorCell23.AutoHeight = False
        SeparatorCell23.Bounds = New System.Drawing.Rectangle(202, 0, 1, 18)
        TextCell68.Alignment = CType(0, Resco.Controls.Alignment)
        TextCell68.AutoHeight = False
        TextCell68.Bounds = New System.Drawing.Rectangle(202, 0, 26, 18)
        TextCell68.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        RowTemplate15.CellTemplates.Add(TextCell60)
        RowTemplate15.CellTemplates.Add(SeparatorCell16)
        RowTemplate15.CellTemplates.Add(TextCell61)
        RowTemplate15.CellTemplates.Add(SeparatorCell17)
        RowTemplate15.CellTemplates.Add(TextCell62)
        RowTemplate15.CellTemplates.Add(SeparatorCell18)
        RowTemplate15.CellTemplates.Add(TextCell63)
        RowTemplate15.CellTemplates.Add(SeparatorCell19)
        RowTemplate15.CellTemplates.Add(TextCell64)
        RowTemplate15.CellTemplates.Add(SeparatorCell20)
        RowTemplate15.CellTemplates.Add(TextCell65)
        RowTemplate15.CellTemplates.Add(SeparatorCell21)
        RowTemplate15.CellTemplates.Add(TextCell66)
        RowTemplate15.CellTemplates.Add(SeparatorCell22)
        RowTemplate15.CellTemplates.Add(TextCell67)
        RowTemplate15.CellTemplates.Add(SeparatorCell23)
        RowTemplate15.CellTemplates.Add(TextCell68)
        RowTemplate15.Height = 18
        RowTemplate15.Name = "tmplHeaderSort"
        Me.ladvChoice.Templates.Add(RowTemplate8)
        Me.ladvChoice.Templates.Add(RowTemplate9)
        Me.ladvChoice.Templates.Add(RowTemplate10)
        Me.ladvChoice.Templates.Add(RowTemplate11)
        Me.ladvChoice.Templates.Add(RowTemplate12)
        Me.ladvChoice.Templates.Add(RowTemplate13)
        Me.ladvChoice.Templates.Add(RowTemplate14)
        Me.ladvChoice.Templates.Add(RowTemplate15)
        '
        'lblChoiceHeader
        '
        Me.lblChoiceHeader.AutoSize = False
        Me.lblChoiceHeader.BackColor = System.Drawing.Color.Gray
        Me.lblChoiceHeader.BorderColor = System.Drawing.Color.Black
        Me.lblChoiceHeader.BorderShadowColor = System.Drawing.Color.LightGray
        Me.lblChoiceHeader.BorderSize = CType(1, Short)
        Me.lblChoiceHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblChoiceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblChoiceHeader.Location = New System.Drawing.Point(0, 37)
        Me.lblChoiceHeader.MaxLimit = 0.0R
        Me.lblChoiceHeader.MinLimit = 0.0R
        Me.lblChoiceHeader.Size = New System.Drawing.Size(240, 16)
        Me.lblChoiceHeader.Tag = ""
        Me.lblChoiceHeader.Text = "vorhandene Einkaufslisten"
        Me.lblChoiceHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlChoiceMenu
        '
        Me.pnlChoiceMenu.Controls.Add(Me.cmdChoiceBack)
        Me.pnlChoiceMenu.Controls.Add(Me.cmdChoiceNew)
        Me.pnlChoiceMenu.Size = New System.Drawing.Size(240, 36)
        '
        'cmdChoiceBack
        '
        Me.cmdChoiceBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdChoiceBack.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdChoiceBack.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdChoiceBack.Location = New System.Drawing.Point(4, 4)
        Me.cmdChoiceBack.Size = New System.Drawing.Size(112, 28)
        Me.cmdChoiceBack.Text = "Zurück"
        '
        'cmdChoiceNew
        '
        Me.cmdChoiceNew.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdChoiceNew.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdChoiceNew.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdChoiceNew.Location = New System.Drawing.Point(124, 4)
        Me.cmdChoiceNew.Size = New System.Drawing.Size(112, 28)
        Me.cmdChoiceNew.Text = "Neu"
        '
        'pnlTList
        '
        Me.pnlTList.BackColor = System.Drawing.Color.LightGray
        Me.pnlTList.Controls.Add(Me.ladvFavs)
        Me.pnlTList.Controls.Add(Me.pnlTMenFav)
        Me.pnlTList.Controls.Add(Me.ladvLists)
        Me.pnlTList.Controls.Add(Me.pnlTMenList)
        Me.pnlTList.Location = New System.Drawing.Point(504, 0)
        Me.pnlTList.Size = New System.Drawing.Size(240, 268)
        Me.pnlTList.Visible = False
        '
        'ladvFavs
        '
        Me.ladvFavs.Border = False
        Me.ladvFavs.Location = New System.Drawing.Point(0, 151)
        Me.ladvFavs.SelectionMode = CType(2, Resco.Controls.SelectionMode)
        Me.ladvFavs.Size = New System.Drawing.Size(240, 117)
        ImageCell35.AutoHeight = False
        ImageCell35.AutoTransparent = True
        ImageCell35.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell35.CellSource.ConstantData = "10"
        ImageCell35.ImageIndex = 10
        ImageCell35.ImageList = Me.lstimg16
        ImageCell35.Name = "imgDown"
        TextCell69.AutoHeight = False
        TextCell69.Bounds = New System.Drawing.Rectangle(16, 1, 163, 16)
        TextCell69.Name = "txtName"
        TextCell69.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell36.AutoHeight = False
        ImageCell36.AutoTransparent = True
        ImageCell36.Bounds = New System.Drawing.Rectangle(179, 1, 16, 16)
        ImageCell36.ImageList = Me.lstimg16
        ImageCell36.Name = "imgFav"
        ImageCell37.AutoHeight = False
        ImageCell37.AutoTransparent = True
        ImageCell37.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell37.ImageList = Me.lstimg16
        ImageCell37.Name = "imgEdit"
        ImageCell38.AutoHeight = False
        ImageCell38.AutoTransparent = True
        ImageCell38.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell38.ImageList = Me.lstimg16
        ImageCell38.Name = "imgDelete"
        TextCell70.AutoHeight = False
        TextCell70.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell70.Name = "txtID"
        RowTemplate16.CellTemplates.Add(ImageCell35)
        RowTemplate16.CellTemplates.Add(TextCell69)
        RowTemplate16.CellTemplates.Add(ImageCell36)
        RowTemplate16.CellTemplates.Add(ImageCell37)
        RowTemplate16.CellTemplates.Add(ImageCell38)
        RowTemplate16.CellTemplates.Add(TextCell70)
        RowTemplate16.Height = 17
        RowTemplate16.Name = "tmplListNormal"
        ImageCell39.AutoHeight = False
        ImageCell39.AutoTransparent = True
        ImageCell39.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell39.CellSource.ConstantData = "11"
        ImageCell39.ImageIndex = 11
        ImageCell39.ImageList = Me.lstimg16
        TextCell71.AutoHeight = False
        TextCell71.Bounds = New System.Drawing.Rectangle(16, 1, 163, 16)
        TextCell71.Name = Nothing
        TextCell71.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ImageCell40.AutoHeight = False
        ImageCell40.AutoTransparent = True
        ImageCell40.Bounds = New System.Drawing.Rectangle(179, 1, 16, 16)
        ImageCell40.ImageList = Me.lstimg16
        ImageCell41.AutoHeight = False
        ImageCell41.AutoTransparent = True
        ImageCell41.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell41.ImageList = Me.lstimg16
        ImageCell42.AutoHeight = False
        ImageCell42.AutoTransparent = True
        ImageCell42.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell42.ImageList = Me.lstimg16
        TextCell72.AutoHeight = False
        TextCell72.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell72.Name = Nothing
        RowTemplate17.CellTemplates.Add(ImageCell39)
        RowTemplate17.CellTemplates.Add(TextCell71)
        RowTemplate17.CellTemplates.Add(ImageCell40)
        RowTemplate17.CellTemplates.Add(ImageCell41)
        RowTemplate17.CellTemplates.Add(ImageCell42)
        RowTemplate17.CellTemplates.Add(TextCell72)
        RowTemplate17.Height = 17
        RowTemplate17.Name = "tmplListSel"
        TextCell73.AutoHeight = False
        TextCell73.Bounds = New System.Drawing.Rectangle(16, 0, 108, 16)
        TextCell73.Name = Nothing
        TextCell73.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell74.AutoHeight = False
        TextCell74.Bounds = New System.Drawing.Rectangle(124, 0, -1, 16)
        TextCell74.Name = Nothing
        TextCell74.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell75.AutoHeight = False
        TextCell75.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell75.Name = Nothing
        RowTemplate18.CellTemplates.Add(TextCell73)
        RowTemplate18.CellTemplates.Add(TextCell74)
        RowTemplate18.CellTemplates.Add(TextCell75)
        RowTemplate18.Name = "tmplDetails"
        Me.ladvFavs.Templates.Add(RowTemplate16)
        Me.ladvFavs.Templates.Add(RowTemplate17)
        Me.ladvFavs.Templates.Add(RowTemplate18)
        '
        'pnlTMenFav
        '
        Me.pnlTMenFav.Controls.Add(Me.cmdTNewFav)
        Me.pnlTMenFav.Controls.Add(Me.lblTMenFav)
        Me.pnlTMenFav.Location = New System.Drawing.Point(0, 135)
        Me.pnlTMenFav.Size = New System.Drawing.Size(240, 16)
        '
        'cmdTNewFav
        '
        Me.cmdTNewFav.ActiveBackColor = System.Drawing.SystemColors.ControlText
        Me.cmdTNewFav.ActiveForeColor = System.Drawing.Color.LightGray
        Me.cmdTNewFav.BackColor = System.Drawing.Color.LightGray
        Me.cmdTNewFav.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdTNewFav.DisabledBackColor = System.Drawing.Color.LightGray
        Me.cmdTNewFav.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdTNewFav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTNewFav.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdTNewFav.Location = New System.Drawing.Point(211, 0)
        Me.cmdTNewFav.Size = New System.Drawing.Size(16, 16)
        '
        'lblTMenFav
        '
        Me.lblTMenFav.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTMenFav.Location = New System.Drawing.Point(0, 1)
        Me.lblTMenFav.Size = New System.Drawing.Size(240, 16)
        Me.lblTMenFav.Text = "lblTMenFav"
        '
        'ladvLists
        '
        Me.ladvLists.Border = False
        Me.ladvLists.Location = New System.Drawing.Point(0, 16)
        Me.ladvLists.SelectionMode = CType(2, Resco.Controls.SelectionMode)
        Me.ladvLists.Size = New System.Drawing.Size(240, 117)
        ImageCell43.AutoHeight = False
        ImageCell43.AutoTransparent = True
        ImageCell43.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell43.CellSource.ConstantData = "10"
        ImageCell43.ImageIndex = 10
        ImageCell43.ImageList = Me.lstimg16
        ImageCell43.Name = "imgDown"
        TextCell76.AutoHeight = False
        TextCell76.Bounds = New System.Drawing.Rectangle(16, 1, 147, 16)
        TextCell76.Name = "txtName"
        TextCell76.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell44.AutoHeight = False
        ImageCell44.AutoTransparent = True
        ImageCell44.Bounds = New System.Drawing.Rectangle(179, 1, 16, 16)
        ImageCell44.ImageList = Me.lstimg16
        ImageCell44.Name = "imgFav"
        ImageCell45.AutoHeight = False
        ImageCell45.AutoTransparent = True
        ImageCell45.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell45.ImageList = Me.lstimg16
        ImageCell45.Name = "imgEdit"
        ImageCell46.AutoHeight = False
        ImageCell46.AutoTransparent = True
        ImageCell46.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell46.ImageList = Me.lstimg16
        ImageCell46.Name = "imgDelete"
        TextCell77.AutoHeight = False
        TextCell77.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell77.Name = "txtID"
        ImageCell47.AutoHeight = False
        ImageCell47.AutoTransparent = True
        ImageCell47.Bounds = New System.Drawing.Rectangle(163, 1, 16, 16)
        ImageCell47.CellSource.ConstantData = "9"
        ImageCell47.ImageIndex = 9
        ImageCell47.ImageList = Me.lstimg16
        RowTemplate19.CellTemplates.Add(ImageCell43)
        RowTemplate19.CellTemplates.Add(TextCell76)
        RowTemplate19.CellTemplates.Add(ImageCell44)
        RowTemplate19.CellTemplates.Add(ImageCell45)
        RowTemplate19.CellTemplates.Add(ImageCell46)
        RowTemplate19.CellTemplates.Add(TextCell77)
        RowTemplate19.CellTemplates.Add(ImageCell47)
        RowTemplate19.Height = 17
        RowTemplate19.Name = "tmplListNormal"
        ImageCell48.AutoHeight = False
        ImageCell48.AutoTransparent = True
        ImageCell48.Bounds = New System.Drawing.Rectangle(0, 1, 16, 16)
        ImageCell48.CellSource.ConstantData = "11"
        ImageCell48.ImageIndex = 11
        ImageCell48.ImageList = Me.lstimg16
        TextCell78.AutoHeight = False
        TextCell78.Bounds = New System.Drawing.Rectangle(16, 1, 147, 16)
        TextCell78.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ImageCell49.AutoHeight = False
        ImageCell49.AutoTransparent = True
        ImageCell49.Bounds = New System.Drawing.Rectangle(179, 1, 16, 16)
        ImageCell49.ImageList = Me.lstimg16
        ImageCell50.AutoHeight = False
        ImageCell50.AutoTransparent = True
        ImageCell50.Bounds = New System.Drawing.Rectangle(195, 1, 16, 16)
        ImageCell50.ImageList = Me.lstimg16
        ImageCell51.AutoHeight = False
        ImageCell51.AutoTransparent = True
        ImageCell51.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell51.ImageList = Me.lstimg16
        TextCell79.AutoHeight = False
        TextCell79.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        ImageCell52.AutoHeight = False
        ImageCell52.AutoTransparent = True
        ImageCell52.Bounds = New System.Drawing.Rectangle(163, 1, 16, 16)
        ImageCell52.CellSource.ConstantData = "9"
        ImageCell52.ImageIndex = 9
        ImageCell52.ImageList = Me.lstimg16
        RowTemplate20.CellTemplates.Add(ImageCell48)
        RowTemplate20.CellTemplates.Add(TextCell78)
        RowTemplate20.CellTemplates.Add(ImageCell49)
        RowTemplate20.CellTemplates.Add(ImageCell50)
        RowTemplate20.CellTemplates.Add(ImageCell51)
        RowTemplate20.CellTemplates.Add(TextCell79)
        RowTemplate20.CellTemplates.Add(ImageCell52)
        RowTemplate20.Height = 17
        RowTemplate20.Name = "tmplListSel"
        TextCell80.AutoHeight = False
        TextCell80.Bounds = New System.Drawing.Rectangle(16, 0, 108, 16)
        TextCell80.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell81.AutoHeight = False
        TextCell81.Bounds = New System.Drawing.Rectangle(124, 0, -1, 16)
        TextCell81.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell82.AutoHeight = False
        TextCell82.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        RowTemplate21.CellTemplates.Add(TextCell80)
        RowTemplate21.CellTemplates.Add(TextCell81)
        RowTemplate21.CellTemplates.Add(TextCell82)
        Me.ladvLists.Templates.Add(RowTemplate19)
        Me.ladvLists.Templates.Add(RowTemplate20)
        Me.ladvLists.Templates.Add(RowTemplate21)
        '
        'pnlTMenList
        '
        Me.pnlTMenList.Controls.Add(Me.cmdTNewList)
        Me.pnlTMenList.Controls.Add(Me.lblTMenList)
        Me.pnlTMenList.Size = New System.Drawing.Size(240, 16)
        '
        'cmdTNewList
        '
        Me.cmdTNewList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdTNewList.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdTNewList.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdTNewList.Location = New System.Drawing.Point(211, 0)
        Me.cmdTNewList.Size = New System.Drawing.Size(16, 16)
        '
        'lblTMenList
        '
        Me.lblTMenList.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTMenList.Location = New System.Drawing.Point(0, 1)
        Me.lblTMenList.Size = New System.Drawing.Size(240, 16)
        Me.lblTMenList.Text = "lblTMenList"
        '
        'pnlHelp
        '
        Me.pnlHelp.Controls.Add(Me.ladvHelp)
        Me.pnlHelp.Controls.Add(Me.pnlHeaderHelp)
        Me.pnlHelp.Location = New System.Drawing.Point(257, 280)
        Me.pnlHelp.Size = New System.Drawing.Size(240, 268)
        Me.pnlHelp.Visible = False
        '
        'ladvHelp
        '
        Me.ladvHelp.Location = New System.Drawing.Point(0, 24)
        Me.ladvHelp.Size = New System.Drawing.Size(240, 244)
        ImageCell53.Alignment = CType(8, Resco.Controls.Alignment)
        ImageCell53.AutoHeight = False
        ImageCell53.AutoTransparent = True
        ImageCell53.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        ImageCell53.ImageList = Me.lstimg16
        TextCell83.AutoHeight = True
        TextCell83.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        TextCell83.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate22.CellTemplates.Add(ImageCell53)
        RowTemplate22.CellTemplates.Add(TextCell83)
        RowTemplate22.Name = "tmplHelp"
        Me.ladvHelp.Templates.Add(RowTemplate22)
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
        'pnlImport
        '
        Me.pnlImport.Controls.Add(Me.cmdUnitImport)
        Me.pnlImport.Controls.Add(Me.cmdCatImport)
        Me.pnlImport.Controls.Add(Me.cmdLiteImport)
        Me.pnlImport.Controls.Add(Me.pnlHeaderImport)
        Me.pnlImport.Controls.Add(Me.lblUnitImport)
        Me.pnlImport.Controls.Add(Me.lblCatImport)
        Me.pnlImport.Controls.Add(Me.lblLiteImport)
        Me.pnlImport.Location = New System.Drawing.Point(504, 280)
        Me.pnlImport.Size = New System.Drawing.Size(240, 268)
        Me.pnlImport.Visible = False
        '
        'cmdUnitImport
        '
        Me.cmdUnitImport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdUnitImport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdUnitImport.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdUnitImport.Location = New System.Drawing.Point(120, 228)
        Me.cmdUnitImport.Size = New System.Drawing.Size(112, 28)
        Me.cmdUnitImport.Text = "Import"
        '
        'cmdCatImport
        '
        Me.cmdCatImport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdCatImport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdCatImport.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdCatImport.Location = New System.Drawing.Point(120, 148)
        Me.cmdCatImport.Size = New System.Drawing.Size(112, 28)
        Me.cmdCatImport.Text = "Import"
        '
        'cmdLiteImport
        '
        Me.cmdLiteImport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdLiteImport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdLiteImport.ImageAlign = CType(32, OpenNETCF.Drawing.ContentAlignment)
        Me.cmdLiteImport.Location = New System.Drawing.Point(120, 68)
        Me.cmdLiteImport.Size = New System.Drawing.Size(112, 28)
        Me.cmdLiteImport.Text = "Import"
        '
        'pnlHeaderImport
        '
        Me.pnlHeaderImport.Controls.Add(Me.lblHeaderImport)
        Me.pnlHeaderImport.Size = New System.Drawing.Size(240, 24)
        '
        'lblHeaderImport
        '
        Me.lblHeaderImport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeaderImport.Location = New System.Drawing.Point(0, 4)
        Me.lblHeaderImport.Size = New System.Drawing.Size(240, 16)
        Me.lblHeaderImport.Text = "Artikel bearbeiten / Neuanlage ..."
        Me.lblHeaderImport.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblUnitImport
        '
        Me.lblUnitImport.Location = New System.Drawing.Point(8, 184)
        Me.lblUnitImport.Size = New System.Drawing.Size(224, 48)
        Me.lblUnitImport.Text = "Label3"
        '
        'lblCatImport
        '
        Me.lblCatImport.Location = New System.Drawing.Point(8, 104)
        Me.lblCatImport.Size = New System.Drawing.Size(224, 48)
        Me.lblCatImport.Text = "Label2"
        '
        'lblLiteImport
        '
        Me.lblLiteImport.Location = New System.Drawing.Point(8, 24)
        Me.lblLiteImport.Size = New System.Drawing.Size(224, 48)
        Me.lblLiteImport.Text = "Label1"
        '
        'frm_Main
        '
        Me.ClientSize = New System.Drawing.Size(754, 609)
        Me.Controls.Add(Me.pnlImport)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlTList)
        Me.Controls.Add(Me.pnlChoice)
        Me.Controls.Add(Me.advL_MenuSys)
        Me.Controls.Add(Me.pnlShopCart)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.menuMain
        Me.Text = "Shop2Go"
        Return True
    End Function
#End Region
End Class
