' Stand-in for the Resco device controls (list, detail view, shortcut bar), written for this project.
' This file holds the detail view: DetailView lays its items out top to bottom, each as a label
' (LabelWidth wide at the left, or above the editor for Frame-style items) plus a real TextBox,
' ComboBox or NumericUpDown editor, scrolls when they do not fit, and raises ItemChanged and
' ItemGotFocus for its items.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Resco.Controls.DetailView

    ' Frame puts the label on its own line (LabelHeight high) above the editor.
    Public Enum RescoItemStyle
        Normal = 0
        Frame = 1
    End Enum

    Public Enum RescoComboBoxStyle
        DropDown = 0
        DropDownList = 1
    End Enum

    ' None draws the editor without a frame, in the view's background colour.
    Public Enum ItemBorder
        Normal = 0
        None = 1
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs

        Public Sub New(item As Global.Resco.Controls.DetailView.Item)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As Global.Resco.Controls.DetailView.Item

        Public ReadOnly Property Name As String
            Get
                Return Item.Name
            End Get
        End Property
    End Class

    Public MustInherit Class Item
        Friend Owner As DetailView
        Friend CaptionBounds As Rectangle
        Private mLabel As String = ""
        Private mLabelFont As Font
        Private mLabelFore As Color = Color.Empty
        Private mHeight As Integer = 16
        Private mLabelHeight As Integer = 16
        Private mStyle As RescoItemStyle
        Private mBorder As ItemBorder
        Private mVisible As Boolean = True

        Friend MustOverride ReadOnly Property Editor As Control

        Protected Sub New()
            AddHandler Editor.GotFocus, Sub(s, e) If Owner IsNot Nothing Then Owner.OnItemGotFocus(Me)
        End Sub

        Protected Sub RaiseChanged()
            If Owner IsNot Nothing Then Owner.OnItemChanged(Me)
        End Sub

        Private Sub Relayout()
            If Owner IsNot Nothing Then Owner.LayoutItems()
        End Sub

        Private Sub Repaint()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        Public Property Name As String

        ' The label is painted by the DetailView itself.
        Public Property Label As String
            Get
                Return mLabel
            End Get
            Set(value As String)
                mLabel = value : Repaint()
            End Set
        End Property

        ' Nothing means the view's font.
        Public Property LabelFont As Font
            Get
                Return mLabelFont
            End Get
            Set(value As Font)
                mLabelFont = value : Repaint()
            End Set
        End Property

        ' Color.Empty means the view's ForeColor.
        Public Property LabelForeColor As Color
            Get
                Return mLabelFore
            End Get
            Set(value As Color)
                mLabelFore = value : Repaint()
            End Set
        End Property

        Public Property LabelAlignment As HorizontalAlignment

        Public Property LabelHeight As Integer
            Get
                Return mLabelHeight
            End Get
            Set(value As Integer)
                mLabelHeight = value : Relayout()
            End Set
        End Property

        ' Height of the editor line.
        Public Property Height As Integer
            Get
                Return mHeight
            End Get
            Set(value As Integer)
                mHeight = value : Relayout()
            End Set
        End Property

        Public Property Style As RescoItemStyle
            Get
                Return mStyle
            End Get
            Set(value As RescoItemStyle)
                mStyle = value : Relayout()
            End Set
        End Property

        Public Property ItemBorder As ItemBorder
            Get
                Return mBorder
            End Get
            Set(value As ItemBorder)
                mBorder = value : Relayout()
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

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value : Relayout()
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
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property

        Public Sub SetFocus()
            Editor.Focus()
        End Sub
    End Class

    Public Class ItemTextBox
        Inherits Item
        Private mBox As TextBox

        Public Sub New()
            MyBase.New()
            AddHandler mBox.TextChanged, Sub(s, e) RaiseChanged()
        End Sub

        Friend Overrides ReadOnly Property Editor As Control
            Get
                ' The base constructor asks for the editor before this class's fields are set.
                If mBox Is Nothing Then mBox = New TextBox With {.AutoSize = False, .BorderStyle = BorderStyle.FixedSingle}
                Return mBox
            End Get
        End Property

        Public Property MultiLine As Boolean
            Get
                Return mBox.Multiline
            End Get
            Set(value As Boolean)
                mBox.Multiline = value
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                Return mBox.WordWrap
            End Get
            Set(value As Boolean)
                mBox.WordWrap = value
            End Set
        End Property

        Public Property SelectionStart As Integer
            Get
                Return mBox.SelectionStart
            End Get
            Set(value As Integer)
                mBox.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return mBox.SelectionLength
            End Get
            Set(value As Integer)
                mBox.SelectionLength = value
            End Set
        End Property
    End Class

    Public Class ItemComboBox
        Inherits Item
        Private mCombo As ComboBox
        Private mQuiet As Boolean

        Public Sub New()
            MyBase.New()
            AddHandler mCombo.SelectedIndexChanged, Sub(s, e) If Not mQuiet Then RaiseChanged()
        End Sub

        Friend Overrides ReadOnly Property Editor As Control
            Get
                If mCombo Is Nothing Then mCombo = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                Return mCombo
            End Get
        End Property

        Public Property DropDownStyle As RescoComboBoxStyle
            Get
                Return If(mCombo.DropDownStyle = ComboBoxStyle.DropDownList, RescoComboBoxStyle.DropDownList, RescoComboBoxStyle.DropDown)
            End Get
            Set(value As RescoComboBoxStyle)
                mCombo.DropDownStyle = If(value = RescoComboBoxStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Sub Add(entry As Object)
            mCombo.Items.Add(entry)
        End Sub

        ' Emptying the list does not count as a change of the item.
        Public Sub Clear()
            mQuiet = True
            mCombo.Items.Clear()
            mCombo.SelectedIndex = -1
            mQuiet = False
        End Sub

        ' A copy of the entries; an empty list gives an array with upper bound -1.
        Public ReadOnly Property Items As Object()
            Get
                Dim a(mCombo.Items.Count - 1) As Object
                mCombo.Items.CopyTo(a, 0)
                Return a
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return mCombo.SelectedIndex
            End Get
            Set(value As Integer)
                mCombo.SelectedIndex = value
            End Set
        End Property

        ' The text of the selected entry.
        Public Overrides Property Text As String
            Get
                If mCombo.SelectedIndex < 0 Then Return If(mCombo.DropDownStyle = ComboBoxStyle.DropDownList, "", mCombo.Text)
                Return mCombo.GetItemText(mCombo.SelectedItem)
            End Get
            Set(value As String)
                Dim i As Integer = mCombo.FindStringExact(value)
                If i >= 0 OrElse mCombo.DropDownStyle = ComboBoxStyle.DropDownList Then
                    mCombo.SelectedIndex = i
                Else
                    mCombo.Text = value
                End If
            End Set
        End Property

        ' The selected entry itself.
        Public Overrides Property Value As Object
            Get
                Return mCombo.SelectedItem
            End Get
            Set(value As Object)
                mCombo.SelectedIndex = mCombo.Items.IndexOf(value)
            End Set
        End Property
    End Class

    Public Class ItemNumeric
        Inherits Item
        Private mNum As NumericUpDown

        Public Sub New()
            MyBase.New()
            AddHandler mNum.ValueChanged, Sub(s, e) RaiseChanged()
        End Sub

        Friend Overrides ReadOnly Property Editor As Control
            Get
                If mNum Is Nothing Then mNum = New NumericUpDown With {.BorderStyle = BorderStyle.FixedSingle}
                Return mNum
            End Get
        End Property

        Public Property Minimum As Decimal
            Get
                Return mNum.Minimum
            End Get
            Set(value As Decimal)
                mNum.Minimum = value
            End Set
        End Property

        Public Property NumericValue As Decimal
            Get
                Return mNum.Value
            End Get
            Set(value As Decimal)
                mNum.Value = Math.Max(mNum.Minimum, Math.Min(mNum.Maximum, value))
            End Set
        End Property

        Public Overrides Property Value As Object
            Get
                Return mNum.Value
            End Get
            Set(value As Object)
                NumericValue = Convert.ToDecimal(value)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return mNum.Value.ToString()
            End Get
            Set(value As String)
                NumericValue = Decimal.Parse(value)
            End Set
        End Property
    End Class

    Public Class ItemCollection
        Inherits Collection(Of Global.Resco.Controls.DetailView.Item)
        Private ReadOnly mOwner As DetailView

        Friend Sub New(owner As DetailView)
            mOwner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As Global.Resco.Controls.DetailView.Item
            Get
                For Each it As Global.Resco.Controls.DetailView.Item In Me
                    If it.Name = name Then Return it
                Next
                Return Nothing
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Global.Resco.Controls.DetailView.Item)
            item.Owner = mOwner
            MyBase.InsertItem(index, item)
            mOwner.Controls.Add(item.Editor)
            If Not mOwner.Enabled AndAlso Not TypeOf item.Editor Is TextBox Then item.Editor.Enabled = False
            mOwner.LayoutItems()
        End Sub
    End Class

    Public Class DetailView
        Inherits Control

        Private ReadOnly mItems As ItemCollection
        Private ReadOnly mScroll As New VScrollBar With {.Visible = False, .TabStop = False, .Dock = DockStyle.Right, .Width = 13}
        Private mLabelWidth As Integer = 80
        Private mSeparator As Integer = 0
        Private mEnabled As Boolean = True

        Public Event ItemChanged As EventHandler(Of ItemEventArgs)
        Public Event ItemGotFocus As EventHandler(Of ItemEventArgs)

        Public Sub New()
            mItems = New ItemCollection(Me)
            AddHandler mScroll.ValueChanged, Sub(s, e) LayoutItems()
            Controls.Add(mScroll)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        ' A disabled view stays readable: its text boxes turn read-only, other editors are disabled.
        Public Shadows Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value
                For Each it As Global.Resco.Controls.DetailView.Item In mItems
                    If Not TypeOf it.Editor Is TextBox Then it.Editor.Enabled = value
                Next
                LayoutItems()
            End Set
        End Property

        Public ReadOnly Property Items As ItemCollection
            Get
                Return mItems
            End Get
        End Property

        Public Property LabelWidth As Integer
            Get
                Return mLabelWidth
            End Get
            Set(value As Integer)
                mLabelWidth = value : LayoutItems()
            End Set
        End Property

        ' Gap in pixels between two items.
        Public Property SeparatorWidth As Integer
            Get
                Return mSeparator
            End Get
            Set(value As Integer)
                mSeparator = value : LayoutItems()
            End Set
        End Property

        Public Property ScrollbarWidth As Integer
            Get
                Return mScroll.Width
            End Get
            Set(value As Integer)
                mScroll.Width = value : LayoutItems()
            End Set
        End Property

        Friend Sub OnItemChanged(item As Global.Resco.Controls.DetailView.Item)
            RaiseEvent ItemChanged(Me, New ItemEventArgs(item))
        End Sub

        Friend Sub OnItemGotFocus(item As Global.Resco.Controls.DetailView.Item)
            RaiseEvent ItemGotFocus(Me, New ItemEventArgs(item))
        End Sub

        ' Items are stacked by their set heights; the scrollbar appears when they do not fit.
        Friend Sub LayoutItems()
            Dim total As Integer = 0
            For Each it As Global.Resco.Controls.DetailView.Item In mItems
                If it.Visible Then total += it.Height + mSeparator + If(it.Style = RescoItemStyle.Frame, it.LabelHeight, 0)
            Next
            If total - mSeparator > ClientSize.Height Then
                mScroll.Maximum = total - 1
                mScroll.LargeChange = Math.Max(1, ClientSize.Height)
                mScroll.SmallChange = 16
                mScroll.Value = Math.Max(0, Math.Min(mScroll.Value, total - ClientSize.Height))
                mScroll.Visible = True
            Else
                mScroll.Value = 0
                mScroll.Visible = False
            End If
            Dim w As Integer = ClientSize.Width - If(mScroll.Visible, mScroll.Width, 0)
            Dim y As Integer = -mScroll.Value
            For Each it As Global.Resco.Controls.DetailView.Item In mItems
                it.Editor.Visible = it.Visible
                it.CaptionBounds = Rectangle.Empty
                If Not it.Visible Then Continue For
                Dim tb As TextBox = TryCast(it.Editor, TextBox)
                If tb IsNot Nothing Then
                    tb.ReadOnly = Not mEnabled
                    tb.TabStop = mEnabled
                    tb.BackColor = If(it.ItemBorder = ItemBorder.None, BackColor, SystemColors.Window)
                    tb.ForeColor = ForeColor
                    tb.BorderStyle = If(it.ItemBorder = ItemBorder.None, BorderStyle.None, BorderStyle.FixedSingle)
                End If
                If it.Style = RescoItemStyle.Frame Then
                    it.CaptionBounds = New Rectangle(0, y, w, it.LabelHeight)
                    it.Editor.SetBounds(0, y + it.LabelHeight, w, it.Height)
                    y += it.LabelHeight + it.Height
                Else
                    it.CaptionBounds = New Rectangle(0, y, mLabelWidth, it.Height)
                    it.Editor.SetBounds(mLabelWidth, y, w - mLabelWidth, it.Height)
                    y += it.Height
                End If
                y += mSeparator
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each it As Global.Resco.Controls.DetailView.Item In mItems
                If it.CaptionBounds.Width <= 0 OrElse String.IsNullOrEmpty(it.Label) Then Continue For
                Using sf As New StringFormat(), b As New SolidBrush(If(it.LabelForeColor.IsEmpty, ForeColor, it.LabelForeColor))
                    sf.Alignment = If(it.LabelAlignment = HorizontalAlignment.Center, StringAlignment.Center,
                                      If(it.LabelAlignment = HorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                    Dim r As Rectangle = it.CaptionBounds
                    e.Graphics.DrawString(it.Label, If(it.LabelFont, Font), b, New RectangleF(r.X + 1, r.Y + 1, r.Width - 2, r.Height), sf)
                End Using
            Next
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            LayoutItems()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            LayoutItems()
        End Sub
    End Class

End Namespace
