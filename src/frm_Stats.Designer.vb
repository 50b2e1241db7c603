<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Stats
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents sipMain As Microsoft.WindowsCE.Forms.InputPanel
    Public WithEvents mnuMain As System.Windows.Forms.MainMenu

    'Required by the Windows Form Designer
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnlAdminMenu As System.Windows.Forms.Panel
    Friend WithEvents cbxActionType As System.Windows.Forms.ComboBox
    Friend WithEvents lblActionAdmin As System.Windows.Forms.Label
    Friend WithEvents ladvStats As Resco.Controls.AdvancedList
    Friend WithEvents lblHeader As Mooseworks.MwLabel

    'Note: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellTemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell1 As Resco.Controls.ImageCell
        Dim CellTemplate2 As Resco.Controls.RowTemplate
        Dim ImageCell2 As Resco.Controls.ImageCell
        Dim CellTemplate3 As Resco.Controls.RowTemplate
        Dim ImageCell3 As Resco.Controls.ImageCell
        Dim CellTemplate4 As Resco.Controls.RowTemplate
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell4 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell5 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        ImageCell1 = New Resco.Controls.ImageCell
        Dim TextCell6 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell7 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        CellTemplate2 = New Resco.Controls.RowTemplate
        ImageCell2 = New Resco.Controls.ImageCell
        Dim TextCell8 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell9 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell10 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell11 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        CellTemplate3 = New Resco.Controls.RowTemplate
        ImageCell3 = New Resco.Controls.ImageCell
        Dim TextCell12 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell13 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell14 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell15 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        CellTemplate4 = New Resco.Controls.RowTemplate
        Dim TextCell16 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell17 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.sipMain = New Microsoft.WindowsCE.Forms.InputPanel
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.pnlAdminMenu = New System.Windows.Forms.Panel
        Me.cbxActionType = New System.Windows.Forms.ComboBox
        Me.lblActionAdmin = New System.Windows.Forms.Label
        Me.ladvStats = New Resco.Controls.AdvancedList
        Me.lblHeader = New Mooseworks.MwLabel
        '
        'pnlAdminMenu
        '
        Me.pnlAdminMenu.Controls.Add(Me.cbxActionType)
        Me.pnlAdminMenu.Controls.Add(Me.lblActionAdmin)
        Me.pnlAdminMenu.Location = New System.Drawing.Point(0, 24)
        Me.pnlAdminMenu.Size = New System.Drawing.Size(240, 48)
        '
        'cbxActionType
        '
        Me.cbxActionType.Location = New System.Drawing.Point(6, 24)
        Me.cbxActionType.Size = New System.Drawing.Size(228, 22)
        '
        'lblActionAdmin
        '
        Me.lblActionAdmin.Location = New System.Drawing.Point(4, 4)
        Me.lblActionAdmin.Size = New System.Drawing.Size(228, 20)
        Me.lblActionAdmin.Text = "lblActionAdmin"
        '
        'ladvStats
        '
        Me.ladvStats.Location = New System.Drawing.Point(0, 72)
        Me.ladvStats.SelectionMode = Resco.Controls.SelectionMode.FullRow
        Me.ladvStats.Size = New System.Drawing.Size(240, 196)
        CellTemplate1.CellTemplates.Add(TextCell1)
        CellTemplate1.CellTemplates.Add(TextCell4)
        CellTemplate1.CellTemplates.Add(TextCell5)
        CellTemplate1.CellTemplates.Add(ImageCell1)
        CellTemplate1.CellTemplates.Add(TextCell6)
        CellTemplate1.CellTemplates.Add(TextCell7)
        CellTemplate1.Height = 18
        CellTemplate1.Name = "tmplAdmin"
        TextCell1.AutoHeight = False
        TextCell1.Bounds = New System.Drawing.Rectangle(0, 1, 100, 16)
        TextCell1.Name = "txtYear"
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell4.AutoHeight = False
        TextCell4.Bounds = New System.Drawing.Rectangle(100, 1, 80, 16)
        TextCell4.Name = "txtSum"
        TextCell4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell5.AutoHeight = False
        TextCell5.Bounds = New System.Drawing.Rectangle(151, 1, -1, 16)
        TextCell5.Name = "txtCount"
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(211, 1, 16, 16)
        ImageCell1.ImageList = Nothing
        ImageCell1.Name = "imgDel"
        TextCell6.AutoHeight = False
        TextCell6.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell6.Name = "tmpMonth"
        TextCell7.AutoHeight = False
        TextCell7.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell7.Name = "tmpYear"
        CellTemplate2.CellTemplates.Add(ImageCell2)
        CellTemplate2.CellTemplates.Add(TextCell8)
        CellTemplate2.CellTemplates.Add(TextCell9)
        CellTemplate2.CellTemplates.Add(TextCell10)
        CellTemplate2.CellTemplates.Add(TextCell11)
        CellTemplate2.Height = 18
        CellTemplate2.Name = "tmplHeader"
        ImageCell2.Alignment = Resco.Controls.Alignment.MiddleCenter
        ImageCell2.AutoHeight = False
        ImageCell2.AutoTransparent = True
        ImageCell2.Bounds = New System.Drawing.Rectangle(0, 0, 16, 18)
        ImageCell2.CellSource.ConstantData = "10"
        ImageCell2.ImageIndex = 10
        ImageCell2.ImageList = Nothing
        ImageCell2.Name = "imgExpand"
        TextCell8.Alignment = Resco.Controls.Alignment.MiddleLeft
        TextCell8.AutoHeight = False
        TextCell8.Bounds = New System.Drawing.Rectangle(16, 0, 110, 18)
        TextCell8.Name = "txtYear"
        TextCell8.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell9.Alignment = Resco.Controls.Alignment.MiddleRight
        TextCell9.AutoHeight = False
        TextCell9.Bounds = New System.Drawing.Rectangle(126, 0, 101, 18)
        TextCell9.Name = "txtSum"
        TextCell9.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell10.AutoHeight = False
        TextCell10.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell10.Name = "txtTempYear"
        TextCell11.AutoHeight = False
        TextCell11.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell11.Name = "txtTempMonth"
        CellTemplate3.CellTemplates.Add(ImageCell3)
        CellTemplate3.CellTemplates.Add(TextCell12)
        CellTemplate3.CellTemplates.Add(TextCell13)
        CellTemplate3.CellTemplates.Add(TextCell14)
        CellTemplate3.CellTemplates.Add(TextCell15)
        CellTemplate3.Height = 18
        CellTemplate3.Name = "tmplHeaderSel"
        ImageCell3.Alignment = Resco.Controls.Alignment.MiddleCenter
        ImageCell3.AutoHeight = False
        ImageCell3.AutoTransparent = True
        ImageCell3.Bounds = New System.Drawing.Rectangle(0, 0, 16, 18)
        ImageCell3.CellSource.ConstantData = "11"
        ImageCell3.ImageIndex = 11
        ImageCell3.ImageList = Nothing
        TextCell12.Alignment = Resco.Controls.Alignment.MiddleLeft
        TextCell12.AutoHeight = False
        TextCell12.Bounds = New System.Drawing.Rectangle(16, 0, 110, 18)
        TextCell12.Name = "txtYear"
        TextCell12.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell13.Alignment = Resco.Controls.Alignment.MiddleRight
        TextCell13.AutoHeight = False
        TextCell13.Bounds = New System.Drawing.Rectangle(126, 0, 101, 18)
        TextCell13.Name = "txtSum"
        TextCell13.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell14.AutoHeight = False
        TextCell14.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell14.Name = "txtTempYear"
        TextCell15.AutoHeight = False
        TextCell15.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell15.Name = "txtTempMonth"
        CellTemplate4.CellTemplates.Add(TextCell16)
        CellTemplate4.CellTemplates.Add(TextCell17)
        CellTemplate4.Name = "tmplDet"
        TextCell16.Alignment = Resco.Controls.Alignment.MiddleLeft
        TextCell16.AutoHeight = False
        TextCell16.Bounds = New System.Drawing.Rectangle(16, 0, 110, 16)
        TextCell16.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell17.Alignment = Resco.Controls.Alignment.MiddleRight
        TextCell17.AutoHeight = False
        TextCell17.Bounds = New System.Drawing.Rectangle(126, 0, 101, 16)
        TextCell17.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ladvStats.Templates.Add(CellTemplate1)
        Me.ladvStats.Templates.Add(CellTemplate2)
        Me.ladvStats.Templates.Add(CellTemplate3)
        Me.ladvStats.Templates.Add(CellTemplate4)
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = False
        Me.lblHeader.BorderColor = System.Drawing.Color.Black
        Me.lblHeader.BorderShadowColor = System.Drawing.Color.LightGray
        Me.lblHeader.BorderSize = CType(1, Short)
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.MaxLimit = 0
        Me.lblHeader.MinLimit = 0
        Me.lblHeader.Size = New System.Drawing.Size(240, 24)
        Me.lblHeader.Tag = ""
        Me.lblHeader.Text = "MwLabel1"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frm_Stats
        '
        Me.ClientSize = New System.Drawing.Size(434, 289)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.ladvStats)
        Me.Controls.Add(Me.pnlAdminMenu)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.Menu = Me.mnuMain
        Me.MinimizeBox = False
        Me.Text = "Shop2Go"

    End Sub

End Class
