<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Route
    Inherits System.Windows.Forms.Form

    ' ''Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer benötigt
    ' ''erforderlich
    '' NOTE: The following procedure is required by the Windows Form Designer
    '' It can be modified using the Windows Form Designer.  
    '' Do not modify it using the code editor.
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents cmdDownAll As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdUpAll As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSortUp As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSortDown As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdAddCat As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ladvCategory As Resco.Controls.AdvancedList
    Friend WithEvents ladvCatSort As Resco.Controls.AdvancedList
    Friend WithEvents lblExistCat As System.Windows.Forms.Label
    Friend WithEvents lblCurrSort As System.Windows.Forms.Label
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RowTemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim RowTemplate2 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell2 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell2 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim RowTemplate3 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell3 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell3 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim RowTemplate4 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell4 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell4 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim RowTemplate5 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell5 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell5 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.lblCurrSort = New System.Windows.Forms.Label
        Me.lblExistCat = New System.Windows.Forms.Label
        Me.ladvCatSort = New Resco.Controls.AdvancedList
        Me.ladvCategory = New Resco.Controls.AdvancedList
        Me.cmdAddCat = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdUpAll = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdDownAll = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.cmdSortUp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSortDown = New OpenNETCF.Windows.Forms.ButtonEx
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        '
        'tbarMain
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.lblCurrSort)
        Me.pnlControl.Controls.Add(Me.lblExistCat)
        Me.pnlControl.Controls.Add(Me.ladvCatSort)
        Me.pnlControl.Controls.Add(Me.ladvCategory)
        Me.pnlControl.Controls.Add(Me.cmdAddCat)
        Me.pnlControl.Controls.Add(Me.cmdUpAll)
        Me.pnlControl.Controls.Add(Me.cmdDownAll)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Controls.Add(Me.cmdSortUp)
        Me.pnlControl.Controls.Add(Me.cmdSortDown)
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        '
        'lblCurrSort
        '
        Me.lblCurrSort.Location = New System.Drawing.Point(122, 32)
        Me.lblCurrSort.Size = New System.Drawing.Size(120, 16)
        '
        'lblExistCat
        '
        Me.lblExistCat.Location = New System.Drawing.Point(0, 32)
        Me.lblExistCat.Size = New System.Drawing.Size(118, 16)
        '
        'ladvCatSort
        '
        Me.ladvCatSort.Location = New System.Drawing.Point(122, 48)
        Me.ladvCatSort.Size = New System.Drawing.Size(118, 192)
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        ImageCell1.ImageList = Nothing
        TextCell1.AutoHeight = False
        TextCell1.Bounds = New System.Drawing.Rectangle(16, 0, -1, 16)
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate1.CellTemplates.Add(ImageCell1)
        RowTemplate1.CellTemplates.Add(TextCell1)
        ImageCell2.AutoHeight = False
        ImageCell2.AutoTransparent = True
        ImageCell2.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        ImageCell2.ImageList = Nothing
        TextCell2.AutoHeight = False
        TextCell2.Bounds = New System.Drawing.Rectangle(16, 0, -1, 16)
        TextCell2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate2.CellTemplates.Add(ImageCell2)
        RowTemplate2.CellTemplates.Add(TextCell2)
        Me.ladvCatSort.Templates.Add(RowTemplate1)
        Me.ladvCatSort.Templates.Add(RowTemplate2)
        '
        'ladvCategory
        '
        Me.ladvCategory.Location = New System.Drawing.Point(0, 48)
        Me.ladvCategory.SelectionMode = Resco.Controls.SelectionMode.Multi
        Me.ladvCategory.Size = New System.Drawing.Size(118, 192)
        TextCell3.AutoHeight = False
        TextCell3.Bounds = New System.Drawing.Rectangle(0, 0, 89, 16)
        TextCell3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell3.AutoHeight = False
        ImageCell3.AutoTransparent = True
        ImageCell3.Bounds = New System.Drawing.Rectangle(89, 0, 16, 16)
        ImageCell3.ImageList = Nothing
        RowTemplate3.CellTemplates.Add(TextCell3)
        RowTemplate3.CellTemplates.Add(ImageCell3)
        TextCell4.AutoHeight = False
        TextCell4.Bounds = New System.Drawing.Rectangle(0, 0, 89, 16)
        TextCell4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell4.AutoHeight = False
        ImageCell4.AutoTransparent = True
        ImageCell4.Bounds = New System.Drawing.Rectangle(89, 0, 16, 16)
        ImageCell4.ImageList = Nothing
        RowTemplate4.CellTemplates.Add(TextCell4)
        RowTemplate4.CellTemplates.Add(ImageCell4)
        Me.ladvCategory.Templates.Add(RowTemplate3)
        Me.ladvCategory.Templates.Add(RowTemplate4)
        '
        'cmdAddCat
        '
        Me.cmdAddCat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdAddCat.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAddCat.Location = New System.Drawing.Point(0, 242)
        Me.cmdAddCat.Size = New System.Drawing.Size(56, 23)
        '
        'cmdUpAll
        '
        Me.cmdUpAll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdUpAll.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdUpAll.Location = New System.Drawing.Point(122, 242)
        Me.cmdUpAll.Size = New System.Drawing.Size(32, 23)
        '
        'cmdDownAll
        '
        Me.cmdDownAll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdDownAll.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDownAll.Location = New System.Drawing.Point(86, 242)
        Me.cmdDownAll.Size = New System.Drawing.Size(32, 23)
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(0, 4)
        Me.lblHeader.Size = New System.Drawing.Size(240, 16)
        '
        'cmdSortUp
        '
        Me.cmdSortUp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSortUp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSortUp.Location = New System.Drawing.Point(176, 242)
        Me.cmdSortUp.Size = New System.Drawing.Size(32, 24)
        '
        'cmdSortDown
        '
        Me.cmdSortDown.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSortDown.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSortDown.Location = New System.Drawing.Point(208, 242)
        Me.cmdSortDown.Size = New System.Drawing.Size(32, 24)
        '
        'MainMenu1
        '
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
        ImageCell5.Alignment = Resco.Controls.Alignment.Far
        ImageCell5.AutoHeight = False
        ImageCell5.AutoTransparent = True
        ImageCell5.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        ImageCell5.ImageList = Nothing
        TextCell5.AutoHeight = True
        TextCell5.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate5.CellTemplates.Add(ImageCell5)
        RowTemplate5.CellTemplates.Add(TextCell5)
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
        'frm_Route
        '
        Me.ClientSize = New System.Drawing.Size(586, 297)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"

    End Sub

End Class
