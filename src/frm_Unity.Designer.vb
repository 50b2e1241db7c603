Imports Microsoft.WindowsCE.Forms
Imports System.Windows.Forms
Imports System.Data.SqlServerCe

Partial Class frm_Unity
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar

    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents lblShortCut As System.Windows.Forms.Label
    Friend WithEvents lblDefault As System.Windows.Forms.Label
    Friend WithEvents lblStdDescr As System.Windows.Forms.Label
    Friend WithEvents txtUnityShort As Mooseworks.MwTextBox
    Friend WithEvents chbxDefault As System.Windows.Forms.CheckBox
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label
    Friend WithEvents txtUnityName As Mooseworks.MwTextBox
    Friend WithEvents lblUnityName As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim tmplHelp As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim cellHelpImage As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim cellHelpText As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.txtUnityName = New Mooseworks.MwTextBox
        Me.lblUnityName = New System.Windows.Forms.Label
        Me.lblStdDescr = New System.Windows.Forms.Label
        Me.lblDefault = New System.Windows.Forms.Label
        Me.chbxDefault = New System.Windows.Forms.CheckBox
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblShortCut = New System.Windows.Forms.Label
        Me.txtUnityShort = New Mooseworks.MwTextBox
        Me.tbarMain = New System.Windows.Forms.ToolBar
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.txtUnityName)
        Me.pnlControl.Controls.Add(Me.lblUnityName)
        Me.pnlControl.Controls.Add(Me.lblStdDescr)
        Me.pnlControl.Controls.Add(Me.lblDefault)
        Me.pnlControl.Controls.Add(Me.chbxDefault)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Controls.Add(Me.lblShortCut)
        Me.pnlControl.Controls.Add(Me.txtUnityShort)
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        '
        'txtUnityName
        '
        Me.txtUnityName.AcceptsReturn = False
        Me.txtUnityName.AcceptsTab = False
        Me.txtUnityName.AutoSize = False
        Me.txtUnityName.BorderColor = System.Drawing.Color.Black
        Me.txtUnityName.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtUnityName.BorderSize = CType(1, Short)
        Me.txtUnityName.BorderStyle = Mooseworks.MwBorderStyle.bsAll
        Me.txtUnityName.Location = New System.Drawing.Point(95, 30)
        Me.txtUnityName.MaxLength = 32767
        Me.txtUnityName.MaxLimit = 0
        Me.txtUnityName.MinLimit = 0
        Me.txtUnityName.Multiline = False
        Me.txtUnityName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUnityName.ReadOnlyText = False
        Me.txtUnityName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUnityName.Size = New System.Drawing.Size(142, 18)
        Me.txtUnityName.Tag = ""
        Me.txtUnityName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtUnityName.WordWrap = True
        '
        'lblUnityName
        '
        Me.lblUnityName.Location = New System.Drawing.Point(8, 30)
        Me.lblUnityName.Size = New System.Drawing.Size(88, 16)
        Me.lblUnityName.Text = "Beschreibung:"
        '
        'lblStdDescr
        '
        Me.lblStdDescr.Location = New System.Drawing.Point(8, 112)
        Me.lblStdDescr.Size = New System.Drawing.Size(224, 80)
        Me.lblStdDescr.Text = "Label1"
        '
        'lblDefault
        '
        Me.lblDefault.Location = New System.Drawing.Point(98, 80)
        Me.lblDefault.Size = New System.Drawing.Size(144, 32)
        Me.lblDefault.Text = "Standard Verpackungseinheit?"
        '
        'chbxDefault
        '
        Me.chbxDefault.Location = New System.Drawing.Point(80, 78)
        Me.chbxDefault.Size = New System.Drawing.Size(16, 20)
        Me.chbxDefault.Text = "CheckBox1"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(4, 4)
        Me.lblHeader.Size = New System.Drawing.Size(224, 16)
        Me.lblHeader.Text = "Artikel bearbeiten / Neuanlage ..."
        '
        'lblShortCut
        '
        Me.lblShortCut.Location = New System.Drawing.Point(8, 56)
        Me.lblShortCut.Size = New System.Drawing.Size(88, 16)
        Me.lblShortCut.Text = "Name:"
        '
        'txtUnityShort
        '
        Me.txtUnityShort.AcceptsReturn = False
        Me.txtUnityShort.AcceptsTab = False
        Me.txtUnityShort.AutoSize = False
        Me.txtUnityShort.BorderColor = System.Drawing.Color.Black
        Me.txtUnityShort.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtUnityShort.BorderSize = CType(1, Short)
        Me.txtUnityShort.BorderStyle = Mooseworks.MwBorderStyle.bsAll
        Me.txtUnityShort.Location = New System.Drawing.Point(96, 56)
        Me.txtUnityShort.MaxLength = 32767
        Me.txtUnityShort.MaxLimit = 0
        Me.txtUnityShort.MinLimit = 0
        Me.txtUnityShort.Multiline = False
        Me.txtUnityShort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUnityShort.ReadOnlyText = False
        Me.txtUnityShort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUnityShort.Size = New System.Drawing.Size(142, 18)
        Me.txtUnityShort.Tag = ""
        Me.txtUnityShort.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtUnityShort.WordWrap = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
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
        cellHelpImage.Alignment = Resco.Controls.Alignment.MiddleRight
        cellHelpImage.AutoHeight = False
        cellHelpImage.AutoTransparent = True
        cellHelpImage.Bounds = New System.Drawing.Rectangle(0, 0, 20, 16)
        cellHelpImage.ImageList = Nothing
        cellHelpText.AutoHeight = True
        cellHelpText.Bounds = New System.Drawing.Rectangle(20, 0, -1, 16)
        cellHelpText.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        tmplHelp.CellTemplates.Add(cellHelpImage)
        tmplHelp.CellTemplates.Add(cellHelpText)
        tmplHelp.Name = "tmplHelp"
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
        'frm_Unity
        '
        Me.ClientSize = New System.Drawing.Size(498, 313)
        Me.Controls.Add(Me.pnlHelp)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.tbarMain)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Text = "Shop2Go"

    End Sub
End Class
