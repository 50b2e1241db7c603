Partial Class frm_Import
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents cmdDownAll As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdUpAll As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ladvCategory As Resco.Controls.AdvancedList
    Friend WithEvents ladvCatSort As Resco.Controls.AdvancedList

    Friend WithEvents lblExistCat As System.Windows.Forms.Label
    Friend WithEvents lblCurrSort As System.Windows.Forms.Label

    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim tmplCatDataS As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim cellCatImgS As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim cellCatNameS As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim cellCatIDS As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim tmplCatDataS_sel As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim cellCatImgS_sel As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim cellCatNameS_sel As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim cellCatIDS_sel As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim tmplCatData As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim cellCatName As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim cellCatImg As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim cellCatID As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim tmplCatData_sel As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim cellCatName_sel As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim cellCatImg_sel As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim cellCatID_sel As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim tmplHelp As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim cellHelpImg As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim cellHelpDesc As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.lblCurrSort = New System.Windows.Forms.Label
        Me.lblExistCat = New System.Windows.Forms.Label
        Me.ladvCatSort = New Resco.Controls.AdvancedList
        Me.ladvCategory = New Resco.Controls.AdvancedList
        Me.cmdUpAll = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdDownAll = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.lblCurrSort)
        Me.pnlControl.Controls.Add(Me.lblExistCat)
        Me.pnlControl.Controls.Add(Me.ladvCatSort)
        Me.pnlControl.Controls.Add(Me.ladvCategory)
        Me.pnlControl.Controls.Add(Me.cmdUpAll)
        Me.pnlControl.Controls.Add(Me.cmdDownAll)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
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
        Me.lblExistCat.Size = New System.Drawing.Size(120, 16)
        '
        'ladvCatSort
        '
        Me.ladvCatSort.Location = New System.Drawing.Point(122, 48)
        Me.ladvCatSort.Size = New System.Drawing.Size(118, 192)
        '
        'cellCatImgS
        '
        cellCatImgS.AutoHeight = False
        cellCatImgS.AutoTransparent = True
        cellCatImgS.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        cellCatImgS.ImageList = Nothing
        '
        'cellCatNameS
        '
        cellCatNameS.AutoHeight = False
        cellCatNameS.Bounds = New System.Drawing.Rectangle(16, 0, -1, 16)
        cellCatNameS.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'cellCatIDS
        '
        cellCatIDS.AutoHeight = False
        cellCatIDS.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        '
        'tmplCatDataS
        '
        tmplCatDataS.CellTemplates.Add(cellCatImgS)
        tmplCatDataS.CellTemplates.Add(cellCatNameS)
        tmplCatDataS.CellTemplates.Add(cellCatIDS)
        '
        'cellCatImgS_sel
        '
        cellCatImgS_sel.AutoHeight = False
        cellCatImgS_sel.AutoTransparent = True
        cellCatImgS_sel.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        cellCatImgS_sel.ImageList = Nothing
        '
        'cellCatNameS_sel
        '
        cellCatNameS_sel.AutoHeight = False
        cellCatNameS_sel.Bounds = New System.Drawing.Rectangle(16, 0, -1, 16)
        cellCatNameS_sel.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'cellCatIDS_sel
        '
        cellCatIDS_sel.AutoHeight = False
        cellCatIDS_sel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        '
        'tmplCatDataS_sel
        '
        tmplCatDataS_sel.CellTemplates.Add(cellCatImgS_sel)
        tmplCatDataS_sel.CellTemplates.Add(cellCatNameS_sel)
        tmplCatDataS_sel.CellTemplates.Add(cellCatIDS_sel)
        '
        'ladvCatSort
        '
        Me.ladvCatSort.Templates.Add(tmplCatDataS)
        Me.ladvCatSort.Templates.Add(tmplCatDataS_sel)
        '
        'ladvCategory
        '
        Me.ladvCategory.Location = New System.Drawing.Point(0, 48)
        Me.ladvCategory.SelectionMode = Resco.Controls.SelectionMode.MultipleRows
        Me.ladvCategory.Size = New System.Drawing.Size(118, 192)
        '
        'cellCatName
        '
        cellCatName.AutoHeight = False
        cellCatName.Bounds = New System.Drawing.Rectangle(0, 0, 89, 16)
        cellCatName.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'cellCatImg
        '
        cellCatImg.AutoHeight = False
        cellCatImg.AutoTransparent = True
        cellCatImg.Bounds = New System.Drawing.Rectangle(89, 0, 16, 16)
        cellCatImg.ImageList = Nothing
        '
        'cellCatID
        '
        cellCatID.AutoHeight = False
        cellCatID.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        '
        'tmplCatData
        '
        tmplCatData.CellTemplates.Add(cellCatName)
        tmplCatData.CellTemplates.Add(cellCatImg)
        tmplCatData.CellTemplates.Add(cellCatID)
        '
        'cellCatName_sel
        '
        cellCatName_sel.AutoHeight = False
        cellCatName_sel.Bounds = New System.Drawing.Rectangle(0, 0, 89, 16)
        cellCatName_sel.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'cellCatImg_sel
        '
        cellCatImg_sel.AutoHeight = False
        cellCatImg_sel.AutoTransparent = True
        cellCatImg_sel.Bounds = New System.Drawing.Rectangle(89, 0, 16, 16)
        cellCatImg_sel.ImageList = Nothing
        '
        'cellCatID_sel
        '
        cellCatID_sel.AutoHeight = False
        cellCatID_sel.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        '
        'tmplCatData_sel
        '
        tmplCatData_sel.CellTemplates.Add(cellCatName_sel)
        tmplCatData_sel.CellTemplates.Add(cellCatImg_sel)
        tmplCatData_sel.CellTemplates.Add(cellCatID_sel)
        '
        'ladvCategory
        '
        Me.ladvCategory.Templates.Add(tmplCatData)
        Me.ladvCategory.Templates.Add(tmplCatData_sel)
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
        '
        'cellHelpImg
        '
        cellHelpImg.Alignment = Resco.Controls.Alignment.TopCenter
        cellHelpImg.AutoHeight = False
        cellHelpImg.AutoTransparent = True
        cellHelpImg.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        cellHelpImg.ImageList = Nothing
        '
        'cellHelpDesc
        '
        cellHelpDesc.AutoHeight = True
        cellHelpDesc.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        cellHelpDesc.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'tmplHelp
        '
        tmplHelp.CellTemplates.Add(cellHelpImg)
        tmplHelp.CellTemplates.Add(cellHelpDesc)
        tmplHelp.Name = "tmplHelp"
        '
        'ladvHelp
        '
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
        'frm_Import
        '
        Me.ClientSize = New System.Drawing.Size(586, 432)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"

    End Sub

End Class
