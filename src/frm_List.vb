''' <summary>
''' Runs a dialog that creates or edits one row of tblLists, either a dated shopping list or a
''' bookmark list (swEditFav), and edits that list's rows in tblListContent. The dialog has two
''' sections, held in Section: the List panel shows name, date, sum, article count and a grid of the
''' default bookmark list's items, and the Content panel holds article entry with a search popup,
''' the market, unit and category combos, and the grid of the current list. SetCaptions, SetColors,
''' ShowToolbar, the toolbar handler, Closing and GetHelp all branch on Section. The only way into
''' the Content section is cmdEditArticles_Click, which runs SaveList first; for a new list that
''' inserts the row and stores its guid in strUID, and every later content query keys on that guid.
''' Articles added during the dialog, and items moved in from the bookmark list, are recorded so
''' that a Cancel handled in Closing can undo them through DeleteList or DelAddedItems.
''' </summary>
Public Class frm_List

    ''' <summary>
    ''' EditMode chooses between loading an existing list and preparing a new one, and Favorit
    ''' chooses the bookmark variant. UID is the list guid, which matters in edit mode. QuickAdd
    ''' makes Load jump straight into the Content section and makes the first Content toolbar button
    ''' close with OK. The constructor only stores these values; frm_List_Load reads them.
    ''' </summary>
    Public Sub New(ByVal EditMode As Boolean, ByVal Favorit As Boolean, Optional ByVal UID As String = "", Optional ByVal QuickAdd As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        swEditMode = EditMode
        swEditFav = Favorit
        strUID = UID
        bQuickAdd = QuickAdd

    End Sub

    ''' <summary>
    ''' True when the dialog edits an existing list. Load then fills the fields from the stored row.
    ''' SaveList only runs UPDATEs. Closing on Cancel calls DelAddedItems instead of deleting the
    ''' list.
    ''' </summary>
    Private swEditMode As Boolean = False
    ''' <summary>
    ''' Bookmark variant. The date item is hidden and the description item shown, the items-to-buy
    ''' grid stays hidden, and SaveList writes fldFavDescr and fldFavList instead of fldShopDate.
    ''' </summary>
    Private swEditFav As Boolean = False
    ''' <summary>
    ''' Guid of the list being edited. For a new list it stays empty until SaveList's first INSERT
    ''' fills it, and DeleteList clears it again. Content loads, article saves, deletes and moves
    ''' all build their WHERE clauses from it.
    ''' </summary>
    Private strUID As String
    Private bQuickAdd As Boolean
    ''' <summary>
    ''' Cache for tblArticles, tblCategory, tblMarkets and tblUnity. LoadArticles and LoadChoices
    ''' remove a table before filling it again, so each name appears at most once in the set.
    ''' </summary>
    Private dset As New DataSet
    ''' <summary>
    ''' Command field shared by Load, LoadList, SaveList, DeleteList and DeleteItem.
    ''' LoadListContent, DelAddedItems and ladvItemsToBuy_CellClick declare a local with the same
    ''' name, so those three do not touch this field.
    ''' </summary>
    Private rs As System.Data.SqlServerCe.SqlCeCommand
    ''' <summary>
    ''' Text box whose contents Timer1_Tick selects. lstArtSelection_SelectedIndexChanged sets it
    ''' just before it enables Timer1.
    ''' </summary>
    Private swActiveBox As Object
    Private EditArticles As Boolean = False
    ''' <summary>
    ''' Starts as List, the enum's zero value. Only cmdEditArticles_Click switches it to Content,
    ''' and only the toolbar's back button switches it back.
    ''' </summary>
    Private Section As Sections
    ''' <summary>
    ''' Formatted total shown in the header. LoadList and LoadListContent refresh it from
    ''' SUM(fldPrice * fldQuantity) over the list's content.
    ''' </summary>
    Private currListPrice As String = DBaseHandling.GetLocalMoney("0.00", True, True, True)
    Private currListCount As Integer = 0
    ''' <summary>
    ''' Article names inserted into tblListContent by SaveArticle during this dialog. DelAddedItems
    ''' deletes these rows when an edited or unsaved list is cancelled.
    ''' </summary>
    Private AddedArt As New ArrayList
    ' Market of each entry in AddedArt, at the same index.
    Private AddedArtMarket As New ArrayList
    ''' <summary>
    ''' Set by doResize. SetCaptions reads it so it does not put button images on the Clear and Save
    ''' buttons in landscape, where doResize removes them.
    ''' </summary>
    Private swScreenType As enScreenType
    ''' <summary>
    ''' Cleared while the delete confirmation box is open in ladvCurrentList_CellClick. This keeps
    ''' Resize events raised meanwhile from running doResize.
    ''' </summary>
    Private swResizeEnabled As Boolean = True
    Private swShow As Boolean
    ''' <summary>
    ''' Toggle state for Timer2, which alternates the tip button between red and white.
    ''' </summary>
    Private red As Boolean = False
    ''' <summary>
    ''' Gate for lstArtSelection_SelectedIndexChanged. It is set in txtArtName's LostFocus when
    ''' focus moves into the popup list, or when the list text already equals the typed name.
    ''' cmdClearFields resets it.
    ''' </summary>
    Private swSelectionMode As Boolean = False
    ''' <summary>
    ''' True while a row picked through the edit icon of ladvCurrentList is being changed.
    ''' SaveArticle then runs an UPDATE instead of an INSERT, and typing in txtArtName no longer
    ''' runs the article search.
    ''' </summary>
    Private swEditArtMode As Boolean
    ''' <summary>
    ''' True once tblArticles is in dset. GetArticlesInsert also clears it while it rebuilds the
    ''' popup, so a nested call does nothing.
    ''' </summary>
    Private swLoaded As Boolean = False
    ''' <summary>
    ''' Set around the assignment to txtArtName.Text in lstArtSelection_SelectedIndexChanged, so
    ''' that TextChanged does not search again and reopen the popup.
    ''' </summary>
    Private NoSearchAgain As Boolean = False
    ''' <summary>
    ''' Names of articles moved from the default bookmark list into this list by
    ''' ladvItemsToBuy_CellClick. DeleteList and DelAddedItems move rows with these names back to
    ''' that bookmark list.
    ''' </summary>
    Private ArtFromTobuyList As New ArrayList

    ''' <summary>
    ''' List is the header panel (pnlEditList) and Content is the article panel (pnlEditArticles).
    ''' </summary>
    Private Enum Sections
        List
        Content
    End Enum

    Private Enum enScreenType
        Landscape
        Square
        Portrait
    End Enum

    ''' <summary>
    ''' Chooses which lookup tables LoadChoices reloads. All reloads category, markets and unit;
    ''' each other value reloads only its own table and combo.
    ''' </summary>
    Public Enum ChoiceType
        Markets
        Unity
        Category
        All
    End Enum

    ''' <summary>
    ''' Lets the caller read the list guid after the dialog closes. After the first save of a new
    ''' list it holds the generated guid, and after DeleteList it is empty.
    ''' </summary>
    Public ReadOnly Property NewUID() As String
        Get
            Return Me.strUID
        End Get
    End Property

    ''' <summary>
    ''' Prepares the form. It shows or hides the price controls, sets colours and captions, and
    ''' either loads an existing list or proposes a unique name for a new one. With QuickAdd it then
    ''' enters the Content section at once.
    ''' </summary>
    Private Sub frm_List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim str As String
        Dim t As Integer
        Dim Quit As Boolean
        MakeToolbar(tbarMain, tbarType.dialog)
        ' Without WithMoney the sum item, currency label and price box are hidden, and txtArtName
        ' grows from 88 to 146 pixels to take their place.
        If WithMoney Then
            detVList.Items("txtSum").Visible = True
            lblCurrSymb.Visible = True
            txtPrice.Visible = True
            txtArtName.Width = 88
        Else
            detVList.Items("txtSum").Visible = False
            lblCurrSymb.Visible = False
            txtPrice.Visible = False
            txtArtName.Width = 146
        End If
        ' Section still has its default List value here, so both calls take their list-panel
        ' branches.
        SetColors()
        SetCaptions()
        ' fill the form with the infos of the selected shop list
        ' if EditMode = false fill the form with the last filled or init default
        ' values of a new list
        If swEditMode Then
            LoadList(Me.strUID)
            Section = Sections.List
            ShowToolbar()
        Else
            Section = Sections.List
            ' A new shopping list shows the items of the default bookmark list to pick from. A new
            ' bookmark list hides that grid.
            If Not swEditFav Then
                LoadBookmarks()
            Else
                ladvItemsToBuy.Visible = False
            End If
            ShowToolbar()
            If swEditFav Then
                detVList.Items("txtFavDescr").Visible = True
                detVList.Items("cbxDate").Visible = False
            Else
                detVList.Items("txtFavDescr").Visible = False
                detVList.Items("cbxDate").Visible = True
            End If
            ' Finds the first free default name. The plain text is tried first, then the text
            ' followed by a space and 1, 2 and so on. Example: if rows named N and N 1 already
            ' exist, t goes 0, 1, 2 and the name becomes N 2. The loop only ends when a query
            ' returns Nothing, and it disposes the command on every pass.
            str = int_pW_LanguageText.getMessage("lbl_NewList")
            t = 0
            Quit = False
            Do Until Quit
                If t = 0 Then
                    rs = New Data.SqlServerCe.SqlCeCommand("SELECT fldListName FROM tblLists WHERE fldListName = '" & str & "'", intConDatabase)
                Else
                    rs = New Data.SqlServerCe.SqlCeCommand("SELECT fldListName FROM tblLists WHERE fldListName = '" & str & " " & t & "'", intConDatabase)
                End If
                If rs.ExecuteScalar Is Nothing Then
                    If t = 0 Then
                        detVList.Items("txtName").Value = str
                    Else
                        detVList.Items("txtName").Value = str & " " & t
                    End If
                    Quit = True
                Else
                    t = t + 1
                End If
                rs.Dispose()
            Loop
            pnlEditList.Visible = True
        End If
        Cursor.Current = Cursors.Default
        If swEditMode = False Then
            detVList.Items("txtName").SetFocus()
        End If

        ' PerformClick goes through cmdEditArticles_Click, which runs SaveList before switching
        ' sections. A new quick-add list therefore gets its row and guid before any article is
        ' added.
        If bQuickAdd Then cmdEditArticles.PerformClick()
    End Sub

    ''' <summary>
    ''' Sets the texts and images of the panel named by Section. The Content branch also builds a
    ''' choice toolbar; cmdEditArticles_Click calls ShowToolbar afterwards, which replaces it with
    ''' the list-content toolbar, so that order must stay.
    ''' </summary>
    Private Sub SetCaptions()

        ' The help grid's image list is set on every call, whichever section is active.
        CType(ladvHelp.Templates(0).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16

        With int_pW_LanguageText
            lblHeader_Help.Text = .getMessage("lbl_HeaderHelp")
            With int_pW_LanguageText
                Select Case Section
                    Case Sections.Content
                        lblHeaderEditArticles.Text = .getMessage("lbl_HeaderListContentEdit")
                        lblArtName.Text = .getMessage("lbl_Article")
                        lblQuantity.Text = .getMessage("lbl_Quantity")
                        lblMarket.Text = .getMessage("lbl_Market")
                        lblCategory.Text = .getMessage("lbl_Category")
                        cmdSaveArticle.Text = .getMessage("cmd_AddArticle")
                        cmdClearFields.Text = .getMessage("cmd_ClearFields")
                        lblCurrSymb.Text = intCurrency
                        cmdTipp.Image = frmMain.lstimg16.Images(22)
                        cmdNewCategory.Image = frmMain.lstimg16.Images(2)
                        cmdNewMarket.Image = frmMain.lstimg16.Images(1)
                        cmdNewUnity.Image = frmMain.lstimg16.Images(4)
                        If swScreenType <> enScreenType.Landscape Then
                            cmdClearFields.Image = frmMain.lstimg16.Images(24)
                            cmdSaveArticle.Image = frmMain.lstimg16.Images(23)
                        End If
                        cmdClearFields.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                        cmdSaveArticle.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                        MakeToolbar(tbarMain, tbarType.choice)
                    Case Else
                        ' The header key comes from two flags, edit or new crossed with bookmark
                        ' or shop list, giving one of four messages.
                        If swEditMode Then
                            If swEditFav Then
                                lblHeader.Text = .getMessage("lbl_HeaderFavListEdit")
                            Else
                                lblHeader.Text = .getMessage("lbl_HeaderShopListEdit")
                            End If
                        Else
                            If swEditFav Then
                                lblHeader.Text = .getMessage("lbl_HeaderFavListNew")
                            Else
                                lblHeader.Text = .getMessage("lbl_HeaderShopListNew")
                            End If
                        End If
                        ' The date item uses the current culture's short date pattern. Its
                        ' NoneText is shown when the value is NoneDateTime, which is how LoadList
                        ' shows a list without a date.
                        CType(detVList.Items("cbxDate"), Resco.Controls.ItemDateTime).Format = System.Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
                        CType(detVList.Items("cbxDate"), Resco.Controls.ItemDateTime).NoneText = .getMessage("lbl_None")
                        detVList.Items("txtName").Label = .getMessage("lbl_UnityName")
                        detVList.Items("cbxDate").Label = .getMessage("lbl_Date")
                        detVList.Items("txtSum").Label = .getMessage("lbl_Sum")
                        detVList.Items("txtArtCount").Label = .getMessage("lbl_ArtCount")
                        detVList.Items("txtFavDescr").Label = .getMessage("lbl_Descr")
                        cmdEditArticles.Text = .getMessage("cmd_ListContent")
                        cmdEditArticles.Image = frmMain.lstimg24.Images(26)
                        cmdEditArticles.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                        ladvItemsToBuy.HeaderRow.StringData = New String() {.getMessage("lbl_ItemsToBuy")}
                        CType(ladvItemsToBuy.Templates(1).CellTemplates(3), Resco.Controls.ImageCell).ImageList = frmMain.lstimg24
                End Select
            End With
        End With
    End Sub

    ''' <summary>
    ''' Applies the shared colour settings to the panel named by Section. The help panel is coloured
    ''' on every call because it can open over either section.
    ''' </summary>
    Private Sub SetColors()
        Select Case Section
            Case Sections.Content
                pnlEditArticles.BackColor = wkBackColor
                pnlHeaderEditArticles.BackColor = wkMenuBackColor
                txtArtName.BackColor = wkBackColor
                txtPrice.BackColor = wkBackColor
                txtQuant.BackColor = wkBackColor
                cbxQuant.BackColor = wkBackColor
                cbxUnity.BackColor = wkBackColor
                cbxMarket.BackColor = wkBackColor
                cbxCategory.BackColor = wkBackColor
                cmdTipp.BackColor = wkButtonColor
                cmdNewUnity.BackColor = wkButtonColor
                cmdNewCategory.BackColor = wkButtonColor
                cmdNewMarket.BackColor = wkButtonColor
                cmdClearFields.BackColor = wkButtonColor
                cmdSaveArticle.BackColor = wkButtonColor
                ladvCurrentList.BackColor = wkTabBackColor
                ladvCurrentList.Templates(0).BackColor = wkTabHeadColor
                ladvCurrentList.Templates(1).BackColor = wkTabSelColor
                ' Cells 2 and 3 of the current-list rows hold image indices 13 and 14, which
                ' LoadListContent puts in them. These two cells look them up in lstimg16 and act
                ' as the edit and delete icons for ladvCurrentList_CellClick.
                CType(ladvCurrentList.Templates(1).CellTemplates(2), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16
                CType(ladvCurrentList.Templates(1).CellTemplates(3), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16
            Case Else
                pnlEditList.BackColor = wkBackColor
                pnlHeader.BackColor = wkMenuBackColor
                detVList.BackColor = wkBackColor
                cmdEditArticles.BackColor = wkButtonColor
                ladvItemsToBuy.BackColor = wkTabBackColor
                ladvItemsToBuy.Templates(0).BackColor = wkTabHeadColor
                ladvItemsToBuy.Templates(1).BackColor = wkTabSelColor
        End Select
        pnlHeaderHelp.BackColor = wkMenuBackColor
        ladvHelp.BackColor = wkBackColor
        ladvHelp.Templates(0).BackColor = wkBackColor
    End Sub

    ''' <summary>
    ''' Fills the header items from the list row with guid UID, then replaces the sum and the
    ''' article count with values computed from tblListContent. If no row matches, the first loop
    ''' changes nothing.
    ''' </summary>
    Private Sub LoadList(ByVal UID As String)
        Dim str As String
        Dim rs2 As Data.SqlServerCe.SqlCeCommand
        Dim rdr1 As Data.SqlServerCe.SqlCeDataReader
        str = "SELECT * FROM tblLists WHERE fldListGuid = '" & UID & "'"
        rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
        rdr1 = rs.ExecuteReader
        Do While rdr1.Read
            With detVList.Items
                .Item("txtName").Value = rdr1("fldListName").ToString
                .Item("txtSum").Value = DBaseHandling.GetLocalMoney(rdr1("fldSumBrutto").ToString, True, True, True)
                ' Both branches fill the same items. In new mode the row is only read when UID is
                ' not empty, that is after SaveList has created it. The call from the Content
                ' toolbar's back button and the one from ladvItemsToBuy_CellClick rely on this.
                If swEditMode Then
                    If swEditFav Then
                        .Item("cbxDate").Visible = False
                        .Item("txtFavDescr").Visible = True
                        .Item("txtFavDescr").Value = rdr1("fldFavDescr").ToString
                        ladvItemsToBuy.Visible = False
                    Else
                        ' An empty date or the SqlDateTime.MinValue text counts as no date.
                        ' SaveList stores MinValue when the user chose none, so the round trip
                        ' shows None again instead of the minimum date.
                        If rdr1("fldShopDate").ToString = "" Or rdr1("fldShopDate").ToString = SqlTypes.SqlDateTime.MinValue.ToString Then
                            .Item("cbxDate").Value = Resco.Controls.ItemDateTime.NoneDateTime
                        Else
                            .Item("cbxDate").Value = Format(rdr1("fldShopDate"), "General Date")
                        End If
                        .Item("txtFavDescr").Visible = False
                        ' For shop lists the bookmark grid is refreshed as well, so items just
                        ' moved into this list drop out of it.
                        LoadBookmarks()
                    End If
                Else
                    If UID <> "" Then
                        If swEditFav Then
                            .Item("cbxDate").Visible = False
                            .Item("txtFavDescr").Visible = True
                            .Item("txtFavDescr").Value = rdr1("fldFavDescr").ToString
                            ladvItemsToBuy.Visible = False
                        Else
                            If rdr1("fldShopDate").ToString = "" Or rdr1("fldShopDate").ToString = SqlTypes.SqlDateTime.MinValue.ToString Then
                                .Item("cbxDate").Value = Resco.Controls.ItemDateTime.NoneDateTime
                            Else
                                .Item("cbxDate").Value = Format(rdr1("fldShopDate"), "General Date")
                            End If
                            .Item("txtFavDescr").Visible = False
                            LoadBookmarks()
                        End If
                    End If
                End If
            End With
        Loop
        rdr1.Close()
        rdr1.Dispose()
        rs.Dispose()
        Try
            ' Count and total come from the content rows, not from the stored fldSumBrutto.
            ' Example: rows with price 1.50 and quantity 2, and price 0.99 and quantity 1, give
            ' count 2 and sum 3.99. With no rows COUNT is 0 and SUM is NULL, so the empty string
            ' is handed to GetLocalMoney.
            str = "SELECT COUNT(*) AS fldTotalCount, SUM(fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & UID & "'"
            rs2 = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
            rdr1 = rs2.ExecuteReader
            Do While rdr1.Read
                currListCount = CInt(rdr1("fldTotalCount").ToString)
                currListPrice = DBaseHandling.GetLocalMoney(rdr1("fldTotalSum").ToString, True, True, True)
            Loop
            ' This replaces the txtSum value set from fldSumBrutto above, so the header always
            ' shows the computed sum after this method.
            detVList.Items("txtSum").Value = currListPrice
            detVList.Items("txtArtCount").Value = currListCount.ToString
        Catch ex As System.Data.SqlServerCe.SqlCeException
            MessageBox.Show(ex.Message)
        End Try
        rdr1.Close()
        rdr1.Dispose()
        rs2.Dispose()
    End Sub

    ''' <summary>
    ''' Finds the list flagged both fldDefault = 1 and fldFavList = 1 and loads its content into
    ''' ladvItemsToBuy. It expects such a list to exist, because ExecuteScalar's result is used
    ''' directly.
    ''' </summary>
    Private Sub LoadBookmarks()
        Dim str As String
        Dim rdr As Data.SqlServerCe.SqlCeDataReader
        Dim row As Resco.Controls.Row
        Dim rs3 As Data.SqlServerCe.SqlCeCommand
        Dim FavUID As String = ""

        str = "SELECT fldListGuid FROM tblLists WHERE fldDefault = 1 AND fldFavList = 1"
        rs3 = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
        FavUID = rs3.ExecuteScalar.ToString
        str = "SELECT * FROM tblListContent WHERE fldListGuid = '" & FavUID & "'"
        rs3.CommandText = str
        rdr = rs3.ExecuteReader
        ladvItemsToBuy.DataRows.Clear()
        Do While rdr.Read
            ' Cell 0 holds the article name, cell 1 the quantity and unit, and cell 2 the source
            ' list guid. ladvItemsToBuy_CellClick reads cells 0 and 2 as the key of the row to
            ' move.
            row = New Resco.Controls.Row(1, 1, 3)
            row(0) = rdr("fldArt")
            row(1) = DBaseHandling.GetLocalMoney(rdr("fldQuantity").ToString, False, False, False) & " " & rdr("fldUnity")
            row(2) = rdr("fldListGuid").ToString
            ladvItemsToBuy.DataRows.Add(row)
        Loop
        ' The grid is shown only when the bookmark list has rows. An empty bookmark list hides it.
        If ladvItemsToBuy.DataRows.Count > 0 Then
            ladvItemsToBuy.Visible = True
        Else
            ladvItemsToBuy.Visible = False
        End If
        rdr.Close()
        rdr.Dispose()
        rs3.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds ladvCurrentList. A header row shows the article count and, with WithMoney, the sum,
    ''' and then one data row is added per content row. The counts are taken for strUID and the rows
    ''' for UID; every caller passes strUID, so both match.
    ''' </summary>
    Private Sub LoadListContent(ByVal UID As String)
        Dim row As Resco.Controls.Row
        Dim str As String
        Dim rdr As Data.SqlServerCe.SqlCeDataReader
        Dim rs As Data.SqlServerCe.SqlCeCommand
        Dim hrow As Resco.Controls.HeaderRow
        With int_pW_LanguageText
            Dim headerdata As IList

            Try
                str = "SELECT COUNT(*) AS fldTotalCount, SUM(fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & strUID & "'"
                rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                rdr = rs.ExecuteReader
                Do While rdr.Read
                    currListCount = CInt(rdr("fldTotalCount").ToString)
                    currListPrice = DBaseHandling.GetLocalMoney(rdr("fldTotalSum").ToString, True, True, True)
                Loop
                rdr.Close()
                rdr.Dispose()
                headerdata = New ArrayList
                headerdata.Insert(0, .getMessage("lbl_ArtCount") & " " & CStr(currListCount))
                ' Without money display the second header cell is filled with an empty string, so
                ' the header still has two entries.
                If WithMoney Then
                    headerdata.Insert(1, .getMessage("lbl_Sum") & " " & currListPrice.ToString)
                Else
                    headerdata.Insert(1, "")
                End If
                hrow = New Resco.Controls.HeaderRow(0, headerdata)
                Me.ladvCurrentList.HeaderRow = hrow

                str = "SELECT * FROM tblListContent WHERE fldListGuid = '" & UID & "'"
                rs.CommandText = str
                rdr = rs.ExecuteReader
                Me.ladvCurrentList.DataRows.Clear()
                While rdr.Read
                    ' Cell 0 is display text, for example Milk (2 l). Cell 1 is the market, and
                    ' cells 2 and 3 are image indices for the edit and delete icons. Cell 4 holds
                    ' the bare name and cell 5 the item guid. ladvCurrentList_CellClick uses cells
                    ' 4 and 1 as the row key and cell 5 for the deletion log.
                    row = New Resco.Controls.Row(1, 1, 6)
                    row(0) = rdr("fldArt") & " (" & DBaseHandling.GetLocalMoney(rdr("fldQuantity").ToString, False, False, False) & " " & rdr("fldUnity") & ")"
                    row(1) = rdr("fldMarket")
                    row(2) = 13
                    row(3) = 14
                    row(4) = rdr("fldArt")
                    row(5) = rdr("fldItemGuid").ToString
                    Me.ladvCurrentList.DataRows.Add(row)
                End While
                rdr.Close()
                rdr.Dispose()
                rs.Dispose()
            Catch ex As System.Data.SqlServerCe.SqlCeException
                MessageBox.Show(ex.Message)
                rdr.Close()
                rdr.Dispose()
                rs.Dispose()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes the header fields to tblLists in one transaction. It returns False, after a message,
    ''' when the name is empty or a SqlCeException occurs. Callers use that result to stay on the
    ''' form or skip the next step: cmdEditArticles_Click, ladvItemsToBuy_CellClick and Closing.
    ''' </summary>
    Private Function SaveList() As Boolean
        Dim StrQry As String
        Dim t As System.Data.SqlServerCe.SqlCeTransaction
        With int_pW_LanguageText
            If detVList.Items("txtName").Text = "" Then
                MessageBox.Show(.getMessage("msgErr_Saving") & detVList.Items("txtName").Label, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                SaveList = False
            Else
                If swEditMode Then
                    Try
                        ' The Tag properties hold the values prepared for SQL. Single quotes in
                        ' the texts are doubled, so Bob's becomes Bob''s, and the sum goes through
                        ' MakeDBMoney and is spliced in without quotes.
                        Me.detVList.Items("txtName").Tag = Me.detVList.Items("txtName").Text.Replace("'", "''")
                        Me.detVList.Items("txtSum").Tag = DBaseHandling.MakeDBMoney(Me.detVList.Items("txtSum").Text)
                        Me.detVList.Items("txtFavDescr").Tag = Me.detVList.Items("txtFavDescr").Text.Replace("'", "''")

                        t = intConDatabase.BeginTransaction
                        ' Edit mode only updates. Shop lists write name, date and sum; bookmark
                        ' lists write name, sum and description. Both set fldSynced back to 0.
                        If swEditFav = False Then
                            StrQry = "UPDATE tblLists SET fldListName = '"
                            StrQry = StrQry & Me.detVList.Items("txtName").Tag & "', fldShopDate = '"
                            ' No date is stored as the SqlDateTime.MinValue text, written into the
                            ' control itself, and then formatted with the sortable pattern s.
                            ' LoadList maps that value back to NoneDateTime.
                            If Me.detVList.Items("cbxDate").Value = Resco.Controls.ItemDateTime.NoneDateTime Then
                                Me.detVList.Items("cbxDate").Value = System.Data.SqlTypes.SqlDateTime.MinValue.ToString
                            End If
                            StrQry = StrQry & Format(Me.detVList.Items("cbxDate").Value, "s") & "', fldSumBrutto = "
                            StrQry = StrQry & Me.detVList.Items("txtSum").Tag & ", fldSynced = 0 WHERE fldListGuid = '"
                            StrQry = StrQry & Me.strUID & "'"
                            rs = New Data.SqlServerCe.SqlCeCommand(StrQry, intConDatabase)
                            rs.ExecuteNonQuery()
                            rs.Dispose()
                        Else
                            StrQry = "UPDATE tblLists SET fldListName = '"
                            StrQry = StrQry & Me.detVList.Items("txtName").Tag & "', fldSumBrutto = "
                            StrQry = StrQry & Me.detVList.Items("txtSum").Tag & ", fldFavDescr = '"
                            StrQry = StrQry & Me.detVList.Items("txtFavDescr").Tag & "', fldSynced = 0 WHERE fldListGuid = '"
                            StrQry = StrQry & Me.strUID & "'"
                            rs = New Data.SqlServerCe.SqlCeCommand(StrQry, intConDatabase)
                            rs.ExecuteNonQuery()
                            rs.Dispose()
                        End If
                        t.Commit()
                        t.Dispose()
                        rs.Dispose()
                        SaveList = True

                    Catch ex As System.Data.SqlServerCe.SqlCeException
                        MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        t.Rollback()
                        t.Dispose()
                        rs.Dispose()
                        SaveList = False
                    End Try
                Else
                    Try
                        Me.detVList.Items("txtName").Tag = Me.detVList.Items("txtName").Text.Replace("'", "''")
                        Me.detVList.Items("txtSum").Tag = DBaseHandling.MakeDBMoney(Me.detVList.Items("txtSum").Text)
                        Me.detVList.Items("txtFavDescr").Tag = Me.detVList.Items("txtFavDescr").Text.Replace("'", "''")

                        t = intConDatabase.BeginTransaction
                        ' An empty strUID means the list has no row yet. A new guid is created,
                        ' passed as the @ListGuid parameter and read back into strUID. Every later
                        ' SaveList on this dialog then takes the UPDATE branch below.
                        If strUID = "" Then
                            '--wird nur beim allerersten speichern einer Liste durchlaufen
                            Dim NewListGuid As Guid = Guid.NewGuid()
                            If swEditFav = True Then
                                ' first save of a bookmark
                                StrQry = "INSERT INTO tblLists (fldListGuid, fldListName, fldSumBrutto, fldFavList, fldFavDescr) VALUES (@ListGuid, '"
                                StrQry = StrQry & Me.detVList.Items("txtName").Tag & "', "
                                StrQry = StrQry & Me.detVList.Items("txtSum").Tag & ", 1, '"
                                StrQry = StrQry & Me.detVList.Items("txtFavDescr").Tag & "')"
                            Else
                                ' first save of a new list
                                StrQry = "INSERT INTO tblLists (fldListGuid, fldListName, fldShopDate, fldSumBrutto) VALUES (@ListGuid, '"
                                StrQry = StrQry & Me.detVList.Items("txtName").Tag & "', '"
                                If Me.detVList.Items("cbxDate").Value = Resco.Controls.ItemDateTime.NoneDateTime Then
                                    Me.detVList.Items("cbxDate").Tag = System.Data.SqlTypes.SqlDateTime.MinValue.ToSqlString.Value
                                Else
                                    Me.detVList.Items("cbxDate").Tag = Format(Me.detVList.Items("cbxDate").Value, "s")
                                End If
                                StrQry = StrQry & Me.detVList.Items("cbxDate").Tag & "', "
                                StrQry = StrQry & Me.detVList.Items("txtSum").Tag & ")"
                            End If
                            rs = New Data.SqlServerCe.SqlCeCommand(StrQry, intConDatabase)
                            rs.Parameters.Add(New Data.SqlServerCe.SqlCeParameter("@ListGuid", NewListGuid))
                            rs.ExecuteNonQuery()
                            ' The new row's fldListGuid is set by the INSERT above, and the row
                            ' is read back by that guid.
                            StrQry = "SELECT fldListGuid FROM tblLists WHERE fldListGuid = @ListGuid"
                            rs.CommandText = StrQry
                            ' Because strUID is set here, NewUID returns the new guid and all
                            ' content queries from now on address this row.
                            Dim UID As Object = rs.ExecuteScalar()
                            strUID = UID.ToString
                            rs.Dispose()
                            t.Commit()
                            t.Dispose()
                            SaveList = True
                        Else
                            ' A new-mode list that has already been saved is updated here, for
                            ' example after returning from the Content section. The bookmark
                            ' UPDATE sets fldFavList = 1 again.
                            If swEditFav = True Then
                                ' save of an existing bookmark
                                StrQry = "UPDATE tblLists SET fldListName = '"
                                StrQry = StrQry & Me.detVList.Items("txtName").Tag & "', fldSumBrutto = "
                                StrQry = StrQry & Me.detVList.Items("txtSum").Tag & ", fldFavList = 1, fldFavDescr = '"
                                StrQry = StrQry & Me.detVList.Items("txtFavDescr").Tag & "', fldSynced = 0 WHERE fldListGuid = '"
                                StrQry = StrQry & Me.strUID & "'"
                            Else
                                ' save of an existing list
                                StrQry = "UPDATE tblLists SET fldListName = '"
                                StrQry = StrQry & Me.detVList.Items("txtName").Tag & "', fldShopDate = '"
                                ' Unlike the edit-mode branch, the date text goes into
                                ' cbxDate.Tag, so the control keeps showing None.
                                If Me.detVList.Items("cbxDate").Value = Resco.Controls.ItemDateTime.NoneDateTime Then
                                    Me.detVList.Items("cbxDate").Tag = System.Data.SqlTypes.SqlDateTime.MinValue.ToSqlString.Value
                                Else
                                    Me.detVList.Items("cbxDate").Tag = Format(Me.detVList.Items("cbxDate").Value, "s")
                                End If
                                StrQry = StrQry & Me.detVList.Items("cbxDate").Tag & "', fldSumBrutto = "
                                StrQry = StrQry & Me.detVList.Items("txtSum").Tag & ", fldSynced = 0 WHERE fldListGuid = '"
                                StrQry = StrQry & Me.strUID & "'"
                            End If
                            rs = New Data.SqlServerCe.SqlCeCommand(StrQry, intConDatabase)
                            rs.ExecuteNonQuery()
                            rs.Dispose()
                            t.Commit()
                            t.Dispose()
                            SaveList = True
                        End If
                    Catch ex As System.Data.SqlServerCe.SqlCeException
                        MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        rs.Dispose()
                        t.Rollback()
                        t.Dispose()
                        SaveList = False
                    End Try
                End If
            End If
        End With
    End Function

    Private Function SaveFavListContent(ByVal FavListID As Integer, ByVal NewListID As Integer)
        Dim str As String
        Dim rdr As System.Data.SqlServerCe.SqlCeDataReader
        Dim rs2 As System.Data.SqlServerCe.SqlCeCommand

        str = "SELECT * FROM tblListContent WHERE fldListGuid = '" & CStr(FavListID) & "'"
        Try
            rs2 = New System.Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
            rdr = rs2.ExecuteReader
            Do While rdr.Read
                str = "INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) VALUES ('"
                str = str & CStr(NewListID) & "', '" & rdr("fldArt").ToString.Replace("'", "''") & "', '"
                str = str & rdr("fldCat").ToString.Replace("'", "''") & "', '" & rdr("fldUnity").ToString.Replace("'", "''") & "', '"
                str = str & rdr("fldMarket").ToString.Replace("'", "''") & "', "
                str = str & DBaseHandling.MakeDBMoney(CStr(rdr("fldPrice"))) & ", "
                str = str & DBaseHandling.MakeDBMoney(CStr(rdr("fldQuantity"))) & ")"
                rs2.CommandText = str
                rs2.ExecuteNonQuery()
            Loop
            rdr.Close()
            rs2.Dispose()
            rdr.Dispose()
            SaveFavListContent = True
        Catch ex As System.Data.SqlServerCe.SqlCeException
            '-- rollback doesn't work here for any reason, so we do it manually
            str = "DELETE FROM tblListContent WHERE fldListGuid = '" & CStr(NewListID) & "'"
            rs2 = New System.Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
            rs2.ExecuteNonQuery()
            If swDesktop Then
                str = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                str = str & "'tblListContent', 'fldListGuid', '''" & CStr(NewListID) & "''')"
                rs2.CommandText = str
                rs2.ExecuteNonQuery()
            End If
            rs2.Dispose()
            rdr.Close()
            rdr.Dispose()
            rs2.Dispose()
            SaveFavListContent = False
        End Try
    End Function

    ''' <summary>
    ''' Removes a list and its content inside one transaction and reports success. Rows moved in
    ''' from the bookmark list are first moved back by name to the default bookmark list. Without
    ''' that step the following DELETE would remove them too.
    ''' </summary>
    Private Function DeleteList(ByVal UID As String) As Boolean
        Dim str As String
        Dim t As System.Data.SqlServerCe.SqlCeTransaction
        Dim i As Integer
        Dim FavUID As String
        Try
            Me.detVList.Items("txtName").Tag = Me.detVList.Items("txtName").Text.Replace("'", "''")
            Me.detVList.Items("txtSum").Tag = DBaseHandling.MakeDBMoney(Me.detVList.Items("txtSum").Text)
            Me.detVList.Items("txtFavDescr").Tag = Me.detVList.Items("txtFavDescr").Text.Replace("'", "''")
            t = intConDatabase.BeginTransaction
            If ArtFromTobuyList.Count > 0 Then
                str = "SELECT fldListGuid FROM tblLists WHERE fldFavList = 1 AND fldDefault = 1"
                rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                FavUID = rs.ExecuteScalar.ToString

                ' One UPDATE per recorded name. It moves every row of that name in this list,
                ' whatever its market.
                For i = 0 To ArtFromTobuyList.Count - 1
                    str = "UPDATE tblListContent SET fldListGuid = '"
                    str = str & FavUID & "', fldSynced = 0 WHERE fldListGuid = '" & UID
                    str = str & "' AND fldArt = '" & ArtFromTobuyList(i).ToString.Replace("'", "''") & "'"
                    rs.CommandText = str
                    rs.ExecuteNonQuery()
                Next
                rs.Dispose()
            End If
            str = "DELETE FROM tblListContent WHERE fldListGuid = '" & UID & "'"
            rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
            rs.ExecuteNonQuery()
            str = "DELETE FROM tblLists WHERE fldListGuid = '" & UID & "'"
            rs.CommandText = str
            rs.ExecuteNonQuery()
            ' With swDesktop set, both deletions are logged in tblDeleted. The key text is wrapped
            ' in quotes: for UID abc the literal '''abc''' stores the text 'abc', quotes included.
            If swDesktop Then
                str = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                str = str & "'tblListContent', 'fldListGuid', '''" & CStr(UID) & "''')"
                rs.CommandText = str
                rs.ExecuteNonQuery()
                str = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                str = str & "'tblLists', 'fldListGuid', '''" & CStr(UID) & "''')"
                rs.CommandText = str
                rs.ExecuteNonQuery()
            End If
            rs.Dispose()
            t.Commit()
            t.Dispose()
            ' Clears the guid, so NewUID reports no list after a Cancel that deleted it.
            strUID = ""
            DeleteList = True
        Catch ex As System.Data.SqlServerCe.SqlCeException
            rs.Dispose()
            t.Rollback()
            t.Dispose()
            DeleteList = False
        End Try
    End Function

    Private Function DeleteItem(ByVal ArtName As String, ByVal ListID As Integer) As Boolean
        Dim str As String
        Dim t As System.Data.SqlServerCe.SqlCeTransaction
        Try
            t = intConDatabase.BeginTransaction
            str = "DELETE FROM tblListContent WHERE fldListGuid = '" & CStr(ListID) & "'"
            str = str & " AND fldArt = '" & ArtName.Replace("'", "''") & "'"
            rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
            rs.ExecuteNonQuery()
            If swDesktop Then
                str = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                str = str & "'tblListContent', 'fldListGuid|fldArt', '''" & CStr(ListID)
                str = str & "''|''" & ArtName.Replace("'", "''") & "''')"
                rs.CommandText = str
                rs.ExecuteNonQuery()
            End If
            rs.Dispose()
            t.Commit()
            t.Dispose()
            DeleteItem = True
        Catch ex As System.Data.SqlServerCe.SqlCeException
            rs.Dispose()
            t.Rollback()
            t.Dispose()
            DeleteItem = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the toolbar for the current section: the dialog toolbar for List and the list-content
    ''' toolbar for Content.
    ''' </summary>
    Private Sub ShowToolbar()
        Select Case Section
            Case Sections.List
                MakeToolbar(tbarMain, tbarType.dialog)
            Case Sections.Content
                MakeToolbar(tbarMain, tbarType.listcontent)
        End Select
    End Sub

    ''' <summary>
    ''' Handles toolbar buttons by index. In Content, button 0 goes back to the List panel (or
    ''' closes with OK in quick-add mode), button 1 toggles the enlarged current-list view, and
    ''' button 2 toggles help. In List, buttons 0 and 1 set OK or Cancel and button 2 toggles help.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        Select Case Section
            Case Sections.Content
                Select Case tbarMain.Buttons.IndexOf(e.Button)
                    Case 0
                        If bQuickAdd Then
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                        Else
                            ' The layout class comes from the form's height divided by its width.
                            ' Between 0.75 and 1 exclusive is square, 1 or more is portrait, and
                            ' anything else is landscape. Examples: 240 by 320 gives 1.33,
                            ' portrait; 240 by 240 gives 1, portrait; 320 by 240 gives 0.75,
                            ' landscape, because the lower bound is strict.
                            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                                '-- Square Screens
                                ladvCurrentList.Height = 110
                                ladvCurrentList.Location = New System.Drawing.Point(0, 158)
                            ElseIf Me.Height / Me.Width >= 1 Then
                                '-- Portrait Screens
                                ladvCurrentList.Height = 110
                                ladvCurrentList.Location = New System.Drawing.Point(0, 158)
                            Else
                                '-- Landscape Screens
                                ladvCurrentList.Location = New System.Drawing.Point(0, 123)
                                ladvCurrentList.Height = 65
                            End If
                            ' Returning to the List panel reloads the list, so the header's count
                            ' and sum include the articles added meanwhile.
                            pnlEditList.Location = New System.Drawing.Point(0, 24)
                            pnlEditList.Visible = True
                            pnlEditArticles.Visible = False
                            pnlEditList.BringToFront()
                            Section = Sections.List
                            LoadList(Me.strUID)
                            ShowToolbar()
                        End If

                    Case 1  ' show shopping list
                        ' The button's Pushed flag holds the toggle state. When the button is not
                        ' pushed, the grid moves to the top and is enlarged over the entry fields.
                        If Not e.Button.Pushed Then
                            ladvCurrentList.Focus()

                            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                                '-- Square Screens
                                ladvCurrentList.Height = 188
                            ElseIf Me.Height / Me.Width >= 1 Then
                                '-- Portrait Screens
                                ladvCurrentList.Height = 268
                            Else
                                '-- Landscape Screens
                                ladvCurrentList.Height = 188
                            End If
                            ladvCurrentList.Location = New System.Drawing.Point(0, 0)

                            e.Button.Pushed = True
                            ladvCurrentList.BringToFront()
                            If SIP.Enabled Then SIP.Enabled = False

                        Else
                            ' Collapsing restores the same position and height that doResize gives
                            ' the grid for each layout.
                            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                                '-- Square Screens
                                ladvCurrentList.Height = 110
                                ladvCurrentList.Location = New System.Drawing.Point(0, 158)
                            ElseIf Me.Height / Me.Width >= 1 Then
                                '-- Portrait Screens
                                ladvCurrentList.Height = 110
                                ladvCurrentList.Location = New System.Drawing.Point(0, 158)
                            Else
                                '-- Landscape Screens
                                ladvCurrentList.Location = New System.Drawing.Point(0, 123)
                                ladvCurrentList.Height = 65
                            End If
                            e.Button.Pushed = False

                        End If

                    Case 2
                        ' While help is shown, buttons 0 and 1 are disabled, so leaving the
                        ' section or toggling the list cannot happen under the help panel.
                        ' Pressing help again enables them again.
                        If e.Button.Pushed Then
                            pnlHelp.Visible = False
                            e.Button.Pushed = False
                            tbarMain.Buttons.Item(0).Enabled = True
                            tbarMain.Buttons.Item(1).Enabled = True
                        Else
                            If SIP.Enabled Then
                                SIP.Enabled = False
                            End If
                            pnlHelp.Location = New System.Drawing.Point(0, 0)
                            GetHelp(Sections.Content)
                            pnlHelp.Visible = True
                            pnlHelp.BringToFront()
                            tbarMain.Buttons.Item(0).Enabled = False
                            tbarMain.Buttons.Item(1).Enabled = False
                            e.Button.Pushed = True
                        End If
                End Select
            Case Else
                Select Case tbarMain.Buttons.IndexOf(e.Button)
                    Case 0
                        ' Setting DialogResult closes the modal form and raises frm_List_Closing,
                        ' which does the actual saving, or the deleting or undoing on Cancel.
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    Case 1
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Case 2
                        ' show help
                        If e.Button.Pushed Then
                            pnlHelp.Visible = False
                            e.Button.Pushed = False
                            tbarMain.Buttons.Item(0).Enabled = True
                            tbarMain.Buttons.Item(1).Enabled = True
                        Else
                            If SIP.Enabled Then SIP.Enabled = False
                            pnlHelp.Location = New System.Drawing.Point(0, 0)
                            GetHelp(Sections.List)
                            pnlHelp.Visible = True
                            pnlHelp.BringToFront()
                            tbarMain.Buttons.Item(0).Enabled = False
                            tbarMain.Buttons.Item(1).Enabled = False
                            e.Button.Pushed = True
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Selects all of swActiveBox's text on the first tick after txtQuant received focus, then
    ''' turns itself off so the selection happens once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        CType(swActiveBox, Mooseworks.MwTextBox).SelectAll()
        Me.Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Highlights the focused item and selects its whole text, so typing replaces the old value.
    ''' The SIP is switched on for text items only.
    ''' </summary>
    Private Sub detVList_ItemGotFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detVList.ItemGotFocus
        e.item.TextBackColor = System.Drawing.Color.White
        If TypeOf e.item Is Resco.Controls.ItemTextBox Then
            CType(e.item, Resco.Controls.ItemTextBox).SelectionStart = 0
            CType(e.item, Resco.Controls.ItemTextBox).SelectionLength = CType(e.item, Resco.Controls.ItemTextBox).Text.Length
            If SIP.Enabled = False Then SIP.Enabled = True
        End If
    End Sub

    Private Sub detVList_ItemLostFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detVList.ItemLostFocus
        e.item.TextBackColor = wkBackColor
    End Sub

    ''' <summary>
    ''' When a text item holds exactly one character, that character is upper-cased and the caret is
    ''' put behind it. Typing m therefore shows M and typing continues after it.
    ''' </summary>
    Private Sub detVList_ItemChanged(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detVList.ItemChanged
        If TypeOf e.item Is Resco.Controls.ItemTextBox Then
            If SIP.Enabled = False Then
                SIP.Enabled = True
            End If
            If CType(e.item, Resco.Controls.ItemTextBox).Text.Length = 1 Then
                CType(e.item, Resco.Controls.ItemTextBox).Text = CType(e.item, Resco.Controls.ItemTextBox).Text.ToUpper
                CType(e.item, Resco.Controls.ItemTextBox).SelectionStart = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches to the Content section only if SaveList succeeds, which also gives a new list its
    ''' guid. Section has to change before SetCaptions and SetColors, which branch on it. Articles
    ''' and lookup tables are loaded before the fields are cleared, because clearing selects unit
    ''' index 0. ShowToolbar runs last so it replaces the toolbar built by SetCaptions.
    ''' </summary>
    Private Sub cmdEditArticles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditArticles.Click
        Cursor.Current = Cursors.WaitCursor
        If SaveList() Then
            Section = Sections.Content
            SetCaptions()
            SetColors()
            LoadArticles()
            LoadListContent(Me.strUID)
            LoadChoices(ChoiceType.All)
            pnlEditArticles.Location = New Point(0, 0)
            pnlEditArticles.Visible = True
            pnlEditList.Visible = False
            pnlEditArticles.BringToFront()

            cmdClearFields.PerformClick()

            ShowToolbar()
            If SIP.Enabled Then SIP.Enabled = False

        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Alternates the tip button between white and red on each tick. The timer runs while the
    ''' chosen article's preferred market differs from its best market.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If red = True Then
            cmdTipp.BackColor = Color.White
            red = False
        Else
            cmdTipp.BackColor = Color.Red
            red = True
        End If
    End Sub

    ''' <summary>
    ''' Focus highlight for the article entry controls. Combo boxes turn the SIP off and text boxes
    ''' turn it on, and txtQuant and cbxQuant are highlighted together. Focusing txtArtName reopens
    ''' the search popup unless an existing row is being edited.
    ''' </summary>
    Private Sub Items_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtQuant.GotFocus, txtPrice.GotFocus, txtArtName.GotFocus, cbxMarket.GotFocus, cbxQuant.GotFocus, cbxUnity.GotFocus, cbxCategory.GotFocus
        If TypeOf sender Is ComboBox Then
            If SIP.Enabled Then SIP.Enabled = False
            CType(sender, ComboBox).BackColor = System.Drawing.Color.White
            If sender Is cbxQuant Then txtQuant.BackColor = System.Drawing.Color.White
        ElseIf sender Is cbxQuant Then
            txtQuant.BackColor = System.Drawing.Color.White
            CType(sender, ComboBox).BackColor = System.Drawing.Color.White
        ElseIf sender Is txtQuant Then
            If SIP.Enabled = False Then
                SIP.Enabled = True
            End If
            CType(sender, Mooseworks.MwTextBox).BackColor = System.Drawing.Color.White
            cbxQuant.BackColor = System.Drawing.Color.White

        ElseIf sender Is txtArtName Then
            If SIP.Enabled = False Then
                SIP.Enabled = True
            End If

            If Not swEditArtMode Then
                GetArticlesInsert()
            End If
            CType(sender, Mooseworks.MwTextBox).BackColor = System.Drawing.Color.White
        Else
            CType(sender, Mooseworks.MwTextBox).BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' Removes the highlight. When txtArtName loses focus, the popup stays open and selection mode
    ''' is on only if focus went into lstArtSelection or its text equals the typed name; otherwise
    ''' the popup is hidden.
    ''' </summary>
    Private Sub Items_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cbxMarket.LostFocus, txtArtName.LostFocus, cbxQuant.LostFocus, txtPrice.LostFocus, txtQuant.LostFocus, cbxUnity.LostFocus, cbxCategory.LostFocus
        If TypeOf sender Is ComboBox Then
            CType(sender, ComboBox).BackColor = wkBackColor
        ElseIf sender Is cbxQuant Then
            txtQuant.BackColor = wkBackColor
            CType(sender, ComboBox).BackColor = wkBackColor
        ElseIf sender Is txtQuant Then
            CType(sender, Mooseworks.MwTextBox).BackColor = wkBackColor
            cbxQuant.BackColor = wkBackColor
        ElseIf sender Is txtArtName Then

            If Me.ActiveControl IsNot lstArtSelection Then
                If lstArtSelection.Text = txtArtName.Text Then
                    swSelectionMode = True
                Else
                    swSelectionMode = False
                    pnlArtSelection.Visible = False
                End If
            Else
                swSelectionMode = True
            End If
            CType(sender, Mooseworks.MwTextBox).BackColor = wkBackColor
        Else
            CType(sender, Mooseworks.MwTextBox).BackColor = wkBackColor
        End If
    End Sub

    ''' <summary>
    ''' The quantity combo acts as a picker, so its chosen text is copied into the free-entry box
    ''' txtQuant.
    ''' </summary>
    Private Sub cbxQuant_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxQuant.SelectedIndexChanged
        txtQuant.Text = cbxQuant.Text
    End Sub

    ''' <summary>
    ''' Decides whether closing may go ahead. An open overlay, either the enlarged list or help, is
    ''' closed first and the close is cancelled. In Content a typed article is saved before closing
    ''' with OK. In List a non-Cancel result saves the list, while Cancel removes a new saved list
    ''' or undoes this session's content changes.
    ''' </summary>
    Private Sub frm_List_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If SIP.Enabled Then SIP.Enabled = False
        If Timer2.Enabled Then Timer2.Enabled = False
        If Section = Sections.Content Then
            If Me.tbarMain.Buttons.Item(1).Pushed = True Then
                ' set list visible
                Me.ladvCurrentList.Height = 112
                Me.ladvCurrentList.Location = New System.Drawing.Point(0, 158)
                Me.tbarMain.Buttons.Item(1).Pushed = False
                e.Cancel = True
            ElseIf Me.tbarMain.Buttons.Item(2).Pushed = True Then
                pnlHelp.Visible = False
                Me.tbarMain.Buttons.Item(2).Pushed = False
                Me.tbarMain.Buttons.Item(0).Enabled = True
                Me.tbarMain.Buttons.Item(1).Enabled = True
                e.Cancel = True
            Else
                ' A name left in txtArtName is saved rather than lost. If SaveArticle fails the
                ' form stays open, so the user can correct the entry.
                If Me.txtArtName.Text <> "" Then
                    '-- there is a article entered in txtArtName
                    ' Save Article and close Form with OK
                    If SaveArticle() Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    Else
                        e.Cancel = True
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If
        Else
            If Me.tbarMain.Buttons.Item(2).Pushed = True Then
                pnlHelp.Visible = False
                Me.tbarMain.Buttons.Item(2).Pushed = False
                Me.tbarMain.Buttons.Item(0).Enabled = True
                Me.tbarMain.Buttons.Item(1).Enabled = True
                e.Cancel = True
            Else
                ' saves or cancels a new list
                If DialogResult <> Windows.Forms.DialogResult.Cancel Then
                    If SaveList() Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    Else
                        e.Cancel = True
                    End If
                ElseIf DialogResult = Windows.Forms.DialogResult.Cancel Then
                    ' A list created in this dialog and already saved (non-empty strUID, not edit
                    ' mode) is deleted with its content. If deletion fails, the close is
                    ' cancelled.
                    If strUID <> "" And swEditMode = False Then
                        If DeleteList(strUID) Then
                            Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Else
                            e.Cancel = True
                        End If
                    Else
                        '-- Delete all articles which where added to the newly created
                        '-- list. If list is not saved and user cancels the new list
                        '-- entered articles would be shown in the list if they called
                        '-- it again but the list will never save because the list data
                        '-- are all lost with the cancel of the new list
                        DelAddedItems()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the article catalogue into dset. Removing a table that is not there yet throws on
    ''' the first call, which the empty Catch ignores. swLoaded turns on the search in
    ''' GetArticlesInsert.
    ''' </summary>
    Private Sub LoadArticles()
        Dim sqladapter As System.Data.SqlServerCe.SqlCeDataAdapter
        Dim str As String
        Try
            dset.Tables.Remove("tblArticles")
        Catch ex As Exception

        End Try
        str = "SELECT * FROM tblArticle"
        sqladapter = New System.Data.SqlServerCe.SqlCeDataAdapter(str, intConDatabase)
        sqladapter.Fill(dset, "tblArticles")
        swLoaded = True
        sqladapter.Dispose()
    End Sub

    ''' <summary>
    ''' Rebinds the requested lookup combos from their tables. Rows are ordered by fldDefault
    ''' descending, then by name, so the default entry comes first; cmdClearFields depends on that
    ''' when it selects unit index 0.
    ''' </summary>
    Private Sub LoadChoices(ByVal Choices As ChoiceType)
        Dim sqladapter As System.Data.SqlServerCe.SqlCeDataAdapter
        Dim str As String
        Dim ex As System.Data.SqlServerCe.SqlCeException
        If Choices = ChoiceType.All Or Choices = ChoiceType.Category Then
            Try
                dset.Tables.Remove("tblCategory")
            Catch
            End Try

            str = "SELECT * FROM tblCategory ORDER BY fldDefault Desc, fldCategoryName ASC"
            sqladapter = New System.Data.SqlServerCe.SqlCeDataAdapter(str, intConDatabase)
            Try
                sqladapter.Fill(dset, "tblCategory")
            Catch ex
                MessageBox.Show(ex.Message)
            End Try

            cbxCategory.DataSource = dset.Tables("tblCategory")
            cbxCategory.DisplayMember = "fldCategoryName"
            cbxCategory.ValueMember = "fldCategoryName"
            sqladapter.Dispose()
        End If

        If Choices = ChoiceType.All Or Choices = ChoiceType.Markets Then
            Try
                dset.Tables.Remove("tblMarkets")
            Catch
            End Try
            str = "SELECT * FROM tblMarkets ORDER BY fldDefault Desc, fldMarketName ASC"
            sqladapter = New System.Data.SqlServerCe.SqlCeDataAdapter(str, intConDatabase)
            sqladapter.Fill(dset, "tblMarkets")
            cbxMarket.DataSource = dset.Tables("tblMarkets")
            cbxMarket.DisplayMember = "fldMarketName"
            cbxMarket.ValueMember = "fldMarketName"
            sqladapter.Dispose()
        End If

        If Choices = ChoiceType.All Or Choices = ChoiceType.Unity Then
            Try
                dset.Tables.Remove("tblUnity")
            Catch
            End Try
            str = "SELECT * FROM tblUnity ORDER BY fldDefault Desc, fldUnityName ASC"
            sqladapter = New System.Data.SqlServerCe.SqlCeDataAdapter(str, intConDatabase)
            sqladapter.Fill(dset, "tblUnity")
            cbxUnity.DataSource = dset.Tables("tblUnity")
            ' The unit combo shows fldUnityDescr but its SelectedValue is fldUnityName. The name
            ' is what SaveArticle writes and what the edit path selects by.
            cbxUnity.DisplayMember = "fldUnityDescr"
            cbxUnity.ValueMember = "fldUnityName"
            sqladapter.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Returns the first cached article whose name equals ArtID. The caller must already have
    ''' doubled single quotes, because the name is placed inside a quoted DataTable.Select filter.
    ''' </summary>
    Private Function getArticle(ByVal ArtID As String) As DataRow
        Dim a As DataRow
        a = Me.dset.Tables("tblArticles").Select("fldArticleName = '" & ArtID & "'")(0)
        getArticle = a
    End Function

    ''' <summary>
    ''' Copies the picked article's preferred market, price and quantity, its unit and its category
    ''' into the entry fields. It then moves focus to txtQuant and lets Timer1 select its text. The
    ''' blinking tip button is shown only when the preferred market differs from the best market.
    ''' </summary>
    Private Sub lstArtSelection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstArtSelection.SelectedIndexChanged
        Dim a As DataRow

        If swSelectionMode Then
            If pnlArtSelection.Visible Then
                a = getArticle(Me.lstArtSelection.SelectedValue.ToString.Replace("'", "''"))
                NoSearchAgain = True
                txtArtName.Text = lstArtSelection.SelectedValue

                cbxMarket.SelectedValue = a("fldPrefMarket")
                txtPrice.Text = DBaseHandling.GetLocalMoney(CStr(a("fldPrefMarketPrice")), False, True, False)
                txtQuant.Text = CStr(a("fldPrefQty"))
                cbxUnity.SelectedValue = a("fldUnity")
                cbxCategory.SelectedValue = a("fldCat")
                pnlArtSelection.Visible = False
                swEditArtMode = False
                txtQuant.Focus()
                swActiveBox = txtQuant
                Timer1.Enabled = True
                If a("fldPrefMarket") = a("fldBestMarket") Then
                    cmdTipp.Visible = False
                    Timer2.Enabled = False
                Else
                    cmdTipp.Visible = True
                    Timer2.Enabled = True
                End If
                NoSearchAgain = False
            End If
        Else
            pnlArtSelection.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Capitalises the first letter, then runs the article search for a non-empty name. No search
    ''' runs while an existing row is being edited or while the popup itself is setting the text.
    ''' </summary>
    Private Sub txtArtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArtName.TextChanged
        If txtArtName.Text.Length = 1 Then
            txtArtName.Text = txtArtName.Text.ToUpper
            txtArtName.SelectionStart = 1
        End If

        If Not swEditArtMode Then
            If txtArtName.Text.Length > 0 Then
                If Not NoSearchAgain Then
                    GetArticlesInsert()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows in a popup the cached articles whose names start with the typed text. Example: typing
    ''' Ap sets the filter fldArticleName LIKE 'Ap*' and lists matches in ascending order. swLoaded
    ''' is cleared during the rebuild and restored afterwards, even after an exception, so a nested
    ''' call does nothing.
    ''' </summary>
    Private Sub GetArticlesInsert()
        Dim DataView1 As DataView
        Dim P As Point
        If swLoaded Then
            Try
                swLoaded = False
                DataView1 = New DataView
                DataView1.Table = dset.Tables("tblArticles")
                DataView1.RowFilter = "fldArticleName LIKE '" & EscapeLikeValue(txtArtName.Text.Replace("'", "''")) & "*'"
                DataView1.Sort = "fldArticleName ASC"
                lstArtSelection.DataSource = DataView1
                lstArtSelection.DisplayMember = "fldArticleName"
                lstArtSelection.ValueMember = "fldArticleName"

                If lstArtSelection.Items.Count <> 0 Then
                    ' The popup is placed directly under txtArtName, overlapping its bottom pixel
                    ' row, and is shown only when the filter matched something.
                    P.X = txtArtName.Location.X
                    P.Y = txtArtName.Location.Y + txtArtName.Height - 1
                    pnlArtSelection.Height = lstArtSelection.Height + 1
                    pnlArtSelection.Location = P
                    pnlArtSelection.BringToFront()
                    pnlArtSelection.Visible = True
                Else
                    pnlArtSelection.Visible = False
                End If
                swLoaded = True

            Catch ex As Exception
                swLoaded = True

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Resets the entry fields for a new article: empty name, zero price, quantity 1 and the first
    ''' (default) unit. It leaves edit mode, enables the name box again and stops the tip. Market
    ''' and category keep their current selection.
    ''' </summary>
    Private Sub cmdClearFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearFields.Click
        swSelectionMode = False
        txtArtName.Text = ""
        txtPrice.Text = DBaseHandling.GetLocalMoney("0.00", False, True, False)
        txtQuant.Text = 1
        cbxUnity.SelectedIndex = 0
        cmdSaveArticle.Text = int_pW_LanguageText.getMessage("cmd_AddArticle")
        cmdTipp.Visible = False
        Timer2.Enabled = False
        txtArtName.Enabled = True
        swEditArtMode = False
        pnlArtSelection.Visible = False
    End Sub

    Private Sub cmdSaveArticle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveArticle.Click

        ' After a successful save the fields are cleared and the current-list grid and its totals
        ' are rebuilt. Articles are reloaded so a newly created catalogue entry appears in the
        ' search.
        If SaveArticle() Then
            cmdClearFields.PerformClick()
            LoadListContent(Me.strUID)
            LoadArticles()
        End If
    End Sub

    ''' <summary>
    ''' Validates quantity and price, then adds a new content row or updates the one being edited,
    ''' in a transaction. It returns False after a message on any failure. Both numbers are parsed
    ''' with AllowDecimalPoint only, so text such as -1 or 1,000 with a group separator fails and
    ''' sends focus back to that box.
    ''' </summary>
    Private Function SaveArticle() As Boolean
        Dim ArtCount As String
        Dim StrQry As String
        Dim t As System.Data.SqlServerCe.SqlCeTransaction
        Dim rs2 As System.Data.SqlServerCe.SqlCeCommand
        Try
            If Decimal.Parse(txtQuant.Text, Globalization.NumberStyles.AllowDecimalPoint) >= 0 Then
                txtQuant.Tag = DBaseHandling.MakeDBMoney(Me.txtQuant.Text)
            End If
        Catch ex As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongQuant"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
            txtQuant.Focus()
            Return False
        End Try
        Try
            If CBool(Decimal.Parse(txtPrice.Text, Globalization.NumberStyles.AllowDecimalPoint)) Then
                txtPrice.Tag = DBaseHandling.MakeDBMoney(Me.txtPrice.Text)
            End If
        Catch ex As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongPrice"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
            txtPrice.Focus()
            Return False
        End Try

        ' For a new row the name must not be empty, and the same name at the same market must not
        ' already be in this list. A duplicate is reported, the fields are cleared and the
        ' transaction is rolled back.
        If swEditArtMode = False Then
            With int_pW_LanguageText
                If txtArtName.Text = "" Then
                    MessageBox.Show(.getMessage("msgErr_Saving") & lblArtName.Text, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    txtArtName.Focus()
                    Return False
                Else
                    Try
                        t = intConDatabase.BeginTransaction
                        txtArtName.Tag = CStr(txtArtName.Text.Replace("'", "''"))
                        txtPrice.Tag = DBaseHandling.MakeDBMoney(Me.txtPrice.Text)
                        StrQry = "SELECT COUNT(*) FROM tblListContent WHERE fldListGuid = '" & Me.strUID & "'"
                        StrQry = StrQry & " AND fldArt = '" & Me.txtArtName.Tag & "' AND fldMarket = '"
                        StrQry = StrQry & Me.cbxMarket.SelectedValue.ToString.Replace("'", "''") & "'"
                        rs2 = New Data.SqlServerCe.SqlCeCommand(StrQry, intConDatabase)
                        ArtCount = rs2.ExecuteScalar.ToString
                        If CDbl(ArtCount) > 0 Then
                            MessageBox.Show(.getMessage("msgErr_ArticleExistsInLists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            cmdClearFields.PerformClick()
                            rs2.Dispose()
                            t.Rollback()
                            t.Dispose()
                            Return False
                        End If
                        ' If the typed name differs from the popup list's current text, the
                        ' article was not picked from the catalogue. It is then also inserted into
                        ' tblArticle, with the chosen market and price as both preferred and best
                        ' values.
                        If Me.txtArtName.Text <> Me.lstArtSelection.Text Then
                            StrQry = "INSERT INTO tblArticle (fldArticleName, fldCat, fldUnity, fldPrefMarket, "
                            StrQry = StrQry & "fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
                            StrQry = StrQry & txtArtName.Tag & "', '"
                            StrQry = StrQry & Me.cbxCategory.SelectedValue.ToString.Replace("'", "''") & "', '"
                            StrQry = StrQry & Me.cbxUnity.SelectedValue.ToString.Replace("'", "''") & "', '"
                            StrQry = StrQry & Me.cbxMarket.SelectedValue.ToString.Replace("'", "''") & "', "
                            StrQry = StrQry & txtPrice.Tag & ", "
                            StrQry = StrQry & txtQuant.Tag & ", '"
                            StrQry = StrQry & Me.cbxMarket.SelectedValue.ToString.Replace("'", "''") & "', "
                            StrQry = StrQry & txtPrice.Tag & ")"
                            rs2 = New Data.SqlServerCe.SqlCeCommand(StrQry, intConDatabase)
                            rs2.ExecuteNonQuery()
                        End If

                        ' The name and market are recorded at the same index in the two lists, so
                        ' DelAddedItems can remove exactly this row if the dialog is cancelled.
                        StrQry = "INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldMarket, fldPrice, fldQuantity) VALUES ('"
                        StrQry = StrQry & strUID & "', '"
                        StrQry = StrQry & txtArtName.Tag & "', '"
                        StrQry = StrQry & Me.cbxCategory.SelectedValue.ToString.Replace("'", "''") & "', '"
                        StrQry = StrQry & Me.cbxUnity.SelectedValue.ToString.Replace("'", "''") & "', '"
                        StrQry = StrQry & Me.cbxMarket.SelectedValue.ToString.Replace("'", "''") & "', "
                        StrQry = StrQry & txtPrice.Tag & ", "
                        StrQry = StrQry & txtQuant.Tag & ")"
                        rs2 = New Data.SqlServerCe.SqlCeCommand(StrQry, intConDatabase)
                        rs2.ExecuteNonQuery()
                        AddedArt.Add(Me.txtArtName.Text)
                        AddedArtMarket.Add(Me.cbxMarket.SelectedValue.ToString)
                        rs2.Dispose()
                        t.Commit()
                        t.Dispose()
                        Return True

                    Catch ex As System.Data.SqlServerCe.SqlCeException
                        MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        rs2.Dispose()
                        t.Rollback()
                        t.Dispose()
                        Return False
                    End Try
                End If
            End With
        Else
            ' Edit path. The row is found by list, name and the market it had when it was picked,
            ' held in cmdSaveArticle.Tag, because the market combo may now show a different one.
            ' The Tag is cleared after the update.
            Try
                t = intConDatabase.BeginTransaction
                txtArtName.Tag = CStr(txtArtName.Text.Replace("'", "''"))
                txtPrice.Tag = DBaseHandling.MakeDBMoney(Me.txtPrice.Text)

                StrQry = "UPDATE tblListContent SET fldCat = '"
                StrQry = StrQry & Me.cbxCategory.SelectedValue.ToString.Replace("'", "''") & "', fldUnity = '"
                StrQry = StrQry & Me.cbxUnity.SelectedValue.ToString.Replace("'", "''") & "', fldMarket = '"
                StrQry = StrQry & Me.cbxMarket.SelectedValue.ToString.Replace("'", "''") & "', fldPrice = "
                StrQry = StrQry & txtPrice.Tag & ", fldQuantity = "
                StrQry = StrQry & txtQuant.Tag & ", fldTimeStamp = GetDate(), fldSynced = 0 WHERE fldListGuid = '"
                StrQry = StrQry & Me.strUID & "' AND fldArt = '"
                StrQry = StrQry & txtArtName.Tag & "' AND fldMarket = '"
                StrQry = StrQry & Me.cmdSaveArticle.Tag.ToString.Replace("'", "''") & "'"
                rs2 = New Data.SqlServerCe.SqlCeCommand(StrQry, intConDatabase)
                rs2.ExecuteNonQuery()
                Me.cmdSaveArticle.Tag = ""
                rs2.Dispose()
                t.Commit()
                t.Dispose()
                Return True
            Catch ex As System.Data.SqlServerCe.SqlCeException
                MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_Saving"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                rs2.Dispose()
                t.Rollback()
                t.Dispose()
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Handles the icon cells of a current-list row. Cell 2 loads the row into the entry fields for
    ''' editing and cell 3 deletes it after confirmation. Both use the bare name in cell 4 and the
    ''' market in cell 1 as the key within this list.
    ''' </summary>
    Private Sub ladvCurrentList_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvCurrentList.CellClick
        Select Case e.CellIndex
            Case 2  ' edit
                '============================================================================================================
                Dim str As String
                Dim rs2 As System.Data.SqlServerCe.SqlCeCommand
                Dim rdr As System.Data.SqlServerCe.SqlCeDataReader
                swEditArtMode = True
                str = "SELECT * FROM tblListContent WHERE fldArt = '" & CType(e, Resco.Controls.RowEventArgs).DataRow(4).ToString.Replace("'", "''") & "' AND fldListGuid = '" & Me.strUID
                str = str & "' AND fldMarket = '" & CType(e, Resco.Controls.RowEventArgs).DataRow(1).ToString.Replace("'", "''") & "'"
                rs2 = New System.Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                rdr = rs2.ExecuteReader

                Do While rdr.Read
                    Me.txtArtName.Text = rdr("fldArt")
                    Me.txtPrice.Text = DBaseHandling.GetLocalMoney(rdr("fldPrice").ToString, False, True, False)
                    Me.txtQuant.Text = DBaseHandling.GetLocalMoney(rdr("fldQuantity").ToString, False, False, False)
                    Me.cbxUnity.SelectedValue = rdr("fldUnity")
                    Me.cbxMarket.SelectedValue = rdr("fldMarket")
                    ' The original market is kept so SaveArticle's UPDATE can still find the row
                    ' after the user picks another market. The name box is disabled below because
                    ' the name is part of that key.
                    Me.cmdSaveArticle.Tag = rdr("fldMarket")
                    Me.cbxCategory.SelectedValue = rdr("fldCat")
                Loop

                rdr.Close()

                Me.txtArtName.Enabled = False
                If Me.tbarMain.Buttons.Item(1).Pushed Then
                    ' set list visible
                    Me.ladvCurrentList.Height = 112
                    Me.ladvCurrentList.Location = New System.Drawing.Point(0, 158)
                    Me.tbarMain.Buttons.Item(1).Pushed = False
                End If
                Me.cmdSaveArticle.Text = int_pW_LanguageText.getMessage("cmd_EditArticle")
                rdr.Dispose()
                rs2.Dispose()
            Case 3
                '============================================================================================================
                ' DELETE
                Dim str As String
                Dim rs3 As System.Data.SqlServerCe.SqlCeCommand
                With int_pW_LanguageText
                    ' Resizing is paused while the question box is open, and turned back on after
                    ' either answer.
                    swResizeEnabled = False
                    If MessageBox.Show(.getMessage("msgQ_DeleteArtFromList"), .getMessage("msgCapt_Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        str = "DELETE FROM tblListContent WHERE fldArt = '" & CType(e, Resco.Controls.RowEventArgs).DataRow(4).ToString.Replace("'", "''") & "' AND fldListGuid = '" & Me.strUID
                        str = str & "' AND fldMarket = '" & CType(e, Resco.Controls.RowEventArgs).DataRow(1).ToString.Replace("'", "''") & "'"
                        rs3 = New System.Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                        rs3.ExecuteNonQuery()
                        ' With swDesktop set, the deletion is logged by item guid from cell 5,
                        ' wrapped in quotes as in DeleteList.
                        If swDesktop Then
                            str = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                            str = str & "'tblListContent', 'fldItemGuid', '''" & CType(e, Resco.Controls.RowEventArgs).DataRow(5).ToString & "''')"
                            rs3.CommandText = str
                            rs3.ExecuteNonQuery()
                        End If
                        rs3.Dispose()
                        cmdClearFields.PerformClick()
                        LoadListContent(Me.strUID)
                    End If
                    swResizeEnabled = True
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Opens the unit editor. After OK only the unit table is reloaded, and the combo selects the
    ''' short name that was entered, which is the combo's value member.
    ''' </summary>
    Private Sub cmdNewUnity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewUnity.Click
        Dim frmUnity As frm_Unity
        Cursor.Current = Cursors.WaitCursor
        frmUnity = New frm_Unity(False, "")
        If frmUnity.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadChoices(ChoiceType.Unity)
            cbxUnity.SelectedValue = frmUnity.txtUnityShort.Text
        End If
    End Sub

    Private Sub cmdNewMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewMarket.Click
        Dim frmMarkets As frm_Markets
        Cursor.Current = Cursors.WaitCursor
        frmMarkets = New frm_Markets(False, "")
        If frmMarkets.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadChoices(ChoiceType.Markets)
            cbxMarket.SelectedValue = frmMarkets.txtMarketName.Text
        End If
    End Sub

    Private Sub cmdNewCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewCategory.Click
        Dim frmCat As frm_Categories
        Cursor.Current = Cursors.WaitCursor
        frmCat = New frm_Categories(False, "")
        If frmCat.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadChoices(ChoiceType.Category)
            cbxCategory.SelectedValue = frmCat.txtCatName.Text
        End If
    End Sub

    ''' <summary>
    ''' Undoes this session's content changes for a list that is kept: an edited list, or a new one
    ''' that was never saved. Rows taken from the bookmark list are moved back first. Rows added by
    ''' SaveArticle are then deleted, each by its own market. Example: Milk added at markets A and B
    ''' gives two DELETEs, one per market.
    ''' </summary>
    Private Sub DelAddedItems()
        Dim str As String
        Dim t As System.Data.SqlServerCe.SqlCeTransaction
        Dim i As Integer
        Dim FavUID As String
        Dim rs As Data.SqlServerCe.SqlCeCommand
        Try
            t = intConDatabase.BeginTransaction

            '-- Put back articles taken from the to-buy list to the to-buy list
            If ArtFromTobuyList.Count > 0 Then
                str = "SELECT fldListGuid FROM tblLists WHERE fldFavList = 1 AND fldDefault = 1"
                rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                FavUID = rs.ExecuteScalar.ToString

                For i = 0 To ArtFromTobuyList.Count - 1
                    str = "UPDATE tblListContent SET fldListGuid = '"
                    str = str & FavUID & "', fldSynced = 0 WHERE fldListGuid = '" & Me.strUID
                    str = str & "' AND fldArt = '" & ArtFromTobuyList(i).ToString.Replace("'", "''") & "'"
                    rs.CommandText = str
                    rs.ExecuteNonQuery()
                Next
                rs.Dispose()
            End If

            ' The market is passed as a parameter taken from AddedArtMarket at the same index as
            ' the name.
            If AddedArt.Count > 0 Then
                ' Deletes by list, name and the market the item was added at, so rows of that
                ' name at other markets stay.
                For i = 0 To AddedArt.Count - 1
                    str = "DELETE FROM tblListContent WHERE fldListGuid = '" & Me.strUID
                    str = str & "' AND fldArt = '" & AddedArt(i).ToString.Replace("'", "''") & "'"
                    str = str & " AND fldMarket = @Market"
                    rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                    rs.Parameters.Add(New Data.SqlServerCe.SqlCeParameter("@Market", AddedArtMarket(i)))
                    rs.ExecuteNonQuery()
                    ' The tblDeleted key holds list guid and name separated by a pipe, without the
                    ' market.
                    If swDesktop Then
                        rs.Parameters.Clear()
                        str = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                        str = str & "'tblListContent', 'fldListGuid|fldArt', '''" & Me.strUID
                        str = str & "''|''" & AddedArt(i).ToString.Replace("'", "''") & "''')"
                        rs.CommandText = str
                        rs.ExecuteNonQuery()
                        rs.Dispose()
                    End If
                Next
                rs.Dispose()
            End If
            t.Commit()
            t.Dispose()
        Catch ex As System.Data.SqlServerCe.SqlCeException
            MessageBox.Show(ex.Message)
            t.Rollback()
            t.Dispose()
            rs.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Moves a bookmark item into this list. SaveList runs first so a new list has a guid to move
    ''' the item to. The row is re-pointed by updating its fldListGuid, and the name is recorded in
    ''' ArtFromTobuyList so that Cancel can move it back. The grid and header are then reloaded.
    ''' </summary>
    Private Sub ladvItemsToBuy_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles ladvItemsToBuy.CellClick
        Dim str As String
        Dim t As System.Data.SqlServerCe.SqlCeTransaction
        Dim rs As Data.SqlServerCe.SqlCeCommand
        If SaveList() Then
            Try
                t = intConDatabase.BeginTransaction
                Dim FromUID As String = CStr(CType(e, Resco.Controls.RowEventArgs).DataRow(2))
                str = "UPDATE tblListContent SET fldListGuid = '"
                str = str & Me.strUID & "', fldSynced = 0 WHERE fldListGuid = '" & FromUID
                str = str & "' AND fldArt = '" & CType(e, Resco.Controls.RowEventArgs).DataRow(0).ToString.Replace("'", "''") & "'"
                rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                rs.ExecuteNonQuery()
                ArtFromTobuyList.Add(CType(e, Resco.Controls.RowEventArgs).DataRow(0))
                t.Commit()
                t.Dispose()
                rs.Dispose()
            Catch ex As System.Data.SqlServerCe.SqlCeException
                t.Rollback()
                t.Dispose()
                rs.Dispose()
                ' After the user confirms, this list's rows with that name are deleted first (and
                ' logged with swDesktop), and the move is then retried in a new transaction.
                If ex.NativeError = 25016 Then 'Article already exists in list
                    If MessageBox.Show(int_pW_LanguageText.getMessage("msgQ_UpdateArtInList"), int_pW_LanguageText.getMessage("msgCapt_Question"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        Dim strFromUID As String
                        Try
                            t = intConDatabase.BeginTransaction
                            strFromUID = CStr(CType(e, Resco.Controls.RowEventArgs).DataRow(2))
                            str = "DELETE FROM tblListContent WHERE fldListGuid = '" & Me.strUID & "' AND fldArt = '" & CType(e, Resco.Controls.RowEventArgs).DataRow(0).ToString.Replace("'", "''") & "'"
                            rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                            rs.ExecuteNonQuery()
                            If swDesktop Then
                                str = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                                str = str & "'tblListContent', 'fldListGuid|fldArt', '''" & Me.strUID
                                str = str & "''|''" & CType(e, Resco.Controls.RowEventArgs).DataRow(0).ToString.Replace("'", "''") & "''')"
                                rs.CommandText = str
                                rs.ExecuteNonQuery()
                            End If
                            str = "UPDATE tblListContent SET fldListGuid = '"
                            str = str & Me.strUID & "', fldSynced = 0 WHERE fldListGuid = '" & strFromUID
                            str = str & "' AND fldArt = '" & CType(e, Resco.Controls.RowEventArgs).DataRow(0).ToString.Replace("'", "''") & "'"
                            rs = New Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
                            rs.ExecuteNonQuery()
                            ArtFromTobuyList.Add(CType(e, Resco.Controls.RowEventArgs).DataRow(0))
                            t.Commit()
                            t.Dispose()
                            rs.Dispose()
                        Catch ex2 As Exception
                            MessageBox.Show(ex2.Message)
                            t.Rollback()
                            t.Dispose()
                            rs.Dispose()
                        End Try
                    End If
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
            ' LoadList refreshes the count and sum and, for shop lists, the bookmark grid. The
            ' grid is hidden once its last item has been moved.
            LoadList(Me.strUID)
            If Me.ladvItemsToBuy.DataRows.Count = 0 Then
                Me.ladvItemsToBuy.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers the stored best market and price of the typed article. Yes puts them into the market
    ''' combo and price box and hides the tip button; No leaves the fields as they are. The query is
    ''' a read only, wrapped in a transaction.
    ''' </summary>
    Private Sub cmdTipp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTipp.Click
        Dim str As String
        Dim rs2 As System.Data.SqlServerCe.SqlCeCommand
        Dim rdr As System.Data.SqlServerCe.SqlCeDataReader
        Dim t As System.Data.SqlServerCe.SqlCeTransaction
        Try
            t = intConDatabase.BeginTransaction
            str = "SELECT * FROM tblArticle WHERE fldArticleName = '" & Me.txtArtName.Text.Replace("'", "''") & "'"
            rs2 = New System.Data.SqlServerCe.SqlCeCommand(str, intConDatabase)
            rdr = rs2.ExecuteReader
            Do While rdr.Read
                With int_pW_LanguageText
                    If MessageBox.Show(.getMessage("msgQ_UseTipp") & rdr("fldBestMarket").ToString & " - " & DBaseHandling.GetLocalMoney(rdr("fldBestMarketPrice").ToString, False, True, False), .getMessage("msgCapt_Tipp"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Me.cbxMarket.SelectedValue = rdr("fldBestMarket")
                        Me.txtPrice.Text = DBaseHandling.GetLocalMoney(rdr("fldBestMarketPrice").ToString, False, True, False)
                        Me.cmdTipp.Visible = False
                    End If
                End With
            Loop
            rdr.Close()
            t.Commit()
            t.Dispose()
            rdr.Dispose()
            rs2.Dispose()
        Catch ex As System.Data.SqlServerCe.SqlCeException
            MessageBox.Show(ex.Message)
            t.Rollback()
            t.Dispose()
            rdr.Dispose()
            rs2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the help grid with the key list for the section held in the Section field: 12 entries
    ''' for Content and 7 for List. Each message must contain a pipe. Text before the pipe goes to
    ''' cell 0 and text after it to cell 1, so a message Title|Text gives the row Title, Text.
    ''' </summary>
    Private Sub GetHelp(ByVal HelpSection As Object)
        Dim row As Resco.Controls.Row
        Dim str2() As String
        Dim int_pW_LH As New int_pW_LanguageText("S2GHelp")

        Dim strArrContent() As String = New String() {"Help_ListContent", "Help_cmdTipp", "Help_Unity", _
                "Help_Market", "Help_Category", "Help_ClearFields", "Help_AddArticle", "Help_cmdEdit", _
                "Help_cmdDel", "Help_ListBack", "Help_ExpandList", "Help_cmdHelp"}

        Dim strArrList() As String = New String() {"Help_ListOverview", "Help_openListContent", _
                "Help_Bookmarks", "Help_SelectBookmark", "Help_cmdSave", "Help_cmdCancel", "Help_cmdHelp"}
        Dim sectionsArr() As String

        Select Case Section
            Case Sections.Content
                sectionsArr = strArrContent
            Case Else
                sectionsArr = strArrList
        End Select

        ' Help filling
        ladvHelp.DataRows.Clear()
        For Each s As String In sectionsArr
            row = New Resco.Controls.Row(0, 0, 2)
            str2 = int_pW_LH.getMessage(s).Split("|")
            row(0) = str2(0)
            row(1) = str2(1)
            ladvHelp.DataRows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' Relayouts on every resize unless a delete confirmation has paused it.
    ''' </summary>
    Private Sub frm_List_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If swResizeEnabled Then
            doResize()
        End If

    End Sub

    ''' <summary>
    ''' Lays out every panel and grid column for the square, portrait or landscape class, using the
    ''' same ratio test as the toolbar handler. Bookmark lists have no items-to-buy grid, so the
    ''' Content button moves up to y 107 and the detail view takes the full width. In landscape the
    ''' Clear and Save buttons go to a right-hand column without images.
    ''' </summary>
    Private Sub doResize()
        Try
            ladvCurrentList.Visible = False
            ladvItemsToBuy.Visible = False
            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                '-- Square Screens
                lblHeader.Width = 224
                pnlHelp.Size = New Size(240, 188)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New Size(240, 166)
                pnlHeader.Width = 227
                pnlEditList.Size = New Size(227, 244)
                lstArtSelection.Height = 86
                cmdEditArticles.Width = 124
                cmdEditArticles.Height = 28
                pnlHeaderEditArticles.Width = 227
                lblHeaderEditArticles.Width = 227
                pnlEditArticles.Size = New Size(227, 268)
                cmdClearFields.Location = New Point(4, 125)
                cmdClearFields.Width = 112
                cmdSaveArticle.Location = New Point(124, 125)
                cmdSaveArticle.Width = 112
                cmdClearFields.Image = frmMain.lstimg16.Images(24)
                cmdSaveArticle.Image = frmMain.lstimg16.Images(23)
                ladvCurrentList.Location = New System.Drawing.Point(0, 158)
                ladvCurrentList.Size = New Size(227, 110)
                cmdEditArticles.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                If swEditFav Then
                    detVList.Width = 240
                    cmdEditArticles.Location = New System.Drawing.Point(112, 107)
                Else
                    cmdEditArticles.Location = New System.Drawing.Point(112, 75)
                    ladvItemsToBuy.Size = New Size(227, 139)
                    ladvItemsToBuy.Location = New System.Drawing.Point(0, 105)
                    ladvItemsToBuy.Visible = True
                End If
                swScreenType = enScreenType.Square
                ladvCurrentList.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 120, 18)
                ladvCurrentList.Templates(0).CellTemplates(1).Bounds = New Rectangle(120, 0, -1, 18)

                ' Columns of the current-list rows: cell 0 for text, cell 1 for market, cells 2
                ' and 3 as 16-pixel icons, and cell 6 as a 1-pixel strip at the edge of the text
                ' cell. In square layout the icons sit at x 182 and 198, so the delete icon ends
                ' at 214, inside the 227-pixel grid.
                ladvCurrentList.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 115, 16)
                ladvCurrentList.Templates(1).CellTemplates(1).Bounds = New Rectangle(116, 0, 66, 16)
                ladvCurrentList.Templates(1).CellTemplates(2).Bounds = New Rectangle(182, 0, 16, 16)
                ladvCurrentList.Templates(1).CellTemplates(3).Bounds = New Rectangle(198, 0, 16, 16)
                ladvCurrentList.Templates(1).CellTemplates(6).Bounds = New Rectangle(115, 0, 1, 16)

                ladvItemsToBuy.Templates(1).CellTemplates(0).Bounds = New Rectangle(26, 0, 126, 24)
                ladvItemsToBuy.Templates(1).CellTemplates(1).Bounds = New Rectangle(152, 0, -1, 24)
            ElseIf Me.Height / Me.Width >= 1 Then
                '-- Portrait Screens
                lblHeader.Width = 224
                pnlHelp.Size = New Size(240, 268)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New Size(240, 246)
                pnlHeader.Width = 240
                pnlEditList.Size = New Size(240, 244)
                lstArtSelection.Height = 86
                cmdEditArticles.Width = 124
                cmdEditArticles.Height = 28
                cmdEditArticles.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                If swEditFav Then
                    detVList.Width = 240
                    cmdEditArticles.Location = New System.Drawing.Point(112, 107)
                Else
                    cmdEditArticles.Location = New System.Drawing.Point(112, 75)
                    ladvItemsToBuy.Size = New Size(240, 139)
                    ladvItemsToBuy.Location = New System.Drawing.Point(0, 105)
                    ladvCurrentList.Visible = True
                    ladvItemsToBuy.Visible = True
                End If
                pnlHeaderEditArticles.Width = 240
                lblHeaderEditArticles.Width = 240
                pnlEditArticles.Size = New Size(240, 268)
                cmdClearFields.Location = New Point(4, 125)
                cmdClearFields.Width = 112
                cmdSaveArticle.Location = New Point(124, 125)
                cmdSaveArticle.Width = 112
                cmdClearFields.Image = frmMain.lstimg16.Images(24)
                cmdSaveArticle.Image = frmMain.lstimg16.Images(23)
                ladvCurrentList.Location = New System.Drawing.Point(0, 158)
                ladvCurrentList.Size = New Size(240, 110)
                swScreenType = enScreenType.Portrait
                ladvCurrentList.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 120, 18)
                ladvCurrentList.Templates(0).CellTemplates(1).Bounds = New Rectangle(120, 0, -1, 18)

                ladvCurrentList.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 115, 16)
                ladvCurrentList.Templates(1).CellTemplates(1).Bounds = New Rectangle(116, 0, 79, 16)
                ladvCurrentList.Templates(1).CellTemplates(2).Bounds = New Rectangle(195, 0, 16, 16)
                ladvCurrentList.Templates(1).CellTemplates(3).Bounds = New Rectangle(211, 0, 16, 16)
                ladvCurrentList.Templates(1).CellTemplates(6).Bounds = New Rectangle(115, 0, 1, 16)

                ladvItemsToBuy.Templates(1).CellTemplates(0).Bounds = New Rectangle(26, 0, 126, 24)
                ladvItemsToBuy.Templates(1).CellTemplates(1).Bounds = New Rectangle(152, 0, -1, 24)
            Else
                '-Landscape
                lblHeader.Width = 304
                pnlHelp.Size = New Size(320, 188)
                pnlHeaderHelp.Width = 320
                lblHeader_Help.Width = 320
                ladvHelp.Size = New Size(320, 166)
                pnlHeader.Width = 320
                pnlEditList.Size = New Size(320, 164)
                lstArtSelection.Height = 50
                If swEditFav Then
                    detVList.Width = 320
                    cmdEditArticles.Width = 124
                    cmdEditArticles.Height = 28
                    cmdEditArticles.Location = New System.Drawing.Point(112, 107)
                Else
                    cmdEditArticles.Width = 80
                    cmdEditArticles.Height = 72
                    cmdEditArticles.ImageAlign = OpenNETCF.Drawing.ContentAlignment.TopCenter
                    cmdEditArticles.Location = New System.Drawing.Point(238, 0)
                    ladvItemsToBuy.Location = New System.Drawing.Point(0, 75)
                    ladvItemsToBuy.Size = New Size(320, 89)
                    ladvCurrentList.Visible = True
                    ladvItemsToBuy.Visible = True
                End If
                pnlHeaderEditArticles.Width = 320
                lblHeaderEditArticles.Width = 320
                pnlEditArticles.Size = New Size(320, 188)
                cmdClearFields.Location = New Point(238, 88)
                cmdClearFields.Width = 80
                cmdClearFields.Image = Nothing
                cmdSaveArticle.Location = New Point(238, 48)
                cmdSaveArticle.Width = 80
                cmdSaveArticle.Image = Nothing
                ladvCurrentList.Location = New System.Drawing.Point(0, 123)
                ladvCurrentList.Size = New Size(320, 65)
                swScreenType = enScreenType.Landscape
                ladvCurrentList.Templates(0).CellTemplates(0).Bounds = New Rectangle(0, 0, 160, 18)
                ladvCurrentList.Templates(0).CellTemplates(1).Bounds = New Rectangle(160, 0, -1, 18)

                ladvCurrentList.Templates(1).CellTemplates(0).Bounds = New Rectangle(0, 0, 155, 16)
                ladvCurrentList.Templates(1).CellTemplates(1).Bounds = New Rectangle(156, 0, 119, 16)
                ladvCurrentList.Templates(1).CellTemplates(2).Bounds = New Rectangle(275, 0, 16, 16)
                ladvCurrentList.Templates(1).CellTemplates(3).Bounds = New Rectangle(291, 0, 16, 16)
                ladvCurrentList.Templates(1).CellTemplates(6).Bounds = New Rectangle(155, 0, 1, 16)

                ladvItemsToBuy.Templates(1).CellTemplates(0).Bounds = New Rectangle(26, 0, 166, 24)
                ladvItemsToBuy.Templates(1).CellTemplates(1).Bounds = New Rectangle(192, 0, -1, 24)
            End If
            ladvCurrentList.Visible = True


        Catch ex As Exception

        End Try
    End Sub


End Class
