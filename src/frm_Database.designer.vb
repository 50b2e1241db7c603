Partial Class frm_Database
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents sipMain As Microsoft.WindowsCE.Forms.InputPanel
    Public WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents detView As Resco.Controls.DetailView
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim DetailViewGroupItem1 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim DetailViewGroupItem2 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim DetailViewGroupItem10 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim DetailViewGroupItem3 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
        Dim DetailViewGroupItem11 As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox
        Dim DetailViewGroupItem4 As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox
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
        '
        'pnlControl
        '
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        '
        'detView
        '
        Me.detView.ForeColor = System.Drawing.SystemColors.ControlText
        DetailViewGroupItem1.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        DetailViewGroupItem1.Height = 18
        DetailViewGroupItem1.Label = "Aktion:"
        DetailViewGroupItem1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        DetailViewGroupItem1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewGroupItem1.Name = "cbxAction"
        DetailViewGroupItem1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewGroupItem2.Height = 6
        DetailViewGroupItem2.ItemBorder = CType((Resco.Controls.ItemBorder.None), Resco.Controls.ItemBorder)
        DetailViewGroupItem10.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        DetailViewGroupItem10.Height = 18
        DetailViewGroupItem10.Label = "Speicherort:"
        DetailViewGroupItem10.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        DetailViewGroupItem10.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewGroupItem10.Name = "cbxLocation"
        DetailViewGroupItem10.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewGroupItem3.Height = 6
        DetailViewGroupItem3.ItemBorder = CType((Resco.Controls.ItemBorder.None), Resco.Controls.ItemBorder)
        DetailViewGroupItem11.DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
        DetailViewGroupItem11.Height = 18
        DetailViewGroupItem11.Label = "Datei auswählen:"
        DetailViewGroupItem11.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        DetailViewGroupItem11.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewGroupItem11.Name = "cbxFiles"
        DetailViewGroupItem11.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewGroupItem4.Height = 18
        DetailViewGroupItem4.Label = "Dateiname:"
        DetailViewGroupItem4.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        DetailViewGroupItem4.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewGroupItem4.Name = "txtFileName"
        DetailViewGroupItem4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detView.Items.Add(DetailViewGroupItem1)
        Me.detView.Items.Add(DetailViewGroupItem2)
        Me.detView.Items.Add(DetailViewGroupItem10)
        Me.detView.Items.Add(DetailViewGroupItem3)
        Me.detView.Items.Add(DetailViewGroupItem11)
        Me.detView.Items.Add(DetailViewGroupItem4)
        Me.detView.LabelWidth = 105
        Me.detView.Location = New System.Drawing.Point(0, 32)
        Me.detView.Size = New System.Drawing.Size(240, 96)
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
        Me.lblHeader.Text = "Artikel bearbeiten / Neuanlage ..."
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frm_Database
        '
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
