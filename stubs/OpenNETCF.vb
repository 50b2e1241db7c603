' Stand-in for OpenNETCF (Smart Device Framework), written for this program: the members that src/ uses of
' OpenNETCF.Windows.Forms.ButtonEx, OpenNETCF.Drawing.ContentAlignment, OpenNETCF.GuidEx and
' OpenNETCF.Win32.Registry/RegistryKey (over Microsoft.Win32.Registry; under Mono a file-backed registry).

Namespace OpenNETCF

    ''' <summary>A GUID value; ToString gives the GUID text.</summary>
    Public Structure GuidEx
        Private g As Guid

        Public Shared ReadOnly Empty As GuidEx

        Public Shared Function NewGuid() As GuidEx
            Return New GuidEx With {.g = Guid.NewGuid()}
        End Function

        Public Overrides Function ToString() As String
            Return g.ToString()
        End Function
    End Structure

End Namespace

Namespace OpenNETCF.Drawing

    ''' <summary>Same members and numbering as System.Drawing.ContentAlignment.</summary>
    Public Enum ContentAlignment
        TopLeft = 1
        TopCenter = 2
        TopRight = 4
        MiddleLeft = 16
        MiddleCenter = 32
        MiddleRight = 64
        BottomLeft = 256
        BottomCenter = 512
        BottomRight = 1024
    End Enum

End Namespace

Namespace OpenNETCF.Win32

    Public NotInheritable Class Registry
        ''' <summary>
        ''' This key wraps the registry of the machine running the program through Microsoft.Win32,
        ''' whereas OpenNETCF's LocalMachine reads the registry of the Windows CE device.
        ''' </summary>
        Public Shared ReadOnly LocalMachine As New RegistryKey(Microsoft.Win32.Registry.LocalMachine)
    End Class

    Public NotInheritable Class RegistryKey
        Private ReadOnly key As Microsoft.Win32.RegistryKey

        Friend Sub New(ByVal key As Microsoft.Win32.RegistryKey)
            Me.key = key
        End Sub

        ''' <summary>Nothing when the key does not exist (doubled backslashes count as one).</summary>
        Public Function OpenSubKey(ByVal name As String, ByVal writable As Boolean) As RegistryKey
            Dim k As Microsoft.Win32.RegistryKey = key.OpenSubKey(name, writable)
            If k Is Nothing Then Return Nothing
            Return New RegistryKey(k)
        End Function

        ''' <summary>Nothing when the value does not exist.</summary>
        Public Function GetValue(ByVal name As String) As Object
            Return key.GetValue(name)
        End Function

        Public Sub Close()
            key.Close()
        End Sub
    End Class

End Namespace

