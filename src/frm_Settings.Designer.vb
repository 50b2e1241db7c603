<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Settings
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents detVSettings As Resco.Controls.DetailView

    ''' <summary>
    ''' Dispose the control.
    ''' </summary>
    ''' <param name="disposing">Boolean value to check if resources are disposed.</param>
    ''' <remarks>Clean up any resources being used.</remarks>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Return
    End Sub 'Dispose

    ''' <summary>
    ''' Component initialization.  Required by the designer.
    ''' </summary>
    ''' <remarks>This method is altered with the Form Designer.  Do not change it with the code editor.</remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ItemComboBox1 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemTextBox1 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox2 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemTextBox3 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemCheckBox1 As Resco.Controls.ItemCheckBox = New Resco.Controls.ItemCheckBox
        Dim ItemComboBox2 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Settings))
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.ctxMenu = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.detVSettings = New Resco.Controls.DetailView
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
        Me.lblHeader.Text = "Systemeinstellungen"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.detVSettings)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Size = New System.Drawing.Size(240, 268)
        '
        'detVSettings
        '
        Me.detVSettings.ForeColor = System.Drawing.SystemColors.ControlText
        ItemComboBox1.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox1.Label = "MenSound"
        ItemComboBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox1.Name = "cbxMenSound"
        ItemComboBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox1.Enabled = False
        ItemTextBox1.Height = 4
        ItemTextBox1.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox1.Name = "filler1"
        ItemTextBox2.Enabled = False
        ItemTextBox2.Height = 1
        ItemTextBox2.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox2.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemTextBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemTextBox2.LabelHeight = 16
        ItemTextBox2.Name = "lblSetListView"
        ItemTextBox2.Style = Resco.Controls.RescoItemStyle.Panel
        ItemTextBox3.Enabled = False
        ItemTextBox3.Height = 4
        ItemTextBox3.ItemBorder = Resco.Controls.ItemBorder.None
        ItemTextBox3.Name = "filler2"
        ItemCheckBox1.Checked = True
        ItemCheckBox1.Height = 30
        ItemCheckBox1.ItemBorder = Resco.Controls.ItemBorder.Bottom
        ItemCheckBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemCheckBox1.Name = "chkCatHeader"
        ItemCheckBox1.QuickChange = True
        ItemCheckBox1.Text = ""
        ItemCheckBox1.ThreeState = False
        ItemComboBox2.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox2.Label = "Prices"
        ItemComboBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox2.Name = "cbxPrices"
        ItemComboBox2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detVSettings.Items.Add(ItemComboBox1)
        Me.detVSettings.Items.Add(ItemTextBox1)
        Me.detVSettings.Items.Add(ItemTextBox2)
        Me.detVSettings.Items.Add(ItemTextBox3)
        Me.detVSettings.Items.Add(ItemCheckBox1)
        Me.detVSettings.Items.Add(ItemComboBox2)
        Me.detVSettings.LabelWidth = 86
        Me.detVSettings.Location = New System.Drawing.Point(-6, 32)
        Me.detVSettings.Size = New System.Drawing.Size(246, 232)
        '
        'frm_Settings
        '
        Me.ClientSize = New System.Drawing.Size(282, 305)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"

    End Sub

End Class
