Partial Public Class frm_ListImp
    Inherits System.Windows.Forms.Form

    'Die Dispose-Methode gibt die Ressourcen frei, die von ihrer Basisklasse belegt werden.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Hinweis: Die folgende Prozedur ist für den Windows Form Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents sipMain As Microsoft.WindowsCE.Forms.InputPanel
    Public WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents detView As Resco.Controls.DetailView
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ItemComboBox1 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemLabel2 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemComboBox2 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemLabel3 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemComboBox3 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemLabel4 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim ItemComboBox4 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim ItemLabel5 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Me.sipMain = New Microsoft.WindowsCE.Forms.InputPanel
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.detView = New Resco.Controls.DetailView
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.pnlControl.Controls.Add(Me.detView)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        Me.detView.ForeColor = System.Drawing.SystemColors.ControlText
        ItemComboBox1.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox1.Height = 18
        ItemComboBox1.Label = "Aktion:"
        ItemComboBox1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox1.Name = "cbxAction"
        ItemComboBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemLabel2.Enabled = False
        ItemLabel2.Height = 6
        ItemLabel2.ItemBorder = Resco.Controls.ItemBorder.Bottom
        ItemComboBox2.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox2.Label = "Liste:"
        ItemComboBox2.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox2.Name = "cbxList"
        ItemComboBox2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemLabel3.Enabled = False
        ItemLabel3.Height = 6
        ItemLabel3.ItemBorder = Resco.Controls.ItemBorder.Bottom
        ItemComboBox3.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox3.Height = 18
        ItemComboBox3.Label = "Speicherort:"
        ItemComboBox3.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox3.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox3.Name = "cbxLocation"
        ItemComboBox3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemLabel4.Enabled = False
        ItemLabel4.Height = 6
        ItemLabel4.ItemBorder = Resco.Controls.ItemBorder.Bottom
        ItemComboBox4.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        ItemComboBox4.Height = 18
        ItemComboBox4.Label = "Datei auswählen:"
        ItemComboBox4.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox4.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox4.Name = "cbxFiles"
        ItemComboBox4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemLabel5.Height = 18
        ItemLabel5.Label = "Dateiname:"
        ItemLabel5.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemLabel5.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemLabel5.Name = "txtFileName"
        ItemLabel5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detView.Items.Add(ItemComboBox1)
        Me.detView.Items.Add(ItemLabel2)
        Me.detView.Items.Add(ItemComboBox2)
        Me.detView.Items.Add(ItemLabel3)
        Me.detView.Items.Add(ItemComboBox3)
        Me.detView.Items.Add(ItemLabel4)
        Me.detView.Items.Add(ItemComboBox4)
        Me.detView.Items.Add(ItemLabel5)
        Me.detView.LabelWidth = 105
        Me.detView.Location = New System.Drawing.Point(0, 32)
        Me.detView.Size = New System.Drawing.Size(240, 112)
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(0, 4)
        Me.lblHeader.Size = New System.Drawing.Size(240, 16)
        Me.lblHeader.Text = "Artikel bearbeiten / Neuanlage ..."
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ClientSize = New System.Drawing.Size(274, 273)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.Menu = Me.mnuMain
        Me.MinimizeBox = False
        Me.Text = "Shop2Go"

    End Sub

End Class
