Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public clssysfunc As New dialog_it_dll.clsSystemFunctions(Me, True)
    Private clsDBase As New cls_DBaseFunc
    Private dsetShop As New DataSet
    Private swLoaded As Boolean = False
    Private swSelectionMode As Boolean = False
    Private swLeftKey As Boolean = False
    Private swEditMode As Boolean = False
    Private iScrollIndex As Integer = 3
    Private currMarketID As String
    Private currArtID As String
    Private point As System.Drawing.Point
    Private ActPanel As System.Windows.Forms.Panel
    Private dsetTest As New DataSet
    Private ActControlCapt As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents pnlEditMarket As System.Windows.Forms.Panel
    Friend WithEvents pnlNewList As System.Windows.Forms.Panel
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents txtNewMarket As System.Windows.Forms.TextBox
    Friend WithEvents cbxMarketList As System.Windows.Forms.ComboBox
    Friend WithEvents txtQuant As System.Windows.Forms.TextBox
    Friend WithEvents txtArtikelIns As System.Windows.Forms.TextBox
    Friend WithEvents txtEditMarket As System.Windows.Forms.TextBox
    Friend WithEvents cbxMarketEdit As System.Windows.Forms.ComboBox
    Friend WithEvents cmdShoppingCart As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdEditCart As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdEditMarkets As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSaveArticle As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSaveNewMarket As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSaveEditMarket As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlArtSelection As System.Windows.Forms.Panel
    Friend WithEvents lstArtSelection As System.Windows.Forms.ListBox
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents limgSymbols As System.Windows.Forms.ImageList
    Friend WithEvents ladvCart As Resco.Controls.AdvancedList
    Friend WithEvents limgCart As System.Windows.Forms.ImageList
    Friend WithEvents cbxMarketCart As System.Windows.Forms.ComboBox
    Friend WithEvents cmdLAdvUp As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdLAdvDown As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlCartMess As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdCartMessOK As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents rdioDelAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdioDelBilledItems As System.Windows.Forms.RadioButton
    Friend WithEvents rdioChangeMarket As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDelMarket As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents lstMarketList As System.Windows.Forms.ListBox
    Friend WithEvents lstArticlesList As System.Windows.Forms.ListBox
    Friend WithEvents cmdEditCancel As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ctxArtList As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDelArticle As System.Windows.Forms.MenuItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents ButtonEx1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ButtonEx2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ButtonEx3 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents mnuShoppingCart As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditMarket As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditCart As System.Windows.Forms.MenuItem
    Friend WithEvents ctxLAdvCart As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuMoveTo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelBilled As System.Windows.Forms.MenuItem
    Friend WithEvents cmdChangeList As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents limgCartSmall As System.Windows.Forms.ImageList
    Friend WithEvents limgDisplayIcons As System.Windows.Forms.ImageList
    Friend WithEvents rdioNonFood As System.Windows.Forms.RadioButton
    Friend WithEvents rdioFood As System.Windows.Forms.RadioButton
    Friend WithEvents mnuExtras As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShortOvView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInfo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDirectHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFirstSteps As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkWebUrl As OpenNETCF.Windows.Forms.LinkLabel
    Friend WithEvents lnkMail As OpenNETCF.Windows.Forms.LinkLabel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblVersNr As System.Windows.Forms.Label
    Friend WithEvents lblBuildNr As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents rdioNone As System.Windows.Forms.RadioButton
    Friend WithEvents lblWebUrl As System.Windows.Forms.Label
    Friend WithEvents timerFocus As System.Windows.Forms.Timer
End Class
