Partial Class frm_Settlement
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents detViewSettlement As Resco.Controls.DetailView
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ItemComboBox19 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemTextBox3 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox4 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim RowTemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell5 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.ctxMenu = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.detViewSettlement = New Resco.Controls.DetailView
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(0, 4)
        Me.lblHeader.Size = New System.Drawing.Size(240, 16)
        Me.lblHeader.Text = "Artikel bearbeiten / Neuanlage ..."
        Me.ctxMenu.MenuItems.Add(Me.MenuItem1)
        Me.ctxMenu.MenuItems.Add(Me.MenuItem2)
        Me.MenuItem1.Text = "Kopieren"
        Me.MenuItem2.Text = "Einfügen"
        Me.detViewSettlement.ForeColor = System.Drawing.SystemColors.ControlText
        ItemComboBox19.Label = "Butter:"
        ItemComboBox19.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemComboBox19.Name = "cbxPriceType"
        ItemComboBox19.StringData = New String() {"Standard-Preis", "Angebotspreis"}
        ItemComboBox19.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox3.Label = "Menge:"
        ItemTextBox3.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox3.Name = "txtQty"
        ItemTextBox3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox4.Label = "Gesamtpreis:"
        ItemTextBox4.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox4.Name = "txtPriceTotal"
        ItemTextBox4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detViewSettlement.Items.Add(ItemComboBox19)
        Me.detViewSettlement.Items.Add(ItemTextBox3)
        Me.detViewSettlement.Items.Add(ItemTextBox4)
        Me.detViewSettlement.LabelWidth = 94
        Me.detViewSettlement.Location = New System.Drawing.Point(0, 24)
        Me.detViewSettlement.SeparatorWidth = 2
        Me.detViewSettlement.Size = New System.Drawing.Size(240, 246)
        Me.pnlControl.Controls.Add(Me.detViewSettlement)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        Me.pnlHelp.Controls.Add(Me.ladvHelp)
        Me.pnlHelp.Controls.Add(Me.pnlHeaderHelp)
        Me.pnlHelp.Location = New System.Drawing.Point(256, 0)
        Me.pnlHelp.Size = New System.Drawing.Size(240, 270)
        Me.pnlHelp.Visible = False
        Me.ladvHelp.Location = New System.Drawing.Point(0, 24)
        Me.ladvHelp.Size = New System.Drawing.Size(240, 246)
        ImageCell1.Alignment = Resco.Controls.Alignment.MiddleCenter
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        ImageCell1.ImageList = Nothing
        TextCell5.AutoHeight = True
        TextCell5.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate1.CellTemplates.Add(ImageCell1)
        RowTemplate1.CellTemplates.Add(TextCell5)
        RowTemplate1.Name = "tmplHelp"
        Me.ladvHelp.Templates.Add(RowTemplate1)
        Me.pnlHeaderHelp.Controls.Add(Me.lblHeader_Help)
        Me.pnlHeaderHelp.Size = New System.Drawing.Size(240, 24)
        Me.lblHeader_Help.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader_Help.Location = New System.Drawing.Point(0, 4)
        Me.lblHeader_Help.Size = New System.Drawing.Size(240, 16)
        Me.lblHeader_Help.Text = "Artikel bearbeiten / Neuanlage ..."
        Me.lblHeader_Help.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ClientSize = New System.Drawing.Size(562, 305)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"
    End Sub

End Class
