' A dialog for editing a quantity and its price, in which quantity, unit price and total price are
' kept consistent and are typed on an on-screen keypad. The constructor stores the incoming
' strings, and the Load handler formats them into the three text boxes and derives the total.
' ActBox remembers which box is being edited, so the keypad buttons know where to type. Each
' GotFocus handler first recalculates from the previously active box (total = quantity × unit
' price, or unit price = total ÷ quantity), then makes its own box active, and Timer1 selects that
' box's text afterwards. On any close other than Cancel, SetNewData validates the boxes and stores
' converted values in their Tags; a failure keeps the form open.
Option Strict On
Imports System.ComponentModel
Imports cylaRia.dev.[License]

Public Class frm_Price
    ''' <summary>
    ''' Raw values passed to the constructor; they are only read in the Load handler, after which
    ''' the text boxes hold the working values.
    ''' </summary>
    Dim wkQuant As String
    Dim wkPrice As String
    Dim wkUnity As String
    ''' <summary>
    ''' The text box that last received focus; the keypad, the clear button and Timer1 all act on
    ''' it, and each GotFocus handler compares against it to know which field was just left.
    ''' </summary>
    Dim ActBox As Object

    ''' <summary>
    ''' Only stores the arguments; formatting and the first total calculation happen later, in the
    ''' Load handler, once the controls exist.
    ''' </summary>
    Public Sub New(ByVal Quantity As String, ByVal Price As String, ByVal Unity As String)
        MyBase.New()
        InitializeComponent()
        wkQuant = Quantity
        wkPrice = Price
        wkUnity = Unity
    End Sub

#Region " Edit/Get Functions "

    ''' <summary>
    ''' The Tags are set only by a successful SetNewData, so these results are meaningful after the
    ''' dialog closed with OK; after Cancel they keep whatever value they had before.
    ''' </summary>
    Public ReadOnly Property Quantity() As Object
        Get
            Return txtQuant.Tag
        End Get
    End Property
    Public ReadOnly Property Price() As Object
        Get
            Return txtOnePrice.Tag
        End Get
    End Property
#End Region

