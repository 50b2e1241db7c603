' Stand-in for Resco.Controls.DetailView (Resco MobileForms Toolkit), written for this program:
' a scrolling form that shows its items one under the other, each as a label and an editor
' (text box, combo box, date picker, check box, or plain text), and raises ItemChanged,
' ItemGotFocus and ItemLostFocus. Only what the program uses is here.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Resco.Controls

    Public Enum ItemBorder
        None
        Bottom
    End Enum

    Public Enum RescoComboBoxStyle
        DropDown
        DropDownList
    End Enum

    Public Enum RescoDateTimePickerStyle
        [Date]
    End Enum

    ' 0 is a plain item; a Panel item is a caption across the whole width, without editor.
    Public Enum RescoItemStyle
        Panel = 1
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As Item
        Public ReadOnly Property Name As String

        Public Sub New(item As Item)
            Me.Item = item
            Name = item.Name
        End Sub
    End Class

    ' The plain item shows its Text read-only; the other kinds put an editor there.
    Public Class Item
        Private Shared ReadOnly LabelAligns() As ContentAlignment = {ContentAlignment.MiddleLeft, ContentAlignment.MiddleRight, ContentAlignment.MiddleCenter}
        Private mHeight As Integer = 18
        Private mVisible As Boolean = True
        Friend View As DetailView
        Friend ReadOnly Lbl As New Label With {.TextAlign = ContentAlignment.MiddleLeft, .UseMnemonic = False}
        Friend ReadOnly Editor As Control

        Public Property Name As String
        Public Property Tag As Object
        ' Bottom draws a line under the item.
        Public Property ItemBorder As ItemBorder = ItemBorder.Bottom
        Public Property Style As RescoItemStyle
        ' The caption's height in the Panel style.
        Public Property LabelHeight As Integer = 16

        Public Sub New()
            Me.New(New Label With {.TextAlign = ContentAlignment.MiddleLeft, .UseMnemonic = False})
        End Sub

        Protected Sub New(editor As Control)
            Me.Editor = editor
            AddHandler editor.Enter, Sub() View?.OnItemGotFocus(Me)
            AddHandler editor.Leave, Sub() View?.OnItemLostFocus(Me)
        End Sub

        Protected Sub OnChanged()
            View?.OnItemChanged(Me)
        End Sub

        Friend Sub Attach(v As DetailView)
            View?.Controls.Remove(Lbl)
            View?.Controls.Remove(Editor)
            View = v
            v?.Controls.Add(Lbl)
            v?.Controls.Add(Editor)
        End Sub

        Public Property Label As String
            Get
                Return Lbl.Text
            End Get
            Set(value As String)
                Lbl.Text = value
            End Set
        End Property

        Public Property LabelAlignment As HorizontalAlignment
            Get
                Return CType(Array.IndexOf(LabelAligns, Lbl.TextAlign), HorizontalAlignment)
            End Get
            Set(value As HorizontalAlignment)
                Lbl.TextAlign = LabelAligns(value)
            End Set
        End Property

        Public Property LabelFont As Font
            Get
                Return Lbl.Font
            End Get
            Set(value As Font)
                Lbl.Font = value
            End Set
        End Property

        Public Property LabelBackColor As Color
            Get
                Return Lbl.BackColor
            End Get
            Set(value As Color)
                Lbl.BackColor = value
            End Set
        End Property

        Public Property TextFont As Font
            Get
                Return Editor.Font
            End Get
            Set(value As Font)
                Editor.Font = value
            End Set
        End Property

        Public Property TextBackColor As Color
            Get
                Return Editor.BackColor
            End Get
            Set(value As Color)
                Editor.BackColor = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Editor.Enabled
            End Get
            Set(value As Boolean)
                Editor.Enabled = value
            End Set
        End Property

        ' Items lower than 10 pixels are spacers: they show no editor.
        Public Property Height As Integer
            Get
                Return mHeight
            End Get
            Set(value As Integer)
                mHeight = value
                View?.PerformLayout()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                View?.PerformLayout()
            End Set
        End Property

        Public Overridable Property Text As String
            Get
                Return Editor.Text
            End Get
            Set(value As String)
                Editor.Text = value
            End Set
        End Property

        Public Overridable Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property

        Public Sub SetFocus()
            View?.ScrollControlIntoView(Editor)
            Editor.Focus()
        End Sub
    End Class

    Public Class ItemTextBox
        Inherits Item

        Public Sub New()
            MyBase.New(New TextBox With {.BorderStyle = BorderStyle.None})
            AddHandler Editor.TextChanged, Sub() OnChanged()
        End Sub

        Private ReadOnly Property Box As TextBox
            Get
                Return CType(Editor, TextBox)
            End Get
        End Property

        Public Property MaxLength As Integer
            Get
                Return Box.MaxLength
            End Get
            Set(value As Integer)
                Box.MaxLength = value
            End Set
        End Property

        Public Property MultiLine As Boolean
            Get
                Return Box.Multiline
            End Get
            Set(value As Boolean)
                Box.Multiline = value
            End Set
        End Property

        Public Property SelectionStart As Integer
            Get
                Return Box.SelectionStart
            End Get
            Set(value As Integer)
                Box.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return Box.SelectionLength
            End Get
            Set(value As Integer)
                Box.SelectionLength = value
            End Set
        End Property
    End Class

    Public Class ItemCheckBox
        Inherits Item

        Public Sub New()
            MyBase.New(New CheckBox)
            AddHandler Box.CheckedChanged, Sub() OnChanged()
        End Sub

        Private ReadOnly Property Box As CheckBox
            Get
                Return CType(Editor, CheckBox)
            End Get
        End Property

        ' A tap toggles the box (as a check box does here anyway).
        Public Property QuickChange As Boolean

        Public Property Checked As Boolean
            Get
                Return Box.Checked
            End Get
            Set(value As Boolean)
                Box.Checked = value
            End Set
        End Property

        Public Property ThreeState As Boolean
            Get
                Return Box.ThreeState
            End Get
            Set(value As Boolean)
                Box.ThreeState = value
            End Set
        End Property

        Public Overrides Property Value As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = CBool(value)
            End Set
        End Property
    End Class

    Public Class ItemDateTime
        Inherits Item
        Private mFormat, mNoneText As String
        Private mShowsNone As Boolean

        ' The Value of an item that holds no date.
        Public Shared ReadOnly NoneDateTime As DateTime = DateTime.MinValue

        ''' <summary>
        ''' Stored but ignored in this stub, which always edits and shows a date. In Resco's control
        ''' the style chooses whether the item edits the date, the time or both.
        ''' </summary>
        Public Property DateTimeStyle As RescoDateTimePickerStyle

        Public Sub New()
            MyBase.New(New DateTimePicker With {.Format = DateTimePickerFormat.Custom})
            AddHandler Picker.ValueChanged, Sub()
                                                ShowFormat()
                                                OnChanged()
                                            End Sub
            ' Mono's picker raises no event when its check box is ticked or cleared.
            AddHandler Picker.MouseUp, AddressOf ShowChecked
            AddHandler Picker.KeyUp, AddressOf ShowChecked
            ShowFormat()
        End Sub

        Private Sub ShowChecked()
            If (Picker.ShowCheckBox AndAlso Not Picker.Checked) <> mShowsNone Then
                ShowFormat()
                OnChanged()
            End If
        End Sub

        Private ReadOnly Property Picker As DateTimePicker
            Get
                Return CType(Editor, DateTimePicker)
            End Get
        End Property

        ' The picker's check box clears the date.
        Public Property AllowNoneDate As Boolean
            Get
                Return Picker.ShowCheckBox
            End Get
            Set(value As Boolean)
                Picker.ShowCheckBox = value
                ShowFormat()
            End Set
        End Property

        ' A date pattern; empty is the culture's short date.
        Public Property Format As String
            Get
                Return mFormat
            End Get
            Set(value As String)
                mFormat = value
                ShowFormat()
            End Set
        End Property

        ' Shown while the item holds no date.
        Public Property NoneText As String
            Get
                Return mNoneText
            End Get
            Set(value As String)
                mNoneText = value
                ShowFormat()
            End Set
        End Property

        ' A DateTime, or NoneDateTime; a DateTime or date text can be set.
        Public Overrides Property Value As Object
            Get
                Return If(Picker.ShowCheckBox AndAlso Not Picker.Checked, NoneDateTime, Picker.Value)
            End Get
            Set(value As Object)
                If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is DateTime AndAlso CDate(value) = NoneDateTime) Then
                    Picker.Checked = False
                Else
                    Picker.Value = CDate(value)
                    Picker.Checked = True
                End If
                ShowFormat()
            End Set
        End Property

        Private Sub ShowFormat()
            mShowsNone = Picker.ShowCheckBox AndAlso Not Picker.Checked
            If mShowsNone Then
                Picker.CustomFormat = "'" & mNoneText & "'"
            Else
                Picker.CustomFormat = If(String.IsNullOrEmpty(mFormat), Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern, mFormat)
            End If
        End Sub
    End Class

    ' Entries come from Add, StringData or DataSource (a DataTable or a list). Text is the
    ' DisplayMember of the selected entry, Value its ValueMember (the entry itself without one).
    Public Class ItemComboBox
        Inherits Item
        Private ReadOnly entries As New List(Of Object)
        Private mDataSource As Object
        Private mDisplayMember As String
        Private quiet As Boolean

        Public Property DataMember As String

        Public Sub New()
            MyBase.New(New ComboBox)
            AddHandler Box.SelectedIndexChanged, Sub()
                                                     If Not quiet Then OnChanged()
                                                 End Sub
        End Sub

        Private ReadOnly Property Box As ComboBox
            Get
                Return CType(Editor, ComboBox)
            End Get
        End Property

        Public Property DropDownStyle As RescoComboBoxStyle
            Get
                Return If(Box.DropDownStyle = ComboBoxStyle.DropDownList, RescoComboBoxStyle.DropDownList, RescoComboBoxStyle.DropDown)
            End Get
            Set(value As RescoComboBoxStyle)
                Box.DropDownStyle = If(value = RescoComboBoxStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                entries.Clear()
                Dim rows = If(TypeOf value Is IListSource, CType(value, IListSource).GetList(), TryCast(value, IEnumerable))
                If rows IsNot Nothing Then
                    For Each o As Object In rows
                        entries.Add(o)
                    Next
                End If
                Fill()
                SelectedIndex = If(entries.Count > 0, 0, -1)
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return mDisplayMember
            End Get
            Set(value As String)
                mDisplayMember = value
                Fill()
            End Set
        End Property

        Public Property ValueMember As String

        Public WriteOnly Property StringData As String()
            Set(value As String())
                entries.Clear()
                entries.AddRange(value)
                Fill()
            End Set
        End Property

        Public ReadOnly Property Items As Object()
            Get
                Return entries.ToArray()
            End Get
        End Property

        Public Sub Add(entry As Object)
            entries.Add(entry)
            Box.Items.Add(TextOf(entry))
        End Sub

        Public Sub Clear()
            quiet = True
            entries.Clear()
            Box.Items.Clear()
            quiet = False
        End Sub

        ' An index past the entries is ignored.
        Public Property SelectedIndex As Integer
            Get
                Return Box.SelectedIndex
            End Get
            Set(value As Integer)
                If value < entries.Count Then Box.SelectedIndex = value
            End Set
        End Property

        ' Set: the entry itself, or the entry with that text.
        Public Property SelectedItem As Object
            Get
                Return If(Box.SelectedIndex < 0, Nothing, entries(Box.SelectedIndex))
            End Get
            Set(value As Object)
                If entries.Contains(value) Then SelectedIndex = entries.IndexOf(value) Else Text = Convert.ToString(value)
            End Set
        End Property

        ' Set: selects the entry with that text; a DropDown box takes any text.
        Public Overrides Property Text As String
            Get
                If Box.DropDownStyle = ComboBoxStyle.DropDownList AndAlso Box.SelectedIndex >= 0 Then Return TextOf(entries(Box.SelectedIndex))
                Return Box.Text
            End Get
            Set(value As String)
                Dim i As Integer = entries.FindIndex(Function(o) TextOf(o) = value)
                If i >= 0 Then
                    SelectedIndex = i
                ElseIf Box.DropDownStyle <> ComboBoxStyle.DropDownList Then
                    Box.Text = value
                End If
            End Set
        End Property

        ' Set: selects the entry with that value.
        Public Overrides Property Value As Object
            Get
                Return If(Box.SelectedIndex < 0, Nothing, Member(entries(Box.SelectedIndex), ValueMember))
            End Get
            Set(value As Object)
                Dim i As Integer = entries.FindIndex(Function(o) Convert.ToString(Member(o, ValueMember)) = Convert.ToString(value))
                If i >= 0 Then SelectedIndex = i
            End Set
        End Property

        Private Shared Function Member(entry As Object, name As String) As Object
            If entry Is Nothing OrElse String.IsNullOrEmpty(name) Then Return entry
            Dim p = TypeDescriptor.GetProperties(entry).Find(name, True)
            Return If(p Is Nothing, entry, p.GetValue(entry))
        End Function

        ' A file shows its name (Mono's FileInfo.ToString gives the whole path).
        Private Function TextOf(entry As Object) As String
            If String.IsNullOrEmpty(mDisplayMember) AndAlso TypeOf entry Is IO.FileSystemInfo Then Return CType(entry, IO.FileSystemInfo).Name
            Return Convert.ToString(Member(entry, mDisplayMember))
        End Function

        ' Rebuilds the shown texts and keeps the selection without raising ItemChanged.
        Private Sub Fill()
            Dim i As Integer = Box.SelectedIndex
            quiet = True
            Box.Items.Clear()
            For Each o As Object In entries
                Box.Items.Add(TextOf(o))
            Next
            If i < entries.Count Then Box.SelectedIndex = i
            quiet = False
        End Sub
    End Class

    Public Class ItemCollection
        Inherits Collection(Of Item)
        Private ReadOnly view As DetailView

        Friend Sub New(view As DetailView)
            Me.view = view
        End Sub

        ' The first item with that name, or Nothing.
        Default Public Overloads ReadOnly Property Item(name As String) As Item
            Get
                For i As Integer = 0 To Count - 1
                    If Me(i).Name = name Then Return Me(i)
                Next
                Return Nothing
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Item)
            MyBase.InsertItem(index, item)
            item.Attach(view)
            view.PerformLayout()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Attach(Nothing)
            MyBase.RemoveItem(index)
            view.PerformLayout()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each it As Item In Me
                it.Attach(Nothing)
            Next
            MyBase.ClearItems()
            view.PerformLayout()
        End Sub
    End Class

    Public Class DetailView
        Inherits Panel
        Private busy As Boolean

        Public ReadOnly Property Items As ItemCollection
        Public Property LabelWidth As Integer = 80
        ' The gap between label and editor.
        Public Property SeparatorWidth As Integer = 2
        ''' <summary>
        ''' Stored but never read in this stub, so the panel's own scroll bar keeps the system
        ''' width. In Resco's DetailView it sets the scroll bar's width.
        ''' </summary>
        Public Property ScrollbarWidth As Integer

        Public Event ItemChanged As EventHandler(Of ItemEventArgs)
        Public Event ItemGotFocus As EventHandler(Of ItemEventArgs)
        Public Event ItemLostFocus As EventHandler(Of ItemEventArgs)

        Public Sub New()
            Items = New ItemCollection(Me)
            AutoScroll = True
        End Sub

        Friend Sub OnItemChanged(it As Item)
            RaiseEvent ItemChanged(Me, New ItemEventArgs(it))
        End Sub

        Friend Sub OnItemGotFocus(it As Item)
            RaiseEvent ItemGotFocus(Me, New ItemEventArgs(it))
        End Sub

        Friend Sub OnItemLostFocus(it As Item)
            RaiseEvent ItemLostFocus(Me, New ItemEventArgs(it))
        End Sub

        ' One row per visible item: the label in LabelWidth, the editor in the rest; the row's
        ' last pixel is left for the bottom line.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            If Not busy Then
                busy = True
                Dim y As Integer = AutoScrollPosition.Y
                Dim w As Integer = ClientSize.Width
                For Each it As Item In Items
                    Dim panel As Boolean = it.Style = RescoItemStyle.Panel
                    it.Lbl.Visible = it.Visible
                    it.Editor.Visible = it.Visible AndAlso Not panel AndAlso it.Height >= 10
                    If it.Visible Then
                        Dim lw As Integer = If(panel, w, LabelWidth)
                        Dim h As Integer = If(panel, Math.Max(it.Height, it.LabelHeight), it.Height)
                        If it.Editor.Visible Then
                            it.Editor.SetBounds(lw + SeparatorWidth, y, Math.Max(0, w - lw - SeparatorWidth), h - 1)
                            h = Math.Max(h, it.Editor.Height + 1)
                        End If
                        it.Lbl.SetBounds(0, y, lw, h - 1)
                        y += h
                    End If
                Next
                busy = False
            End If
            MyBase.OnLayout(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each it As Item In Items
                If it.Visible AndAlso it.ItemBorder = ItemBorder.Bottom Then e.Graphics.DrawLine(Pens.Gray, 0, it.Lbl.Bottom, ClientSize.Width, it.Lbl.Bottom)
            Next
        End Sub
    End Class

End Namespace
