' Replacement for the maker's library BaseClass, written from its callers: BaseLineSeparate is the
' title band at the top of the bill forms, a container that draws a separator line and a header.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

''' <summary>
''' Draws, from its properties: the background (BackColorStyle with GradientColor1 and
''' GradientColor2), a band LineHeight high across the width at ShowPosition, and a header box
''' HeaderWidth by HeaderHeight standing on the band at the left (both filled by FillColorStyle with
''' FillColor and FillColorGradient, edged in LineColor as HeaderStyle says), holding Txt and then
''' txtDetail. Gradients run at HeaderAngle (background, header) and LineAngle (band), in degrees.
''' </summary>
Public Class BaseLineSeparate
    Inherits Panel

    Public Enum EnumBackgrounFillStyle
        Solid
        Gradient
        Gradiant
        GradiantTopToBottom
        Horizontal
    End Enum

    ''' <summary>b: no header box; HaftStyle: the box unedged; HaveHeaderLine: the box with a line
    ''' under it across the width; HeaderFullSquareLine: the box edged all round.</summary>
    Public Enum Style
        b
        HaftStyle
        HaveHeaderLine
        HeaderFullSquareLine
    End Enum

    Public Enum Position
        Center
        Bottom
    End Enum

    Public Property BackColorStyle As EnumBackgrounFillStyle = EnumBackgrounFillStyle.Solid
    Public Property FillColorStyle As EnumBackgrounFillStyle = EnumBackgrounFillStyle.Solid
    Public Property FillColor As Color = Color.LightSteelBlue
    Public Property FillColorGradient As Color = Color.SteelBlue
    Public Property GradientColor1 As Color = Color.White
    Public Property GradientColor2 As Color = Color.LightSteelBlue
    Public Property HeaderAngle As String = "0"
    Public Property HeaderHeight As Integer = 20
    Public Property HeaderStyle As Style = Style.b
    Public Property HeaderWidth As Integer = 100
    Public Property LineAngle As String = "0"
    Public Property LineColor As Color = Color.Gray
    Public Property LineHeight As Integer = 2
    Public Property ShowPosition As Position = Position.Bottom
    Public Property Txt As String = ""
    Public Property txtDetail As String = ""

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim w As Integer = ClientSize.Width
        Dim h As Integer = ClientSize.Height
        If w <= 0 OrElse h <= 0 Then Return
        If BackColorStyle <> EnumBackgrounFillStyle.Solid Then Fill(g, ClientRectangle, BackColorStyle, GradientColor1, GradientColor2, HeaderAngle)

        Dim lineTop As Integer = If(ShowPosition = Position.Bottom, h - LineHeight, (h - LineHeight) \ 2)
        Dim band As New Rectangle(0, lineTop, w, LineHeight)
        Fill(g, band, FillColorStyle, FillColor, FillColorGradient, LineAngle)

        Dim headerTop As Integer = Math.Max(0, band.Bottom - HeaderHeight)
        Dim header As New Rectangle(0, headerTop, HeaderWidth, band.Bottom - headerTop)
        Using pen As New Pen(LineColor)
            If HeaderStyle <> Style.b Then Fill(g, header, FillColorStyle, FillColor, FillColorGradient, HeaderAngle)
            If HeaderStyle = Style.HeaderFullSquareLine Then g.DrawRectangle(pen, header.X, header.Y, header.Width - 1, header.Height - 1)
            If HeaderStyle = Style.HaveHeaderLine Then g.DrawLine(pen, 0, header.Top, w, header.Top)
            g.DrawLine(pen, 0, band.Bottom - 1, w, band.Bottom - 1)
        End Using

        Dim textBox As New Rectangle(4, headerTop, w - 4, lineTop - headerTop)
        Using bold As New Font(Font, FontStyle.Bold)
            Dim used As Size = TextRenderer.MeasureText(g, If(Txt, ""), bold)
            TextRenderer.DrawText(g, If(Txt, ""), bold, textBox, ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            textBox.X += used.Width
            textBox.Width -= used.Width
            TextRenderer.DrawText(g, If(txtDetail, ""), Font, textBox, ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
        End Using
    End Sub

    Private Shared Sub Fill(ByVal g As Graphics, ByVal r As Rectangle, ByVal fillStyle As EnumBackgrounFillStyle, ByVal color1 As Color, ByVal color2 As Color, ByVal angle As String)
        If r.Width <= 0 OrElse r.Height <= 0 Then Return
        If fillStyle = EnumBackgrounFillStyle.Solid Then
            Using b As New SolidBrush(color1)
                g.FillRectangle(b, r)
            End Using
            Return
        End If
        Dim degrees As Single = If(fillStyle = EnumBackgrounFillStyle.GradiantTopToBottom, 90.0F,
                                   If(fillStyle = EnumBackgrounFillStyle.Horizontal, 0.0F, CSng(Val(angle))))
        Using b As New LinearGradientBrush(r, color1, color2, degrees)
            g.FillRectangle(b, r)
        End Using
    End Sub
End Class
