' Runs the shopping-list screen of the main form: it loads markets, articles and cart rows into
' the shared dataset dsetShop, binds them to combo boxes and lists, and lets the user add, edit
' and delete markets and cart articles. Every screen is a panel, and ActPanel holds the one now
' shown, so each menu handler hides it, shows its own panel and reassigns it. The flag swLoaded is
' lowered while lists are rebound and raised afterwards, and GetArticlesInsert does nothing while
' it is False. The article entry screen works in two modes, chosen by swEditMode: inserting a new
' cart line or updating the selected one.
Imports dialog_it_dll

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Control events"


    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The image is replaced by a version prepared against the form's back colour, before
        ' anything else is drawn.
        PictureBox1.Image = modMain.FakeTransparency(PictureBox1.Image, Me.BackColor)

        ActControlCapt = "pnlList"
        Me.RebuildScreen(ActControlCapt)

        ' DoEvents lets the wait cursor appear before the slow loading in Initialize starts.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        Initialize()
        Cursor.Current = Cursors.Default

        ' On first run the help topic "FirstSteps" opens once the data is loaded.
        If modMain.swFirstRun Then
            modMain.CallHelp("FirstSteps")
        End If
        
    End Sub


#End Region '----------------------------------------------------------------------------

#Region " Control functions"

    Public Sub Initialize()

        PictureBox5.Image = clssysfunc.FakeTransparency(PictureBox5.Image, pnlMenu.BackColor())
        PictureBox6.Image = clssysfunc.FakeTransparency(PictureBox6.Image, pnlMenu.BackColor())
        PictureBox9.Image = clssysfunc.FakeTransparency(PictureBox9.Image, pnlMenu.BackColor())

        ' The three loaders fill dsetShop before SetDataBindings, because the bindings read
        ' tblMarket and tblArticle views straight away.
        clsDBase.LoadMarkets(dsetShop)
        clsDBase.LoadArticles(dsetShop)
        clsDBase.LoadShoppingCart(dsetShop)

        Me.SetDataBindings()
        swLoaded = True

        Me.RefreshShoppingCartMarkets()
        Me.RefreshShoppingCart()

        ' All other panels are hidden so that pnlList starts as the only visible screen and
        ' ActPanel matches it.
        pnlInfo.Visible = False
        pnlCartMess.Visible = False
        pnlEditMarket.Visible = False
        pnlHelp.Visible = False
        pnlNewList.Visible = False

        pnlList.Visible = True
        pnlList.BringToFront()
        ActPanel = pnlList

    End Sub

    ''' <summary>
    ''' Rebuilds the market sources for the cart combo and the market list on the entry screen. Both
    ''' controls share one sorted DataView, so they show the same markets in the same order.
    ''' </summary>
    Private Sub RefreshShoppingCartMarkets()

        ' Lowered while the DataSource changes, so GetArticlesInsert does not run on selection
        ' events raised during rebinding.
        swLoaded = False

        ' The view below is built only after this call, so it sees whatever tblCartMarkets holds
        ' once the call returns.
        clsDBase.LoadMarketsCart(dsetShop)

        Dim dview As New DataView
        Dim ex As Exception

        dview.Table = dsetShop.Tables("tblCartMarkets")
        dview.Sort = "fldMarketName ASC"

        Try
            cbxMarketCart.DataSource = dview
            cbxMarketCart.DisplayMember = "fldMarketName"
            cbxMarketCart.ValueMember = "fldMarketID"

            lstMarketList.DataSource = dview
            lstMarketList.DisplayMember = "fldMarketName"
            lstMarketList.ValueMember = "fldMarketID"

        Catch ex
            MessageBox.Show(ex.Message)

        End Try        

        ' With no markets in the cart there is nothing to choose, so the combo is disabled.
        If cbxMarketCart.Items.Count = 0 Then
            cbxMarketCart.Enabled = False
        Else
            cbxMarketCart.Enabled = True
        End If

        swLoaded = True

    End Sub

    ''' <summary>
    ''' Shows the cart rows of the market now chosen in cbxMarketCart, sorted by article name, and
    ''' sets the scroll buttons to match. It depends on RefreshShoppingCartMarkets having bound the
    ''' combo first.
    ''' </summary>
    Private Sub RefreshShoppingCart()

        Dim dview As New DataView

        dview.Table = dsetShop.Tables("tblShoppingCart")
        ' If the combo has no selection, SelectedValue is Nothing, which concatenates as an empty
        ' string, so the filter becomes fldMarketID = '' and the list is empty.
        dview.RowFilter = "fldMarketID = '" & cbxMarketCart.SelectedValue & "'"
        dview.Sort = "fldArticleName ASC"

        ladvCart.DataSource = dview

        ' Four or fewer rows need no scrolling, so both buttons are disabled. A disabled button is
        ' always drawn FixedSingle and an enabled one Fixed3D.
        If ladvCart.DataRows.Count <= 4 Then
            cmdLAdvDown.Enabled = False
            cmdLAdvDown.BorderStyle = BorderStyle.FixedSingle

            cmdLAdvUp.Enabled = False
            cmdLAdvUp.BorderStyle = BorderStyle.FixedSingle
        ElseIf ladvCart.SelectedRow Is ladvCart.DataRows.Item(0) Then
            cmdLAdvUp.Enabled = False
            cmdLAdvUp.BorderStyle = BorderStyle.FixedSingle

            cmdLAdvDown.Enabled = True
            cmdLAdvDown.BorderStyle = BorderStyle.Fixed3D
        Else
            cmdLAdvDown.Enabled = True
            cmdLAdvDown.BorderStyle = BorderStyle.Fixed3D

            cmdLAdvUp.Enabled = True
            cmdLAdvUp.BorderStyle = BorderStyle.Fixed3D
        End If

        ladvCart.Focus()

    End Sub

    ''' <summary>
    ''' Fills lstArticlesList with the cart rows of the market selected in lstMarketList, each shown
    ''' as "name (quantity)". It works on a copy of the table so the extra display column never
    ''' enters dsetShop.
    ''' </summary>
    Private Sub RefreshCartList()

        swLoaded = False

        Dim dview As New DataView
        Dim drows() As DataRow
        Dim drow As DataRow
        Dim i As Integer

        ' Clone copies only the table's schema, so the new view starts empty and the added
        ' fldArticleView column exists only in the copy.
        dview.Table = dsetShop.Tables("tblShoppingCart").Clone
        dview.Table.Columns.Add("fldArticleView")

        drows = dsetShop.Tables("tblShoppingCart").Select("fldMarketID = '" & lstMarketList.SelectedValue & "'")

        ' GetUpperBound(0) gives -1 for an empty result, which skips the loop. Otherwise the loop
        ' reuses i as its upper limit, which is evaluated once: 3 matches give i = 2 and the loop
        ' runs 0, 1, 2.
        i = drows.GetUpperBound(0)

        If Not i = -1 Then
            For i = 0 To i
                drow = dview.Table.NewRow
                drow.ItemArray = drows(i).ItemArray
                ' For example, article "Milk" with quantity 2 shows as "Milk (2)".
                drow("fldArticleView") = drows(i).Item("fldArticleName") & " (" & drows(i).Item("fldQuantity") & ")"
                dview.Table.Rows.Add(drow)
            Next i
        End If

        dview.Sort = "fldArticleView ASC"

        lstArticlesList.DataSource = dview
        lstArticlesList.DisplayMember = "fldArticleView"
        lstArticlesList.ValueMember = "fldAutoID"

        ' The context menu is removed when the list is empty, so its actions cannot run without a
        ' row.
        If lstArticlesList.Items.Count = 0 Then
            lstArticlesList.ContextMenu = Nothing
        Else
            lstArticlesList.ContextMenu = ctxArtList
        End If

        swLoaded = True

    End Sub

    ''' <summary>
    ''' Rebinds the two market combos and the market name box to fresh views of tblMarket. Callers
    ''' run it after any market insert, update or delete so the controls pick up the change.
    ''' </summary>
    Public Sub SetDataBindings()

        'first listbox
        Dim dviewm As New DataView

        dviewm.Table = dsetShop.Tables("tblMarket")
        ' The market with ID '0' is left out of the edit combo, so it cannot be renamed or deleted
        ' there, but it stays selectable in cbxMarketList.
        dviewm.RowFilter = "NOT fldMarketID = '0'"
        dviewm.Sort = "fldMarketName ASC"

        cbxMarketEdit.DataSource = dviewm

        cbxMarketEdit.DisplayMember = "fldMarketName"
        cbxMarketEdit.ValueMember = "fldMarketID"

        ' 2nd Listbox
        Dim dviewa As New DataView

        dviewa.Table = dsetShop.Tables("tblMarket")
        dviewa.Sort = "fldMarketName ASC"

        cbxMarketList.DataSource = dviewa

        cbxMarketList.DisplayMember = "fldMarketName"
        cbxMarketList.ValueMember = "fldMarketID"

        ' Databinding
        txtEditMarket.Text = ""
        ' Clearing first matters because binding Text a second time on repeated calls would fail.
        ' Binding to the same DataView as cbxMarketEdit makes the box follow whichever market the
        ' combo selects.
        txtEditMarket.DataBindings.Clear()
        txtEditMarket.DataBindings.Add("Text", cbxMarketEdit.DataSource, "fldMarketName")

    End Sub

    ''' <summary>
    ''' Filters tblArticle to names starting with the text typed in txtArtikelIns and shows the
    ''' matches as a drop-down panel under the box. It is hidden when nothing matches.
    ''' </summary>
    Private Sub GetArticlesInsert()

        If Not swLoaded Then Exit Sub

        Dim dview As DataView
        Dim ex As Exception
        Dim p As Point

        Try
            swLoaded = False

            dview = New DataView
            dview.Table = dsetShop.Tables("tblArticle")
            ' Single quotes are doubled and the value is escaped before the trailing "*" is added,
            ' making it a prefix match: typing "Bre" keeps "Bread" and "Brezel".
            dview.RowFilter = "fldArticleName LIKE '" & EscapeLikeValue(txtArtikelIns.Text.Replace("'", "''")) & "*'"

            dview.Sort = "fldArticleName ASC"
            lstArtSelection.DataSource = dview
            lstArtSelection.DisplayMember = "fldArticleName"
            lstArtSelection.ValueMember = "fldArtID"

            If Not lstArtSelection.Items.Count = 0 Then
                p.X = txtArtikelIns.Location.X
                ' The panel's top is placed one pixel above the text box's bottom edge, so the two
                ' borders overlap.
                p.Y = txtArtikelIns.Location.Y + txtArtikelIns.Height - 1

                pnlArtSelection.Height = lstArtSelection.Height + 1
                pnlArtSelection.Location = p
                pnlArtSelection.BringToFront()
                pnlArtSelection.Visible = True
            Else
                pnlArtSelection.Visible = False
            End If

            swLoaded = True

        Catch ex
            ' Restores the flag on failure so later calls are not blocked for good.
            swLoaded = True
        End Try

    End Sub

    ''' <summary>
    ''' Reads the preferred market of the article selected in lstArtSelection from the first
    ''' matching row of tblArticle. A selection must exist.
    ''' </summary>
    Private Function GetPrefMarketID() As String
        Dim drows() As DataRow

        drows = dsetShop.Tables("tblArticle").Select("fldArtID = '" & lstArtSelection.SelectedValue & "'")
        Return drows(0).Item("fldPrefMarketID")

    End Function

    Private Function GetPrefMarketName() As String
        Dim drows() As DataRow

        drows = dsetShop.Tables("tblArticle").Select("fldArtID = '" & lstArtSelection.SelectedValue & "'")
        Return drows(0).Item("fldPrefMarketName")

    End Function

    ''' <summary>
    ''' Passes the market and dataset straight to clsDBase.DeleteBilledItems.
    ''' </summary>
    Private Sub SaveShopping(ByVal MarketID As String, ByRef dset As DataSet)
        clsDBase.DeleteBilledItems(MarketID, dset)
    End Sub

#End Region '----------------------------------------------------------------------------

#Region " Menu functions"
    
    Private Sub cmdShoppingCart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShoppingCart.Click

        Cursor.Current = Cursors.WaitCursor

        ' The SIP is switched off whenever a screen changes or an input is saved.
        If SIP.Enabled Then SIP.Enabled = False

        lblMessage.Visible = False
        ActPanel.Visible = False

        pnlList.Visible = True
        pnlList.BringToFront()

        Me.RefreshShoppingCartMarkets()
        Me.RefreshShoppingCart()

        ladvCart.Focus()

        Cursor.Current = Cursors.Default

        ActPanel = pnlList

    End Sub

    Private Sub cmdEditCart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditCart.Click
        ShowEditCartScreen()
    End Sub

    ''' <summary>
    ''' Opens the article entry screen in insert mode. If edit mode was active, it first clears the
    ''' inputs and resets the quantity to 1 and the market to the first entry.
    ''' </summary>
    Private Sub ShowEditCartScreen()

        Cursor.Current = Cursors.WaitCursor
        If swEditMode Then
            clsSystemFunctions.ClearTextBoxes(pnlNewList)
            txtQuant.Text = 1
            cbxMarketList.SelectedIndex = 0
        End If
        swEditMode = False

        lblMessage.Text = "NEW. Insert an article!"
        cmdEditCancel.Visible = False
        lblMessage.Visible = True

        ActPanel.Visible = False

        pnlNewList.Visible = True
        pnlNewList.BringToFront()

        ' The markets are refreshed before RefreshCartList because that method filters on
        ' lstMarketList.SelectedValue, which this refresh binds.
        Me.RefreshShoppingCartMarkets()
        Me.RefreshShoppingCart()
        Me.RefreshCartList()

        Cursor.Current = Cursors.Default
        ActPanel = pnlNewList

    End Sub

    Private Sub cmdEditMarkets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditMarkets.Click

        lblMessage.Visible = False
        ActPanel.Visible = False

        pnlEditMarket.Visible = True
        pnlEditMarket.BringToFront()

        ActPanel = pnlEditMarket
    End Sub

    Private Sub cmdSaveNewMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveNewMarket.Click

        If txtNewMarket.Text = "" Then
            MessageBox.Show("You have to insert a name for the market!")
            Exit Sub
        End If

        If rdioFood.Checked = True Then
            Cursor.Current = Cursors.WaitCursor
            ' The chosen category is added to the name, so "Corner" with Food checked is stored as
            ' "Corner (Food)".
            clsDBase.InsertMarket(txtNewMarket.Text & " (Food)", dsetShop)
            SetDataBindings()
            txtNewMarket.Text = ""
            Cursor.Current = Cursors.Default
        ElseIf rdioNonFood.Checked = True Then
            Cursor.Current = Cursors.WaitCursor
            clsDBase.InsertMarket(txtNewMarket.Text & " (NonFood)", dsetShop)
            SetDataBindings()
            txtNewMarket.Text = ""
            Cursor.Current = Cursors.Default
        Else
            Cursor.Current = Cursors.WaitCursor
            clsDBase.InsertMarket(txtNewMarket.Text, dsetShop)
            SetDataBindings()
            txtNewMarket.Text = ""
            Cursor.Current = Cursors.Default
        End If
        If SIP.Enabled Then SIP.Enabled = False
        rdioNone.Checked = True

    End Sub

    Private Sub cmdSaveEditMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveEditMarket.Click

        Cursor.Current = Cursors.WaitCursor
        ' The ID is kept because SetDataBindings replaces the combo's DataSource. Setting it back
        ' selects the same market again.
        Dim mid As String = cbxMarketEdit.SelectedValue
        clsDBase.UpdateMarket(mid, txtEditMarket.Text, dsetShop)
        SetDataBindings()
        cbxMarketEdit.SelectedValue = mid
        If SIP.Enabled Then SIP.Enabled = False
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdDelMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelMarket.Click

        If MessageBox.Show("Delete market?" & vbCrLf & "All articles combined with the market will be shifted to the 'Not Allocated'-market.", _
                           "Proceed delete...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

            Cursor.Current = Cursors.WaitCursor
            Dim mid As String = cbxMarketEdit.SelectedValue
            clsDBase.DeleteMarket(mid, dsetShop)
            SetDataBindings()
            Cursor.Current = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Saves the entry screen as a new cart line or as an update of the selected one. In insert
    ''' mode it first checks whether the exactly matching article is already in the cart, and offers
    ''' to switch to edit mode if so.
    ''' </summary>
    Private Sub cmdSaveArticle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveArticle.Click

        Dim sel As Integer = cbxMarketList.SelectedIndex
        Dim drow As DataRow
        Dim qu As String
        Dim ex As Exception

        Select Case swEditMode

            Case False

                Try
                    qu = txtQuant.Text
                    currArtID = lstArtSelection.SelectedValue
                    ' The duplicate check applies only when the typed text equals the selected
                    ' suggestion. Otherwise Exit Try goes straight to the insert below.
                    If Not lstArtSelection.Text = txtArtikelIns.Text Then Exit Try
                    ' If the article is not in the cart, indexing (0) throws and the empty Catch
                    ' lets the code fall through to the insert.
                    drow = dsetShop.Tables("tblShoppingCart").Select("fldArticleID = '" & lstArtSelection.SelectedValue & "'")(0)

                    If MessageBox.Show("This article is already in your list." & vbCrLf & "Would you like to update it?", _
                                      "Update?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                        ' Switching to edit mode here makes the If below take the update branch in
                        ' this same click. The captured market index and quantity are applied
                        ' again so the values the user typed are the ones saved.
                        swEditMode = True
                        lstMarketList.SelectedValue = drow("fldMarketID")
                        lstArticlesList.SelectedValue = drow("fldAutoID")
                        cbxMarketList.SelectedIndex = sel
                        txtQuant.Text = qu
                    Else
                        If SIP.Enabled Then SIP.Enabled = False
                        clsSystemFunctions.ClearTextBoxes(pnlNewList)
                        txtQuant.Text = 1

                        swEditMode = False
                        lblMessage.Text = "NEW. Insert an article"
                        lblMessage.Visible = True
                        cmdEditCancel.Visible = False

                        Exit Sub
                    End If
                Catch

                End Try

        End Select

        '-----------------------------------------------------

        If swEditMode = False Then

            Cursor.Current = Cursors.WaitCursor

            Try
                If txtArtikelIns.Text = "" Then
                    MessageBox.Show("You have to insert a name for the article!")
                Else
                    Dim aid As String
                    Dim nquant As Integer

                    ' Assigning the text to an Integer throws for input such as "abc". The Catch
                    ' turns that into the quantity message and keeps the inputs for correction.
                    nquant = txtQuant.Text

                    If lstArtSelection.Text = txtArtikelIns.Text Then

                        ' For an existing article, a market different from its preferred one first
                        ' updates the article's market, then the cart line is added.
                        If GetPrefMarketID() = cbxMarketList.SelectedValue Then

                            clsDBase.InsertCart(lstArtSelection.SelectedValue, txtArtikelIns.Text, cbxMarketList.SelectedValue, CInt(txtQuant.Text), dsetShop)

                        Else
                            clsDBase.UpdateArticleMarket(lstArtSelection.SelectedValue, cbxMarketList.SelectedValue, dsetShop)
                            clsDBase.InsertCart(lstArtSelection.SelectedValue, txtArtikelIns.Text, cbxMarketList.SelectedValue, CInt(txtQuant.Text), dsetShop)

                        End If

                    Else

                        ' An unknown name becomes a new article, and its returned ID is used for
                        ' the cart line.
                        aid = clsDBase.InsertArticle(txtArtikelIns.Text, cbxMarketList.SelectedValue, dsetShop)
                        clsDBase.InsertCart(aid, txtArtikelIns.Text, cbxMarketList.SelectedValue, CInt(txtQuant.Text), dsetShop)

                    End If

                    If SIP.Enabled Then SIP.Enabled = False
                    clsSystemFunctions.ClearTextBoxes(pnlNewList)
                    txtQuant.Text = 1
                    ' After the inputs are cleared, the market chosen before the save is selected
                    ' again so consecutive entries stay on it.
                    cbxMarketList.SelectedIndex = sel
                    RefreshShoppingCartMarkets()
                    RefreshCartList()

                End If

            Catch ex
                MessageBox.Show("You have to insert the quantity (Integer), you want to buy!")
                txtQuant.Focus()
                cmdEditCancel.Visible = True
            End Try

            Cursor.Current = Cursors.Default

        Else

            Cursor.Current = Cursors.WaitCursor

            Try
                If txtArtikelIns.Text = "" Then
                    MessageBox.Show("You have to insert a name for the article!")
                Else
                    Dim nquant As Integer

                    nquant = txtQuant.Text
                    
                    ' The cart row ID comes from lstArticlesList and the article ID from
                    ' currArtID, which was captured before this branch. The cart table is then
                    ' reloaded so the lists show the change.
                    clsDBase.UpdateArticleInCart(lstArticlesList.SelectedValue, currArtID, _
                                                        txtArtikelIns.Text, cbxMarketList.SelectedValue, CInt(txtQuant.Text), dsetShop)
                    clsDBase.LoadShoppingCart(dsetShop)
                                    
                    If SIP.Enabled Then SIP.Enabled = False
                    SetDataBindings()
                    RefreshShoppingCartMarkets()
                    RefreshCartList()

                    clsSystemFunctions.ClearTextBoxes(pnlNewList)
                    txtQuant.Text = 1
                    cbxMarketList.SelectedIndex = sel
                    swEditMode = False
                    lblMessage.Text = "NEW. Insert an article"
                    lblMessage.Visible = True
                    cmdEditCancel.Visible = False
                End If

            Catch ex
                MessageBox.Show("You have to insert the quantity (Integer), you want to buy!")
                txtQuant.Focus()
                cmdEditCancel.Visible = True
            End Try

            Cursor.Current = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Leaves edit mode without saving and restores the insert defaults.
    ''' </summary>
    Private Sub cmdEditCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditCancel.Click

        clsSystemFunctions.ClearTextBoxes(pnlNewList)
        txtQuant.Text = 1
        cbxMarketList.SelectedIndex = 0

        lblMessage.Text = "NEW. Insert an article"
        cmdEditCancel.Visible = False
        lblMessage.Visible = True
        swEditMode = False

    End Sub

    Private Sub cmdLAdvDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLAdvDown.Click

        Dim pos As Integer
        Dim aktpos As Integer

        ' IndexOf gives -1 when no row is selected, so pos becomes 0 and the first row is chosen.
        pos = CType(ladvCart.DataRows.IndexOf(ladvCart.SelectedRow), Integer) + 1

        aktpos = ladvCart.DataRows.Count

        ladvCart.SelectedRow = ladvCart.DataRows(pos)

        ' Scrolling is needed only when the rows exceed what the template shows: more than 4 for
        ' template 0, more than 7 for template 2.
        If ladvCart.TemplateIndex = 0 And aktpos > 4 Then
            ladvCart.SetScrollPos(pos, 32)
        ElseIf ladvCart.TemplateIndex = 2 And aktpos > 7 Then
            ladvCart.SetScrollPos(pos, 32)
        End If

        If pos = 0 Then
            cmdLAdvUp.Enabled = False
            cmdLAdvUp.BorderStyle = BorderStyle.FixedSingle
            cmdLAdvDown.Enabled = True
            cmdLAdvDown.BorderStyle = BorderStyle.Fixed3D
        ElseIf pos = ladvCart.DataRows.Count - 1 Then
            cmdLAdvUp.Enabled = True
            cmdLAdvUp.BorderStyle = BorderStyle.Fixed3D
            cmdLAdvDown.Enabled = False
            cmdLAdvDown.BorderStyle = BorderStyle.FixedSingle
        Else
            cmdLAdvUp.Enabled = True
            cmdLAdvUp.BorderStyle = BorderStyle.Fixed3D
            cmdLAdvDown.Enabled = True
            cmdLAdvDown.BorderStyle = BorderStyle.Fixed3D
        End If

    End Sub

#End Region '----------------------------------------------------------------------------

End Class
