' Stand-in for the Resco device controls (list, detail view, shortcut bar), written for this project.
' This file holds the shortcut bar: OutlookShortcutBar paints a title bar and Outlook-style group
' headers (the groups up to the selected one at the top, the rest at the bottom) with the selected
' group's shortcuts listed in between and scrollable; tapping a header selects that group, tapping
' a shortcut selects it and raises SelectedShortcutIndexChanged.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Resco.Controls

    Public Enum ViewStyle
        Normal = 0
        WindowsXPWithIcons = 1
    End Enum

    Public Class Shortcut
        Public Property Name As String
        Public Property Text As String
        Public Property Tag As Object
        Public Property AutoTransparent As Boolean
    End Class

    ' The parts of a control (cells, templates, rows, shortcuts): each added item is joined to its
    ' owner where attach is given, and any insert or clear tells the owner to redraw.
    Public Class OwnedCollection(Of T)
        Inherits Collection(Of T)
        Private ReadOnly mAttach As Action(Of T)
        Private ReadOnly mChanged As Action

        Friend Sub New(attach As Action(Of T), changed As Action)
            mAttach = attach
            mChanged = changed
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If mAttach IsNot Nothing Then mAttach(item)
            MyBase.InsertItem(index, item)
            mChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mChanged()
        End Sub
    End Class

    Public Class Group
        Friend Owner As OutlookShortcutBar
        Private ReadOnly mShortcuts As OwnedCollection(Of Shortcut)
        Private mSelected As Integer = -1

        Public Sub New()
            mShortcuts = New OwnedCollection(Of Shortcut)(Nothing, AddressOf Changed)
        End Sub

        Public Property Name As String
        Public Property Text As String
        Public Property Tag As Object
        Public Property ShortcutsViewStyle As ViewStyle
        ' Empty or Transparent colours fall back to the bar's colours.
        Public Property ShortcutsBackColor As Color = Color.Empty
        Public Property ShortcutsForeColor As Color = Color.Empty
        Public Property SelShortcutsBackColor As Color = SystemColors.Highlight
        Public Property SelShortcutsForeColor As Color = SystemColors.HighlightText
        Public Property ShortcutsFont As Font

        Public ReadOnly Property Shortcuts As OwnedCollection(Of Shortcut)
            Get
                Return mShortcuts
            End Get
        End Property

        ' Index of the selected shortcut, -1 for none.
        Public Property SelectedIndex As Integer
            Get
                Return mSelected
            End Get
            Set(value As Integer)
                mSelected = value : Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.RefreshBar()
        End Sub
    End Class

    Public Class GroupCollection
        Inherits Collection(Of Group)
        Private ReadOnly mOwner As OutlookShortcutBar

        Friend Sub New(owner As OutlookShortcutBar)
            mOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Group)
            item.Owner = mOwner
            MyBase.InsertItem(index, item)
            If mOwner.SelectedIndex < 0 Then mOwner.SelectedIndex = 0 Else mOwner.RefreshBar()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mOwner.SelectedIndex = -1
        End Sub
    End Class

    Public Class OutlookShortcutBar
        Inherits Control

        Private ReadOnly mGroups As GroupCollection
        Private ReadOnly mScroll As New VScrollBar With {.Visible = False, .TabStop = False, .Width = 13}
        Private mSelected As Integer = -1
        Private mShowTitle As Boolean = True
        Private mBorder As Boolean = True

        ' Raised only when the user taps a shortcut (also when it is the one already selected).
        Public Event SelectedShortcutIndexChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            mGroups = New GroupCollection(Me)
            AddHandler mScroll.ValueChanged, Sub(s, e) Invalidate()
            Controls.Add(mScroll)
        End Sub

        Public ReadOnly Property Groups As GroupCollection
            Get
                Return mGroups
            End Get
        End Property

        Public Property GroupHeight As Integer = 20
        Public Property GroupsBackColor As Color = SystemColors.Control
        Public Property GroupsForeColor As Color = SystemColors.ControlText
        Public Property SelGroupsBackColor As Color = SystemColors.ControlDark
        Public Property SelGroupsForeColor As Color = SystemColors.ControlText
        Public Property GroupsFont As Font
        Public Property TitleBackColor As Color = SystemColors.ActiveCaption
        Public Property TitleForeColor As Color = SystemColors.ActiveCaptionText
        Public Property TitleFont As Font

        Public Property ShowTitle As Boolean
            Get
                Return mShowTitle
            End Get
            Set(value As Boolean)
                mShowTitle = value : RefreshBar()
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

        ' The selected group; setting it from code raises no event.
        Public Property SelectedIndex As Integer
            Get
                Return mSelected
            End Get
            Set(value As Integer)
                value = Math.Min(value, mGroups.Count - 1)
                If value <> mSelected Then mScroll.Value = 0
                mSelected = value
                RefreshBar()
            End Set
        End Property

        Private Function TitleHeight() As Integer
            Return If(mShowTitle, If(TitleFont, Font).Height + 8, 0)
        End Function

        Private Function HeaderTop(i As Integer) As Integer
            If i <= mSelected Then Return TitleHeight() + i * GroupHeight
            Return ClientSize.Height - (mGroups.Count - i) * GroupHeight
        End Function

        ' The area between the selected group's header and the headers below it.
        Private Function ShortcutArea() As Rectangle
            If mSelected < 0 Then Return Rectangle.Empty
            Dim top As Integer = HeaderTop(mSelected) + GroupHeight
            Dim bottom As Integer = ClientSize.Height - (mGroups.Count - 1 - mSelected) * GroupHeight
            Return New Rectangle(0, top, ClientSize.Width, Math.Max(0, bottom - top))
        End Function

        Private Function ShortcutFont(g As Group) As Font
            Return If(g.ShortcutsFont, Font)
        End Function

        Private Function ItemHeight(g As Group) As Integer
            Dim h As Integer = ShortcutFont(g).Height
            Return If(g.ShortcutsViewStyle = ViewStyle.WindowsXPWithIcons, Math.Max(h, 16) + 10, h + 8)
        End Function

        Friend Sub RefreshBar()
            Dim area As Rectangle = ShortcutArea()
            Dim total As Integer = 0
            If mSelected >= 0 Then total = mGroups(mSelected).Shortcuts.Count * ItemHeight(mGroups(mSelected)) + 4
            If area.Height > 0 AndAlso total > area.Height Then
                mScroll.SetBounds(area.Right - mScroll.Width, area.Top, mScroll.Width, area.Height)
                mScroll.Maximum = total - 1
                mScroll.LargeChange = area.Height
                mScroll.SmallChange = ItemHeight(mGroups(mSelected))
                mScroll.Value = Math.Min(mScroll.Value, total - area.Height)
                mScroll.Visible = True
            Else
                mScroll.Value = 0
                mScroll.Visible = False
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            RefreshBar()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Private Shared Function Pick(c As Color, fallback As Color) As Color
            Return If(c.IsEmpty OrElse c.A = 0, fallback, c)
        End Function

        Private Shared Sub DrawText(g As Graphics, s As String, f As Font, c As Color, rc As Rectangle)
            Using sf As New StringFormat(StringFormatFlags.NoWrap), b As New SolidBrush(c)
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                g.DrawString(If(s, ""), f, b, New RectangleF(rc.X, rc.Y, rc.Width, rc.Height), sf)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim w As Integer = ClientSize.Width
            Dim th As Integer = TitleHeight()
            If th > 0 Then
                Using b As New SolidBrush(TitleBackColor)
                    g.FillRectangle(b, 0, 0, w, th)
                End Using
                DrawText(g, Text, If(TitleFont, Font), TitleForeColor, New Rectangle(4, 0, w - 8, th))
            End If

            Dim area As Rectangle = ShortcutArea()
            If mSelected >= 0 AndAlso area.Height > 0 Then
                Dim grp As Group = mGroups(mSelected)
                Dim back As Color = Pick(grp.ShortcutsBackColor, BackColor)
                Dim fore As Color = Pick(grp.ShortcutsForeColor, ForeColor)
                Dim xp As Boolean = grp.ShortcutsViewStyle = ViewStyle.WindowsXPWithIcons
                Dim ih As Integer = ItemHeight(grp)
                Dim iw As Integer = w - If(mScroll.Visible, mScroll.Width, 0)
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, area)
                End Using
                g.SetClip(area)
                For j As Integer = 0 To grp.Shortcuts.Count - 1
                    Dim rc As New Rectangle(0, area.Top + 2 + j * ih - mScroll.Value, iw, ih)
                    If rc.Bottom < area.Top OrElse rc.Top > area.Bottom Then Continue For
                    Dim c As Color = fore
                    If j = grp.SelectedIndex Then
                        Using b As New SolidBrush(grp.SelShortcutsBackColor)
                            g.FillRectangle(b, If(xp, Rectangle.Inflate(rc, -3, -2), rc))
                        End Using
                        c = grp.SelShortcutsForeColor
                    End If
                    Dim textLeft As Integer = 8
                    If xp Then
                        ' A small arrow badge stands in for the shortcut icon.
                        Dim ic As New Rectangle(8, rc.Top + (ih - 14) \ 2, 14, 14)
                        Using b As New SolidBrush(c), p As New Pen(c)
                            g.DrawEllipse(p, ic)
                            g.FillPolygon(b, {New Point(ic.X + 5, ic.Y + 3), New Point(ic.X + 10, ic.Y + 7), New Point(ic.X + 5, ic.Y + 11)})
                        End Using
                        textLeft = 28
                    End If
                    DrawText(g, grp.Shortcuts(j).Text, ShortcutFont(grp), c, New Rectangle(textLeft, rc.Top, iw - textLeft - 4, ih))
                Next
                g.ResetClip()
            End If

            For i As Integer = 0 To mGroups.Count - 1
                Dim rc As New Rectangle(0, HeaderTop(i), w, GroupHeight)
                Dim sel As Boolean = i = mSelected
                Using b As New SolidBrush(If(sel, SelGroupsBackColor, GroupsBackColor))
                    g.FillRectangle(b, rc)
                End Using
                ControlPaint.DrawBorder3D(g, rc, Border3DStyle.RaisedInner)
                DrawText(g, mGroups(i).Text, If(GroupsFont, Font), If(sel, SelGroupsForeColor, GroupsForeColor), New Rectangle(6, rc.Top, w - 12, rc.Height))
            Next

            If mBorder Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus Then Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not mScroll.Visible Then Return
            Dim v As Integer = mScroll.Value - (e.Delta \ 120) * mScroll.SmallChange
            mScroll.Value = Math.Max(0, Math.Min(v, mScroll.Maximum - mScroll.LargeChange + 1))
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left OrElse e.Y < TitleHeight() Then Return
            For i As Integer = 0 To mGroups.Count - 1
                Dim top As Integer = HeaderTop(i)
                If e.Y >= top AndAlso e.Y < top + GroupHeight Then
                    SelectedIndex = i
                    Return
                End If
            Next
            Dim area As Rectangle = ShortcutArea()
            If mSelected < 0 OrElse Not area.Contains(e.Location) Then Return
            Dim grp As Group = mGroups(mSelected)
            Dim j As Integer = (e.Y - area.Top - 2 + mScroll.Value) \ ItemHeight(grp)
            If e.Y - area.Top - 2 + mScroll.Value < 0 OrElse j >= grp.Shortcuts.Count Then Return
            grp.SelectedIndex = j
            RaiseEvent SelectedShortcutIndexChanged(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
