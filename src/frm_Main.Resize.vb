Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region " Resize"

    ''' <summary>
    ''' Re-lays out the cart, choice, track, import and help pages each time the form is resized.
    ''' One of three fixed pixel layouts is chosen from the height/width ratio alone. The actual
    ''' size is never used, so a screen larger than 240 or 320 gets the same coordinates. WithMoney
    ''' and InclCatHeader are read on every run, so running the handler again after changing either
    ''' one switches the layout.
    ''' </summary>
    Private Sub frm_Main_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' When swResizeEnabled is False the handler does nothing. Every control then keeps the
        ' bounds it had before.
        If swResizeEnabled Then
            ' Rectangle, Point and Size are structures, so one variable can be reused for every
            ' step. Each assignment to a property stores a copy, and later changes to the variable
            ' do not move controls already set.
            Dim Rect As Rectangle
            Dim Point As Point
            ' Inside this handler the bare name Size means this local, not the form's own Size
            ' property. A line such as Size = New Size(240, 188) therefore only fills the local.
            ' It never resizes the form and never raises this event again. Every size below is
            ' applied through a named control.
            Dim Size As Size

            ' An exception from any step ends the run with no message. For example, an index past
            ' the end of a Templates or CellTemplates collection would do this. Steps already done
            ' stay applied, so the pages can be left with only part of the new layout.
            Try
                ' VB's / operator always divides as Double, so 240 wide by 188 high gives 0.783
                ' and takes this branch. Both bounds are strict. A ratio of exactly 0.75 (for
                ' example 320x240) falls through to the landscape branch, and a ratio of exactly 1
                ' goes to the tall branch.
                If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                    ' Ist etwa Handymaß >> Resize
                    ' 240*188
                    Size = New Size(240, 188)
                    ' In the short layout pnlShopCart is 188 high. ladvCart runs from y 88 to 160
                    ' (height 72), and the list buttons fill 160..188.
                    pnlShopCart.Size = Size
                    ' The 88 px above the list hold the combobox at y 60 and the icon-button row
                    ' at y 56. The list's y stays 88 in all three layouts; only its width and
                    ' height change.
                    Point = New Point(0, 88)
                    ladvCart.Location = Point
                    ' pnlMenu is made as wide as the page panels of the chosen layout: 240 here
                    ' and in the tall layout, 320 in landscape.
                    Me.pnlMenu.Width = 240
                    ' Scroll-Buttons
                    cmdScrollBack.Visible = True
                    cmdScrollNext.Visible = True
                    ' Tool-Buttons
                    Me.pnlButtonControl.Width = 92
                    ' pnlButtonControl is only 92 px wide in both narrow layouts, narrower than
                    ' pnlButtonScroll (152 or 182). The scroll buttons are shown in these layouts
                    ' and hidden only in landscape.
                    Me.cmdListSelect.Width = 100
                    ' pnlButtonControl spans 128..220 (128 + 92). cmdListSelect is 100 wide, 28
                    ' less than that x of 128. Landscape keeps the same difference at 8.
                    Point = New Point(128, 2)
                    Me.pnlButtonControl.Location = Point
                    ' The tool buttons sit 30 px apart. With cmdCash shown, cmdArticles starts one
                    ' step further right, at 62, and pnlButtonScroll is 182 wide. Without it every
                    ' button moves left by 30 and the panel shrinks by the same 30, to 152. Adding
                    ' a button to this row needs another slot here and 30 more px in both widths,
                    ' in all three layouts.
                    If WithMoney = True Then
                        ' The width is one 30-px step past cmdUnity at 152, so the last tool
                        ' button ends at the panel's right edge. The same holds without cmdCash:
                        ' 122 + 30 = 152.
                        Me.pnlButtonScroll.Width = 182
                        ' Only the visibility of cmdCash is switched. No layout in this handler
                        ' sets its location, so it keeps whatever position it already has.
                        Me.cmdCash.Visible = True
                        Point = New Point(62, 2)
                        Me.cmdArticles.Location = Point
                        Point = New Point(92, 2)
                        Me.cmdMarkets.Location = Point
                        Point = New Point(122, 2)
                        Me.cmdCategory.Location = Point
                        Point = New Point(152, 2)
                        Me.cmdUnity.Location = Point
                    Else
                        ' Hiding cmdCash alone would leave a 30-px gap, so the four buttons after
                        ' it are moved left as well.
                        Me.cmdCash.Visible = False
                        Me.pnlButtonScroll.Width = 152
                        Point = New Point(32, 2)
                        Me.cmdArticles.Location = Point
                        Point = New Point(62, 2)
                        Me.cmdMarkets.Location = Point
                        Point = New Point(92, 2)
                        Me.cmdCategory.Location = Point
                        Point = New Point(122, 2)
                        Me.cmdUnity.Location = Point
                    End If
                    ' Combobox + Infos
                    Me.lblHeader.Width = 240
                    Me.cbxMarketSelect.Width = Me.cmdListSelect.Width
                    ' With the category header, cmdExpand is shown at 144 and the combobox shrinks
                    ' to 100 px (4..104) so cmdShopMode fits at 112. Without the header,
                    ' cmdShopMode takes the 144 slot, cmdExpand is hidden at the same spot, and
                    ' the combobox widens to 136 (4..140). The buttons in this row step by 32:
                    ' 112, 144, 176, 208.
                    If InclCatHeader = True Then
                        ' The combobox gets the same point, (4, 60), in both branches and in every
                        ' layout. Only its width depends on InclCatHeader.
                        Point = New Point(4, 60)
                        Me.cbxMarketSelect.Location = Point
                        ' Worked gap: 4 + 100 = 104 leaves 8 px before cmdShopMode at 112.
                        Me.cbxMarketSelect.Width = 100
                        Point = New Point(112, 56)
                        ' cmdShopMode is the only button that moves between 112 and 144 with the
                        ' header setting. This is why cmdDetailView and cmdNavigatorSet, set after
                        ' the If, never shift.
                        Me.cmdShopMode.Location = Point
                        Point = New Point(144, 56)
                        Me.cmdExpand.Location = Point
                        Me.cmdExpand.Visible = True
                    Else
                        Point = New Point(4, 60)
                        Me.cbxMarketSelect.Location = Point
                        ' Worked gap: 4 + 136 = 140 leaves 4 px before cmdShopMode at 144.
                        Me.cbxMarketSelect.Width = 136
                        Point = New Point(144, 56)
                        Me.cmdShopMode.Location = Point
                        Point = New Point(144, 56)
                        ' In the narrow layouts cmdExpand still gets a location while hidden, so
                        ' both branches leave it at x 144.
                        Me.cmdExpand.Location = Point
                        Me.cmdExpand.Visible = False
                    End If
                    ' These two buttons are set after the header If and are the same for both
                    ' header settings. One more 32-px step from 208 reaches 240, the right edge of
                    ' the page.
                    Point = New Point(176, 56)
                    Me.cmdDetailView.Location = Point
                    Point = New Point(208, 56)
                    Me.cmdNavigatorSet.Location = Point
                    ' Advanced List
                    Size = New Size(240, 72) ' Listenauswahl
                    ' 72 is the room left in the 188-px page between the list's top and the 28-px
                    ' button row: 188 - 88 - 28 = 72.
                    Me.ladvCart.Size = Size
                    Size = New Size(106, 28)
                    Me.cmdLAdvUp.Size = Size
                    ' The three buttons fill one 240-px row under the list: cmdLAdvUp 0..106,
                    ' cmdQuickAdd 106..134, cmdLAdvDown 134..240. All three sit at y 160 = 88 +
                    ' 72, the bottom of ladvCart.
                    Point = New Point(0, 160)
                    Me.cmdLAdvUp.Location = Point
                    Size = New Size(28, 28)
                    ' cmdQuickAdd is square, 28 by 28, the same height as the up and down buttons
                    ' beside it.
                    Me.cmdQuickAdd.Size = Size
                    Point = New Point(106, 160)
                    Me.cmdQuickAdd.Location = Point
                    Size = New Size(106, 28)
                    Me.cmdLAdvDown.Size = Size
                    Point = New Point(134, 160)
                    Me.cmdLAdvDown.Location = Point

                    ' Templates 0 and 5 of ladvCart share the same bounds in every layout: text
                    ' cell 1 from 16 to 150, then cell 3 from 150 with width -1. Change both
                    ' together.
                    Rect = New Rectangle(16, 1, 134, 16)
                    ' Width 134 ends cell 1 at 150, exactly where cell 3 begins. Cell 3 keeps
                    ' width -1 in every layout; only its x moves, to 192 in landscape.
                    Me.ladvCart.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(150, 1, -1, 16)
                    Me.ladvCart.Templates(0).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(4, 0, 1, 33)
                    ' Cell 10 is a 1-px strip at x 4, 33 px tall, one more than the 32-px height
                    ' of the other cells. It has these bounds in all three layouts and both price
                    ' modes.
                    Me.ladvCart.Templates(1).CellTemplates(10).Bounds = Rect
                    ' The price columns span x 111..195: a divider at 111, two 16-px price rows at
                    ' 112..162, a divider at 162 and a 32-px icon at 163..195. Cells 9 and 6, at
                    ' 195 and 196..228, are shared by both modes and set after the If.
                    If WithMoney = True Then
                        ' Cells 0 and 3 are stacked at y 0 and 16, giving two 16-px text lines in
                        ' one 32-px row. Cells 2 and 4 stack the same way in the price column.
                        Rect = New Rectangle(5, 0, 106, 16)
                        Me.ladvCart.Templates(1).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 106, 16)
                        Me.ladvCart.Templates(1).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(111, 0, 1, 32)
                        Me.ladvCart.Templates(1).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(112, 0, 50, 16)
                        Me.ladvCart.Templates(1).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(112, 16, 50, 16)
                        Me.ladvCart.Templates(1).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(162, 0, 1, 32)
                        Me.ladvCart.Templates(1).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(163, 0, 32, 32)
                        Me.ladvCart.Templates(1).CellTemplates(5).Bounds = Rect
                    Else
                        ' Without prices, cells 1, 2, 4, 8 and 5 get an empty rectangle so they
                        ' take no room. Cells 0 and 3 widen from 106 to 194 across the freed
                        ' space.
                        Rect = New Rectangle(5, 0, 194, 16)
                        Me.ladvCart.Templates(1).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 194, 16)
                        Me.ladvCart.Templates(1).CellTemplates(3).Bounds = Rect
                        ' This branch sets the same seven cells as the money branch (0, 3, 1, 2,
                        ' 4, 8 and 5). A rerun after WithMoney changes therefore overwrites every
                        ' bound left by the other mode. A cell dropped from one branch would keep
                        ' its old bounds.
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(195, 0, 1, 32)
                    Me.ladvCart.Templates(1).CellTemplates(9).Bounds = Rect
                    Rect = New Rectangle(196, 0, 32, 32)
                    Me.ladvCart.Templates(1).CellTemplates(6).Bounds = Rect
                    ' Template 2's cell 10 strip repeats template 1's (4, 0, 1, 33).
                    Rect = New Rectangle(4, 0, 1, 33)
                    Me.ladvCart.Templates(2).CellTemplates(10).Bounds = Rect
                    ' Template 2 repeats template 1 cell for cell. Both must get the same bounds,
                    ' or the two kinds of row will not line up.
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 0, 106, 16)
                        Me.ladvCart.Templates(2).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 106, 16)
                        Me.ladvCart.Templates(2).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(111, 0, 1, 32)
                        Me.ladvCart.Templates(2).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(112, 0, 50, 16)
                        Me.ladvCart.Templates(2).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(112, 16, 50, 16)
                        Me.ladvCart.Templates(2).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(162, 0, 1, 32)
                        Me.ladvCart.Templates(2).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(163, 0, 32, 32)
                        Me.ladvCart.Templates(2).CellTemplates(5).Bounds = Rect
                    Else
                        Rect = New Rectangle(5, 0, 194, 16)
                        Me.ladvCart.Templates(2).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 194, 16)
                        Me.ladvCart.Templates(2).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(195, 0, 1, 32)
                    Me.ladvCart.Templates(2).CellTemplates(9).Bounds = Rect
                    Rect = New Rectangle(196, 0, 32, 32)
                    Me.ladvCart.Templates(2).CellTemplates(6).Bounds = Rect

                    ' In templates 3 and 4, the cell 5 icon sits at 193..209 when prices are
                    ' shown. Without prices cell 5 is empty, cell 0 grows from 109 to 125 px, and
                    ' cell 3 moves right by the same 16 px, from 114 to 130. Cell 6 at 211..227 is
                    ' the same in both modes.
                    If WithMoney = True Then
                        ' Templates 3 and 4 hold a single 16-px line at y 1, not the two stacked
                        ' lines of templates 1 and 2. With prices, cell 0 runs 5..114, cell 3
                        ' 114..193 and cell 5 193..209, so each cell begins where the one before
                        ' it ends.
                        Rect = New Rectangle(5, 1, 109, 16)
                        Me.ladvCart.Templates(3).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(114, 1, 79, 16)
                        Me.ladvCart.Templates(3).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(193, 1, 16, 16)
                        Me.ladvCart.Templates(3).CellTemplates(5).Bounds = Rect
                    Else
                        ' Without prices, 5 + 125 = 130 is where cell 3 now starts. 130 + 79 = 209
                        ' is where icon 5 used to end, so the line still stops 2 px before cell 6
                        ' at 211.
                        Rect = New Rectangle(5, 1, 125, 16)
                        Me.ladvCart.Templates(3).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(130, 1, 79, 16)
                        Me.ladvCart.Templates(3).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(3).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvCart.Templates(3).CellTemplates(6).Bounds = Rect

                    ' Template 4 takes exactly the bounds of template 3 in every mode. Keep the
                    ' two in step.
                    If WithMoney = True Then
                        ' Template 4 takes the same three mode-dependent cells (0, 3, 5) as
                        ' template 3, so both modes overwrite all of them on a rerun.
                        Rect = New Rectangle(5, 1, 109, 16)
                        Me.ladvCart.Templates(4).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(114, 1, 79, 16)
                        Me.ladvCart.Templates(4).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(193, 1, 16, 16)
                        Me.ladvCart.Templates(4).CellTemplates(5).Bounds = Rect
                    Else
                        Rect = New Rectangle(5, 1, 125, 16)
                        Me.ladvCart.Templates(4).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(130, 1, 79, 16)
                        Me.ladvCart.Templates(4).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(4).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvCart.Templates(4).CellTemplates(6).Bounds = Rect 'Fuß

                    Rect = New Rectangle(16, 1, 134, 16)
                    Me.ladvCart.Templates(5).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(150, 1, -1, 16)
                    Me.ladvCart.Templates(5).CellTemplates(3).Bounds = Rect

                    ' Choice
                    Size = New Size(240, 188) ' Choice
                    ' ladvChoice is 54 px shorter than pnlChoice in every layout (188 - 134, and
                    ' 268 - 214 in the tall one).
                    Me.pnlChoice.Size = Size

                    ' The menu row and the header row of the choice page both take the full page
                    ' width. Landscape sets the same pair to 320.
                    Me.pnlChoiceMenu.Width = 240  'Menüzeile
                    ' Only the width of cmdChoiceBack is set, never its location, so its x stays
                    ' where it already is in every layout.
                    Me.cmdChoiceBack.Width = 112
                    Me.cmdChoiceNew.Width = 112
                    ' cmdChoiceBack and cmdChoiceNew are each 112 px wide. cmdChoiceNew at x 124
                    ' ends at 236, inside the 240-px menu row. Its location is set after both
                    ' widths, in the same order the tall branch marks as required.
                    Point = New Point(124, 4)
                    Me.cmdChoiceNew.Location = Point
                    Me.lblChoiceHeader.Width = 240 'Headerzeile

                    Size = New Size(240, 134)
                    Me.ladvChoice.Size = Size

                    ' Template 0 holds two 16-px text rows at 0..163 beside two 32-px icons at 163
                    ' and 195, so the row ends at 227.
                    Rect = New Rectangle(0, 0, 163, 16)
                    ' Text cells 0 and 1 are stacked at y 0 and 16 and are 163 px wide. Icon 2
                    ' starts at 163 right after them, and icon 3 at 195 = 163 + 32, so the two
                    ' 32-px icons end at 227.
                    Me.ladvChoice.Templates(0).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(0, 16, 163, 16)
                    Me.ladvChoice.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(163, 0, 32, 32)
                    Me.ladvChoice.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 0, 32, 32)
                    Me.ladvChoice.Templates(0).CellTemplates(3).Bounds = Rect

                    ' The template 1 icons are set in the order 1, 2, 4 but sit left to right as 4
                    ' (179), 1 (195), 2 (211). Text cell 0 starts at x 0 with width -1.
                    Rect = New Rectangle(0, 1, -1, 16)
                    ' Unlike templates 2, 3 and 6, this text cell starts at x 0 rather than 16.
                    Me.ladvChoice.Templates(1).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(4).Bounds = Rect

                    ' Template 2 text runs 16..195 (179 px) and meets the first icon at 195. The
                    ' second 16-px icon ends the row at 211 + 16 = 227.
                    Rect = New Rectangle(16, 1, 179, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(3).Bounds = Rect

                    ' Template 3 repeats template 2's columns, but its top line sits at y 0
                    ' instead of 1. Its label/value rows below start at y 65.
                    Rect = New Rectangle(16, 0, 179, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(195, 0, 16, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(211, 0, 16, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(3).Bounds = Rect
                    ' Template 3 lists label/value pairs in 16-px rows from y 65. Labels are 100
                    ' px at x 5, and values start at x 105 with width -1. With prices, three pairs
                    ' (cells 8/9, 12/13, 14/15) fill rows 65, 81 and 97, so the template is 97 +
                    ' 16 = 113 high. Without prices only 14/15 remain, moved up to row 65, and the
                    ' height drops to 65 + 16 = 81. Any row added here must also raise Height.
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 65, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(105, 65, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(9).Bounds = Rect
                        Rect = New Rectangle(5, 81, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(12).Bounds = Rect
                        Rect = New Rectangle(105, 81, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(13).Bounds = Rect
                        Rect = New Rectangle(5, 97, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(14).Bounds = Rect
                        Rect = New Rectangle(105, 97, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(15).Bounds = Rect
                        Me.ladvChoice.Templates(3).Height = 113
                    Else
                        ' In this mode cells 8, 9, 12 and 13 get empty rectangles, while 14 and 15
                        ' are moved up rather than hidden. All six cells are set in both branches,
                        ' so a later run with the other WithMoney value replaces every one.
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(9).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(12).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(13).Bounds = Rect
                        Rect = New Rectangle(5, 65, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(14).Bounds = Rect
                        Rect = New Rectangle(105, 65, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(15).Bounds = Rect
                        Me.ladvChoice.Templates(3).Height = 81
                    End If

                    ' Templates 4 and 5 put their first icon at 175..191, leaving a 4-px gap
                    ' before the icons at 195 and 211.
                    Rect = New Rectangle(175, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(4).Bounds = Rect
                    ' Template 5 receives exactly the same three icon bounds as template 4. Change
                    ' the two together.
                    Rect = New Rectangle(175, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(4).Bounds = Rect

                    ' Template 6 text runs 16..179, 16 px shorter than the 16..195 of templates 2
                    ' and 3. This leaves room for cell 2 at 179.
                    Rect = New Rectangle(16, 1, 163, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(4).Bounds = Rect
                    ' Tracklist
                    Size = New Size(240, 188) ' TList
                    ' ladvFavs ends at 111 + 77 = 188, the bottom of pnlTList, and pnlTMenFav sits
                    ' just above it at 95..111. Changing the height of either list means moving
                    ' pnlTMenFav and ladvFavs to match.
                    Me.pnlTList.Size = Size
                    ' The tall layout sets this size to 240 by 16 and landscape to 320 by 16. Only
                    ' the height of 16 is the same in every layout.
                    Size = New Size(227, 16) 'Menü
                    Me.pnlTMenList.Size = Size
                    Me.lblTMenList.Width = 240
                    ' cmdTNewList and cmdTNewFav always sit 29 px from the right edge: 211 of 240
                    ' here, 291 of 320 in landscape.
                    Point = New Point(211, 0)
                    Me.cmdTNewList.Location = Point
                    Size = New Size(240, 77)
                    ' Only the size of ladvLists is set in any layout, never its location.
                    ' ladvFavs below it is moved explicitly instead.
                    Me.ladvLists.Size = Size
                    Point = New Point(0, 95)
                    Me.pnlTMenFav.Location = Point
                    Size = New Size(240, 16) 'Menü
                    Me.pnlTMenFav.Size = Size 'Menü
                    Me.lblTMenFav.Width = 240
                    Point = New Point(211, 0)
                    Me.cmdTNewFav.Location = Point
                    Point = New Point(0, 111)
                    Me.ladvFavs.Location = Point
                    Size = New Size(240, 77)
                    Me.ladvFavs.Size = Size

                    ' The lists text cell 1 is 147 px (16..163), so cell 6 fits at 163..179 before
                    ' the three icons at 179, 195 and 211. ladvFavs sets no cell 6, and its text
                    ' cell runs 16 px further, to 179.
                    Rect = New Rectangle(16, 1, 147, 16)
                    Me.ladvLists.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(163, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(6).Bounds = Rect

                    ' Template 1 of ladvLists takes the same five bounds as template 0, including
                    ' cell 6 at 163.
                    Rect = New Rectangle(16, 1, 147, 16)
                    Me.ladvLists.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(163, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(6).Bounds = Rect

                    ' Template 2 of both track lists splits into a 108-px first cell (16..124) and
                    ' a second cell from 124 with width -1.
                    Rect = New Rectangle(16, 0, 108, 16)
                    Me.ladvLists.Templates(2).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(124, 0, -1, 16)
                    Me.ladvLists.Templates(2).CellTemplates(1).Bounds = Rect

                    Rect = New Rectangle(16, 1, 163, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(4).Bounds = Rect

                    ' Template 1 of ladvFavs repeats template 0: text 16..179, then icons at 179,
                    ' 195 and 211.
                    Rect = New Rectangle(16, 1, 163, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(16, 0, 108, 16)
                    Me.ladvFavs.Templates(2).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(124, 0, -1, 16)
                    Me.ladvFavs.Templates(2).CellTemplates(1).Bounds = Rect

                    ' Searchlist
                    Rect = New Rectangle(0, 0, 26, 18)
                    ' The search row alternates value cells with 1-px divider cells (the odd
                    ' indexes 1 to 15). Columns are about 25 px wide, and the last ends at 202 +
                    ' 26 = 228.
                    Me.ladvChoice.Templates(7).CellTemplates(0).Bounds = Rect
                    ' Divider cell 1 shares x 26 with the start of value cell 2 (26..51). Most
                    ' dividers in this row share an x with the next value cell in the same way,
                    ' for example 51 with 51 and 124 with 124.
                    Rect = New Rectangle(26, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(26, 0, 25, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(2).Bounds = Rect

                    Rect = New Rectangle(51, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(51, 0, 24, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(75, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(5).Bounds = Rect
                    Rect = New Rectangle(74, 0, 24, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(6).Bounds = Rect
                    Rect = New Rectangle(97, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(7).Bounds = Rect
                    Rect = New Rectangle(98, 0, 25, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(8).Bounds = Rect

                    Rect = New Rectangle(124, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(9).Bounds = Rect
                    ' Value widths in this row vary between 24 and 28 px (26, 25, 24, 24, 25, 26,
                    ' 24, 28, 26). The columns are close to even but not exactly so.
                    Rect = New Rectangle(124, 0, 26, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(10).Bounds = Rect
                    Rect = New Rectangle(150, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(11).Bounds = Rect
                    Rect = New Rectangle(151, 0, 24, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(12).Bounds = Rect
                    Rect = New Rectangle(175, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(13).Bounds = Rect
                    Rect = New Rectangle(175, 0, 28, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(14).Bounds = Rect
                    Rect = New Rectangle(202, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(15).Bounds = Rect
                    Rect = New Rectangle(202, 0, 26, 18)
                    ' Cell 16 is the last value cell. Like every pair in this row, it comes right
                    ' after its divider at the same x.
                    Me.ladvChoice.Templates(7).CellTemplates(16).Bounds = Rect
                    'Import
                    Size = New Size(227, 268)
                    ' The import page keeps 268 px of height in this layout, as in the tall one.
                    ' Its last button starts at y 228.
                    Me.pnlImport.Size = Size
                    ' The import header here is 227 wide, the same as its panel. The tall layout
                    ' sets both panel and header to 240.
                    Me.pnlHeaderImport.Width = 227
                    Me.lblHeaderImport.Width = 227
                    ' Each import button is 112 px wide at x 120, so it ends at 232. This is the
                    ' right edge of the 224-px labels at x 8.
                    Me.cmdLiteImport.Width = 112
                    Me.cmdCatImport.Width = 112
                    Me.cmdUnitImport.Width = 112
                    Size = New Size(224, 48)
                    ' Only the size of lblLiteImport is set, in every layout, never its location.
                    ' The other two labels get an explicit x of 8.
                    Me.lblLiteImport.Size = Size
                    Point = New Point(120, 68)
                    Me.cmdLiteImport.Location = Point
                    Size = New Size(224, 48)
                    Me.lblCatImport.Size = Size
                    ' The labels sit at y 104 and 184, 80 px apart, and the buttons at 68, 148 and
                    ' 228 keep the same 80-px step. So each of the last two buttons lies 44 px
                    ' below its label (148 - 104 = 44, 228 - 184 = 44).
                    Point = New Point(8, 104)
                    Me.lblCatImport.Location = Point
                    Point = New Point(120, 148)
                    Me.cmdCatImport.Location = Point
                    Size = New Size(224, 48)
                    Me.lblUnitImport.Size = Size
                    Point = New Point(8, 184)
                    Me.lblUnitImport.Location = Point
                    ' cmdUnitImport at y 228 is the lowest control set on this page. It leaves 40
                    ' px of the 268-px panel from its top edge down.
                    Point = New Point(120, 228)
                    Me.cmdUnitImport.Location = Point

                    'Help
                    Me.pnlHeaderHelp.Width = 240
                    Me.lblHeader_Help.Width = 240
                    ' ladvHelp is always 22 px shorter than pnlHelp: 188 - 166 here, 268 - 246 in
                    ' the tall layout.
                    Size = New Size(240, 188)
                    Me.pnlHelp.Size = Size
                    Size = New Size(240, 166)
                    Me.ladvHelp.Size = Size

                ElseIf CDbl(Me.Height) / CDbl(Me.Width) >= 1 Then
                    ' Ist etwa Handymaß >> Resize
                    ' 240*268
                    Size = New Size(240, 268)
                    ' The tall layout applies to screens at least as high as wide, for example
                    ' 240x320 (ratio 1.33). It uses the same columns as the short layout. Only
                    ' heights grow, by 80, taking each page panel from 188 to 268.
                    Me.pnlShopCart.Size = Size
                    ' A zero-width form also lands in this branch. A positive height divided by
                    ' 0.0 gives positive infinity, which fails the first test and passes >= 1.
                    Point = New Point(0, 88)
                    Me.ladvCart.Location = Point
                    ' The combobox location is set here, before the tool buttons, and again in the
                    ' header branch below, both times to (4, 60).
                    Point = New Point(4, 60)
                    Me.cbxMarketSelect.Location = Point
                    Point = New Point(0, 88)
                    Me.ladvCart.Location = Point
                    ' From here through the icon-button row, the tall layout uses exactly the
                    ' short layout's coordinates. Any change to one of these two branches must be
                    ' copied to the other.
                    Me.pnlMenu.Width = 240
                    ' Scroll-Buttons
                    cmdScrollBack.Visible = True
                    cmdScrollNext.Visible = True
                    ' Tool-Buttons
                    Me.pnlButtonControl.Width = 92
                    Me.cmdListSelect.Width = 100
                    Point = New Point(128, 2)
                    Me.pnlButtonControl.Location = Point
                    ' The 30-px tool-button slots and the panel widths 182 and 152 are identical
                    ' to the short layout.
                    If WithMoney = True Then
                        Me.pnlButtonScroll.Width = 182
                        Me.cmdCash.Visible = True
                        Point = New Point(62, 2)
                        Me.cmdArticles.Location = Point
                        Point = New Point(92, 2)
                        Me.cmdMarkets.Location = Point
                        Point = New Point(122, 2)
                        Me.cmdCategory.Location = Point
                        Point = New Point(152, 2)
                        Me.cmdUnity.Location = Point
                    Else
                        Me.cmdCash.Visible = False
                        Me.pnlButtonScroll.Width = 152
                        Point = New Point(32, 2)
                        Me.cmdArticles.Location = Point
                        Point = New Point(62, 2)
                        Me.cmdMarkets.Location = Point
                        Point = New Point(92, 2)
                        Me.cmdCategory.Location = Point
                        Point = New Point(122, 2)
                        Me.cmdUnity.Location = Point
                    End If
                    ' Combobox + Infos
                    Me.lblHeader.Width = 240
                    Me.cbxMarketSelect.Width = Me.cmdListSelect.Width
                    ' Same header slots as the short layout: combobox 100 px with cmdShopMode at
                    ' 112, or 136 px with cmdShopMode at 144.
                    If InclCatHeader = True Then
                        Point = New Point(4, 60)
                        Me.cbxMarketSelect.Location = Point
                        Me.cbxMarketSelect.Width = 100
                        Point = New Point(112, 56)
                        Me.cmdShopMode.Location = Point
                        Point = New Point(144, 56)
                        Me.cmdExpand.Location = Point
                        Me.cmdExpand.Visible = True
                    Else
                        Point = New Point(4, 60)
                        Me.cbxMarketSelect.Location = Point
                        Me.cbxMarketSelect.Width = 136
                        Point = New Point(144, 56)
                        Me.cmdShopMode.Location = Point
                        Point = New Point(144, 56)
                        Me.cmdExpand.Location = Point
                        Me.cmdExpand.Visible = False
                    End If
                    ' cmdDetailView at 176 and cmdNavigatorSet at 208 are the same in both
                    ' portrait layouts.
                    Point = New Point(176, 56)
                    Me.cmdDetailView.Location = Point
                    Point = New Point(208, 56)
                    Me.cmdNavigatorSet.Location = Point
                    ' Advanced List
                    Size = New Size(240, 152) ' Listenauswahl
                    ' 152 = 72 + 80. ladvCart runs from y 88 to 240, and the button row at
                    ' 240..268 closes the 268-px panel.
                    Me.ladvCart.Size = Size
                    Size = New Size(106, 28)
                    ' The button row keeps its widths of 106, 28 and 106 and only moves down to y
                    ' 240 = 88 + 152.
                    Me.cmdLAdvUp.Size = Size
                    Point = New Point(0, 240)
                    Me.cmdLAdvUp.Location = Point
                    Size = New Size(28, 28)
                    Me.cmdQuickAdd.Size = Size
                    Point = New Point(106, 240)
                    Me.cmdQuickAdd.Location = Point
                    Size = New Size(106, 28)
                    Me.cmdLAdvDown.Size = Size
                    Point = New Point(134, 240)
                    Me.cmdLAdvDown.Location = Point

                    ' Every ladvCart cell bound from here to template 5 equals its short-layout
                    ' value. The taller list changes no row geometry, only the list height.
                    Rect = New Rectangle(16, 1, 134, 16)
                    Me.ladvCart.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(150, 1, -1, 16)
                    Me.ladvCart.Templates(0).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(4, 0, 1, 33)
                    Me.ladvCart.Templates(1).CellTemplates(10).Bounds = Rect
                    ' Same price-column split as the short layout: text to 111, prices at
                    ' 112..162, icon at 163..195.
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 0, 106, 16)
                        Me.ladvCart.Templates(1).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 106, 16)
                        Me.ladvCart.Templates(1).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(111, 0, 1, 32)
                        Me.ladvCart.Templates(1).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(112, 0, 50, 16)
                        Me.ladvCart.Templates(1).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(112, 16, 50, 16)
                        Me.ladvCart.Templates(1).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(162, 0, 1, 32)
                        Me.ladvCart.Templates(1).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(163, 0, 32, 32)
                        Me.ladvCart.Templates(1).CellTemplates(5).Bounds = Rect
                    Else
                        Rect = New Rectangle(5, 0, 194, 16)
                        Me.ladvCart.Templates(1).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 194, 16)
                        Me.ladvCart.Templates(1).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(195, 0, 1, 32)
                    Me.ladvCart.Templates(1).CellTemplates(9).Bounds = Rect
                    Rect = New Rectangle(196, 0, 32, 32)
                    Me.ladvCart.Templates(1).CellTemplates(6).Bounds = Rect
                    ' Template 2 mirrors template 1 here, just as it does in the short layout.
                    Rect = New Rectangle(4, 0, 1, 33)
                    Me.ladvCart.Templates(2).CellTemplates(10).Bounds = Rect
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 0, 106, 16)
                        Me.ladvCart.Templates(2).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 106, 16)
                        Me.ladvCart.Templates(2).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(111, 0, 1, 32)
                        Me.ladvCart.Templates(2).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(112, 0, 50, 16)
                        Me.ladvCart.Templates(2).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(112, 16, 50, 16)
                        Me.ladvCart.Templates(2).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(162, 0, 1, 32)
                        Me.ladvCart.Templates(2).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(163, 0, 32, 32)
                        Me.ladvCart.Templates(2).CellTemplates(5).Bounds = Rect
                    Else
                        Rect = New Rectangle(5, 0, 194, 16)
                        Me.ladvCart.Templates(2).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 194, 16)
                        Me.ladvCart.Templates(2).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(195, 0, 1, 32)
                    Me.ladvCart.Templates(2).CellTemplates(9).Bounds = Rect
                    Rect = New Rectangle(196, 0, 32, 32)
                    Me.ladvCart.Templates(2).CellTemplates(6).Bounds = Rect
                    ' Templates 3 and 4 keep the short layout's one-line bounds in both price
                    ' modes.
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 1, 109, 16)
                        Me.ladvCart.Templates(3).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(114, 1, 79, 16)
                        Me.ladvCart.Templates(3).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(193, 1, 16, 16)
                        Me.ladvCart.Templates(3).CellTemplates(5).Bounds = Rect
                    Else
                        Rect = New Rectangle(5, 1, 125, 16)
                        Me.ladvCart.Templates(3).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(130, 1, 79, 16)
                        Me.ladvCart.Templates(3).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(3).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvCart.Templates(3).CellTemplates(6).Bounds = Rect
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 1, 109, 16)
                        Me.ladvCart.Templates(4).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(114, 1, 79, 16)
                        Me.ladvCart.Templates(4).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(193, 1, 16, 16)
                        Me.ladvCart.Templates(4).CellTemplates(5).Bounds = Rect
                    Else
                        Rect = New Rectangle(5, 1, 125, 16)
                        Me.ladvCart.Templates(4).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(130, 1, 79, 16)
                        Me.ladvCart.Templates(4).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(4).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvCart.Templates(4).CellTemplates(6).Bounds = Rect 'Fuß

                    ' Template 5 again equals template 0.
                    Rect = New Rectangle(16, 1, 134, 16)
                    Me.ladvCart.Templates(5).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(150, 1, -1, 16)
                    Me.ladvCart.Templates(5).CellTemplates(3).Bounds = Rect

                    ' Choice
                    Size = New Size(240, 268)
                    ' pnlChoice gains the same 80 px of height as the cart panel.
                    Me.pnlChoice.Size = Size

                    Me.pnlChoiceMenu.Width = 240  'Menüzeile
                    ' The menu widths of 112 and cmdChoiceNew at 124 are the short-layout values.
                    Me.cmdChoiceBack.Width = 112
                    Me.cmdChoiceNew.Width = 112
                    ' Wichtig: Locationänderung muss nach Größenänderung geschehen
                    Point = New Point(124, 4)
                    Me.cmdChoiceNew.Location = Point
                    Me.lblChoiceHeader.Width = 240 'Headerzeile

                    ' 214 = 134 + 80, the extra height of the tall panel.
                    Size = New Size(240, 214)
                    Me.ladvChoice.Size = Size

                    ' All choice templates, 0 to 7, use the short layout's coordinates here; only
                    ' the height of ladvChoice differs.
                    Rect = New Rectangle(0, 0, 163, 16)
                    Me.ladvChoice.Templates(0).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(0, 16, 163, 16)
                    Me.ladvChoice.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(163, 0, 32, 32)
                    Me.ladvChoice.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 0, 32, 32)
                    Me.ladvChoice.Templates(0).CellTemplates(3).Bounds = Rect

                    Rect = New Rectangle(0, 1, -1, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(16, 1, 179, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(3).Bounds = Rect

                    Rect = New Rectangle(16, 0, 179, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(195, 0, 16, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(211, 0, 16, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(3).Bounds = Rect
                    ' The WithMoney label/value rows and the template heights 113 and 81 apply
                    ' unchanged in this layout.
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 65, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(105, 65, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(9).Bounds = Rect
                        Rect = New Rectangle(5, 81, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(12).Bounds = Rect
                        Rect = New Rectangle(105, 81, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(13).Bounds = Rect
                        Rect = New Rectangle(5, 97, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(14).Bounds = Rect
                        Rect = New Rectangle(105, 97, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(15).Bounds = Rect
                        Me.ladvChoice.Templates(3).Height = 113
                    Else
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(9).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(12).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(13).Bounds = Rect
                        Rect = New Rectangle(5, 65, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(14).Bounds = Rect
                        Rect = New Rectangle(105, 65, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(15).Bounds = Rect
                        Me.ladvChoice.Templates(3).Height = 81
                    End If

                    ' Templates 4 and 5 keep their icons at 175, 195 and 211, as in the short
                    ' layout.
                    Rect = New Rectangle(175, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(175, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(16, 1, 163, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(4).Bounds = Rect
                    ' Searchlist
                    Rect = New Rectangle(0, 0, 26, 18)
                    ' The search-row columns are identical to the short layout's.
                    Me.ladvChoice.Templates(7).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(26, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(26, 0, 25, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(51, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(51, 0, 24, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(75, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(5).Bounds = Rect
                    Rect = New Rectangle(74, 0, 24, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(6).Bounds = Rect
                    Rect = New Rectangle(97, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(7).Bounds = Rect
                    Rect = New Rectangle(98, 0, 25, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(8).Bounds = Rect
                    Rect = New Rectangle(124, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(9).Bounds = Rect
                    Rect = New Rectangle(124, 0, 26, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(10).Bounds = Rect
                    Rect = New Rectangle(150, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(11).Bounds = Rect
                    Rect = New Rectangle(151, 0, 24, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(12).Bounds = Rect
                    Rect = New Rectangle(175, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(13).Bounds = Rect
                    Rect = New Rectangle(175, 0, 28, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(14).Bounds = Rect
                    Rect = New Rectangle(202, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(15).Bounds = Rect
                    Rect = New Rectangle(202, 0, 26, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(16).Bounds = Rect
                    ' Tracklist
                    Size = New Size(240, 268)
                    ' pnlTList is 268 high, like the other pages in this layout.
                    Me.pnlTList.Size = Size
                    Size = New Size(240, 16) 'Menü
                    ' Here pnlTMenList is the full 240-px page width.
                    Me.pnlTMenList.Size = Size
                    Me.lblTMenList.Width = 240
                    Point = New Point(211, 0)
                    Me.cmdTNewList.Location = Point
                    ' Each track list gains 40 of the 80 extra px: 77 + 40 = 117. This moves
                    ' pnlTMenFav from 95 to 135 and ladvFavs from 111 to 151, which now ends at
                    ' 268.
                    Size = New Size(240, 117)
                    Me.ladvLists.Size = Size
                    Point = New Point(0, 135)
                    Me.pnlTMenFav.Location = Point
                    Size = New Size(240, 16) 'Menü
                    Me.pnlTMenFav.Size = Size 'Menü
                    Me.lblTMenFav.Width = 240
                    Point = New Point(211, 0)
                    Me.cmdTNewFav.Location = Point
                    Point = New Point(0, 151)
                    Me.ladvFavs.Location = Point
                    Size = New Size(240, 117)
                    Me.ladvFavs.Size = Size

                    ' The track-list templates of both lists keep the short layout's bounds; only
                    ' the list heights and positions differ.
                    Rect = New Rectangle(16, 1, 147, 16)
                    Me.ladvLists.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(163, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(6).Bounds = Rect

                    Rect = New Rectangle(16, 1, 147, 16)
                    Me.ladvLists.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(163, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(6).Bounds = Rect

                    Rect = New Rectangle(16, 0, 108, 16)
                    Me.ladvLists.Templates(2).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(124, 0, -1, 16)
                    Me.ladvLists.Templates(2).CellTemplates(1).Bounds = Rect

                    Rect = New Rectangle(16, 1, 163, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(16, 1, 163, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(211, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(16, 0, 108, 16)
                    Me.ladvFavs.Templates(2).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(124, 0, -1, 16)
                    Me.ladvFavs.Templates(2).CellTemplates(1).Bounds = Rect
                    'Import
                    Size = New Size(240, 268)
                    ' The label and button positions on the import page match the short layout.
                    ' Only the panel and header widths change, to 240.
                    Me.pnlImport.Size = Size
                    Me.pnlHeaderImport.Width = 240
                    Me.lblHeaderImport.Width = 240
                    ' The import buttons keep the short layout's width of 112 and its positions.
                    Me.cmdLiteImport.Width = 112
                    Me.cmdCatImport.Width = 112
                    Me.cmdUnitImport.Width = 112
                    Size = New Size(224, 48)
                    Me.lblLiteImport.Size = Size
                    Point = New Point(120, 68)
                    Me.cmdLiteImport.Location = Point
                    Size = New Size(224, 48)
                    Me.lblCatImport.Size = Size
                    Point = New Point(8, 104)
                    Me.lblCatImport.Location = Point
                    Point = New Point(120, 148)
                    Me.cmdCatImport.Location = Point
                    Size = New Size(224, 48)
                    Me.lblUnitImport.Size = Size
                    Point = New Point(8, 184)
                    Me.lblUnitImport.Location = Point
                    Point = New Point(120, 228)
                    Me.cmdUnitImport.Location = Point

                    'help
                    Size = New Size(240, 268)
                    ' pnlHelp takes the full 268-px height like the other tall pages.
                    Me.pnlHelp.Size = Size
                    Me.pnlHeaderHelp.Width = 240
                    Me.lblHeader_Help.Width = 240
                    Size = New Size(240, 246)
                    Me.ladvHelp.Size = Size
                Else
                    ' The landscape layout covers ratios up to 0.75, for example 320x240 or
                    ' 320x188. Page panels are 320x188. Column positions are the portrait values
                    ' plus a fixed offset, written as sums so the portrait value stays visible.
                    Size = New Size(320, 188)
                    ' A 0x0 form also reaches this branch. 0 / 0 gives NaN, and every comparison
                    ' with NaN is False, so neither earlier test passes.
                    Me.pnlShopCart.Size = Size
                    Point = New Point(4, 60)
                    Me.cbxMarketSelect.Location = Point
                    Point = New Point(0, 88)
                    Me.ladvCart.Location = Point
                    ' pnlMenu widens to the 320-px page width.
                    Me.pnlMenu.Width = 320

                    ' Scroll-Buttons
                    cmdScrollBack.Visible = False
                    ' Hiding the scroll buttons here is undone by either portrait branch, which
                    ' turns them back on.
                    cmdScrollNext.Visible = False
                    ' Only the landscape layout sets the location of pnlButtonScroll and hides the
                    ' scroll buttons. The two narrow layouts never set that location, so the panel
                    ' stays wherever it was last put.
                    Point = New Point(0, 0)
                    Me.pnlButtonScroll.Location = Point

                    ' Tool-Buttons
                    If WithMoney = True Then
                        ' cmdListSelect is always 8 px narrower than the x of pnlButtonControl:
                        ' 126 with 134, or 156 with 164. pnlButtonControl ends at 316 either way
                        ' (134 + 182, 164 + 152). Here it is exactly as wide as pnlButtonScroll.
                        Me.cmdListSelect.Width = 126
                        Point = New Point(134, 2)
                        Me.pnlButtonControl.Location = Point
                        ' The portrait layouts fix pnlButtonControl at 92 px. In landscape it
                        ' takes the scroll panel's width of 182 or 152.
                        Me.pnlButtonControl.Width = 182
                        Me.pnlButtonScroll.Width = 182
                        Me.cmdCash.Visible = True

                        ' The tool-button slots inside pnlButtonScroll are the same as in
                        ' portrait; only the panels around them move and resize.
                        Point = New Point(62, 2)
                        Me.cmdArticles.Location = Point
                        Point = New Point(92, 2)
                        Me.cmdMarkets.Location = Point
                        Point = New Point(122, 2)
                        Me.cmdCategory.Location = Point
                        Point = New Point(152, 2)
                        Me.cmdUnity.Location = Point
                    Else
                        Me.cmdListSelect.Width = 156
                        Point = New Point(164, 2)
                        Me.pnlButtonControl.Location = Point
                        Me.pnlButtonControl.Width = 152
                        Me.cmdCash.Visible = False
                        Me.pnlButtonScroll.Width = 152
                        Point = New Point(32, 2)
                        Me.cmdArticles.Location = Point
                        Point = New Point(62, 2)
                        Me.cmdMarkets.Location = Point
                        Point = New Point(92, 2)
                        Me.cmdCategory.Location = Point
                        Point = New Point(122, 2)
                        Me.cmdUnity.Location = Point
                    End If
                    ' Combobox + Infos
                    Me.lblHeader.Width = 320
                    ' Landscape buttons in this row step by 30: cmdShopMode 196, cmdExpand 226,
                    ' cmdDetailView 256, cmdNavigatorSet 286. Without the category header,
                    ' cmdShopMode moves into the 226 slot and the combobox grows by 30, from 188
                    ' to 218 (written as 28 + 190). In that case cmdExpand is only hidden; its
                    ' location is not set.
                    If InclCatHeader = True Then
                        Point = New Point(4, 60)
                        Me.cbxMarketSelect.Location = Point
                        Point = New Point(196, 56)
                        Me.cmdShopMode.Location = Point
                        ' Worked gap: 4 + 188 = 192 leaves 4 px before cmdShopMode at 196. Without
                        ' the header, 4 + 218 = 222 leaves the same 4 px before 226.
                        Me.cbxMarketSelect.Width = 188
                        Point = New Point(226, 56)
                        Me.cmdExpand.Location = Point
                        Me.cmdExpand.Visible = True
                    Else
                        Point = New Point(4, 60)
                        Me.cbxMarketSelect.Location = Point
                        Me.cbxMarketSelect.Width = 28 + 190
                        Point = New Point(226, 56)
                        Me.cmdShopMode.Location = Point
                        ' Since only Visible changes here, cmdExpand keeps whatever location an
                        ' earlier run gave it, for example 144 after a portrait run.
                        Me.cmdExpand.Visible = False
                    End If
                    Point = New Point(256, 56)
                    Me.cmdDetailView.Location = Point
                    Point = New Point(286, 56)
                    ' One more 30-px step from 286 ends at 316, 4 px inside the 320-px page. Both
                    ' buttons are set after the header If, so InclCatHeader never moves them.
                    Me.cmdNavigatorSet.Location = Point
                    ' Advanced List
                    Size = New Size(282, 100) ' Listenauswahl
                    ' The list buttons move to a 38-px column on the right of the 282-px list.
                    ' cmdLAdvUp takes 88..124, cmdQuickAdd 124..152 and cmdLAdvDown 152..188,
                    ' matching the list's y range of 88..188.
                    Me.ladvCart.Size = Size
                    Size = New Size(38, 36)
                    Me.cmdLAdvUp.Size = Size
                    ' The button column starts at x 282, the list's width, so it sits against
                    ' ladvCart's right edge and ends at 282 + 38 = 320.
                    Point = New Point(282, 88)
                    Me.cmdLAdvUp.Location = Point
                    ' The heights 36 + 28 + 36 add up to 100, the list's height, so the column is
                    ' exactly as tall as ladvCart.
                    Size = New Size(38, 28)
                    Me.cmdQuickAdd.Size = Size
                    Point = New Point(282, 124)
                    Me.cmdQuickAdd.Location = Point
                    Size = New Size(38, 36)
                    Me.cmdLAdvDown.Size = Size
                    Point = New Point(282, 152)
                    Me.cmdLAdvDown.Location = Point

                    ' Templates 0 and 5 grow by 42: text runs 16..192 (134 + 42), and cell 3
                    ' starts at 192.
                    Rect = New Rectangle(16, 1, 176, 16)
                    Me.ladvCart.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(192, 1, -1, 16)
                    Me.ladvCart.Templates(0).CellTemplates(3).Bounds = Rect
                    ' Cell 10 keeps its strip bounds of (4, 0, 1, 33) in landscape too.
                    Rect = New Rectangle(4, 0, 1, 33)
                    Me.ladvCart.Templates(1).CellTemplates(10).Bounds = Rect
                    ' In landscape cart rows, the text cells grow by 32 (106 to 138). The price
                    ' cells move right by 32 and grow by 10 (50 to 60). So the divider and icon
                    ' after them shift by 42 (162 to 204, 163 to 205). Without prices, cells 0 and
                    ' 3 widen by 35 to 229.
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 0, 106 + 32, 16)
                        Me.ladvCart.Templates(1).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 106 + 32, 16)
                        Me.ladvCart.Templates(1).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(111 + 32, 0, 1, 32)
                        Me.ladvCart.Templates(1).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(112 + 32, 0, 50 + 10, 16)
                        Me.ladvCart.Templates(1).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(112 + 32, 16, 50 + 10, 16)
                        Me.ladvCart.Templates(1).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(162 + 42, 0, 1, 32)
                        Me.ladvCart.Templates(1).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(163 + 42, 0, 32, 32)
                        Me.ladvCart.Templates(1).CellTemplates(5).Bounds = Rect
                    Else
                        ' Without prices, 5 + 229 = 234 ends the text 2 px before the divider at
                        ' 236.
                        Rect = New Rectangle(5, 0, 194 + 35, 16)
                        Me.ladvCart.Templates(1).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 194 + 35, 16)
                        Me.ladvCart.Templates(1).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(1).CellTemplates(5).Bounds = Rect
                    End If
                    ' Cells 9 and 6 shift by 41, not 42. The divider lands at 236 and the icon at
                    ' 237..269, inside the 282-px list.
                    Rect = New Rectangle(195 + 41, 0, 1, 32)
                    Me.ladvCart.Templates(1).CellTemplates(9).Bounds = Rect
                    Rect = New Rectangle(196 + 41, 0, 32, 32)
                    Me.ladvCart.Templates(1).CellTemplates(6).Bounds = Rect
                    ' Template 2 repeats template 1's landscape bounds cell for cell.
                    Rect = New Rectangle(4, 0, 1, 33)
                    Me.ladvCart.Templates(2).CellTemplates(10).Bounds = Rect
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 0, 106 + 32, 16)
                        Me.ladvCart.Templates(2).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 106 + 32, 16)
                        Me.ladvCart.Templates(2).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(111 + 32, 0, 1, 32)
                        Me.ladvCart.Templates(2).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(112 + 32, 0, 50 + 10, 16)
                        Me.ladvCart.Templates(2).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(112 + 32, 16, 50 + 10, 16)
                        Me.ladvCart.Templates(2).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(162 + 42, 0, 1, 32)
                        Me.ladvCart.Templates(2).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(163 + 42, 0, 32, 32)
                        Me.ladvCart.Templates(2).CellTemplates(5).Bounds = Rect
                    Else
                        Rect = New Rectangle(5, 0, 194 + 35, 16)
                        Me.ladvCart.Templates(2).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(5, 16, 194 + 35, 16)
                        Me.ladvCart.Templates(2).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(1).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(2).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(4).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(2).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(195 + 41, 0, 1, 32)
                    Me.ladvCart.Templates(2).CellTemplates(9).Bounds = Rect
                    Rect = New Rectangle(196 + 41, 0, 32, 32)
                    Me.ladvCart.Templates(2).CellTemplates(6).Bounds = Rect

                    ' In templates 3 and 4, cell 0 grows by 32 and cell 3 moves right by 32 and
                    ' grows by 10 (79 to 89). Icons 5 and 6 shift by 42, to 235 and 253.
                    If WithMoney = True Then
                        ' Worked: cell 0 ends at 5 + 141 = 146, where cell 3 starts. Cell 3 ends
                        ' at 146 + 89 = 235, where icon 5 starts, and icon 5 ends 2 px before icon
                        ' 6 at 253.
                        Rect = New Rectangle(5, 1, 109 + 32, 16)
                        Me.ladvCart.Templates(3).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(114 + 32, 1, 79 + 10, 16)
                        Me.ladvCart.Templates(3).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(193 + 42, 1, 16, 16)
                        Me.ladvCart.Templates(3).CellTemplates(5).Bounds = Rect
                    Else
                        ' Without prices: 5 + 157 = 162 is where cell 3 begins, and 162 + 89 = 251
                        ' ends it, 2 px before icon 6 at 253.
                        Rect = New Rectangle(5, 1, 125 + 32, 16)
                        Me.ladvCart.Templates(3).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(130 + 32, 1, 79 + 10, 16)
                        Me.ladvCart.Templates(3).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(3).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(211 + 42, 1, 16, 16)
                    Me.ladvCart.Templates(3).CellTemplates(6).Bounds = Rect

                    ' Template 4 again takes template 3's landscape bounds in both price modes.
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 1, 109 + 32, 16)
                        Me.ladvCart.Templates(4).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(114 + 32, 1, 79 + 10, 16)
                        Me.ladvCart.Templates(4).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(193 + 42, 1, 16, 16)
                        Me.ladvCart.Templates(4).CellTemplates(5).Bounds = Rect
                    Else
                        Rect = New Rectangle(5, 1, 125 + 32, 16)
                        Me.ladvCart.Templates(4).CellTemplates(0).Bounds = Rect
                        Rect = New Rectangle(130 + 32, 1, 79 + 10, 16)
                        Me.ladvCart.Templates(4).CellTemplates(3).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvCart.Templates(4).CellTemplates(5).Bounds = Rect
                    End If
                    Rect = New Rectangle(211 + 42, 1, 16, 16)
                    Me.ladvCart.Templates(4).CellTemplates(6).Bounds = Rect

                    ' Template 5 repeats template 0's landscape split at 192.
                    Rect = New Rectangle(16, 1, 134 + 42, 16)
                    Me.ladvCart.Templates(5).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(150 + 42, 1, -1, 16)
                    Me.ladvCart.Templates(5).CellTemplates(3).Bounds = Rect

                    ' Choice
                    Size = New Size(320, 188)
                    Me.pnlChoice.Size = Size

                    ' The menu buttons grow to 152 each, and cmdChoiceNew at 164 ends at 316,
                    ' inside 320.
                    Me.pnlChoiceMenu.Width = 320  'Menüzeile
                    ' Both menu buttons widen from 112 to 152. cmdChoiceNew's location is set
                    ' after both widths, in the same order the portrait branches use.
                    Me.cmdChoiceBack.Width = 152
                    Me.cmdChoiceNew.Width = 152
                    Point = New Point(164, 4)
                    Me.cmdChoiceNew.Location = Point
                    Me.lblChoiceHeader.Width = 320 'Headerzeile

                    ' ladvChoice keeps its short-layout height of 134; only its width grows.
                    Size = New Size(320, 134)
                    Me.ladvChoice.Size = Size

                    ' Choice templates 0 to 3 widen by 80, the difference between the 320 and 240
                    ' list widths. The label/value rows of template 3 keep their portrait
                    ' positions.
                    Rect = New Rectangle(0, 0, 163 + 80, 16)
                    Me.ladvChoice.Templates(0).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(0, 16, 163 + 80, 16)
                    Me.ladvChoice.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(163 + 80, 0, 32, 32)
                    Me.ladvChoice.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(195 + 80, 0, 32, 32)
                    Me.ladvChoice.Templates(0).CellTemplates(3).Bounds = Rect

                    ' Cell 0 of template 1 keeps x 0 and width -1; only the three icons move, each
                    ' by 80.
                    Rect = New Rectangle(0, 1, -1, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(195 + 80, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(211 + 80, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(179 + 80, 1, 16, 16)
                    Me.ladvChoice.Templates(1).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(16, 1, 179 + 80, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(195 + 80, 1, 16, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(211 + 80, 1, 16, 16)
                    Me.ladvChoice.Templates(2).CellTemplates(3).Bounds = Rect

                    Rect = New Rectangle(16, 0, 179 + 80, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(195 + 80, 0, 16, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(211 + 80, 0, 16, 16)
                    Me.ladvChoice.Templates(3).CellTemplates(3).Bounds = Rect
                    If WithMoney = True Then
                        Rect = New Rectangle(5, 65, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(105, 65, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(9).Bounds = Rect
                        Rect = New Rectangle(5, 81, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(12).Bounds = Rect
                        Rect = New Rectangle(105, 81, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(13).Bounds = Rect
                        Rect = New Rectangle(5, 97, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(14).Bounds = Rect
                        Rect = New Rectangle(105, 97, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(15).Bounds = Rect
                        Me.ladvChoice.Templates(3).Height = 113
                    Else
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(8).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(9).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(12).Bounds = Rect
                        Rect = New Rectangle(0, 0, 0, 0)
                        Me.ladvChoice.Templates(3).CellTemplates(13).Bounds = Rect
                        Rect = New Rectangle(5, 65, 100, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(14).Bounds = Rect
                        Rect = New Rectangle(105, 65, -1, 16)
                        Me.ladvChoice.Templates(3).CellTemplates(15).Bounds = Rect
                        Me.ladvChoice.Templates(3).Height = 81
                    End If

                    ' Templates 4 and 5 put their icons at 255, 275 and 291, which are the
                    ' portrait positions 175, 195 and 211 plus 80.
                    Rect = New Rectangle(255, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(275, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(291, 1, 16, 16)
                    Me.ladvChoice.Templates(4).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(255, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(275, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(291, 1, 16, 16)
                    Me.ladvChoice.Templates(5).CellTemplates(4).Bounds = Rect
                    ' Template 6 text widens by 80, to 16..259, and meets cell 2 at 259. Cells 3
                    ' and 4 at 275 and 291 are also the portrait values plus 80, written as plain
                    ' numbers.
                    Rect = New Rectangle(16, 1, 163 + 80, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(179 + 80, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(275, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(291, 1, 16, 16)
                    Me.ladvChoice.Templates(6).CellTemplates(4).Bounds = Rect
                    'Searchlist
                    Rect = New Rectangle(0, 0, 34, 18)
                    ' Landscape search columns are about 33 px wide, and the last ends at 268 + 26
                    ' = 294.
                    Me.ladvChoice.Templates(7).CellTemplates(0).Bounds = Rect
                    ' As in portrait, most dividers share an x with the next value cell, for
                    ' example 34 with 34, 67 with 67 and 164 with 164.
                    Rect = New Rectangle(34, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(34, 0, 33, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(67, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(67, 0, 32, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(99, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(5).Bounds = Rect
                    Rect = New Rectangle(98, 0, 32, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(6).Bounds = Rect
                    Rect = New Rectangle(129, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(7).Bounds = Rect
                    Rect = New Rectangle(130, 0, 33, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(8).Bounds = Rect
                    ' Landscape value widths range from 26 to 36 px (34, 33, 32, 32, 33, 34, 32,
                    ' 36, 26). The final cell keeps the portrait width of 26.
                    Rect = New Rectangle(164, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(9).Bounds = Rect
                    Rect = New Rectangle(164, 0, 34, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(10).Bounds = Rect
                    Rect = New Rectangle(198, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(11).Bounds = Rect
                    Rect = New Rectangle(199, 0, 32, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(12).Bounds = Rect
                    Rect = New Rectangle(231, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(13).Bounds = Rect
                    Rect = New Rectangle(231, 0, 36, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(14).Bounds = Rect
                    Rect = New Rectangle(268, 0, 1, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(15).Bounds = Rect
                    Rect = New Rectangle(268, 0, 26, 18)
                    Me.ladvChoice.Templates(7).CellTemplates(16).Bounds = Rect
                    ' Tracklist
                    Size = New Size(320, 188)
                    ' pnlTList keeps the short layout's vertical arrangement: both lists are 77
                    ' high, pnlTMenFav sits at 95 and ladvFavs at 111.
                    Me.pnlTList.Size = Size
                    Size = New Size(320, 16) 'Menü
                    ' The list menu row widens to the 320-px page width.
                    Me.pnlTMenList.Size = Size
                    Me.lblTMenList.Width = 320
                    Point = New Point(291, 0)
                    Me.cmdTNewList.Location = Point
                    Size = New Size(320, 77)
                    Me.ladvLists.Size = Size
                    Point = New Point(0, 95)
                    Me.pnlTMenFav.Location = Point
                    Size = New Size(320, 16) 'Menü
                    Me.pnlTMenFav.Size = Size 'Menü
                    Me.lblTMenFav.Width = 320
                    Point = New Point(291, 0)
                    Me.cmdTNewFav.Location = Point
                    Point = New Point(0, 111)
                    Me.ladvFavs.Location = Point
                    Size = New Size(320, 77)
                    Me.ladvFavs.Size = Size

                    ' The landscape lists text runs 16..243 (227 px), so cell 6 fits at 243 before
                    ' the icons at 259, 275 and 291. The favs text runs on to 259.
                    Rect = New Rectangle(16, 1, 227, 16)
                    Me.ladvLists.Templates(0).CellTemplates(1).Bounds = Rect
                    ' The list icons at 259, 275 and 291 are the portrait 179, 195 and 211 plus
                    ' 80. Cell 6 at 243 is likewise 163 + 80.
                    Rect = New Rectangle(259, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(275, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(291, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(4).Bounds = Rect

                    Rect = New Rectangle(243, 1, 16, 16)
                    Me.ladvLists.Templates(0).CellTemplates(6).Bounds = Rect

                    Rect = New Rectangle(16, 1, 227, 16)
                    Me.ladvLists.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(259, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(275, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(291, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(243, 1, 16, 16)
                    Me.ladvLists.Templates(1).CellTemplates(6).Bounds = Rect

                    ' Template 2 of both lists splits at 164 instead of 124: the first cell is 148
                    ' px, and the second starts at 164 with width -1.
                    Rect = New Rectangle(16, 0, 148, 16)
                    Me.ladvLists.Templates(2).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(164, 0, -1, 16)
                    Me.ladvLists.Templates(2).CellTemplates(1).Bounds = Rect

                    ' The favs text runs 16..259, the portrait 16..179 widened by 80, and meets
                    ' the first icon directly.
                    Rect = New Rectangle(16, 1, 243, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(259, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(275, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(291, 1, 16, 16)
                    Me.ladvFavs.Templates(0).CellTemplates(4).Bounds = Rect
                    Rect = New Rectangle(16, 1, 243, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(1).Bounds = Rect
                    Rect = New Rectangle(259, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(2).Bounds = Rect
                    Rect = New Rectangle(275, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(3).Bounds = Rect
                    Rect = New Rectangle(291, 1, 16, 16)
                    Me.ladvFavs.Templates(1).CellTemplates(4).Bounds = Rect
                    ' The favs template 2 repeats the lists split at 164.
                    Rect = New Rectangle(16, 0, 148, 16)
                    Me.ladvFavs.Templates(2).CellTemplates(0).Bounds = Rect
                    Rect = New Rectangle(164, 0, -1, 16)
                    Me.ladvFavs.Templates(2).CellTemplates(1).Bounds = Rect
                    'Import
                    Size = New Size(320, 188)
                    ' The landscape import page puts each 80-px button beside its label instead of
                    ' below it. Labels are 224 px at x 8 and end at 232, while buttons span
                    ' 238..318. Rows are 48 px apart (77, 125), and each button shares its label's
                    ' y.
                    Me.pnlImport.Size = Size
                    Me.pnlHeaderImport.Width = 320
                    Me.lblHeaderImport.Width = 320
                    Me.cmdLiteImport.Width = 80
                    Me.cmdCatImport.Width = 80
                    Me.cmdUnitImport.Width = 80
                    Size = New Size(224, 48)
                    Me.lblLiteImport.Size = Size
                    ' The first button sits at y 24, 53 px above the next row at 77, whereas the
                    ' later rows are 48 apart. lblLiteImport's location is never set, so its y is
                    ' whatever it already is.
                    Point = New Point(238, 24)
                    Me.cmdLiteImport.Location = Point
                    Size = New Size(224, 48)
                    Me.lblCatImport.Size = Size
                    Point = New Point(8, 77)
                    Me.lblCatImport.Location = Point
                    Point = New Point(238, 77)
                    Me.cmdCatImport.Location = Point
                    Size = New Size(224, 48)
                    Me.lblUnitImport.Size = Size
                    Point = New Point(8, 125)
                    Me.lblUnitImport.Location = Point
                    Point = New Point(238, 125)
                    Me.cmdUnitImport.Location = Point
                    'Help
                    Size = New Size(320, 188)
                    ' The help page keeps the short layout's heights, 188 for the panel and 166
                    ' for the list. Only the widths grow, to 320.
                    Me.pnlHelp.Size = Size
                    Me.pnlHeaderHelp.Width = 320
                    Me.lblHeader_Help.Width = 320
                    Size = New Size(320, 166)
                    Me.ladvHelp.Size = Size
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub 'frm_Main_Resize

#End Region ' Resize

End Class
