' Draws a custom WinForms progress bar: a gradient fill sized by Value over MaxValue, a one-pixel
' border, and the control's Text centred on top. Every property setter stores its field and calls
' Invalidate, so OnPaint redraws from the fields alone, and double buffering keeps those repaints
' from flickering.
Imports System.Drawing.Drawing2D

Public Class pBar
    Inherits Control

#Region "PBar"

    ''' <summary>
    ''' OnPaint divides by this field, and the setter keeps it at 1 or more.
    ''' </summary>
    Private _MaxValue As Integer = 100
    Private _Value As Integer
    Private _ColorBorder As Color = Color.Silver
    Private _Color1 As Color = Color.White
    Private _Color2 As Color = Color.Lime

    Public Sub New()
        DoubleBuffered = True
    End Sub

    Public Property MaxValue As Integer
        Get
            Return Me._MaxValue
        End Get
        Set(ByVal value As Integer)
            If value < 1 Then
                value = 1
            End If
            ' Lowering the maximum below the current value pulls Value down with it, so Value
            ' never exceeds MaxValue; for example, Value 80 with MaxValue set to 50 leaves both at
            ' 50.
            If value < Me._Value Then
                Me._Value = value
            End If
            Me._MaxValue = value
            Invalidate()
        End Set
    End Property

    Public Property Value As Integer
        Get
            Return Me._Value
        End Get
        Set(ByVal value As Integer)
            ' Values above the maximum are capped, so 150 with a maximum of 100 stores 100.
            If value > Me._MaxValue Then
                value = Me._MaxValue
            End If
            Me._Value = value
            Invalidate()
        End Set
    End Property

    Public Property ColorBorder As Color
        Get
            Return Me._ColorBorder
        End Get
        Set(ByVal value As Color)
            Me._ColorBorder = value
            Invalidate()
        End Set
    End Property

    Public Property Color1 As Color
        Get
            Return Me._Color1
        End Get
        Set(ByVal value As Color)
            Me._Color1 = value
            Invalidate()
        End Set
    End Property

    Public Property Color2 As Color
        Get
            Return Me._Color2
        End Get
        Set(ByVal value As Color)
            Me._Color2 = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.Clear(BackColor)
        ' Fill width is the Value/MaxValue share of the control width. For example, 30 of 100 on a
        ' 200 px bar gives 60 px. An angle of 270 runs the gradient vertically.
        ' A gradient needs an area, so a bar collapsed to no width or height gets no fill.
        If Width > 0 AndAlso Height > 0 Then
            Using fill As New LinearGradientBrush(New Rectangle(0, 0, Width, Height), Color1, Color2, 270, True)
                e.Graphics.FillRectangle(fill, 1, 1, CInt(_Value / _MaxValue * Width), Height - 2)
            End Using
        End If
        Using border As New Pen(_ColorBorder)
            e.Graphics.DrawRectangle(border, 0, 0, Width - 1, Height - 1)
        End Using

        Dim stringSize = e.Graphics.MeasureString(Text, Font)
        Using textBrush As New SolidBrush(ForeColor)
            ' Half the control size minus half the measured text size centres the text, and
            ' integer division snaps the position to whole pixels.
            e.Graphics.DrawString(Text, Font, textBrush, Width \ 2 - stringSize.Width \ 2, Height \ 2 - stringSize.Height \ 2)
        End Using

        ' Calling the base last lets Paint event handlers draw over the bar.
        MyBase.OnPaint(e)
    End Sub

#End Region

End Class
