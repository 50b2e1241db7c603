Partial Class frm_createReport
    Inherits System.Windows.Forms.Form

    Friend imgLst_Icons As System.Windows.Forms.ImageList

    Friend WithEvents pnl_lblHeader As System.Windows.Forms.Panel
    Friend WithEvents lbl_header As System.Windows.Forms.Label

    Friend WithEvents pnlHelp As System.Windows.Forms.Panel

    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList

    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel

    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim RowTemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate()
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell()
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell()
        Dim ItemComboBox1 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox()
        Dim ItemTextBox1 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Dim ItemComboBox2 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox()
        Dim ItemTextBox2 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Dim ItemCheckBox1 As Resco.Controls.ItemCheckBox = New Resco.Controls.ItemCheckBox()
        Me.pnl_Report = New System.Windows.Forms.Panel()
        Me.dtlV_Report = New Resco.Controls.DetailView()
        Me.cmdPrintInfo = New OpenNETCF.Windows.Forms.ButtonEx()
        Me.pnl_lblHeader = New System.Windows.Forms.Panel()
        Me.lbl_header = New System.Windows.Forms.Label()
        Me.cmdCreateReport = New OpenNETCF.Windows.Forms.ButtonEx()
        Me.tbarMain = New System.Windows.Forms.ToolBar()
        Me.pnlHelp = New System.Windows.Forms.Panel()
        Me.ladvHelp = New Resco.Controls.AdvancedList()
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel()
        Me.lblHeader_Help = New System.Windows.Forms.Label()
        '
        'pnl_Report
        '
        Me.pnl_Report.Controls.Add(Me.dtlV_Report)
        Me.pnl_Report.Controls.Add(Me.cmdPrintInfo)
        Me.pnl_Report.Controls.Add(Me.pnl_lblHeader)
        Me.pnl_Report.Controls.Add(Me.cmdCreateReport)
        Me.pnl_Report.Size = New System.Drawing.Size(240, 270)
        '
        'dtlV_Report
        '
        Me.dtlV_Report.ForeColor = System.Drawing.SystemColors.ControlText
        ItemComboBox1.DataMember = "Value"
        ItemComboBox1.DisplayMember = "Text"
        ItemComboBox1.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox1.Label = "fldListe"
        ItemComboBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox1.Name = "fldListe"
        ItemComboBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox1.Enabled = False
        ItemTextBox1.Height = 2
        ItemTextBox1.ItemBorder = Resco.Controls.ItemBorder.None
        ItemComboBox2.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox2.Label = "fldGruppierung"
        ItemComboBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox2.Name = "fldGruppierung"
        ItemComboBox2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox2.Enabled = False
        ItemTextBox2.Height = 2
        ItemTextBox2.ItemBorder = Resco.Controls.ItemBorder.None
        ItemCheckBox1.Checked = True
        ItemCheckBox1.ItemBorder = Resco.Controls.ItemBorder.Bottom
        ItemCheckBox1.Label = "fldPrintInfo"
        ItemCheckBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemCheckBox1.Name = "fldIncludeInfo"
        ItemCheckBox1.QuickChange = True
        ItemCheckBox1.Text = ""
        ItemCheckBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemCheckBox1.ThreeState = False
        Me.dtlV_Report.Items.Add(ItemComboBox1)
        Me.dtlV_Report.Items.Add(ItemTextBox1)
        Me.dtlV_Report.Items.Add(ItemComboBox2)
        Me.dtlV_Report.Items.Add(ItemTextBox2)
        Me.dtlV_Report.Items.Add(ItemCheckBox1)
        Me.dtlV_Report.LabelWidth = 90
        Me.dtlV_Report.Location = New System.Drawing.Point(0, 32)
        Me.dtlV_Report.Size = New System.Drawing.Size(240, 64)
        '
        'cmdPrintInfo
        '
        Me.cmdPrintInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdPrintInfo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdPrintInfo.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdPrintInfo.Location = New System.Drawing.Point(16, 136)
        Me.cmdPrintInfo.Size = New System.Drawing.Size(208, 32)
        Me.cmdPrintInfo.Visible = False
        '
        'pnl_lblHeader
        '
        Me.pnl_lblHeader.BackColor = System.Drawing.Color.White
        Me.pnl_lblHeader.Controls.Add(Me.lbl_header)
        Me.pnl_lblHeader.Size = New System.Drawing.Size(240, 30)
        '
        'lbl_header
        '
        Me.lbl_header.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_header.Location = New System.Drawing.Point(0, 8)
        Me.lbl_header.Size = New System.Drawing.Size(240, 20)
        '
        'cmdCreateReport
        '
        Me.cmdCreateReport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdCreateReport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdCreateReport.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCreateReport.Location = New System.Drawing.Point(16, 96)
        Me.cmdCreateReport.Size = New System.Drawing.Size(208, 32)
        '
        'tbarMain
        '
        '
        'pnlHelp
        '
        Me.pnlHelp.Controls.Add(Me.ladvHelp)
        Me.pnlHelp.Controls.Add(Me.pnlHeaderHelp)
        Me.pnlHelp.Location = New System.Drawing.Point(264, 0)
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
        'frm_createReport
        '
        Me.ClientSize = New System.Drawing.Size(514, 297)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnl_Report)
        Me.Controls.Add(Me.tbarMain)
        Me.Text = "Shop2Go"

    End Sub

    Friend WithEvents pnl_Report As System.Windows.Forms.Panel

    Friend WithEvents cmdCreateReport As OpenNETCF.Windows.Forms.ButtonEx

    Friend WithEvents cmdPrintInfo As OpenNETCF.Windows.Forms.ButtonEx

    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar

    Friend WithEvents dtlV_Report As Resco.Controls.DetailView
End Class
