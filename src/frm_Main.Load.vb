Imports Microsoft.WindowsCE.Forms
Imports System.Data.SqlServerCe
Imports OpenNETCF.Drawing
Imports OpenNETCF.Windows.Forms
Imports Resco.Controls.AdvancedList
Imports pocketWorks.dev
Imports AdvancedList

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "  Menus and Toolbars  "

#Region "    Top-Level Menus    "


#End Region

#End Region


#Region "  Panels, Buttons, Labels, etc   "

    '---------------------------------------------'
    '                MAIN MODULES                 '
    '---------------------------------------------'


#Region "   - Top Menus"

#End Region

#Region "    - Import Data Module"



#End Region

#Region "    - Your Shop Module"


#Region "      - Choices List      "


#End Region

#Region "      - Picture Module"

#End Region

#Region "      - Browse Choices   "

#End Region

#Region "      - Market Name Select"

#End Region

#Region "      - Settings    "

#End Region

#Region "      - Help Screen     "

#End Region

#Region "      - Expand It      "

#End Region

#End Region

#Region "    - Your Lists Module"

#End Region

#Region "      - List Notes      "

#End Region

#Region "      - Buy These List"

#End Region

#Region "  Reconcile Prices"

#End Region

#Region "    - Your Favorites Module"

#End Region

#End Region

#End Region