Namespace OpenNETCF.Windows.Forms

    ''' <summary>
    ''' A button that draws itself: colours for normal, pressed (Active*) and disabled, a border, an image and a
    ''' text each placed by its own alignment.
    ''' </summary>
    Public Class ButtonEx
        Inherits Control

        Private mImage As Image
        Private mImageAlign As OpenNETCF.Drawing.ContentAlignment = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Private mTextAlign As OpenNETCF.Drawing.ContentAlignment = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Private mActiveBackColor As Color = SystemColors.ControlText
        Private mActiveForeColor As Color = SystemColors.Control
        Private mDisabledBackColor As Color = SystemColors.Control
        Private mBorderColor As Color = SystemColors.ControlText
        Private mBorderStyle As BorderStyle = BorderStyle.FixedSingle
        Private pressed As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        End Sub

        Public Property Image() As Image
            Get
                Return mImage
            End Get
            Set(ByVal value As Image)
                mImage = value
                Invalidate()
            End Set
        End Property

        Public Property ImageAlign() As OpenNETCF.Drawing.ContentAlignment
            Get
                Return mImageAlign
            End Get
            Set(ByVal value As OpenNETCF.Drawing.ContentAlignment)
                mImageAlign = value
                Invalidate()
            End Set
        End Property

        Public Property TextAlign() As OpenNETCF.Drawing.ContentAlignment
            Get
                Return mTextAlign
            End Get
            Set(ByVal value As OpenNETCF.Drawing.ContentAlignment)
                mTextAlign = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Background while the button is held down.</summary>
        Public Property ActiveBackColor() As Color
            Get
                Return mActiveBackColor
            End Get
            Set(ByVal value As Color)
                mActiveBackColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Text colour while the button is held down.</summary>
        Public Property ActiveForeColor() As Color
            Get
                Return mActiveForeColor
            End Get
            Set(ByVal value As Color)
                mActiveForeColor = value
                Invalidate()
            End Set
        End Property

        Public Property DisabledBackColor() As Color
            Get
                Return mDisabledBackColor
            End Get
            Set(ByVal value As Color)
                mDisabledBackColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Colour of a FixedSingle border.</summary>
        Public Property BorderColor() As Color
            Get
                Return mBorderColor
            End Get
            Set(ByVal value As Color)
                mBorderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderStyle() As BorderStyle
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                mBorderStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Raises Click whether or not the button is visible or enabled (the program clicks hidden buttons).</summary>
        Public Sub PerformClick()
            OnClick(EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Focuses the button; a hidden or disabled button cannot take the focus here, but still raises GotFocus as
        ''' on the device (frm_Price focuses a hidden ButtonEx to run its GotFocus handler).
        ''' </summary>
        Public Shadows Function Focus() As Boolean
            If CanFocus Then Return MyBase.Focus()
            OnGotFocus(EventArgs.Empty)
            Return False
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then SetPressed(True)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            SetPressed(False)
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Space Then OnClick(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Private Sub SetPressed(ByVal value As Boolean)
            If pressed = value Then Return
            pressed = value
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim back As Color = BackColor, fore As Color = ForeColor
            If Not Enabled Then
                back = mDisabledBackColor
                fore = SystemColors.GrayText
            ElseIf pressed Then
                back = mActiveBackColor
                fore = mActiveForeColor
            End If
            g.Clear(back)
            Dim r As Rectangle = ClientRectangle
            r.Inflate(-2, -2)
            If mImage IsNot Nothing Then
                Dim p As Point = Place(r, mImage.Size, mImageAlign)
                If Enabled Then
                    g.DrawImage(mImage, p.X, p.Y, mImage.Width, mImage.Height)
                Else
                    ControlPaint.DrawImageDisabled(g, mImage, p.X, p.Y, back)
                End If
            End If
            If Text <> "" Then
                Using sf As New StringFormat(), b As New SolidBrush(fore)
                    sf.Alignment = CType(Column(mTextAlign), StringAlignment)
                    sf.LineAlignment = CType(Row(mTextAlign), StringAlignment)
                    g.DrawString(Text, Font, b, r, sf)
                End Using
            End If
            Select Case mBorderStyle
                Case BorderStyle.FixedSingle
                    Using p As New Pen(mBorderColor)
                        g.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                    End Using
                Case BorderStyle.Fixed3D
                    ControlPaint.DrawBorder3D(g, ClientRectangle, If(pressed, Border3DStyle.Sunken, Border3DStyle.Raised))
            End Select
            MyBase.OnPaint(e)
        End Sub

        ' 0, 1, 2 for left, centre, right (and near, centre, far).
        Private Shared Function Column(ByVal a As OpenNETCF.Drawing.ContentAlignment) As Integer
            If (a And &H111) <> 0 Then Return 0
            If (a And &H222) <> 0 Then Return 1
            Return 2
        End Function

        ' 0, 1, 2 for top, middle, bottom.
        Private Shared Function Row(ByVal a As OpenNETCF.Drawing.ContentAlignment) As Integer
            If (a And &H7) <> 0 Then Return 0
            If (a And &H70) <> 0 Then Return 1
            Return 2
        End Function

        Private Shared Function Place(ByVal r As Rectangle, ByVal s As Size, ByVal a As OpenNETCF.Drawing.ContentAlignment) As Point
            Return New Point(r.X + (r.Width - s.Width) * Column(a) \ 2, r.Y + (r.Height - s.Height) * Row(a) \ 2)
        End Function
    End Class

End Namespace
