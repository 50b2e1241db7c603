' Runs the main form's shopping-cart screen: it marks cart entries as billed, moves through the
' list and between markets with the hardware keys, switches list templates and lays out the
' controls for portrait or landscape. Resize calls RebuildScreen with ActControlCapt, which picks
' the orientation from GetFormat and calls BuildMenu before placing the list panel's controls.
' Billed-status changes go through clsDBase against the shared dsetShop dataset.
' RefreshShoppingCartMarkets and RefreshShoppingCart then reload the display, and currMarketID
' carries the market across that reload.
Imports dialog_it_dll
Imports Microsoft.WindowsCE.Forms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Result of GetFormat: Normal when the form is taller than wide, Landscape otherwise, so a
    ''' square form counts as Landscape.
    ''' </summary>
    Private Enum DisplayFormat
        Normal = 0
        Landscape = 1
    End Enum

#Region "Form Events"

    Private Sub mnuDelBilled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelBilled.Click
        ' Deletes the selected market's billed items and then rebuilds the market list. The market
        ' ID is saved first because the refill can change the combo box selection. Any error while
        ' restoring that selection is swallowed, which leaves whatever selection the refill
        ' produced.
        Cursor.Current = Cursors.WaitCursor
        'Run Query
        currMarketID = cbxMarketCart.SelectedValue
        clsDBase.DeleteBilledItems(cbxMarketCart.SelectedValue, dsetShop)

        'Refill shopping List
        RefreshShoppingCartMarkets()
        Try
            cbxMarketCart.SelectedValue = currMarketID
        Catch ex As Exception
        End Try

        RefreshShoppingCart()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ladvCart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ladvCart.KeyDown
        Dim lngCurrRow As Integer
        Dim drRows() As DataRow
        Select Case e.KeyData
            'Down Key
            Case Keys.Down
                ' Moves one row forward and stops at the end. With 5 rows and row 4 selected the
                ' target is 5, which fails the bound check of 4, so nothing changes.
                lngCurrRow = ladvCart.DataRows.IndexOf(ladvCart.SelectedRow) + 1
                If lngCurrRow <= (ladvCart.DataRows.Count - 1) Then
                    ladvCart.SelectedRow = ladvCart.DataRows(lngCurrRow)
                    ladvCart.SetScrollPos(lngCurrRow, 32)
                End If
                'Up Key
            Case Keys.Up
                ' Moves one row back and stops at row 0; there is no wrap-around, unlike the
                ' Left/Right market keys.
                lngCurrRow = ladvCart.DataRows.IndexOf(ladvCart.SelectedRow) - 1
                If lngCurrRow >= 0 Then
                    ladvCart.SelectedRow = ladvCart.DataRows(lngCurrRow)
                    ladvCart.SetScrollPos(lngCurrRow, 32)
                End If
                'Right Key
            Case Keys.Right
                cbxMarketCart.Focus()
                ' Cycles forward through the markets and wraps. With 3 markets and index 2
                ' selected, the next index is 0.
                If cbxMarketCart.SelectedIndex = (cbxMarketCart.Items.Count - 1) Then
                    cbxMarketCart.SelectedIndex = 0
                Else
                    cbxMarketCart.SelectedIndex = cbxMarketCart.SelectedIndex + 1
                End If
                'Left Key
            Case Keys.Left
                ' swLeftKey is set only on Left, and before SelectedIndex changes. It is therefore
                ' already set when the selection-change handling fires, which happens
                ' synchronously as the index is assigned.
                swLeftKey = True
                cbxMarketCart.Focus()
                ' Cycles backward and wraps from the first market to the last.
                If cbxMarketCart.SelectedIndex = 0 Then
                    cbxMarketCart.SelectedIndex = cbxMarketCart.Items.Count - 1
                Else
                    cbxMarketCart.SelectedIndex = cbxMarketCart.SelectedIndex - 1
                End If
                'Middle Button
            Case 134
                ' The row index is kept so that, after the toggle, the same position can be
                ' reselected and scrolled to.
                lngCurrRow = ladvCart.DataRows.IndexOf(ladvCart.SelectedRow)
                ladvCart.Focus()
                Cursor.Current = Cursors.WaitCursor
                ' The market is taken from the row itself so SaveShopping receives the market of
                ' the item just toggled.
                currMarketID = ladvCart.SelectedRow("fldMarketID")


                ' Toggles fldBilled both in the displayed row and in the database through
                ' clsDBase, so the screen and the store agree.
                If ladvCart.SelectedRow("fldBilled") = True Then
                    ladvCart.SelectedRow("fldBilled") = False
                    clsDBase.SetBilledStatus(ladvCart.SelectedRow("fldAutoID"), False, dsetShop)
                    ladvCart.SelectedRow = ladvCart.DataRows(lngCurrRow)
                    ladvCart.SetScrollPos(lngCurrRow, 32)
                Else
                    ladvCart.SelectedRow("fldBilled") = True
                    clsDBase.SetBilledStatus(ladvCart.SelectedRow("fldAutoID"), True, dsetShop)
                    ladvCart.SelectedRow = ladvCart.DataRows(lngCurrRow)
                    ladvCart.SetScrollPos(lngCurrRow, 32)

                    ' The "last article" check runs only when the cart holds exactly one market.
                    ' Select returns an empty array when no unbilled row remains, giving an upper
                    ' bound of -1.
                    If (cbxMarketCart.Items.Count = 1) Then
                        drRows = dsetShop.Tables("tblShoppingCart").Select("fldBilled = False")
                        If drRows.GetUpperBound(0) < 0 Then
                            ' Processes pending messages so the toggled row is repainted before
                            ' the modal message box blocks the UI.
                            Application.DoEvents()
                            If MessageBox.Show("You've bought the last article." & ControlChars.CrLf & "Congratulations!" & ControlChars.CrLf & "All articles will be removed from your shopping list!", "Gratulation", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                                SaveShopping(currMarketID, dsetShop)
                                RefreshShoppingCartMarkets()
                            Else
                                ' Cancel writes False back through clsDBase only; the row's
                                ' fldBilled value set above is left unchanged.
                                clsDBase.SetBilledStatus(ladvCart.SelectedRow("fldAutoID"), False, dsetShop)
                            End If
                        End If
                    End If
                End If
                Cursor.Current = Cursors.Default
                ladvCart.Focus()
        End Select
    End Sub

    Private Sub cmdChangeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeList.Click
        ' The current template index decides which layout comes next.
        ChangeListView(ladvCart.TemplateIndex)
    End Sub

    ''' <summary>
    ''' Toggles between two template pairs: index 0 switches to template 2 with selected template 3,
    ''' and any other index returns to template 0 with selected template 1. The button icon swaps to
    ''' match, and the cart is refreshed after each switch.
    ''' </summary>
    Private Function ChangeListView(ByVal CurrentTemplateIndex As Integer)
        If CurrentTemplateIndex = 0 Then
            cmdChangeList.Image = limgDisplayIcons.Images(1)
            ladvCart.SelectedTemplateIndex = 3
            ladvCart.TemplateIndex = 2
            RefreshShoppingCart()
        Else
            cmdChangeList.Image = limgDisplayIcons.Images(0)
            ladvCart.SelectedTemplateIndex = 1
            ladvCart.TemplateIndex = 0
            RefreshShoppingCart()
        End If
    End Function

    ''' <summary>
    ''' Stores the last mouse-down position on ladvCart in the form-level point field. Despite its
    ''' name, this handler is wired to the list control, not the form.
    ''' </summary>
    Private Sub frmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ladvCart.MouseDown
        point.Y = e.Y
        point.X = e.X
    End Sub

    Private Function GetFormat() As DisplayFormat
        ' For example, bounds of 240x320 give Normal and 320x240 give Landscape.
        If (Me.Bounds.Height > Me.Bounds.Width) Then
            Return DisplayFormat.Normal
        Else
            Return DisplayFormat.Landscape
        End If
    End Function

    ''' <summary>
    ''' Only the "pnlList" caption triggers any layout; every other value falls through to the empty
    ''' Case Else and leaves the controls where they are. BuildMenu runs first in both branches so
    ''' the menu strip is placed before the list panel.
    ''' </summary>
    Private Sub RebuildScreen(ByRef ContrCapt As String)
        Select Case ContrCapt
            Case "pnlList"
                If GetFormat() = DisplayFormat.Normal Then
                    'Hochformat
                    BuildMenu(DisplayFormat.Normal)
                    ' In portrait the list panel sits under the 40-pixel horizontal menu strip.
                    ' The up/down scroll buttons span the full width above and below the list.
                    pnlList.Location = New Point(0, 40)
                    pnlList.Size = New Size(240, 231)
                    cmdChangeList.Location = New Point(200, 6)
                    cmdChangeList.Size = New Size(32, 32)
                    cmdLAdvDown.Location = New Point(0, 200)
                    cmdLAdvDown.Size = New Size(240, 28)
                    cmdLAdvUp.Location = New Point(0, 42)
                    cmdLAdvUp.Size = New Size(240, 28)
                    cbxMarketCart.Location = New Point(43, 11)
                    cbxMarketCart.Size = New Size(149, 24)
                    ladvCart.Location = New Point(0, 69)
                    ladvCart.Size = New Size(240, 131)
                    PictureBox5.Location = New Point(5, 3)
                    PictureBox5.Size = New Size(32, 32)
                    Panel4.Location = New Point(0, 40)
                    Panel4.Size = New Size(240, 2)
                    pnlHelp.Location = New Point(0, 40)
                    pnlInfo.Location = New Point(0, 0)
                    pnlNewList.Location = New Point(0, 40)
                    ' When the soft input panel is enabled and one of the market-edit fields has
                    ' focus, the edit panel is moved up instead of sitting under the menu.
                    If SIP.Enabled = True And (txtEditMarket.Focused = True Or cbxMarketEdit.Focused = True) Then
                        pnlEditMarket.Location = New Point(0, -40)
                    Else
                        pnlEditMarket.Location = New Point(0, 40)
                    End If
                Else
                    'Querformat
                    BuildMenu(DisplayFormat.Landscape)

                    ' In landscape the list panel starts to the right of the 40-pixel vertical
                    ' menu strip. The scroll buttons turn into tall strips on the right edge, and
                    ' the list narrows to 252 to leave room for them.
                    pnlList.Location = New Point(40, 0)
                    pnlList.Size = New Size(280, 188)
                    cmdChangeList.Location = New Point(240, 6)
                    cmdChangeList.Size = New Size(32, 32)
                    cmdLAdvDown.Location = New Point(252, 116)
                    cmdLAdvDown.Size = New Size(28, 73)
                    cmdLAdvUp.Location = New Point(252, 42)
                    cmdLAdvUp.Size = New Size(28, 73)
                    cbxMarketCart.Location = New Point(43, 11)
                    cbxMarketCart.Size = New Size(189, 24)
                    ladvCart.Location = New Point(0, 42)
                    ladvCart.Size = New Size(252, 147)
                    PictureBox5.Location = New Point(5, 3)
                    PictureBox5.Size = New Size(32, 32)
                    Panel4.Location = New Point(0, 40)
                    Panel4.Size = New Size(280, 2)
                    pnlHelp.Location = New Point(60, 0)
                    pnlInfo.Location = New Point(0, 0)
                    pnlNewList.Location = New Point(60, 0)
                    ' This applies the same soft-input-panel rule as in portrait, using landscape
                    ' offsets.
                    If SIP.Enabled = True And (txtEditMarket.Focused = True Or cbxMarketEdit.Focused = True) Then
                        pnlEditMarket.Location = New Point(60, -123)
                    Else
                        pnlEditMarket.Location = New Point(60, 0)
                    End If


                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Places the menu strip as a 40-wide vertical column in landscape and a 40-high horizontal bar
    ''' in portrait. The same three buttons are laid along whichever axis applies. Panel7 is shown
    ''' only in landscape, and lblMessage is hidden in both layouts.
    ''' </summary>
    Private Function BuildMenu(ByVal ScreenFormat As DisplayFormat)
        If ScreenFormat = DisplayFormat.Landscape Then
            With Panel7
                Panel7.Visible = True
                cmdEditCart.Location = New Point(0, 0)
                pnlMenu.Size = New Size(40, 188)
                lblMessage.Location = New Point(47, 3)
                lblMessage.Size = New Size(112, 32)
                lblMessage.Visible = False
                Panel1.BackColor = Color.DarkBlue
                Panel1.Location = New Point(38, 0)
                Panel1.Size = New Size(8, 240)
                cmdShoppingCart.Location = New Point(4, 88)
                cmdShoppingCart.Size = New Size(32, 32)
                cmdEditMarkets.Location = New Point(4, 48)
                cmdEditMarkets.Size = New Size(32, 32)
                cmdEditCart.Location = New Point(4, 8)
                cmdEditCart.Size = New Size(32, 32)
                Panel7.BackColor = Color.DarkBlue
                ' Panel7 forms a thin divider at the bottom of the vertical strip; in portrait it
                ' is moved to the bar's right end and hidden.
                Panel7.Location = New Point(0, 186)
                Panel7.Size = New Size(40, 2)
            End With

        Else
            With Panel7
                Panel7.Visible = False
                pnlMenu.Size = New Size(240, 40)
                lblMessage.Location = New Point(120, 3)
                lblMessage.Size = New Size(112, 32)
                lblMessage.Visible = False
                Panel1.BackColor = Color.DarkBlue
                Panel1.Location = New Point(0, 38)
                Panel1.Size = New Size(240, 8)
                cmdShoppingCart.Location = New Point(88, 4)
                cmdShoppingCart.Size = New Size(32, 32)
                cmdEditMarkets.Location = New Point(48, 4)
                cmdEditMarkets.Size = New Size(32, 32)
                cmdEditCart.Location = New Point(8, 4)
                cmdEditCart.Size = New Size(32, 32)
                Panel7.Location = New Point(238, 0)
                Panel7.Size = New Size(2, 40)
            End With
        End If
    End Function

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Re-runs the layout for the currently active control caption, so a device rotation
        ' repositions everything.
        RebuildScreen(ActControlCapt)
    End Sub

    Private Sub timerFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerFocus.Tick
        ' Selects all the quantity text, then disables the timer, so the selection happens once
        ' for each time the timer is enabled.
        txtQuant.SelectAll()
        timerFocus.Enabled = False
    End Sub

#End Region

End Class
