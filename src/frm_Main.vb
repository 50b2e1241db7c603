' Builds the main form's splash screen and declares the form's controls and state. The constructor
' puts a centred logo over the whole form, with a bold "loading" caption near the bottom edge, and
' shows the wait cursor. The public fields hold the current and master list IDs, a shared DataSet
' and the display switches, so other code can read them through the form instance. Dispose only
' hands off to the base form.
Imports System
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Windows
Imports OpenNETCF.Windows.Forms
Imports Resco.Controls

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdTNewList As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents mnuMoveTo As System.Windows.Forms.MenuItem
    Friend WithEvents pnlImport As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderImport As System.Windows.Forms.Panel
    Friend WithEvents lblHeaderImport As System.Windows.Forms.Label
    Friend WithEvents ctxLAdvCart As System.Windows.Forms.ContextMenu
    Friend WithEvents cmdTNewFav As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lstimgCart16 As System.Windows.Forms.ImageList
    Friend WithEvents lstimgCart32 As System.Windows.Forms.ImageList
    Friend WithEvents cmdLiteImport As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents sysMenuData As System.Windows.Forms.MenuItem
    Friend WithEvents lstimg16 As System.Windows.Forms.ImageList
    Friend WithEvents ladvLists As Resco.Controls.AdvancedList
    Friend WithEvents lblHeader As Mooseworks.MwLabel
    Friend WithEvents ladvFavs As Resco.Controls.AdvancedList
    Friend WithEvents cmdCatImport As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblTMenList As System.Windows.Forms.Label
    Friend WithEvents tbarMain As System.Windows.Forms.ToolBar
    Friend WithEvents lblTMenFav As System.Windows.Forms.Label
    Friend WithEvents pnlTMenList As System.Windows.Forms.Panel
    Friend WithEvents pnlTMenFav As System.Windows.Forms.Panel
    Friend WithEvents pnlTList As System.Windows.Forms.Panel
    Friend WithEvents pnlChoiceMenu As System.Windows.Forms.Panel
    Friend WithEvents cbxMarketSelect As System.Windows.Forms.ComboBox
    Friend WithEvents cmdUnity As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdCategory As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdExpand As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdUnitImport As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdNavigatorSet As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdDetailView As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblChoiceHeader As Mooseworks.MwLabel
    Friend WithEvents ladvChoice As Resco.Controls.AdvancedList
    Friend WithEvents cmdListSelect As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdChoiceNew As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdChoiceBack As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlChoice As System.Windows.Forms.Panel
    Friend WithEvents pnlShopCart As System.Windows.Forms.Panel
    Friend WithEvents ladvCart As Resco.Controls.AdvancedList
    Friend WithEvents pbxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmdLAdvUp As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdLAdvDown As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents cmdArticles As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblLiteImport As System.Windows.Forms.Label
    Friend WithEvents cmdMarkets As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdCash As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdLists As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdQuickAdd As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lstimg24 As System.Windows.Forms.ImageList
    Friend WithEvents sysMenuStats As System.Windows.Forms.MenuItem
    Friend WithEvents sysMenuNew As System.Windows.Forms.MenuItem
    Friend WithEvents pnlButtonScroll As System.Windows.Forms.Panel
    Friend WithEvents pnlButtonControl As System.Windows.Forms.Panel
    Friend WithEvents cmdScrollNext As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdScrollBack As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents advL_MenuSys As Resco.Controls.AdvancedList
    Friend WithEvents sysMenuExtras As System.Windows.Forms.MenuItem
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents menuMain As System.Windows.Forms.MainMenu
    Friend WithEvents lblCatImport As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblUnitImport As System.Windows.Forms.Label
    Friend WithEvents mnuToItemsToBuy As System.Windows.Forms.MenuItem
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label
    Friend WithEvents cmdShopMode As OpenNETCF.Windows.Forms.ButtonEx

    ''' <summary>
    ''' Both fields are declared on one line; MenuType is a type nested in frm_Main, and Sections is
    ''' used as it stands.
    ''' </summary>
    Private wkMenuIndex As frm_Main.MenuType, wkCurrSection As Sections
    ''' <summary>
    ''' Starts at 3 rather than 0.
    ''' </summary>
    Private iScrollIndex As Integer = 3
    Private swDetailView As Boolean = False
    Private swExpandAll As Boolean = False
    Private swListLoaded As Boolean = False
    ''' <summary>
    ''' Starts at -1, which no list can use as an index, so no choice row counts as current at
    ''' start.
    ''' </summary>
    Private swCurrChoiceIndex As Integer = -1
    Dim frmShopCart As Shop2Go.frm_ShopCart
    ''' <summary>
    ''' Starts as an empty string, while swMasterListID below has no initializer and starts as
    ''' Nothing, so a test against "" treats the two differently.
    ''' </summary>
    Public swCurrListID As String = ""
    Public swMasterListID As String
    ''' <summary>
    ''' Created with the form and public, so every caller that reaches this form shares one DataSet
    ''' instance.
    ''' </summary>
    Public dsetData As New DataSet
    Public swFullScreen As Boolean = False
    Public swTableAltered As Boolean = False
    Public swResizeEnabled As Boolean = True
    Private PerClick As Boolean = False
    Private point As Point

    Public Sub New()
        ' Switches to the busy cursor before the splash controls are built, so it shows while the
        ' form loads.
        Cursor.Current = Cursors.WaitCursor
        Me.pbxLogo = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label

        ' Reads resources from frm_Info's resource set, not frm_Main's, so the logo must be stored
        ' under frm_Info. GetObject throws MissingManifestResourceException if that type has no
        ' resources at all. If only the key is missing it returns Nothing, and the picture box
        ' then has no image.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Info))

        Me.pbxLogo.Image = CType(resources.GetObject("pbxLogo.Image"), System.Drawing.Image)
        Me.pbxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxLogo.Location = New System.Drawing.Point(0, 0)
        ' The size is taken from the form at the moment the constructor runs, so the logo covers
        ' the whole client area and CenterImage keeps the picture in the middle.
        Me.pbxLogo.Size = New System.Drawing.Size(Me.Width, Me.Height)
        Me.pbxLogo.SizeMode = PictureBoxSizeMode.CenterImage

        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9, System.Drawing.FontStyle.Bold)
        ' The label is 216 wide, so it is centred as (Width - 216) / 2 and placed 80 above the
        ' bottom edge. For a 240x320 form that gives X = 12, Y = 240. VB's / yields a Double, and
        ' CInt rounds halves to even, so a width of 241 gives 12.5, which becomes 12.
        Me.Label1.Location = New System.Drawing.Point(CInt((Me.Width - 216) / 2), Me.Height - 80)
        Me.Label1.Size = New System.Drawing.Size(216, 20)
        Me.Label1.Text = "Shop2Go is loading ..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter

        ' The label is added before the logo. The first control added sits on top in the z-order,
        ' so the caption stays visible over the full-form picture.
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.pbxLogo)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the disposing flag is passed on; this override releases nothing of its own.
        MyBase.Dispose(disposing)
    End Sub

End Class
