''' <summary>
''' A dialog form that takes the cart list view, its two scroll buttons and the market combo box
''' from frmMain, adds them to itself on Load and lays them out for the current window shape. The
''' Resize handler picks one of three layouts from the height-to-width ratio. Besides moving those
''' controls, it rewrites the cell bounds of six list view templates, widening the text cells and
''' giving zero-size bounds to other cells when WithMoney is False. The left and right buttons step
''' the shared combo box selection with wrap-around. Exit hides the list view and sets an OK dialog
''' result, and Closing then clears this form's resize flag and sets frmMain.swResizeEnabled to
''' True.
''' </summary>
Public Class frm_ShopCart
    Inherits System.Windows.Forms.Form

#Region " Vars "
    ''' <summary>
    ''' Starts True and is cleared only in the Closing handler, so every Resize before closing runs
    ''' the layout code. Once the flag is cleared, Resize returns without touching the shared
    ''' controls.
    ''' </summary>
    Dim swResizeEnabled As Boolean = True   '--> A flag that disables the evetn for the resizing
    ''' <summary>
    ''' Created in Load with this form as its argument and kept in a field; no other member of this
    ''' class reads it.
    ''' </summary>
    Private clsFS As clsFullScreen
#End Region

    ''' <summary>
    ''' Adding a control to Me.Controls makes this form its parent and takes it out of frmMain's
    ''' collection, because a control has one parent. Load gives the borrowed controls the
    ''' tall-screen placement: the list view starts at y 36 and is 256 high, so it ends at 292,
    ''' where the 28-high scroll buttons begin and run down to 320. The list view width is not set
    ''' here; only the Resize branches set its full size.
    ''' </summary>
    Private Sub frm_ShopCart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--> Create a new instance of fullscreen class
        clsFS = New clsFullScreen(Me)

        '--> Set my backcolor
        Me.BackColor = wkBackColor
        '--> Add the right controls
        Me.Controls.Add(frmMain.ladvCart)
        ' The 36 px strip above the list view holds the combo box at y 7 and the arrow and exit
        ' buttons at y 4.
        frmMain.ladvCart.Location = New Point(0, 36)
        frmMain.ladvCart.Height = 256
        Me.Controls.Add(frmMain.cmdLAdvUp)
        Me.Controls.Add(frmMain.cmdLAdvDown)
        ' The two scroll buttons split a 240 px width, with up at x 0 and down at x 120, each 120
        ' wide. Together they cover 0 to 240 directly under the list view.
        frmMain.cmdLAdvDown.Location = New Point(120, 292)
        frmMain.cmdLAdvDown.Size = New Drawing.Size(120, 28)
        frmMain.cmdLAdvUp.Location = New Point(0, 292)
        frmMain.cmdLAdvUp.Size = New Drawing.Size(120, 28)
        ' The combo box keeps x 34 in every layout, and the Resize branches place cmdRight just
        ' past its right edge.
        Me.Controls.Add(frmMain.cbxMarketSelect)
        frmMain.cbxMarketSelect.Location = New Point(34, 7)

        '--> Set images
        cmdLeft.Image = frmMain.lstimg16.Images(27)
        ' Images are fetched by fixed index from frmMain's image lists. lstimg16 must hold at
        ' least 29 images and lstimg24 at least 17, because these lines run outside any Try.
        cmdLeft.BackColor = wkButtonColor
        cmdRight.Image = frmMain.lstimg16.Images(28)
        cmdRight.BackColor = wkButtonColor
        ' The exit button uses the 24 px list and a centred image, while the arrow buttons use the
        ' 16 px list; all three take the wkButtonColor background.
        cmdExit.Image = frmMain.lstimg24.Images(16)
        cmdExit.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        cmdExit.BackColor = wkButtonColor
    End Sub

    ''' <summary>
    ''' Handles the exit button, so this is the path that ends the dialog from inside the form.
    ''' </summary>
    Private Sub ButtonEx3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' The list view is hidden before the form goes, so it stays invisible wherever it is shown
        ' next until something sets Visible again.
        frmMain.ladvCart.Visible = False
        ' Setting DialogResult closes a form shown with ShowDialog, which raises the Closing
        ' handler at the end of this class.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Steps the shared combo box one entry back, wrapping from the first entry to the last. With 3
    ''' items, index 0 becomes 2 and index 2 becomes 1.
    ''' </summary>
    Private Sub cmdLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeft.Click
        ' When nothing is selected, SelectedIndex is -1 and the Else branch asks for -2. Any
        ' exception the setter throws is swallowed by the empty Catch, and the click then has no
        ' effect.
        Try
            If frmMain.cbxMarketSelect.SelectedIndex = 0 Then
                ' Count - 1 is the last valid index; with 5 items this selects 4.
                frmMain.cbxMarketSelect.SelectedIndex = frmMain.cbxMarketSelect.Items.Count - 1
            Else
                frmMain.cbxMarketSelect.SelectedIndex = frmMain.cbxMarketSelect.SelectedIndex - 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Steps the shared combo box one entry forward, wrapping from the last entry to the first.
    ''' With 3 items, index 2 becomes 0 and index 0 becomes 1.
    ''' </summary>
    Private Sub cmdRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRight.Click
        Try
            ' With no selection on a non-empty list, -1 differs from Count - 1, so the Else branch
            ' moves to index 0. On an empty list both sides are -1, so index 0 is requested, and
            ' any exception from that is swallowed below.
            If frmMain.cbxMarketSelect.SelectedIndex = frmMain.cbxMarketSelect.Items.Count - 1 Then
                frmMain.cbxMarketSelect.SelectedIndex = 0
            Else
                frmMain.cbxMarketSelect.SelectedIndex = frmMain.cbxMarketSelect.SelectedIndex + 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses a layout from Height / Width: the first branch for ratios strictly between 0.75 and
    ''' 1, the second for 1 or more, and the last for everything else. For example, 240 wide by 320
    ''' high gives 1.33 and takes the second branch. 240 by 200 gives 0.83 and takes the first, and
    ''' 320 by 240 gives exactly 0.75, which fails the strict test and falls to the last.
    ''' </summary>
    Private Sub frm_ShopCart_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Rectangle is a structure, so assigning it to Bounds passes its value. Building the next
        ' New Rectangle in this variable does not alter a cell that was set earlier.
        Dim newRect As Rectangle

        ' Checked once per event; the whole layout is skipped after Closing has cleared the flag.
        If swResizeEnabled Then
            ' An exception anywhere below, such as a template or cell index the list view lacks,
            ' stops the rest of that branch and is ignored. Whatever was assigned before it stays
            ' in place.
            Try
                ' Height and Width are Integers, but / gives a Double, so 200 / 240 is 0.833 and
                ' not 0. A zero width with a nonzero height gives Infinity and takes the second
                ' branch. 0 / 0 gives NaN, which fails both tests and takes the last branch.
                If (Me.Height / Me.Width) > 0.75 And (Me.Height / Me.Width) < 1 Then        '-> smaller
                    '--> Top Buttons
                    cmdExit.Location = New Point(171, 4)
                    ' cmdRight at x 136 sits 2 px past the combo box, which starts at 34 and is
                    ' set 100 wide below (34 + 100 = 134). Changing either number means changing
                    ' the other as well.
                    cmdRight.Location = New Point(136, 4)

                    '--> Listview
                    frmMain.ladvCart.Location = New Point(0, 36)
                    ' The list view here is 240 by 176 and spans y 36 to 212, and the scroll
                    ' buttons fill 212 to 240. Only this height and the button y differ from the
                    ' next branch; the top controls and every template bound are the same.
                    frmMain.ladvCart.Size = New Drawing.Size(240, 176)
                    frmMain.cmdLAdvDown.Location = New Point(120, 212)
                    frmMain.cmdLAdvDown.Size = New Drawing.Size(120, 28)
                    frmMain.cmdLAdvUp.Location = New Point(0, 212)
                    frmMain.cmdLAdvUp.Size = New Drawing.Size(120, 28)

                    '--> Combobox
                    frmMain.cbxMarketSelect.Location = New Point(34, 7)
                    frmMain.cbxMarketSelect.Width = 100

                    '--> Cell Template No. 0 (Position Name etc.)
                    newRect = New Rectangle(16, 1, 134, 16)
                    ' Template 0 splits its row at x 150: cell 1 runs from 16 to 150 (16 + 134)
                    ' and cell 3 starts at 150.
                    frmMain.ladvCart.Templates(0).CellTemplates(1).Bounds = newRect
                    newRect = New Rectangle(150, 1, -1, 16)
                    frmMain.ladvCart.Templates(0).CellTemplates(3).Bounds = newRect

                    '--> Cell Template No. 2 (Line Type 1)        
                    newRect = New Rectangle(4, 0, 1, 33)
                    ' In templates 1 and 2, cell 10 is a 1 px wide strip at x 4, just left of the
                    ' text cells that start at 5. It is the same whether or not WithMoney is set.
                    frmMain.ladvCart.Templates(1).CellTemplates(10).Bounds = newRect
                    ' With WithMoney, the row runs left to right as follows. Cells 0 and 3 are
                    ' stacked at y 0 and 16 from x 5 to 111, with a 1 px cell 1 at 111. Cells 2
                    ' and 4 are stacked from 112 to 162, with a 1 px cell 8 at 162. The 32 px cell
                    ' 5 then runs from 163 to 195.
                    If WithMoney = True Then
                        newRect = New Rectangle(5, 0, 106, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 106, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(111, 0, 1, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(112, 0, 50, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(112, 16, 50, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(162, 0, 1, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(163, 0, 32, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(5).Bounds = newRect
                    Else
                        ' Without it, cells 0 and 3 widen to 194. Cells 1, 2, 4, 8 and 5 get
                        ' zero-size bounds, so those five cells take no room in the row.
                        newRect = New Rectangle(5, 0, 194, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 194, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(5).Bounds = newRect
                    End If
                    ' Set in both cases: a 1 px cell 9 at 195 and the 32 px cell 6 from 196 to
                    ' 228, inside the 240 px list view width.
                    newRect = New Rectangle(195, 0, 1, 32)
                    frmMain.ladvCart.Templates(1).CellTemplates(9).Bounds = newRect
                    newRect = New Rectangle(196, 0, 32, 32)
                    frmMain.ladvCart.Templates(1).CellTemplates(6).Bounds = newRect


                    '--> Cell Template No. 3 (Line Type 2)
                    newRect = New Rectangle(4, 0, 1, 33)
                    ' Template 2 gets exactly the same bounds as template 1, cell for cell, in
                    ' every branch of this handler.
                    frmMain.ladvCart.Templates(2).CellTemplates(10).Bounds = newRect
                    If WithMoney = True Then
                        newRect = New Rectangle(5, 0, 106, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 106, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(111, 0, 1, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(112, 0, 50, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(112, 16, 50, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(162, 0, 1, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(163, 0, 32, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(5).Bounds = newRect
                    Else
                        newRect = New Rectangle(5, 0, 194, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 194, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(195, 0, 1, 32)
                    frmMain.ladvCart.Templates(2).CellTemplates(9).Bounds = newRect
                    newRect = New Rectangle(196, 0, 32, 32)
                    frmMain.ladvCart.Templates(2).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 4 (Line Type 3)
                    If WithMoney = True Then
                        ' For templates 3 and 4 with WithMoney, the single 16 px line runs cell 0
                        ' from 5 to 114, cell 3 from 114 to 193 and cell 5 from 193 to 209. Cell 6
                        ' is placed at 211 to 227 after the If.
                        newRect = New Rectangle(5, 1, 109, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(114, 1, 79, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(193, 1, 16, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(5).Bounds = newRect
                    Else
                        ' Without it, cell 5 collapses to zero size and its 16 px go to cell 0
                        ' (109 + 16 = 125). Cell 3 therefore starts at 130 and still ends at 209.
                        newRect = New Rectangle(5, 1, 125, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(130, 1, 79, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(3).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(211, 1, 16, 16)
                    frmMain.ladvCart.Templates(3).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 5 (Line Type 4)
                    If WithMoney = True Then
                        ' Template 4 receives the same bounds as template 3.
                        newRect = New Rectangle(5, 1, 109, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(114, 1, 79, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(193, 1, 16, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(5).Bounds = newRect
                    Else
                        newRect = New Rectangle(5, 1, 125, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(130, 1, 79, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(4).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(211, 1, 16, 16)
                    frmMain.ladvCart.Templates(4).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 6 (Empty Row)
                    newRect = New Rectangle(16, 1, 134, 16)
                    ' Template 5 takes the same two bounds as template 0, split at x 150.
                    frmMain.ladvCart.Templates(5).CellTemplates(1).Bounds = newRect
                    newRect = New Rectangle(150, 1, -1, 16)
                    frmMain.ladvCart.Templates(5).CellTemplates(3).Bounds = newRect


                ElseIf ((Me.Height / Me.Width)) >= 1 Then   '--> Smallest
                    '--> Top Buttons
                    cmdExit.Location = New Point(171, 4)
                    ' As in the first branch, cmdRight sits at 136 beside the combo box, which is
                    ' again set 100 wide below.
                    cmdRight.Location = New Point(136, 4)

                    '--> Listview
                    frmMain.ladvCart.Location = New Point(0, 36)
                    ' The list view grows to 240 by 256 (y 36 to 292) and the buttons drop to y
                    ' 292, which matches the placement Load sets up. All template bounds from here
                    ' down equal those of the first branch.
                    frmMain.ladvCart.Size = New Drawing.Size(240, 256)
                    frmMain.cmdLAdvDown.Location = New Point(120, 292)
                    frmMain.cmdLAdvDown.Size = New Drawing.Size(120, 28)
                    frmMain.cmdLAdvUp.Location = New Point(0, 292)
                    frmMain.cmdLAdvUp.Size = New Drawing.Size(120, 28)

                    '--> Combobox
                    frmMain.cbxMarketSelect.Location = New Point(34, 7)
                    frmMain.cbxMarketSelect.Width = 100

                    '--> Cell Template No. 0 (Position Name etc.)
                    newRect = New Rectangle(16, 1, 134, 16)
                    frmMain.ladvCart.Templates(0).CellTemplates(1).Bounds = newRect
                    newRect = New Rectangle(150, 1, -1, 16)
                    frmMain.ladvCart.Templates(0).CellTemplates(3).Bounds = newRect

                    '--> Cell Template No. 2 (Line Type 1)        
                    newRect = New Rectangle(4, 0, 1, 33)
                    frmMain.ladvCart.Templates(1).CellTemplates(10).Bounds = newRect
                    If WithMoney = True Then
                        newRect = New Rectangle(5, 0, 106, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 106, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(111, 0, 1, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(112, 0, 50, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(112, 16, 50, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(162, 0, 1, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(163, 0, 32, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(5).Bounds = newRect
                    Else
                        newRect = New Rectangle(5, 0, 194, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 194, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(195, 0, 1, 32)
                    frmMain.ladvCart.Templates(1).CellTemplates(9).Bounds = newRect
                    newRect = New Rectangle(196, 0, 32, 32)
                    frmMain.ladvCart.Templates(1).CellTemplates(6).Bounds = newRect


                    '--> Cell Template No. 3 (Line Type 2)
                    newRect = New Rectangle(4, 0, 1, 33)
                    frmMain.ladvCart.Templates(2).CellTemplates(10).Bounds = newRect
                    If WithMoney = True Then
                        newRect = New Rectangle(5, 0, 106, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 106, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(111, 0, 1, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(112, 0, 50, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(112, 16, 50, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(162, 0, 1, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(163, 0, 32, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(5).Bounds = newRect
                    Else
                        newRect = New Rectangle(5, 0, 194, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 194, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(195, 0, 1, 32)
                    frmMain.ladvCart.Templates(2).CellTemplates(9).Bounds = newRect
                    newRect = New Rectangle(196, 0, 32, 32)
                    frmMain.ladvCart.Templates(2).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 4 (Line Type 3)
                    If WithMoney = True Then
                        newRect = New Rectangle(5, 1, 109, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(114, 1, 79, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(193, 1, 16, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(5).Bounds = newRect
                    Else
                        newRect = New Rectangle(5, 1, 125, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(130, 1, 79, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(3).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(211, 1, 16, 16)
                    frmMain.ladvCart.Templates(3).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 5 (Line Type 4)
                    If WithMoney = True Then
                        newRect = New Rectangle(5, 1, 109, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(114, 1, 79, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(193, 1, 16, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(5).Bounds = newRect
                    Else
                        newRect = New Rectangle(5, 1, 125, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(130, 1, 79, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(4).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(211, 1, 16, 16)
                    frmMain.ladvCart.Templates(4).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 6 (Empty Row)
                    newRect = New Rectangle(16, 1, 134, 16)
                    frmMain.ladvCart.Templates(5).CellTemplates(1).Bounds = newRect
                    newRect = New Rectangle(150, 1, -1, 16)
                    frmMain.ladvCart.Templates(5).CellTemplates(3).Bounds = newRect
                Else                                                        '--> larger
                    '--> Top Buttons
                    cmdExit.Location = New Point(251, 4)
                    ' In this branch cmdRight follows the combo box's current width instead of a
                    ' fixed x, keeping the same 2 px gap (34 + width + 2). The combo box width is
                    ' not set here, so it keeps its last width, for example 100 left by an earlier
                    ' branch, which puts cmdRight at 136.
                    cmdRight.Location = New Point(36 + frmMain.cbxMarketSelect.Width, 4)

                    '--> Listview
                    frmMain.ladvCart.Location = New Point(0, 36)
                    ' The list view becomes 282 by 204 (y 36 to 240), and the scroll buttons move
                    ' into a 38 px column on its right, from x 282 to 320. Up covers y 36 to 138
                    ' and down covers 138 to 240, each 102 high.
                    frmMain.ladvCart.Size = New Drawing.Size(282, 204)
                    frmMain.cmdLAdvDown.Location = New Point(282, 138)
                    frmMain.cmdLAdvDown.Size = New Drawing.Size(38, 102)
                    frmMain.cmdLAdvUp.Location = New Point(282, 36)
                    frmMain.cmdLAdvUp.Size = New Drawing.Size(38, 102)

                    '--> Combobox
                    frmMain.cbxMarketSelect.Location = New Point(34, 7)

                    '--> Cell Template No. 0 (Position Name etc.)
                    newRect = New Rectangle(16, 1, 176, 16)
                    ' Rows have 42 px more width here, so template 0 splits at 192 instead of 150,
                    ' and cell 1 is 176 wide (134 + 42).
                    frmMain.ladvCart.Templates(0).CellTemplates(1).Bounds = newRect
                    newRect = New Rectangle(192, 1, -1, 16)
                    frmMain.ladvCart.Templates(0).CellTemplates(3).Bounds = newRect

                    '--> Cell Template No. 2 (Line Type 1)        
                    newRect = New Rectangle(4, 0, 1, 33)
                    frmMain.ladvCart.Templates(1).CellTemplates(10).Bounds = newRect
                    If WithMoney = True Then
                        ' With WithMoney, the same column pattern is used with wider cells. Cells
                        ' 0 and 3 run from 5 to 143, with a 1 px cell at 143. Cells 2 and 4 run
                        ' from 144 to 204, with a 1 px cell at 204. Cell 5 starts at 205.
                        newRect = New Rectangle(5, 0, 138, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 138, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(143, 0, 1, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(144, 0, 60, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(144, 16, 60, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(204, 0, 1, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(205, 0, 32, 32)
                        frmMain.ladvCart.Templates(1).CellTemplates(5).Bounds = newRect
                    Else
                        ' Without it, cells 0 and 3 become 229 wide, and cells 1, 2, 4, 8 and 5
                        ' again collapse to zero size.
                        newRect = New Rectangle(5, 0, 229, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 229, 16)
                        frmMain.ladvCart.Templates(1).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(1).CellTemplates(5).Bounds = newRect
                    End If
                    ' The trailing 1 px cell 9 and the 32 px cell 6 move from 195 and 196 to 236
                    ' and 237.
                    newRect = New Rectangle(236, 0, 1, 32)
                    frmMain.ladvCart.Templates(1).CellTemplates(9).Bounds = newRect
                    newRect = New Rectangle(237, 0, 32, 32)
                    frmMain.ladvCart.Templates(1).CellTemplates(6).Bounds = newRect


                    '--> Cell Template No. 3 (Line Type 2)
                    newRect = New Rectangle(4, 0, 1, 33)
                    ' Template 2 again mirrors template 1 for this layout.
                    frmMain.ladvCart.Templates(2).CellTemplates(10).Bounds = newRect
                    If WithMoney = True Then
                        newRect = New Rectangle(5, 0, 138, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 138, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(143, 0, 1, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(144, 0, 60, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(144, 16, 60, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(204, 0, 1, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(205, 0, 32, 32)
                        frmMain.ladvCart.Templates(2).CellTemplates(5).Bounds = newRect
                    Else
                        newRect = New Rectangle(5, 0, 229, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(5, 16, 229, 16)
                        frmMain.ladvCart.Templates(2).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(1).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(2).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(4).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(8).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(2).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(236, 0, 1, 32)
                    frmMain.ladvCart.Templates(2).CellTemplates(9).Bounds = newRect
                    newRect = New Rectangle(237, 0, 32, 32)
                    frmMain.ladvCart.Templates(2).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 4 (Line Type 3)
                    If WithMoney = True Then
                        ' For templates 3 and 4 in this layout, cell 0 runs from 5 to 146, cell 3
                        ' from 146 to 235 and cell 5 from 235 to 251. Cell 6 is placed at 253
                        ' after the If and ends at 269.
                        newRect = New Rectangle(5, 1, 141, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(146, 1, 89, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(235, 1, 16, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(5).Bounds = newRect
                    Else
                        ' Cell 5's 16 px again go to cell 0 (141 + 16 = 157), so cell 3 starts at
                        ' 162 and still ends at 251.
                        newRect = New Rectangle(5, 1, 157, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(162, 1, 89, 16)
                        frmMain.ladvCart.Templates(3).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(3).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(253, 1, 16, 16)
                    frmMain.ladvCart.Templates(3).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 5 (Line Type 4)
                    If WithMoney = True Then
                        newRect = New Rectangle(5, 1, 141, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(146, 1, 89, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(235, 1, 16, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(5).Bounds = newRect
                    Else
                        newRect = New Rectangle(5, 1, 157, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(0).Bounds = newRect
                        newRect = New Rectangle(162, 1, 89, 16)
                        frmMain.ladvCart.Templates(4).CellTemplates(3).Bounds = newRect
                        newRect = New Rectangle(0, 0, 0, 0)
                        frmMain.ladvCart.Templates(4).CellTemplates(5).Bounds = newRect
                    End If
                    newRect = New Rectangle(253, 1, 16, 16)
                    frmMain.ladvCart.Templates(4).CellTemplates(6).Bounds = newRect

                    '--> Cell Template No. 6 (Empty Row)
                    newRect = New Rectangle(16, 1, 176, 16)
                    ' Template 5's split moves to 192, like template 0's.
                    frmMain.ladvCart.Templates(5).CellTemplates(1).Bounds = newRect
                    newRect = New Rectangle(192, 1, -1, 16)
                    frmMain.ladvCart.Templates(5).CellTemplates(3).Bounds = newRect
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the form closes, including after the exit button sets DialogResult.
    ''' </summary>
    Private Sub frm_ShopCart_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Clearing the flag makes any Resize raised while the form is being torn down skip the
        ' layout code. Without it, frmMain's controls would be moved again after this form has
        ' started closing.
        swResizeEnabled = False
        ' frmMain's flag of the same name is set to True here; no code in this class ever sets it
        ' to False.
        frmMain.swResizeEnabled = True
    End Sub
End Class
