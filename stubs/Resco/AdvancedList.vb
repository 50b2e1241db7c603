' Stand-in for Resco.Controls.AdvancedList (Resco MobileForms Toolkit), written for this program:
' a list control that draws each row with the cells of its row template (text, image, separator),
' draws a selected row with its selected template, keeps an optional header row, scrolls, and
' raises CellClick before it changes the selection, HeaderClick and Scroll. Only what the program
' uses is here.
Imports System.Collections.ObjectModel
Imports System.Drawing.Imaging

Namespace Resco.Controls

    ' Values are horizontal (0 left, 1 centre, 2 right) plus 4 times vertical (0 top, 1 middle,
    ' 2 bottom), so CType(8, Alignment) is bottom left.
    Public Enum Alignment
        TopLeft = 0
        TopCenter = 1
        Far = 2
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
    End Enum

    ' A tap selects the row (FullRow, the default), toggles it (SelectDeselect), or toggles it
    ' while other rows stay selected (Multi, MultipleRows).
    Public Enum SelectionMode
        SelectDeselect = 1
        FullRow = 2
        Multi = 3
        MultipleRows = 4
    End Enum

    ' Any other value draws a vertical line.
    Public Enum SeparatorType
        Horizontal = 2
    End Enum

    ' Any value but None draws a frame round the image cell.
    Public Enum BorderType
        None = 0
    End Enum

    Public Class CellSource
        ' -1: the cell shows the row item with the cell's own index.
        Public Property ColumnIndex As Integer = -1
        ' When set, the cell shows this text instead of a row item.
        Public Property ConstantData As String
    End Class

    Public MustInherit Class Cell
        Public Property Name As String
        ' A width of -1 reaches the row's right end.
        Public Property Bounds As Rectangle
        ' The cell (a text cell: its text, wrapped) makes the row as high as it needs.
        Public Property AutoHeight As Boolean
        Public Property Alignment As Alignment
        Public ReadOnly Property CellSource As New CellSource

        Friend MustOverride Sub Draw(g As Graphics, r As Rectangle, value As Object, list As AdvancedList)
    End Class

    Public Class TextCell
        Inherits Cell
        Public Property TextFont As Font
        Public Property ForeColor As Color

        ' Alignment's parts are StringAlignment values: Near, Center, Far.
        Friend Function Format() As StringFormat
            Return New StringFormat(If(AutoHeight, CType(0, StringFormatFlags), StringFormatFlags.NoWrap)) With {
                .Alignment = CType(Alignment And 3, StringAlignment), .LineAlignment = CType(Alignment >> 2, StringAlignment),
                .Trimming = StringTrimming.EllipsisCharacter}
        End Function

        Friend Function TextHeight(text As String, font As Font, width As Integer) As Integer
            Using f = Format()
                Return CInt(Math.Ceiling(Measurer.MeasureString(text, If(TextFont, font), width, f).Height))
            End Using
        End Function

        Friend Overrides Sub Draw(g As Graphics, r As Rectangle, value As Object, list As AdvancedList)
            Using f = Format(), b As New SolidBrush(If(ForeColor.IsEmpty, list.ForeColor, ForeColor))
                g.DrawString(Convert.ToString(value), If(TextFont, list.Font), b, r, f)
            End Using
        End Sub

        Private Shared ReadOnly Measurer As Graphics = Graphics.FromImage(New Bitmap(1, 1))
    End Class

    Public Class ImageCell
        Inherits Cell
        Public Property ImageList As ImageList
        Public Property ImageIndex As Integer = -1
        ' The colour of the image's top left pixel is drawn transparent.
        Public Property AutoTransparent As Boolean
        ' The image is stretched over the cell instead of placed by Alignment.
        Public Property AutoResize As Boolean
        Public Property Border As BorderType

        ' The value is an image index, as a number or as numeric text; -1 or empty draws nothing.
        Friend Overrides Sub Draw(g As Graphics, r As Rectangle, value As Object, list As AdvancedList)
            If ImageList Is Nothing OrElse Not IsNumeric(value) Then Return
            Dim index As Integer = CInt(value)
            If index >= 0 AndAlso index < ImageList.Images.Count Then
                Dim img As Image = ImageList.Images(index)
                Dim state = g.Save()
                g.IntersectClip(r)
                Using attributes As New ImageAttributes()
                    If AutoTransparent AndAlso TypeOf img Is Bitmap Then
                        Dim key As Color = CType(img, Bitmap).GetPixel(0, 0)
                        attributes.SetColorKey(key, key)
                    End If
                    g.DrawImage(img, If(AutoResize, r, Place(img.Size, r)), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, attributes)
                End Using
                g.Restore(state)
            End If
            If Border <> BorderType.None Then g.DrawRectangle(Pens.Gray, r.X, r.Y, r.Width - 1, r.Height - 1)
        End Sub

        ' The image's place in the cell by Alignment.
        Private Function Place(size As Size, r As Rectangle) As Rectangle
            Return New Rectangle(r.X + (r.Width - size.Width) * (Alignment And 3) \ 2, r.Y + (r.Height - size.Height) * (Alignment >> 2) \ 2, size.Width, size.Height)
        End Function
    End Class

    Public Class SeparatorCell
        Inherits Cell
        Public Property SeparatorType As SeparatorType

        Friend Overrides Sub Draw(g As Graphics, r As Rectangle, value As Object, list As AdvancedList)
            If SeparatorType = SeparatorType.Horizontal Then
                g.DrawLine(Pens.Gray, r.Left, r.Top + r.Height \ 2, r.Right - 1, r.Top + r.Height \ 2)
            Else
                g.DrawLine(Pens.Gray, r.Left + r.Width \ 2, r.Top, r.Left + r.Width \ 2, r.Bottom - 1)
            End If
        End Sub
    End Class

    Public Class RowTemplate
        Public Property Name As String
        Public Property Height As Integer = 16
        ' Empty: the list's background shows.
        Public Property BackColor As Color
        Public ReadOnly Property CellTemplates As New Collection(Of Cell)
    End Class

    Public Class Row
        Private mTemplate, mSelectedTemplate As Integer
        Friend Data() As Object
        Friend Sel As Boolean
        Friend Owner As AdvancedList

        ' A row of itemCount items (all Nothing) drawn with templateIndex, or with
        ' selectedTemplateIndex while it is selected.
        Public Sub New(templateIndex As Integer, selectedTemplateIndex As Integer, itemCount As Integer)
            mTemplate = templateIndex
            mSelectedTemplate = selectedTemplateIndex
            ReDim Data(itemCount - 1)
        End Sub

        ' A copy of the row's items and templates, not selected and in no list.
        Public Sub New(source As Row)
            Me.New(source.mTemplate, source.mSelectedTemplate, 0)
            Data = CType(source.Data.Clone(), Object())
        End Sub

        Default Public Property Item(index As Integer) As Object
            Get
                Return Data(index)
            End Get
            Set(value As Object)
                Data(index) = value
                Owner?.Changed()
            End Set
        End Property

        Public Property TemplateIndex As Integer
            Get
                Return mTemplate
            End Get
            Set(value As Integer)
                mTemplate = value
                Owner?.Changed()
            End Set
        End Property

        Public Property SelectedTemplateIndex As Integer
            Get
                Return mSelectedTemplate
            End Get
            Set(value As Integer)
                mSelectedTemplate = value
                Owner?.Changed()
            End Set
        End Property

        Public ReadOnly Property CurrentTemplateIndex As Integer
            Get
                Return If(Sel, mSelectedTemplate, mTemplate)
            End Get
        End Property

        ' Selecting a row deselects the list's other rows unless the list selects several.
        Public Property Selected As Boolean
            Get
                Return Sel
            End Get
            Set(value As Boolean)
                If Owner Is Nothing Then
                    Sel = value
                ElseIf value AndAlso Not Owner.MultiSelect Then
                    Owner.SelectOnly(Me)
                Else
                    Sel = value
                    Owner.SelectionChanged()
                End If
            End Set
        End Property

        ' Removes the row from its list.
        Public Sub Delete()
            Owner?.DataRows.Remove(Me)
        End Sub
    End Class

    ' The header row: its items are the strings shown in the cells of its template.
    Public Class HeaderRow
        Inherits Row

        Public Sub New(templateIndex As Integer, stringData As IList)
            MyBase.New(templateIndex, templateIndex, 0)
            Data = New ArrayList(stringData).ToArray()
        End Sub

        Public Property StringData As String()
            Get
                Return Array.ConvertAll(Data, Function(o) Convert.ToString(o))
            End Get
            Set(value As String())
                Data = New ArrayList(value).ToArray()
                Owner?.Changed()
            End Set
        End Property
    End Class

    Public Class RowEventArgs
        Inherits EventArgs
        Public ReadOnly Property DataRow As Row
        ' -1 for the header row.
        Public ReadOnly Property RowIndex As Integer

        Public Sub New(row As Row, rowIndex As Integer)
            DataRow = row
            Me.RowIndex = rowIndex
        End Sub
    End Class

    Public Class CellEventArgs
        Inherits RowEventArgs
        ' -1 when the point is in no cell.
        Public ReadOnly Property CellIndex As Integer
        Public ReadOnly Property CellData As Object

        Public Sub New(row As Row, rowIndex As Integer, cellIndex As Integer, cellData As Object)
            MyBase.New(row, rowIndex)
            Me.CellIndex = cellIndex
            Me.CellData = cellData
        End Sub
    End Class

    Public Class DbConnector
        Public Property SelectedTemplateIndex As Integer
    End Class

    Public Class RowCollection
        Inherits Collection(Of Row)
        Private ReadOnly list As AdvancedList

        Friend Sub New(list As AdvancedList)
            Me.list = list
        End Sub

        Public ReadOnly Property SelectedCount As Integer
            Get
                Dim n As Integer = 0
                For Each r As Row In Me
                    If r.Sel Then n += 1
                Next
                Return n
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Row)
            item.Owner = list
            MyBase.InsertItem(index, item)
            list.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            list.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each r As Row In Me
                r.Owner = Nothing
            Next
            MyBase.ClearItems()
            list.Changed()
        End Sub
    End Class

    Public Class AdvancedList
        Inherits Control

        Private ReadOnly bar As New VScrollBar With {.Dock = DockStyle.Right, .Width = 13, .Visible = False}
        Private pos As Integer
        Private dirty As Boolean
        Private mHeaderRow As HeaderRow
        Private mShowHeader As Boolean
        Friend SelectionChanges As Integer

        Public ReadOnly Property DataRows As RowCollection
        Public ReadOnly Property Templates As New Collection(Of RowTemplate)
        Public ReadOnly Property DbConnector As New DbConnector
        Public Property SelectedTemplateIndex As Integer
        Public Property SelectionMode As SelectionMode = SelectionMode.FullRow
        Public Property Border As Boolean = True
        Public Property GridLines As Boolean = True
        Public Property GridColor As Color = Color.LightGray

        ' Raised for a tap on a row before the list changes the selection. If the handlers change
        ' no selection, the tapped row is then selected (or toggled, see SelectionMode), provided
        ' it is still in the list and has a selected template of its own.
        Public Event CellClick As EventHandler(Of CellEventArgs)
        Public Event HeaderClick As EventHandler(Of CellEventArgs)
        Public Event Scroll As EventHandler

        Public Sub New()
            DataRows = New RowCollection(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            AddHandler bar.Scroll, Sub(s, e) ScrollTo(e.NewValue)
            Controls.Add(bar)
        End Sub

        Public Property ScrollbarWidth As Integer
            Get
                Return bar.Width
            End Get
            Set(value As Integer)
                bar.Width = value
            End Set
        End Property

        Public Property HeaderRow As HeaderRow
            Get
                Return mHeaderRow
            End Get
            Set(value As HeaderRow)
                mHeaderRow = value
                If value IsNot Nothing Then value.Owner = Me
                Changed()
            End Set
        End Property

        Public Property ShowHeader As Boolean
            Get
                Return mShowHeader
            End Get
            Set(value As Boolean)
                mShowHeader = value
                Changed()
            End Set
        End Property

        ' The first selected row, or Nothing. Setting it selects only that row.
        Public Property SelectedRow As Row
            Get
                For Each r As Row In DataRows
                    If r.Sel Then Return r
                Next
                Return Nothing
            End Get
            Set(value As Row)
                SelectOnly(value)
            End Set
        End Property

        Public Sub InsertRow(row As Row, index As Integer)
            DataRows.Insert(Math.Max(0, Math.Min(index, DataRows.Count)), row)
        End Sub

        ' Scrolls so that the row's top lies offset pixels below the top of the rows' area.
        Public Sub SetScrollPos(rowIndex As Integer, offset As Integer)
            If rowIndex >= 0 AndAlso rowIndex < DataRows.Count Then ScrollTo(Tops()(rowIndex) - offset)
        End Sub

        Public Sub EnsureVisible(rowIndex As Integer)
            If rowIndex < 0 OrElse rowIndex >= DataRows.Count Then Return
            Dim t = Tops()
            If t(rowIndex) < pos Then
                ScrollTo(t(rowIndex))
            ElseIf t(rowIndex + 1) > pos + ViewHeight() Then
                ScrollTo(t(rowIndex + 1) - ViewHeight())
            End If
        End Sub

        ' With atTop the row is scrolled to the top of the rows' area.
        Public Sub EnsureVisible(row As Row, atTop As Boolean)
            Dim i As Integer = DataRows.IndexOf(row)
            If atTop AndAlso i >= 0 Then ScrollTo(Tops()(i)) Else EnsureVisible(i)
        End Sub

        ' The row and cell under a point in client coordinates, or Nothing.
        Public Function GetCellAtPoint(p As Point) As CellEventArgs
            Dim hit = HitTest(p)
            Return If(hit IsNot Nothing AndAlso hit.RowIndex >= 0, hit, Nothing)
        End Function

        Friend ReadOnly Property MultiSelect As Boolean
            Get
                Return SelectionMode = SelectionMode.Multi OrElse SelectionMode = SelectionMode.MultipleRows
            End Get
        End Property

        Friend Sub SelectOnly(row As Row)
            For Each r As Row In DataRows
                r.Sel = False
            Next
            If row IsNot Nothing Then row.Sel = True
            SelectionChanged()
        End Sub

        Friend Sub SelectionChanged()
            SelectionChanges += 1
            Changed()
        End Sub

        Friend Sub Changed()
            dirty = True
            Invalidate()
        End Sub

        Private Function Template(r As Row) As RowTemplate
            Dim i As Integer = r.CurrentTemplateIndex
            Return If(i >= 0 AndAlso i < Templates.Count, Templates(i), Nothing)
        End Function

        Private Function ContentWidth() As Integer
            Return ClientSize.Width - If(bar.Visible, bar.Width, 0)
        End Function

        Private Function HeaderHeight() As Integer
            Return If(mShowHeader AndAlso mHeaderRow IsNot Nothing, RowHeight(mHeaderRow), 0)
        End Function

        Private Function ViewHeight() As Integer
            Return ClientSize.Height - HeaderHeight()
        End Function

        ' grow is how much taller than its template the row is; auto-height cells take it.
        Private Function CellRect(c As Cell, top As Integer, grow As Integer) As Rectangle
            Dim b As Rectangle = c.Bounds
            Return New Rectangle(b.X, top + b.Y, If(b.Width < 0, ContentWidth() - b.X, b.Width), b.Height + If(c.AutoHeight, grow, 0))
        End Function

        ' Cell i shows the constant text, or row item CellSource.ColumnIndex, or row item i.
        Private Function CellValue(r As Row, c As Cell, i As Integer) As Object
            If Not String.IsNullOrEmpty(c.CellSource.ConstantData) Then Return c.CellSource.ConstantData
            Dim k As Integer = If(c.CellSource.ColumnIndex >= 0, c.CellSource.ColumnIndex, i)
            Return If(k < r.Data.Length, r.Data(k), Nothing)
        End Function

        ' Auto-height text cells grow the row by what their wrapped text needs beyond their height.
        Private Function RowHeight(r As Row) As Integer
            Dim t = Template(r)
            If t Is Nothing Then Return 16
            Dim h As Integer = t.Height
            For i As Integer = 0 To t.CellTemplates.Count - 1
                Dim c = TryCast(t.CellTemplates(i), TextCell)
                If c IsNot Nothing AndAlso c.AutoHeight Then
                    Dim b = CellRect(c, 0, 0)
                    If b.Width > 0 Then h = Math.Max(h, Math.Max(t.Height, b.Bottom) + c.TextHeight(Convert.ToString(CellValue(r, c, i)), Font, b.Width) - b.Height)
                End If
            Next
            Return h
        End Function

        ' Tops()(i) is the top of row i within all rows; Tops()(Count) is their total height.
        Private Function Tops() As Integer()
            Dim t(DataRows.Count) As Integer
            For i As Integer = 0 To DataRows.Count - 1
                t(i + 1) = t(i) + RowHeight(DataRows(i))
            Next
            Return t
        End Function

        Private Sub ScrollTo(p As Integer)
            p = Math.Max(0, Math.Min(p, Tops()(DataRows.Count) - ViewHeight()))
            If bar.Visible Then bar.Value = Math.Min(p, bar.Maximum)
            If p = pos Then Return
            pos = p
            Invalidate()
            RaiseEvent Scroll(Me, EventArgs.Empty)
        End Sub

        Private Sub UpdateBar()
            Dim total As Integer = Tops()(DataRows.Count)
            bar.Visible = total > ViewHeight()
            If bar.Visible Then
                bar.Maximum = total - 1
                bar.LargeChange = Math.Max(1, ViewHeight())
                bar.SmallChange = 16
            End If
            ScrollTo(pos)
        End Sub

        Private Function HitTest(p As Point) As CellEventArgs
            Dim hh As Integer = HeaderHeight()
            If p.Y < hh Then Return CellAt(mHeaderRow, -1, 0, hh, p)
            Dim t = Tops()
            For i As Integer = 0 To DataRows.Count - 1
                If p.Y >= hh + t(i) - pos AndAlso p.Y < hh + t(i + 1) - pos Then Return CellAt(DataRows(i), i, hh + t(i) - pos, t(i + 1) - t(i), p)
            Next
            Return Nothing
        End Function

        ' The last cell that contains the point wins, as it is drawn on top.
        Private Function CellAt(r As Row, index As Integer, top As Integer, height As Integer, p As Point) As CellEventArgs
            Dim t = Template(r)
            If t IsNot Nothing Then
                For i As Integer = t.CellTemplates.Count - 1 To 0 Step -1
                    If CellRect(t.CellTemplates(i), top, height - t.Height).Contains(p) Then Return New CellEventArgs(r, index, i, CellValue(r, t.CellTemplates(i), i))
                Next
            End If
            Return New CellEventArgs(r, index, -1, Nothing)
        End Function

        Private Sub DrawRow(g As Graphics, r As Row, top As Integer, height As Integer)
            Dim t = Template(r)
            If t Is Nothing Then Return
            If Not t.BackColor.IsEmpty Then
                Using b As New SolidBrush(t.BackColor)
                    g.FillRectangle(b, 0, top, ContentWidth(), height)
                End Using
            End If
            For i As Integer = 0 To t.CellTemplates.Count - 1
                Dim c = t.CellTemplates(i)
                Dim rc = CellRect(c, top, height - t.Height)
                If rc.Width > 0 AndAlso rc.Height > 0 Then c.Draw(g, rc, CellValue(r, c, i), Me)
            Next
            If GridLines Then
                Using p As New Pen(GridColor)
                    g.DrawLine(p, 0, top + height - 1, ContentWidth(), top + height - 1)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If dirty Then
                dirty = False
                UpdateBar()
            End If
            Dim g = e.Graphics
            Dim hh As Integer = HeaderHeight()
            Dim t = Tops()
            g.SetClip(New Rectangle(0, hh, ContentWidth(), ViewHeight()))
            For i As Integer = 0 To DataRows.Count - 1
                If hh + t(i) - pos >= ClientSize.Height Then Exit For
                If hh + t(i + 1) - pos > hh Then DrawRow(g, DataRows(i), hh + t(i) - pos, t(i + 1) - t(i))
            Next
            g.ResetClip()
            If hh > 0 Then DrawRow(g, mHeaderRow, 0, hh)
            If Border Then g.DrawRectangle(Pens.Gray, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Changed()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim hit = HitTest(e.Location)
            If hit Is Nothing Then Return
            If hit.RowIndex < 0 Then
                RaiseEvent HeaderClick(Me, hit)
                Return
            End If
            Dim before As Integer = SelectionChanges
            RaiseEvent CellClick(Me, hit)
            Dim r = hit.DataRow
            If before = SelectionChanges AndAlso r.Owner Is Me AndAlso r.SelectedTemplateIndex <> r.TemplateIndex Then
                If SelectionMode = SelectionMode.SelectDeselect OrElse MultiSelect Then r.Selected = Not r.Sel Else r.Selected = True
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            ScrollTo(pos - e.Delta \ 4)
        End Sub

        ' Arrow keys reach KeyDown instead of moving the focus.
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function
    End Class

End Namespace
