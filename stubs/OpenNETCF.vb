' Stand-in for OpenNETCF (the device extension library): GuidEx, Drawing.ContentAlignment and the
' Windows.Forms controls ButtonEx and ProgressBarEx, painted with plain Windows Forms.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Namespace OpenNETCF

    Public Structure GuidEx
        Private value As Guid

        Public Shared Function NewGuid() As GuidEx
            Return New GuidEx With {.value = Guid.NewGuid()}
        End Function

        Public Overrides Function ToString() As String
            Return value.ToString()
        End Function
    End Structure

End Namespace

Namespace OpenNETCF.Drawing

    Public Enum ContentAlignment
        MiddleLeft
        MiddleCenter
        MiddleRight
    End Enum

End Namespace

Namespace OpenNETCF.Windows.Forms

    ' A Windows Forms button (Click, PerformClick, Text, Image, Font, colours) that paints itself:
    ' Active colours while pressed, DisabledForeColor when disabled, the chosen border, the image at
    ' ImageAlign (its top-left pixel's colour left out when TransparentImage) and the text beside it.
    Public Class ButtonEx
        Inherits Button

        Public Property ActiveBackColor As Color = SystemColors.Highlight
        Public Property ActiveForeColor As Color = SystemColors.HighlightText
        Public Property DisabledForeColor As Color = SystemColors.GrayText
        Public Property BorderColor As Color = Color.Black
        Public Property TransparentImage As Boolean
        Private border As BorderStyle = BorderStyle.FixedSingle
        Private align As OpenNETCF.Drawing.ContentAlignment = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Private pressed As Boolean

        Public Property BorderStyle As BorderStyle
            Get
                Return border
            End Get
            Set(ByVal value As BorderStyle)
                border = value
                Invalidate()
            End Set
        End Property

        Public Shadows Property ImageAlign As OpenNETCF.Drawing.ContentAlignment
            Get
                Return align
            End Get
            Set(ByVal value As OpenNETCF.Drawing.ContentAlignment)
                align = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            pressed = (e.Button = MouseButtons.Left)
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            pressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            pressed = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = ClientRectangle
            Dim down As Boolean = pressed AndAlso Enabled
            Using back As New SolidBrush(If(down, ActiveBackColor, BackColor))
                g.FillRectangle(back, area)
            End Using
            Select Case border
                Case BorderStyle.FixedSingle
                    ControlPaint.DrawBorder(g, area, BorderColor, ButtonBorderStyle.Solid)
                Case BorderStyle.Fixed3D
                    ControlPaint.DrawBorder3D(g, area, If(down, Border3DStyle.Sunken, Border3DStyle.Raised))
            End Select
            Dim textArea As Rectangle = Rectangle.Inflate(area, -3, -3)
            If Image IsNot Nothing Then
                Dim w As Integer = Image.Width, h As Integer = Image.Height
                Dim x As Integer = textArea.Left
                If align = OpenNETCF.Drawing.ContentAlignment.MiddleCenter Then x = (area.Width - w) \ 2
                If align = OpenNETCF.Drawing.ContentAlignment.MiddleRight Then x = textArea.Right - w
                Using attributes As New ImageAttributes
                    If TransparentImage AndAlso TypeOf Image Is Bitmap Then
                        Dim key As Color = DirectCast(Image, Bitmap).GetPixel(0, 0)
                        attributes.SetColorKey(key, key)
                    End If
                    g.DrawImage(Image, New Rectangle(x, (area.Height - h) \ 2, w, h), 0, 0, w, h, GraphicsUnit.Pixel, attributes)
                End Using
                If align = OpenNETCF.Drawing.ContentAlignment.MiddleLeft Then
                    textArea = Rectangle.FromLTRB(x + w + 2, textArea.Top, textArea.Right, textArea.Bottom)
                ElseIf align = OpenNETCF.Drawing.ContentAlignment.MiddleRight Then
                    textArea = Rectangle.FromLTRB(textArea.Left, textArea.Top, x - 2, textArea.Bottom)
                End If
            End If
            Dim textColor As Color = If(Not Enabled, DisabledForeColor, If(down, ActiveForeColor, ForeColor))
            TextRenderer.DrawText(g, Text, Font, textArea, textColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub
    End Class

    Public Enum ProgressBarExStyle
        Frame
        PercentOnly
    End Enum

    Public Enum GradiantDrawMode
        Horizontal
        HorizontalGradiantFromLeft
    End Enum

    ' A painted progress bar. Value must lie between Minimum and Maximum, as with the Windows Forms
    ' ProgressBar; narrowing the range pulls Value inside it. The bar runs from BarGradientColor to
    ' BarColor, top to bottom (Horizontal) or left to right (HorizontalGradiantFromLeft). The text
    ' shows the percentage (ShowPercentValueText) or the value (ShowValueText) or nothing.
    Public Class ProgressBarEx
        Inherits Control

        Public Property BarColor As Color = Color.Green
        Public Property BarGradientColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property BorderStyle As BorderStyle = BorderStyle.FixedSingle
        Public Property GradiantDrawmode As GradiantDrawMode
        Public Property ProgressBarExStyle As ProgressBarExStyle
        Public Property ShowPercentValueText As Boolean
        Public Property ShowValueText As Boolean
        Public Property [Step] As Integer = 10
        Private low As Integer, high As Integer = 100, current As Integer

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Minimum As Integer
            Get
                Return low
            End Get
            Set(ByVal value As Integer)
                low = value
                high = Math.Max(high, low)
                Me.Value = Math.Max(current, low)
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return high
            End Get
            Set(ByVal value As Integer)
                high = value
                low = Math.Min(low, high)
                Me.Value = Math.Min(current, high)
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return current
            End Get
            Set(ByVal value As Integer)
                If value < low OrElse value > high Then
                    Throw New ArgumentOutOfRangeException("Value", value, "Value must lie between Minimum and Maximum.")
                End If
                current = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = ClientRectangle
            g.Clear(BackColor)
            Dim inner As Rectangle = Rectangle.Inflate(area, -2, -2)
            If high > low Then
                Dim bar As New Rectangle(inner.X, inner.Y, CInt(inner.Width * CLng(current - low) \ (high - low)), inner.Height)
                If bar.Width > 0 AndAlso bar.Height > 0 Then
                    Dim mode As LinearGradientMode = If(GradiantDrawmode = GradiantDrawMode.Horizontal, LinearGradientMode.Vertical, LinearGradientMode.Horizontal)
                    Using brush As New LinearGradientBrush(bar, BarGradientColor, BarColor, mode)
                        g.FillRectangle(brush, bar)
                    End Using
                End If
            End If
            Select Case BorderStyle
                Case BorderStyle.FixedSingle
                    ControlPaint.DrawBorder(g, area, BorderColor, ButtonBorderStyle.Solid)
                Case BorderStyle.Fixed3D
                    ControlPaint.DrawBorder3D(g, area, Border3DStyle.Sunken)
            End Select
            Dim caption As String = ""
            If ShowPercentValueText Then
                caption = If(high > low, CStr(CLng(current - low) * 100 \ (high - low)), "0") & "%"
            ElseIf ShowValueText Then
                caption = CStr(current)
            End If
            TextRenderer.DrawText(g, caption, Font, area, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace
