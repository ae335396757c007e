' Stand-in for the Resco device controls (list, detail view, shortcut bar), written for this project.
' This file holds the list: AdvancedList is a self-painted, scrollable Windows Forms control whose
' data rows are drawn through row templates made of text, image and separator cells, with an
' optional header row, row selection and a CellClick event that hit-tests row and cell.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Namespace Resco.Controls.AdvancedList

    ' Numbered column by column: value \ 3 is left/center/right, value Mod 3 is top/middle/bottom.
    Public Enum Alignment
        TopLeft = 0
        MiddleLeft = 1
        BottomLeft = 2
        TopCenter = 3
        MiddleCenter = 4
        BottomCenter = 5
        TopRight = 6
        MiddleRight = 7
        BottomRight = 8
    End Enum

    ' frm_Lots marks the chosen cell Sunken and a plain cell SingleBorder.
    Public Enum BorderType
        None = 0
        Bottom = 1
        Sunken = 2
        SingleBorder = 3
        SingleRaised = 4
    End Enum

    ' SelectDeselect toggles the clicked row; every other mode selects the clicked row only.
    Public Enum SelectionMode
        One = 0
        Row = 1
        FullRow = 2
        FullRowSelect = 3
        FullRowClickSelect = 4
        SelectDeselect = 5
    End Enum

    Public Enum SeparatorType
        Solid = 0
    End Enum

    Public Class CellSource
        Public Property ColumnIndex As Integer = -1
        Public Property ConstantData As String
    End Class

    Public MustInherit Class Cell
        Friend Owner As RowTemplate
        Private mSource As New CellSource
        Private mBounds As Rectangle
        Private mBack As Color = Color.Empty
        Private mFore As Color = Color.Empty
        Private mBorder As BorderType

        Public Property Name As String
        Public Property AutoHeight As Boolean
        Public Property Alignment As Alignment

        Public ReadOnly Property CellSource As CellSource
            Get
                Return mSource
            End Get
        End Property

        Public Property Bounds As Rectangle
            Get
                Return mBounds
            End Get
            Set(value As Rectangle)
                mBounds = value : Changed()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return mBack
            End Get
            Set(value As Color)
                mBack = value : Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mFore
            End Get
            Set(value As Color)
                mFore = value : Changed()
            End Set
        End Property

        Public Property Border As BorderType
            Get
                Return mBorder
            End Get
            Set(value As BorderType)
                mBorder = value : Changed()
            End Set
        End Property

        ' The value this cell shows for a row: the constant when set, else the row item at
        ' CellSource.ColumnIndex, or at the cell's own index when no column is set.
        Default Public ReadOnly Property Item(row As Row, index As Integer) As Object
            Get
                If mSource.ConstantData IsNot Nothing Then Return mSource.ConstantData
                Return row(If(mSource.ColumnIndex >= 0, mSource.ColumnIndex, index))
            End Get
        End Property

        Protected Sub Changed()
            If Owner IsNot Nothing Then Owner.Changed()
        End Sub

        Friend Function Clone() As Cell
            Dim c As Cell = DirectCast(MemberwiseClone(), Cell)
            c.Owner = Nothing
            c.mSource = New CellSource With {.ColumnIndex = mSource.ColumnIndex, .ConstantData = mSource.ConstantData}
            Return c
        End Function

        Friend Shared Function IsSet(c As Color) As Boolean
            Return Not c.IsEmpty AndAlso c.A <> 0
        End Function

        Friend Shared Function Place(total As Integer, size As Integer, part As Integer) As Integer
            Return (total - size) * part \ 2
        End Function

        Friend Sub Paint(g As Graphics, rc As Rectangle, value As Object, fore As Color, list As AdvancedList)
            If IsSet(mBack) Then
                Using b As New SolidBrush(mBack)
                    g.FillRectangle(b, rc)
                End Using
            End If
            DrawContent(g, rc, value, fore, list)
            Select Case mBorder
                Case BorderType.Bottom
                    Using p As New Pen(fore)
                        g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    End Using
                Case BorderType.SingleBorder
                    Using p As New Pen(fore)
                        g.DrawRectangle(p, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                    End Using
                Case BorderType.Sunken
                    ControlPaint.DrawBorder3D(g, rc, Border3DStyle.Sunken)
                Case BorderType.SingleRaised
                    ControlPaint.DrawBorder3D(g, rc, Border3DStyle.RaisedInner)
            End Select
        End Sub

        Friend MustOverride Sub DrawContent(g As Graphics, rc As Rectangle, value As Object, fore As Color, list As AdvancedList)
    End Class

    Public Class TextCell
        Inherits Cell
        Private mFont As Font

        Public Property TextFont As Font
            Get
                Return mFont
            End Get
            Set(value As Font)
                mFont = value : Changed()
            End Set
        End Property

        Friend Overrides Sub DrawContent(g As Graphics, rc As Rectangle, value As Object, fore As Color, list As AdvancedList)
            Dim s As String = If(value Is Nothing, "", value.ToString())
            If s.Length = 0 Then Return
            Using sf As New StringFormat(StringFormatFlags.NoWrap), b As New SolidBrush(fore)
                sf.Alignment = CType(CInt(Alignment) \ 3, StringAlignment)
                sf.LineAlignment = CType(CInt(Alignment) Mod 3, StringAlignment)
                sf.Trimming = StringTrimming.Character
                g.DrawString(s, If(mFont, list.Font), b, New RectangleF(rc.X, rc.Y, rc.Width, rc.Height), sf)
            End Using
        End Sub
    End Class

    Public Class ImageCell
        Inherits Cell
        Private mImages As ImageList

        Public Property AutoTransparent As Boolean

        Public Property ImageList As ImageList
            Get
                Return mImages
            End Get
            Set(value As ImageList)
                mImages = value : Changed()
            End Set
        End Property

        ' Draws image number <value> of the ImageList; nothing for -1, out of range or no list.
        Friend Overrides Sub DrawContent(g As Graphics, rc As Rectangle, value As Object, fore As Color, list As AdvancedList)
            Dim idx As Integer
            If mImages Is Nothing OrElse value Is Nothing OrElse Not Integer.TryParse(value.ToString(), idx) Then Return
            If idx < 0 OrElse idx >= mImages.Images.Count Then Return
            Dim img As Image = mImages.Images(idx)
            Dim sz As Size = mImages.ImageSize
            Dim target As New Rectangle(rc.X + Place(rc.Width, sz.Width, CInt(Alignment) \ 3),
                                        rc.Y + Place(rc.Height, sz.Height, CInt(Alignment) Mod 3), sz.Width, sz.Height)
            Dim bmp As Bitmap = TryCast(img, Bitmap)
            If AutoTransparent AndAlso bmp IsNot Nothing Then
                ' The top-left pixel's colour is taken as the transparent colour.
                Using ia As New ImageAttributes()
                    Dim key As Color = bmp.GetPixel(0, 0)
                    ia.SetColorKey(key, key)
                    g.DrawImage(img, target, 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
                End Using
            Else
                g.DrawImage(img, target)
            End If
        End Sub
    End Class

    Public Class SeparatorCell
        Inherits Cell

        Public Property SeparatorType As SeparatorType

        ' Without its own BackColor the line takes the list's GridColor.
        Friend Overrides Sub DrawContent(g As Graphics, rc As Rectangle, value As Object, fore As Color, list As AdvancedList)
            If IsSet(BackColor) Then Return
            Using b As New SolidBrush(list.GridColor)
                g.FillRectangle(b, rc)
            End Using
        End Sub
    End Class

    Public Class RowTemplate
        Friend Owner As AdvancedList
        Private ReadOnly mCells As OwnedCollection(Of Cell)
        Private mHeight As Integer = 16
        Private mBack As Color = Color.White
        Private mFore As Color = Color.Black

        Public Sub New()
            mCells = New OwnedCollection(Of Cell)(Sub(c) c.Owner = Me, AddressOf Changed)
        End Sub

        Public Property Name As String

        Public ReadOnly Property CellTemplates As OwnedCollection(Of Cell)
            Get
                Return mCells
            End Get
        End Property

        Public Property Height As Integer
            Get
                Return mHeight
            End Get
            Set(value As Integer)
                mHeight = value : Changed()
            End Set
        End Property

        ' Color.Empty or Transparent means the list's colour.
        Public Property BackColor As Color
            Get
                Return mBack
            End Get
            Set(value As Color)
                mBack = value : Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mFore
            End Get
            Set(value As Color)
                mFore = value : Changed()
            End Set
        End Property

        ' Deep copy: the cells are cloned too, so the copy can be recoloured on its own.
        Public Function Clone() As RowTemplate
            Dim t As New RowTemplate With {.Name = Name}
            t.mHeight = mHeight : t.mBack = mBack : t.mFore = mFore
            For Each c As Cell In mCells
                t.mCells.Add(c.Clone())
            Next
            Return t
        End Function

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.RefreshList()
        End Sub
    End Class

    Public Class Row
        Friend Owner As AdvancedList
        Private mValues As Object()
        Private mTemplate As Integer
        Private ReadOnly mSelTemplate As Integer
        Private mSelected As Boolean

        Public Sub New(templateIndex As Integer, selectedTemplateIndex As Integer, itemCount As Integer)
            mTemplate = templateIndex
            mSelTemplate = selectedTemplateIndex
            mValues = New Object(Math.Max(itemCount, 0) - 1) {}
        End Sub

        Public Sub New(templateIndex As Integer, selectedTemplateIndex As Integer, values As String())
            Me.New(templateIndex, selectedTemplateIndex, values.Length)
            values.CopyTo(mValues, 0)
        End Sub

        Default Public Property Item(index As Integer) As Object
            Get
                If index < 0 OrElse index >= mValues.Length Then Return Nothing
                Return mValues(index)
            End Get
            Set(value As Object)
                If index >= mValues.Length Then ReDim Preserve mValues(index)
                mValues(index) = value
                Changed()
            End Set
        End Property

        Public Property TemplateIndex As Integer
            Get
                Return mTemplate
            End Get
            Set(value As Integer)
                mTemplate = value : Changed()
            End Set
        End Property

        Public ReadOnly Property CurrentTemplateIndex As Integer
            Get
                Return If(mSelected, mSelTemplate, mTemplate)
            End Get
        End Property

        ' The template the row is drawn with now, from its list.
        Public ReadOnly Property Template As RowTemplate
            Get
                Return If(Owner Is Nothing, Nothing, Owner.TemplateOf(Me))
            End Get
        End Property

        ' Only one row of a list is selected at a time.
        Public Property Selected As Boolean
            Get
                Return mSelected
            End Get
            Set(value As Boolean)
                If value AndAlso Owner IsNot Nothing Then
                    For Each r As Row In Owner.DataRows
                        r.mSelected = False
                    Next
                End If
                mSelected = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.RefreshList()
        End Sub
    End Class

    Public Class HeaderRow
        Inherits Row

        Public Sub New(templateIndex As Integer, values As String())
            MyBase.New(templateIndex, templateIndex, values)
        End Sub
    End Class

    Public Class CellEventArgs
        Inherits EventArgs

        Public Sub New(row As Row, rowIndex As Integer, cellIndex As Integer)
            Me.DataRow = row
            Me.RowIndex = rowIndex
            Me.CellIndex = cellIndex
        End Sub

        Public ReadOnly Property DataRow As Row
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellIndex As Integer
    End Class

    Public Class AdvancedList
        Inherits Control

        Private ReadOnly mTemplates As OwnedCollection(Of RowTemplate)
        Private ReadOnly mRows As OwnedCollection(Of Row)
        Private ReadOnly mScroll As New VScrollBar With {.Visible = False, .TabStop = False, .Dock = DockStyle.Right, .Width = 13}
        Private mHeader As HeaderRow
        Private mShowHeader As Boolean
        Private mBorder As Boolean = True
        Private mGrid As Color = Color.Gray

        Public Event CellClick As EventHandler(Of CellEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            mTemplates = New OwnedCollection(Of RowTemplate)(Sub(t) t.Owner = Me, AddressOf RefreshList)
            mRows = New OwnedCollection(Of Row)(Sub(r) r.Owner = Me, AddressOf RefreshList)
            mHeader = New HeaderRow(0, New String() {}) With {.Owner = Me}
            AddHandler mScroll.ValueChanged, Sub(s, e) Invalidate()
            Controls.Add(mScroll)
        End Sub

        Public ReadOnly Property Templates As OwnedCollection(Of RowTemplate)
            Get
                Return mTemplates
            End Get
        End Property

        Public ReadOnly Property DataRows As OwnedCollection(Of Row)
            Get
                Return mRows
            End Get
        End Property

        Public Property HeaderRow As HeaderRow
            Get
                Return mHeader
            End Get
            Set(value As HeaderRow)
                mHeader = value
                mHeader.Owner = Me
                RefreshList()
            End Set
        End Property

        Public Property ShowHeader As Boolean
            Get
                Return mShowHeader
            End Get
            Set(value As Boolean)
                mShowHeader = value : RefreshList()
            End Set
        End Property

        Public Property Border As Boolean
            Get
                Return mBorder
            End Get
            Set(value As Boolean)
                mBorder = value : Invalidate()
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return mGrid
            End Get
            Set(value As Color)
                mGrid = value : Invalidate()
            End Set
        End Property

        Public Property SelectionMode As SelectionMode

        Public Property ScrollbarWidth As Integer
            Get
                Return mScroll.Width
            End Get
            Set(value As Integer)
                mScroll.Width = value : RefreshList()
            End Set
        End Property

        Public ReadOnly Property SelectedRow As Row
            Get
                For Each r As Row In mRows
                    If r.Selected Then Return r
                Next
                Return Nothing
            End Get
        End Property

        ' The row's current template; a missing selected template falls back to the normal one.
        Friend Function TemplateOf(r As Row) As RowTemplate
            For Each i As Integer In {r.CurrentTemplateIndex, r.TemplateIndex}
                If i >= 0 AndAlso i < mTemplates.Count Then Return mTemplates(i)
            Next
            Return Nothing
        End Function

        Private Function HeaderHeight() As Integer
            If Not mShowHeader OrElse mHeader Is Nothing Then Return 0
            Dim t As RowTemplate = TemplateOf(mHeader)
            Return If(t Is Nothing, 0, t.Height)
        End Function

        Private Function RowWidth() As Integer
            Return ClientSize.Width - If(mScroll.Visible, mScroll.Width, 0)
        End Function

        Private Shared Function CellRect(c As Cell, width As Integer, height As Integer) As Rectangle
            Dim b As Rectangle = c.Bounds
            If b.Width = -1 Then b.Width = width - b.X
            If b.Height = -1 Then b.Height = height - b.Y
            Return b
        End Function

        Friend Sub RefreshList()
            Dim total As Integer = 0
            For Each r As Row In mRows
                Dim t As RowTemplate = TemplateOf(r)
                If t IsNot Nothing Then total += t.Height
            Next
            Dim view As Integer = Math.Max(1, ClientSize.Height - HeaderHeight())
            If total > view Then
                mScroll.Maximum = total - 1
                mScroll.LargeChange = view
                mScroll.SmallChange = 16
                mScroll.Value = Math.Min(mScroll.Value, total - view)
                mScroll.Visible = True
            Else
                mScroll.Value = 0
                mScroll.Visible = False
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            RefreshList()
        End Sub

        Private Sub DrawRow(g As Graphics, r As Row, t As RowTemplate, top As Integer, width As Integer)
            Dim back As Color = If(Cell.IsSet(t.BackColor), t.BackColor, BackColor)
            Dim fore As Color = If(Cell.IsSet(t.ForeColor), t.ForeColor, ForeColor)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, 0, top, width, t.Height)
            End Using
            For i As Integer = 0 To t.CellTemplates.Count - 1
                Dim c As Cell = t.CellTemplates(i)
                Dim rc As Rectangle = CellRect(c, width, t.Height)
                If rc.Width <= 0 OrElse rc.Height <= 0 Then Continue For
                rc.Offset(0, top)
                c.Paint(g, rc, c(r, i), If(Cell.IsSet(c.ForeColor), c.ForeColor, fore), Me)
            Next
            Using p As New Pen(mGrid)
                g.DrawLine(p, 0, top + t.Height - 1, width, top + t.Height - 1)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim hh As Integer = HeaderHeight()
            Dim w As Integer = RowWidth()
            Dim y As Integer = hh - mScroll.Value
            g.SetClip(New Rectangle(0, hh, w, ClientSize.Height - hh))
            For Each r As Row In mRows
                Dim t As RowTemplate = TemplateOf(r)
                If t Is Nothing Then Continue For
                If y + t.Height > hh AndAlso y < ClientSize.Height Then DrawRow(g, r, t, y, w)
                y += t.Height
            Next
            g.ResetClip()
            If hh > 0 Then DrawRow(g, mHeader, TemplateOf(mHeader), 0, w)
            If mBorder Then
                Using p As New Pen(mGrid)
                    g.DrawRectangle(p, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus Then Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not mScroll.Visible Then Return
            Dim v As Integer = mScroll.Value - (e.Delta \ 120) * mScroll.SmallChange * 3
            mScroll.Value = Math.Max(0, Math.Min(v, mScroll.Maximum - mScroll.LargeChange + 1))
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hh As Integer = HeaderHeight()
            Dim w As Integer = RowWidth()
            If e.Button <> MouseButtons.Left OrElse e.Y < hh OrElse e.X >= w Then Return
            Dim y As Integer = hh - mScroll.Value
            For i As Integer = 0 To mRows.Count - 1
                Dim r As Row = mRows(i)
                Dim t As RowTemplate = TemplateOf(r)
                If t Is Nothing Then Continue For
                If e.Y >= y AndAlso e.Y < y + t.Height Then
                    Dim cellIndex As Integer = -1
                    For j As Integer = 0 To t.CellTemplates.Count - 1
                        Dim rc As Rectangle = CellRect(t.CellTemplates(j), w, t.Height)
                        If rc.Width > 0 AndAlso rc.Height > 0 AndAlso rc.Contains(e.X, e.Y - y) Then cellIndex = j
                    Next
                    r.Selected = If(SelectionMode = SelectionMode.SelectDeselect, Not r.Selected, True)
                    RaiseEvent CellClick(Me, New CellEventArgs(r, i, cellIndex))
                    Return
                End If
                y += t.Height
            Next
        End Sub
    End Class

End Namespace
