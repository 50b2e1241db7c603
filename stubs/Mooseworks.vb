' Stand-in for Mooseworks MwLabel/MwTextBox (Mooseworks controls for the .NET Compact Framework), written for this
' program: a label and a text box that draw a border of their own colour, size and style.

Namespace Mooseworks

    Public Enum MwBorderStyle
        None
        FixedSingle
        bsFlat
        bsAll
        Shadow
        bsShadow
        Dash
    End Enum

    Friend Module MwBorder
        ' Kind: 0 none, 1 solid, 2 solid with a shadow strip at the right and bottom, 3 dashed.
        Sub Draw(ByVal g As Graphics, ByVal r As Rectangle, ByVal kind As Integer, ByVal c As Color, ByVal shadow As Color, ByVal size As Integer)
            If kind = 0 OrElse size <= 0 Then Return
            If kind = 2 Then
                Using b As New SolidBrush(shadow)
                    g.FillRectangle(b, r.X + size, r.Bottom - size, r.Width - size, size)
                    g.FillRectangle(b, r.Right - size, r.Y + size, size, r.Height - size)
                End Using
                r = New Rectangle(r.X, r.Y, r.Width - size, r.Height - size)
            End If
            Using p As New Pen(c, size)
                If kind = 3 Then p.DashStyle = Drawing2D.DashStyle.Dash
                g.DrawRectangle(p, r.X + size \ 2, r.Y + size \ 2, r.Width - size, r.Height - size)
            End Using
        End Sub
    End Module

    ''' <summary>A label whose border (FixedSingle: a line; Fixed3D: a line with a shadow) is drawn in BorderColor.</summary>
    Public Class MwLabel
        Inherits Label

        Private mBorderStyle As BorderStyle = BorderStyle.None
        Private mBorderColor As Color = Color.Black
        Private mBorderShadowColor As Color = Color.LightGray
        Private mBorderSize As Short = 1

        ''' <summary>Kept for the designer (0 and 0: no range); the label does not check them.</summary>
        Public Property MaxLimit() As Double
        Public Property MinLimit() As Double

        Public Shadows Property BorderStyle() As BorderStyle
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                mBorderStyle = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return mBorderColor
            End Get
            Set(ByVal value As Color)
                mBorderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderShadowColor() As Color
            Get
                Return mBorderShadowColor
            End Get
            Set(ByVal value As Color)
                mBorderShadowColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderSize() As Short
            Get
                Return mBorderSize
            End Get
            Set(ByVal value As Short)
                mBorderSize = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim kind As Integer = 0
            If mBorderStyle = BorderStyle.FixedSingle Then kind = 1
            If mBorderStyle = BorderStyle.Fixed3D Then kind = 2
            MwBorder.Draw(e.Graphics, ClientRectangle, kind, mBorderColor, mBorderShadowColor, mBorderSize)
        End Sub
    End Class

    ''' <summary>
    ''' A text box framed by a border (MwBorderStyle) in BorderColor: a control of the designed size that draws the
    ''' border and holds a borderless TextBox inside it, whose text, selection, focus and events it passes on.
    ''' TextAlign takes a ContentAlignment (its column sets the alignment); ReadOnlyText is ReadOnly.
    ''' </summary>
    Public Class MwTextBox
        Inherits Control

        Private WithEvents box As New TextBox With {.BorderStyle = Windows.Forms.BorderStyle.None}
        Private mBorderStyle As MwBorderStyle = MwBorderStyle.FixedSingle
        Private mBorderColor As Color = Color.Black
        Private mBorderShadowColor As Color = Color.LightGray
        Private mBorderSize As Short = 1
        Private mTextAlign As ContentAlignment = ContentAlignment.TopLeft

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.Selectable, False)
            MyBase.BackColor = box.BackColor
            Controls.Add(box)
        End Sub

        ''' <summary>Kept for the designer (0 and 0: no range); the text box does not check them.</summary>
        Public Property MaxLimit() As Double
        Public Property MinLimit() As Double

        Public Shadows Property BorderStyle() As MwBorderStyle
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As MwBorderStyle)
                mBorderStyle = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return mBorderColor
            End Get
            Set(ByVal value As Color)
                mBorderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderShadowColor() As Color
            Get
                Return mBorderShadowColor
            End Get
            Set(ByVal value As Color)
                mBorderShadowColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderSize() As Short
            Get
                Return mBorderSize
            End Get
            Set(ByVal value As Short)
                mBorderSize = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Public Overrides Property Text() As String
            Get
                Return box.Text
            End Get
            Set(ByVal value As String)
                box.Text = value
            End Set
        End Property

        Public Overrides Property BackColor() As Color
            Get
                Return box.BackColor
            End Get
            Set(ByVal value As Color)
                box.BackColor = value
                MyBase.BackColor = box.BackColor
            End Set
        End Property

        Public Property TextAlign() As ContentAlignment
            Get
                Return mTextAlign
            End Get
            Set(ByVal value As ContentAlignment)
                mTextAlign = value
                If (value And (ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter)) <> 0 Then
                    box.TextAlign = HorizontalAlignment.Center
                ElseIf (value And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then
                    box.TextAlign = HorizontalAlignment.Right
                Else
                    box.TextAlign = HorizontalAlignment.Left
                End If
            End Set
        End Property

        Public Property ReadOnlyText() As Boolean
            Get
                Return box.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                box.ReadOnly = value
            End Set
        End Property

        Public Property MaxLength() As Integer
            Get
                Return box.MaxLength
            End Get
            Set(ByVal value As Integer)
                box.MaxLength = value
            End Set
        End Property

        Public Property Multiline() As Boolean
            Get
                Return box.Multiline
            End Get
            Set(ByVal value As Boolean)
                box.Multiline = value
                PerformLayout()
            End Set
        End Property

        Public Property WordWrap() As Boolean
            Get
                Return box.WordWrap
            End Get
            Set(ByVal value As Boolean)
                box.WordWrap = value
            End Set
        End Property

        Public Property ScrollBars() As ScrollBars
            Get
                Return box.ScrollBars
            End Get
            Set(ByVal value As ScrollBars)
                box.ScrollBars = value
            End Set
        End Property

        Public Property AcceptsReturn() As Boolean
            Get
                Return box.AcceptsReturn
            End Get
            Set(ByVal value As Boolean)
                box.AcceptsReturn = value
            End Set
        End Property

        Public Property AcceptsTab() As Boolean
            Get
                Return box.AcceptsTab
            End Get
            Set(ByVal value As Boolean)
                box.AcceptsTab = value
            End Set
        End Property

        Public Property PasswordChar() As Char
            Get
                Return box.PasswordChar
            End Get
            Set(ByVal value As Char)
                box.PasswordChar = value
            End Set
        End Property

        Public Property SelectionStart() As Integer
            Get
                Return box.SelectionStart
            End Get
            Set(ByVal value As Integer)
                box.SelectionStart = value
            End Set
        End Property

        Public ReadOnly Property SelectedText() As String
            Get
                Return box.SelectedText
            End Get
        End Property

        Public ReadOnly Property TextLength() As Integer
            Get
                Return box.TextLength
            End Get
        End Property

        Public Sub SelectAll()
            box.SelectAll()
        End Sub

        Public Shadows Function Focus() As Boolean
            Return box.Focus()
        End Function

        Private Sub box_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles box.GotFocus
            OnGotFocus(e)
        End Sub

        Private Sub box_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles box.LostFocus
            OnLostFocus(e)
        End Sub

        Private Sub box_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles box.TextChanged
            OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            box.Focus()
        End Sub

        ' Border kind for MwBorder.Draw.
        Private Function Kind() As Integer
            Select Case mBorderStyle
                Case MwBorderStyle.None : Return 0
                Case MwBorderStyle.Shadow, MwBorderStyle.bsShadow : Return 2
                Case MwBorderStyle.Dash : Return 3
            End Select
            Return 1
        End Function

        ' The inner box sits inside the border (and the shadow strip) with one pixel to spare.
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim k As Integer = Kind()
            Dim b As Integer = If(k = 0, 0, mBorderSize + 1), s As Integer = If(k = 2, mBorderSize, 0)
            box.SetBounds(b, b, Math.Max(1, Width - 2 * b - s), Math.Max(1, Height - 2 * b - s))
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            MwBorder.Draw(e.Graphics, ClientRectangle, Kind(), mBorderColor, mBorderShadowColor, mBorderSize)
            MyBase.OnPaint(e)
        End Sub
    End Class

End Namespace