#Region " Form Specific Function(s) "

    ''' <summary>
    ''' Applies the shared colours and keypad images, fills the three boxes from the constructor
    ''' values and starts editing in the unit price box.
    ''' </summary>
    Private Sub frm_Price_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Hintergrundfarbe festlegen
        pnlNumBlock.BackColor = wkBackColor
        Panel1.BackColor = wkMenuBackColor

        'Labels
        lblOnePice.BackColor = wkBackColor
        lblQuant.BackColor = wkBackColor
        lblTotalPrice.BackColor = wkBackColor

        'Buttons
        cmdNum0.BackColor = wkButtonColor
        cmdNum0.Image = frmMain.lstimgCart32.Images(3)

        cmdNum1.BackColor = wkButtonColor
        cmdNum1.Image = frmMain.lstimgCart32.Images(3)

        cmdNum2.BackColor = wkButtonColor
        cmdNum2.Image = frmMain.lstimgCart32.Images(3)

        cmdNum3.BackColor = wkButtonColor
        cmdNum3.Image = frmMain.lstimgCart32.Images(3)

        cmdNum4.BackColor = wkButtonColor
        cmdNum4.Image = frmMain.lstimgCart32.Images(3)

        cmdNum5.BackColor = wkButtonColor
        cmdNum5.Image = frmMain.lstimgCart32.Images(3)

        cmdNum6.BackColor = wkButtonColor
        cmdNum6.Image = frmMain.lstimgCart32.Images(3)

        cmdNum7.BackColor = wkButtonColor
        cmdNum7.Image = frmMain.lstimgCart32.Images(3)

        cmdNum8.BackColor = wkButtonColor
        cmdNum8.Image = frmMain.lstimgCart32.Images(3)

        cmdNum9.BackColor = wkButtonColor
        cmdNum9.Image = frmMain.lstimgCart32.Images(3)

        cmdNumDec.BackColor = wkButtonColor
        cmdNumDec.Image = frmMain.lstimgCart32.Images(3)

        cmdNumClr.BackColor = wkButtonColor
        cmdNumClr.Image = frmMain.lstimgCart32.Images(3)

        cmdNumBackQuant.BackColor = wkButtonColor
        cmdNumBackQuant.Image = frmMain.lstimg24.Images(29)

        cmdNumBackOnePrice.BackColor = wkButtonColor
        cmdNumBackOnePrice.Image = frmMain.lstimg24.Images(29)

        cmdNumBackTotalPrice.BackColor = wkButtonColor
        cmdNumBackTotalPrice.Image = frmMain.lstimg24.Images(29)

        cmdSave.BackColor = wkButtonColor
        cmdSave.Image = frmMain.lstimg24.Images(30)

        cmdCancel.BackColor = wkButtonColor
        cmdCancel.Image = frmMain.lstimg24.Images(31)

        ' The decimal key shows intDecimal as its text, and cmdNum_Click appends a button's text,
        ' so this is the separator that ends up in typed numbers.
        cmdNumDec.Text = intDecimal

        'Textboxen
        txtOnePrice.BackColor = wkBackColor
        txtQuant.BackColor = wkBackColor
        txtTotalPrice.BackColor = wkBackColor
        ' The quantity goes through the same formatting call as the prices, but with a different
        ' second flag than the two price boxes.
        txtQuant.Text = DBaseHandling.GetLocalMoney(wkQuant, False, False, False)
        txtOnePrice.Text = DBaseHandling.GetLocalMoney(wkPrice, False, True, False)
        ' The total is derived from the already formatted box texts, for example quantity "2" and
        ' unit price "1.50" give 3 before formatting; CDbl reads them with the current culture.
        txtTotalPrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtQuant.Text) * CDbl(txtOnePrice.Text)), False, True, False)

        'Text für die Ausgabe
        lblOnePice.Text = "1 " & wkUnity & " " & intCurrency & ":"
        ' The total label repeats the quantity and unit, and every path that changes the quantity
        ' rebuilds it the same way.
        lblTotalPrice.Text = DBaseHandling.GetLocalMoney(wkQuant, False, False, False) & " " & wkUnity & " " & intCurrency & ":"

        'Label
        lblQuant.Text = int_pW_LanguageText.getMessage("lbl_Quantity")

        Call MakeToolbar(tbarMain, tbarType.dialog)

        ' Hides the third toolbar button; tbarMain_ButtonClick only reacts to the first two
        ' indexes.
        tbarMain.Buttons(2).Visible = False

        Windows.Forms.Cursor.Current = Cursors.Default

        'Setzt den Cursor
        ActBox = txtOnePrice
        txtOnePrice.Focus()

    End Sub
    ''' <summary>
    ''' Validates the three boxes in order (quantity, unit price, total) and stores each converted
    ''' value in the box's Tag; the first failing box gets a message and focus, and False is
    ''' returned so the caller can keep the dialog open.
    ''' </summary>
    Private Function SetNewData() As Boolean
        'Zahl prüfen
        Try
            If txtQuant.Text = "" Then
                txtQuant.Text = "1"
            End If
            ' The result is discarded; the parse only serves as a check. With AllowDecimalPoint
            ' alone, signs, thousands separators and surrounding spaces are rejected, so "-1" or
            ' "1 000" land in the Catch.
            Decimal.Parse(txtQuant.Text, Globalization.NumberStyles.AllowDecimalPoint)
            txtQuant.Tag = DBaseHandling.MakeDBMoney(txtQuant.Text)
        Catch err As Exception

            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongType"), .getMessage("msgCapt_Error"), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With

            txtQuant.Focus()
            Return False
        End Try

        ' Same check for the unit price; an empty text already fails the parse and shows the
        ' error.
        Try
            Decimal.Parse(txtOnePrice.Text, Globalization.NumberStyles.AllowDecimalPoint)
            If txtOnePrice.Text = "" Then
                txtOnePrice.Text = DBaseHandling.GetLocalMoney("0", False, True, False)
            End If
            txtOnePrice.Tag = DBaseHandling.MakeDBMoney(txtOnePrice.Text)
        Catch err As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongType"), .getMessage("msgCapt_Error"), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With

            txtOnePrice.Focus()
            Return False
        End Try

        ' The total is checked last, so its Tag is set only when quantity and unit price were
        ' already accepted.
        Try
            Decimal.Parse(txtTotalPrice.Text, Globalization.NumberStyles.AllowDecimalPoint)
            If txtTotalPrice.Text = "" Then
                txtTotalPrice.Text = CStr(txtQuant.Text = DBaseHandling.GetLocalMoney("0", False, True, False))
            End If
            txtTotalPrice.Tag = DBaseHandling.MakeDBMoney(txtTotalPrice.Text)
        Catch err As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongType"), .getMessage("msgCapt_Error"), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With

            txtTotalPrice.Focus()
            Return False
        End Try

        Return True
    End Function
#End Region

#Region " Control Event(s) "

#Region " Form Event(s) "

    Private Sub dtvLicenseKey_ItemGotFocus(ByVal sender As System.Object, ByVal e As Resco.Controls.ItemEventArgs)
        If sipMain.Enabled = False Then
            sipMain.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A Cancel result closes without validation, so the Tags stay untouched. For any other result,
    ''' ButtonEx1 takes focus, which triggers its GotFocus recalculation from the box still being
    ''' edited. Only then does SetNewData see consistent values.
    ''' </summary>
    Private Sub frm_Price_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        ButtonEx1.Focus()

        ' Setting e.Cancel keeps the form open with focus on the field that failed.
        If SetNewData() = False Then
            e.Cancel = True
        End If

        If sipMain.Enabled = True Then
            sipMain.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Index 0 gives OK and index 1 gives Cancel; setting DialogResult starts closing the form,
    ''' which runs the Closing handler above.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
    End Sub

#End Region

#Region "Textboxen"
    ''' <summary>
    ''' Entered when the unit price box gains focus. Leaving the quantity box forces an empty or
    ''' zero quantity to 1 and recomputes the total. Leaving the total recomputes the unit price,
    ''' for example total 10 and quantity 4 give 2.5 before formatting. A parse or conversion error
    ''' only shows a message; the box still becomes active.
    ''' </summary>
    Private Sub txtOnePrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOnePrice.GotFocus
        Try
            If ActBox Is txtQuant Then
                If txtQuant.Text = "" Then
                    txtQuant.Text = CStr(1)
                End If
                If Decimal.Parse(txtQuant.Text, Globalization.NumberStyles.AllowDecimalPoint) = 0 Then
                    txtQuant.Text = CStr(1)
                End If
                lblTotalPrice.Text = DBaseHandling.GetLocalMoney(txtQuant.Text, False, False, False) & " " & wkUnity & " " & intCurrency & ":"
                txtTotalPrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtQuant.Text) * CDbl(txtOnePrice.Text)), False, True, False)

            End If
            If ActBox Is txtTotalPrice Then
                If txtTotalPrice.Text = "" Then
                    txtTotalPrice.Text = CStr(0)
                End If

                txtOnePrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtTotalPrice.Text) / CDbl(txtQuant.Text)), False, True, False)
            End If
        Catch err As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongType"), .getMessage("msgCapt_Error"), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
        End Try
        ' Activation happens even after an error, so the keypad then types into this box.
        ActBox = txtOnePrice
        ' Selecting all text is deferred to the timer tick, after the focus change has completed,
        ' so the next keypad press replaces the whole value.
        Timer1.Enabled = True
        txtOnePrice.SelectionStart = txtOnePrice.Text.Length
    End Sub

    ''' <summary>
    ''' Entered when the quantity box gains focus. Leaving the unit price box recomputes the total
    ''' from the current quantity. Leaving the total box recomputes the unit price by dividing by
    ''' the current quantity. Unlike the other two handlers, nothing here resets the quantity
    ''' itself.
    ''' </summary>
    Private Sub txtQuant_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuant.GotFocus
        Try
            If ActBox Is txtOnePrice Then
                ' An empty unit price is written back as "0", so the total becomes 0.
                If txtOnePrice.Text = "" Then
                    txtOnePrice.Text = CStr(0)
                End If
                txtTotalPrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtQuant.Text) * CDbl(txtOnePrice.Text)), False, True, False)
            End If

            If ActBox Is txtTotalPrice Then
                If txtTotalPrice.Text = "" Then
                    txtTotalPrice.Text = CStr(0)
                End If
                txtOnePrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtTotalPrice.Text) / CDbl(txtQuant.Text)), False, True, False)
            End If
        Catch err As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongType"), .getMessage("msgCapt_Error"), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
        End Try
        ActBox = txtQuant
        Timer1.Enabled = True
        txtQuant.SelectionStart = txtQuant.Text.Length
    End Sub

    ''' <summary>
    ''' Entered when the total box gains focus. Leaving the unit price box recomputes the total.
    ''' Leaving the quantity box applies the same empty-or-zero-to-1 rule as the unit price handler,
    ''' rebuilds the total label and recomputes the total.
    ''' </summary>
    Private Sub txtTotalPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalPrice.GotFocus
        Try
            If ActBox Is txtOnePrice Then
                If txtOnePrice.Text = "" Then
                    txtOnePrice.Text = CStr(0)
                End If
                txtTotalPrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtQuant.Text) * CDbl(txtOnePrice.Text)), False, True, False)
            End If

            If ActBox Is txtQuant Then
                If txtQuant.Text = "" Then
                    txtQuant.Text = CStr(1)
                End If
                If Decimal.Parse(txtQuant.Text, Globalization.NumberStyles.AllowDecimalPoint) = 0 Then
                    txtQuant.Text = CStr(1)
                End If
                lblTotalPrice.Text = DBaseHandling.GetLocalMoney(txtQuant.Text, False, False, False) & " " & wkUnity & " " & intCurrency & ":"
                txtTotalPrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtQuant.Text) * CDbl(txtOnePrice.Text)), False, True, False)
            End If
        Catch err As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongType"), .getMessage("msgCapt_Error"), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
        End Try
        ActBox = txtTotalPrice
        Timer1.Enabled = True
        txtTotalPrice.SelectionStart = txtTotalPrice.Text.Length
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Handles all digit keys and the decimal key. Any selected text is removed first, then the
    ''' button's caption is appended to the active box. Because Timer1 selects everything on focus,
    ''' the first press replaces the value: "12.50" fully selected plus 7 gives "7".
    ''' </summary>
    Private Sub cmdNum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNum6.Click, cmdNum5.Click, cmdNum4.Click, cmdNum3.Click, cmdNum2.Click, cmdNum0.Click, cmdNum9.Click, cmdNum8.Click, cmdNum7.Click, cmdNum1.Click, cmdNumDec.Click
        Dim btnSender As OpenNETCF.Windows.Forms.ButtonEx
        Try
            ' String.Replace removes every occurrence of the selected text, not only the selected
            ' span. With no selection it throws, because the search string is empty; the empty
            ' Catch skips that case, leaving the text as it was.
            CType(ActBox, Mooseworks.MwTextBox).Text = CType(ActBox, Mooseworks.MwTextBox).Text.Replace(CType(ActBox, Mooseworks.MwTextBox).SelectedText, "")
        Catch ex As Exception
        End Try
        btnSender = CType(sender, OpenNETCF.Windows.Forms.ButtonEx)
        CType(ActBox, Mooseworks.MwTextBox).Text = CType(ActBox, Mooseworks.MwTextBox).Text & btnSender.Text
    End Sub
    ''' <summary>
    ''' Clears only the active box; the other boxes are recalculated when focus next moves.
    ''' </summary>
    Private Sub cmdNumClr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNumClr.Click
        CType(ActBox, Mooseworks.MwTextBox).Text = ""
    End Sub
    ''' <summary>
    ''' Backspace for the quantity: the selection is removed as in cmdNum_Click, then the last
    ''' character goes, so "12" becomes "1". An already empty box becomes "0" instead. The final
    ''' Focus call makes this box active through its GotFocus handler, which also recalculates from
    ''' the box edited before.
    ''' </summary>
    Private Sub cmdNumBackQuant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNumBackQuant.Click
        Try
            txtQuant.Text = txtQuant.Text.Replace(txtQuant.SelectedText, "")
        Catch ex As Exception
        End Try
        If Not txtQuant.Text.Length = 0 Then
            txtQuant.Text = txtQuant.Text.Remove(txtQuant.Text.Length - 1, 1)
        Else
            txtQuant.Text = "0"
        End If
        txtQuant.Focus()

    End Sub
    ''' <summary>
    ''' Same backspace rule for the unit price box, for example "1.5" becomes "1." and empty becomes
    ''' "0".
    ''' </summary>
    Private Sub cmdNumBackOnePrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNumBackOnePrice.Click
        Try
            txtOnePrice.Text = txtOnePrice.Text.Replace(txtOnePrice.SelectedText, "")
        Catch ex As Exception
        End Try
        If Not txtOnePrice.Text.Length = 0 Then
            txtOnePrice.Text = txtOnePrice.Text.Remove(txtOnePrice.Text.Length - 1, 1)
        Else
            txtOnePrice.Text = "0"
        End If
        txtOnePrice.Focus()
    End Sub
    ''' <summary>
    ''' Same backspace rule for the total box; the unit price is only recomputed from it once
    ''' another box gains focus.
    ''' </summary>
    Private Sub cmdNumBackTotalPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNumBackTotalPrice.Click
        Try
            txtTotalPrice.Text = txtTotalPrice.Text.Replace(txtTotalPrice.SelectedText, "")
        Catch ex As Exception
        End Try
        If Not txtTotalPrice.Text.Length = 0 Then
            txtTotalPrice.Text = txtTotalPrice.Text.Remove(txtTotalPrice.Text.Length - 1, 1)
        Else
            txtTotalPrice.Text = "0"
        End If
        txtTotalPrice.Focus()
    End Sub
    ''' <summary>
    ''' ButtonEx1 only receives focus to flush the pending edit. It runs the recalculation for
    ''' whichever box is active, without changing ActBox or starting Timer1. Unlike the other
    ''' handlers, a zero quantity is left as it is here.
    ''' </summary>
    Private Sub ButtonEx1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx1.GotFocus
        Try
            If ActBox Is txtOnePrice Then
                If txtOnePrice.Text = "" Then
                    txtOnePrice.Text = CStr(0)
                End If
                txtTotalPrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtQuant.Text) * CDbl(txtOnePrice.Text)), False, True, False)
            End If

            If ActBox Is txtQuant Then
                If txtQuant.Text = "" Then
                    ' On this path an empty quantity becomes 1.
                    txtQuant.Text = CStr(1)
                End If
                lblTotalPrice.Text = DBaseHandling.GetLocalMoney(txtQuant.Text, False, False, False) & " " & wkUnity & " " & intCurrency & ":"
                txtTotalPrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtQuant.Text) * CDbl(txtOnePrice.Text)), False, True, False)
            End If

            ' Leaving the total derives the unit price, for example total 9 and quantity 3 give 3.
            If ActBox Is txtTotalPrice Then
                If txtTotalPrice.Text = "" Then
                    txtTotalPrice.Text = CStr(0)
                End If
                txtOnePrice.Text = DBaseHandling.GetLocalMoney(CStr(CDbl(txtTotalPrice.Text) / CDbl(txtQuant.Text)), False, True, False)
            End If
        Catch err As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongType"), .getMessage("msgCapt_Error"), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Same effect as toolbar index 0: the close goes through validation in the Closing handler.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' One-shot: the timer is enabled by each GotFocus handler and disabled again here after one
    ''' select-all on the current box.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        CType(ActBox, Mooseworks.MwTextBox).SelectAll()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Picks one of three fixed layouts from the height-to-width ratio. Ratios between 0.75 and 1
    ''' use the first layout; for example, 240 wide by 200 high gives 0.83. A ratio of 1 or more
    ''' uses the second; 240 by 268 gives 1.12. Anything else, such as 320 by 188 giving 0.59, moves
    ''' the fields to the right of the keypad.
    ''' </summary>
    Private Sub frm_Price_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            'Portrait mit buttons - Normales Skin
            'Portrait mit buttons - iPaq Skin
            If (Me.Height / Me.Width) > 0.75 And (Me.Height / Me.Width) < 1 Then
                pnlNumBlock.Size = New System.Drawing.Size(227, 268)
                Panel1.Size = New System.Drawing.Size(224, 168)

                Panel1.Location = New System.Drawing.Point(8, 103)
                lblQuant.Location = New System.Drawing.Point(2, 4)
                txtQuant.Location = New System.Drawing.Point(4, 24)
                txtQuant.Width = 77
                cmdNumBackQuant.Location = New System.Drawing.Point(84, 16)
                lblOnePice.Location = New System.Drawing.Point(120, 4)
                txtOnePrice.Location = New System.Drawing.Point(120, 24)
                txtOnePrice.Width = 77
                cmdNumBackOnePrice.Location = New System.Drawing.Point(200, 16)
                lblTotalPrice.Location = New System.Drawing.Point(2, 55)
                txtTotalPrice.Location = New System.Drawing.Point(4, 72)
                txtTotalPrice.Width = 77
                cmdNumBackTotalPrice.Location = New System.Drawing.Point(84, 64)
                cmdSave.Location = New System.Drawing.Point(160, 64)
                cmdCancel.Location = New System.Drawing.Point(200, 64)

                'Portrait - Normales Skin
            ElseIf (Me.Height / Me.Width) >= 1 Then

                pnlNumBlock.Size = New System.Drawing.Size(240, 268)
                Panel1.Size = New System.Drawing.Size(224, 168)

                Panel1.Location = New System.Drawing.Point(8, 103)
                lblQuant.Location = New System.Drawing.Point(2, 4)
                txtQuant.Width = 77
                txtQuant.Location = New System.Drawing.Point(4, 24)
                cmdNumBackQuant.Location = New System.Drawing.Point(84, 16)
                lblOnePice.Location = New System.Drawing.Point(120, 4)
                txtOnePrice.Location = New System.Drawing.Point(120, 24)
                txtOnePrice.Width = 77
                cmdNumBackOnePrice.Location = New System.Drawing.Point(200, 16)
                lblTotalPrice.Location = New System.Drawing.Point(2, 55)
                txtTotalPrice.Location = New System.Drawing.Point(4, 72)
                txtTotalPrice.Width = 77
                cmdNumBackTotalPrice.Location = New System.Drawing.Point(84, 64)
                cmdSave.Location = New System.Drawing.Point(160, 64)
                cmdCancel.Location = New System.Drawing.Point(200, 64)

                'Horizontal
            Else
                ' In this layout the number panel sits at the left edge, and the three fields with
                ' their back buttons stack in a column to its right.
                pnlNumBlock.Size = New System.Drawing.Size(320, 188)
                Panel1.Size = New System.Drawing.Size(218, 188)

                Panel1.Location = New System.Drawing.Point(-4, 0)
                lblQuant.Location = New System.Drawing.Point(214, 4)
                txtQuant.Location = New System.Drawing.Point(214, 24)
                txtQuant.Width = 72
                cmdNumBackQuant.Location = New System.Drawing.Point(288, 16)
                lblOnePice.Location = New System.Drawing.Point(214, 55)
                txtOnePrice.Location = New System.Drawing.Point(214, 72)
                txtOnePrice.Width = 72
                cmdNumBackOnePrice.Location = New System.Drawing.Point(288, 64)
                lblTotalPrice.Location = New System.Drawing.Point(214, 101)
                txtTotalPrice.Location = New System.Drawing.Point(214, 123)
                txtTotalPrice.Width = 72
                cmdNumBackTotalPrice.Location = New System.Drawing.Point(288, 115)
                cmdSave.Location = New System.Drawing.Point(253, 152)
                cmdCancel.Location = New System.Drawing.Point(288, 152)

            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