#Region "  Start  "
    ''' <summary>
    ''' Puts the designed controls in place of the splash, opens the database (created and seeded
    ''' on the first start), checks the trial of an unregistered copy, reads the settings and
    ''' opens the cart with the last list.
    ''' </summary>
    Private Sub frm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The splash picture and label come off the form before InitializeComponent runs here,
        ' inside Load, so only the designed controls remain on it.
        Me.Controls.Remove(pbxLogo)
        Me.Controls.Remove(Label1)
        InitializeComponent()
        ' With DropDownList the shop combo cannot be typed into, so its Text is always one of its
        ' items; LoadMarketContent and LoadCatContent filter on that Text, and index 0 stands for
        ' all shops.
        cbxMarketSelect.DropDownStyle = ComboBoxStyle.DropDownList

        ' Both objects are created before the trial check, which calls DBaseHandling, and before
        ' any getMessage call below.
        modMain.int_pW_LanguageText = New int_pW_LanguageText("Shop2Go")
        DBaseHandling = New int_pW_DatabaseHandling()
        swDBEventEnabled = True

        ' AndAlso means a registered copy never calls checkTrial.
        If Not License.REGISTERED AndAlso Not DBaseHandling.checkTrial() Then
            Dim frmLicense As New frm_Info
            frmLicense.ShowDialog()
            ' License.REGISTERED is read again after the dialog, so registering inside frm_Info
            ' lets the start go on.
            If Not License.REGISTERED Then
                ' Closing reads the toolbar's help button.
                MakeToolbar(tbarMain, tbarType.choice)
                ' Closed once Load is over: a form closed inside its Load breaks the window's start.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                ' Leaving here skips the settings read and the list load, since the form is about
                ' to close.
                Exit Sub
            End If
        End If

        ' Stays empty when no config row is found, and is then passed to LoadList as it is.
        Dim strLastListID As String = ""
        ' All settings live in the single tblConfigs row with fldID 0.
        Dim cmdConfig As New SqlCeCommand("SELECT * FROM tblConfigs WHERE fldID = 0", intConDatabase)
        Dim drConfig As SqlCeDataReader = cmdConfig.ExecuteReader()
        If drConfig.Read() Then
            WithMoney = drConfig("fldWithMoney")
            ' A NULL field gives "" from ToString, so a NULL fldAdd1 turns sound off and a NULL
            ' fldAdd3 turns category headers on; fldAdd1 must be exactly "1", while fldAdd3 is on
            ' for anything but "0".
            PlaySound = (drConfig("fldAdd1").ToString = "1")
            InclCatHeader = (drConfig("fldAdd3").ToString <> "0")
            swDesktop = drConfig("fldDesktop")
            swMasterListID = drConfig("fldMasterListGuid").ToString
            strLastListID = drConfig("fldLastListGuid").ToString
        End If
        ' The reader and command are released before LoadList runs further queries on the same
        ' connection.
        drConfig.Close()
        cmdConfig.Dispose()

        ' SetColors only copies the wk*Color fields, so LoadColors must fill them first.
        LoadColors()
        SetColors()

        With modMain.int_pW_LanguageText
            sysMenuNew.Text = .getMessage("mnu_New")
            sysMenuData.Text = .getMessage("mnu_Data")
            sysMenuStats.Text = .getMessage("mnu_Stats")
            sysMenuExtras.Text = .getMessage("mnu_Extras")
            mnuMoveTo.Text = .getMessage("mnu_MoveTo")
            mnuToItemsToBuy.Text = .getMessage("mnu_ToItemsToBuy")
            cmdListSelect.Text = .getMessage("cmd_NoListLoaded")
            cmdChoiceBack.Text = .getMessage("tbar_Back")
            cmdChoiceNew.Text = .getMessage("tbar_New")
            lblTMenList.Text = .getMessage("lbl_TMenList")
            lblTMenFav.Text = .getMessage("lbl_TMenFav")
            lblHeader_Help.Text = .getMessage("lbl_HeaderHelp")
            lblHeaderImport.Text = .getMessage("lbl_HeaderImport")
            lblCatImport.Text = .getMessage("lbl_CatImport")
            lblUnitImport.Text = .getMessage("lbl_UnitImport")
            lblLiteImport.Text = .getMessage("lbl_LiteImport")
            cmdCatImport.Text = .getMessage("cmd_Import")
            cmdUnitImport.Text = .getMessage("cmd_Import")
            cmdLiteImport.Text = .getMessage("cmd_Import")
        End With
        cmdDetailView.Image = lstimg24.Images(18)
        cmdNavigatorSet.Image = lstimg24.Images(7)
        cmdScrollBack.Image = lstimg16.Images(27)
        cmdScrollNext.Image = lstimg16.Images(28)
        ' Without category headers LoadMarketContent forces swExpandAll to True, so the expand
        ' button has nothing to toggle.
        cmdExpand.Enabled = InclCatHeader

        ' The cart is made the current section before ShowPanels and LoadList run.
        wkCurrSection = Sections.Cart
        ShowPanels()
        LoadList(strLastListID)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Content panels get the back color, header panels and button strips the menu color, then
    ''' buttons and lists; wkTabSelColor marks the selected-row templates.
    ''' </summary>
    Private Sub SetColors()
        For Each pnl As Panel In New Panel() {pnlShopCart, pnlChoice, pnlTList, pnlImport, pnlHelp}
            pnl.BackColor = wkBackColor
        Next
        For Each pnl As Panel In New Panel() {pnlMenu, pnlChoiceMenu, pnlTMenList, pnlTMenFav, pnlHeaderImport, pnlHeaderHelp, pnlButtonControl, pnlButtonScroll}
            pnl.BackColor = wkMenuBackColor
        Next
        For Each cmd As ButtonEx In New ButtonEx() {cmdListSelect, cmdLists, cmdCash, cmdArticles, cmdMarkets, cmdCategory, cmdUnity, cmdLAdvUp, cmdLAdvDown, _
                cmdExpand, cmdDetailView, cmdNavigatorSet, cmdQuickAdd, cmdShopMode, cmdChoiceBack, cmdChoiceNew, cmdTNewList, cmdTNewFav, cmdCatImport, cmdUnitImport, cmdLiteImport}
            cmd.BackColor = wkButtonColor
        Next
        For Each ladv As Resco.Controls.AdvancedList In New Resco.Controls.AdvancedList() {ladvCart, ladvChoice, ladvLists, ladvFavs, ladvHelp, advL_MenuSys}
            ladv.BackColor = wkTabBackColor
        Next
        ' In ladvCart, LoadMarketContent builds rows as Row(1, 2, …) for compact items, Row(3, 4,
        ' …) for detail items and Row(0, 5, …) for headers, so templates 2, 4 and 5 are the
        ' selected forms and all three get the selection color.
        ladvCart.Templates(2).BackColor = wkTabSelColor
        ladvCart.Templates(4).BackColor = wkTabSelColor
        ladvCart.Templates(5).BackColor = wkTabSelColor
        ladvLists.Templates(1).BackColor = wkTabSelColor
        ladvFavs.Templates(1).BackColor = wkTabSelColor
        lblHeader.BackColor = wkTabHeadColor
        lblChoiceHeader.BackColor = wkTabHeadColor
    End Sub
#End Region

#Region "  Menus and scroll buttons  "
    ''' <summary>
    ''' Opens the pop-up list advL_MenuSys with the rows of one menu (image index in lstimg24 and
    ''' text id), in the order advL_MenuSys_CellClick reads them; a second click closes it.
    ''' </summary>
    Private Sub ShowSysMenu(ByVal Menu As MenuType, ByVal Item As MenuItem, ByVal Images() As Integer, ByVal TextIDs() As String)
        ' Only a click on the menu that is already showing counts as closing; with mnuNew open, a
        ' click on Stats gives False here and rebuilds the list with the Stats rows.
        Dim wasOpen As Boolean = advL_MenuSys.Visible AndAlso wkMenuIndex = Menu
        advL_MenuSys.Visible = False
        wkMenuIndex = MenuType.None
        If wasOpen Then Exit Sub

        ' Rows are rebuilt and their texts fetched again by getMessage on every opening.
        advL_MenuSys.DataRows.Clear()
        For i As Integer = 0 To TextIDs.Length - 1
            ' Template 0 serves as both normal and selected template; the row holds two fields, an
            ' image index and a text.
            Dim Row As New Resco.Controls.Row(0, 0, 2)
            ' Images is indexed by the TextIDs position, so each caller passes two arrays of equal
            ' length.
            Row(0) = Images(i)
            Row(1) = modMain.int_pW_LanguageText.getMessage(TextIDs(i))
            advL_MenuSys.DataRows.Add(Row)
        Next
        ' The list is exactly as tall as its rows: five rows of 30 pixels give 150.
        advL_MenuSys.Height = TextIDs.Length * advL_MenuSys.Templates(0).Height
        ' X is the top menu's index times 60, clamped so the list stays inside the client width;
        ' for index 3, width 240 and a 100 pixel list, Min(180, 140) puts it at 140. Its bottom
        ' sits on the cart panel's bottom edge.
        advL_MenuSys.Location = New Point(Math.Min(Item.Index * 60, Me.ClientSize.Width - advL_MenuSys.Width), _
                                          pnlShopCart.Bottom - advL_MenuSys.Height)
        ' Recorded only after the rows are built, so the next click on the same menu closes it.
        wkMenuIndex = Menu
        advL_MenuSys.Visible = True
        advL_MenuSys.BringToFront()
        advL_MenuSys.Focus()
    End Sub

    Private Sub sysMenuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sysMenuNew.Click
        ' Each caller passes an image array and a text id array of the same length, paired by
        ' position.
        ShowSysMenu(MenuType.mnuNew, sysMenuNew, New Integer() {4, 2, 1, 3, 23}, _
                    New String() {"mnuNew_Unity", "mnuNew_Category", "mnuNew_Article", "mnuNew_Market", "mnuNew_List"})
    End Sub

    Private Sub sysMenuStats_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sysMenuStats.Click
        ShowSysMenu(MenuType.mnuStats, sysMenuStats, New Integer() {27, 28, 29, 30}, _
                    New String() {"mnuStats_Admin", "mnuStats_Yearly", "mnuStats_Monthly", "mnuStats_Category"})
    End Sub

    Private Sub sysMenuData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sysMenuData.Click
        ShowSysMenu(MenuType.mnuData, sysMenuData, New Integer() {31, 32, 33, 34, 16}, _
                    New String() {"mnuData_Import", "mnuData_ListImEx", "mnuData_Database", "mnuData_Report", "mnuData_Exit"})
    End Sub

    Private Sub sysMenuExtras_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sysMenuExtras.Click
        ShowSysMenu(MenuType.mnuExtra, sysMenuExtras, New Integer() {10, 11, 12, 13}, _
                    New String() {"mnuExtra_Help", "mnuExtra_Colors", "mnuExtra_Settings", "mnuExtra_Info"})
    End Sub

    ''' <summary>
    ''' Moves the strip of tool buttons by one 30 pixel button, and stops at either end.
    ''' </summary>
    Private Sub cmdScroll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdScrollBack.Click, cmdScrollNext.Click
        ' Each limit is checked before moving: from Left = -30 one Back click gives 0 and further
        ' clicks do nothing; with a 270 pixel strip in a 240 pixel panel one Next click brings
        ' Right to 240 and stops.
        If sender Is cmdScrollBack AndAlso pnlButtonScroll.Left < 0 Then
            pnlButtonScroll.Left += 30
        ElseIf sender Is cmdScrollNext AndAlso pnlButtonScroll.Right > pnlButtonControl.Width Then
            pnlButtonScroll.Left -= 30
        End If
    End Sub
#End Region

End Class
