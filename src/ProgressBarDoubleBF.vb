' Draws a progress bar as a bitmap and shows it as the control's BackgroundImage. Every property
' setter, the constructor and each resize call Refrescam. Refrescam rebuilds the whole picture
' from the shared fields each time. It paints the background, then the filled part of the bar,
' each styled by a TipusBackgrounds mode. It can then add centred, outlined text showing a
' message, the percentage, or both.
Imports System.Drawing.Drawing2D

Public Class ProgressBarDoubleBF
    ''' <summary>
    ''' The same three modes select both the background and the bar style. Refrescam paints nothing
    ''' for ImatgeDeFons in either role.
    ''' </summary>
    Public Enum TipusBackgrounds
        ColorSolid = 0
        BandesColor3 = 1
        ImatgeDeFons = 2
    End Enum


    ''' <summary>
    ''' The six band colours are read only when BarraProgress is BandesColor3, and they are painted
    ''' from top to bottom in this order.
    ''' </summary>
    Private cBanda1 As Color
    Private cBanda2 As Color
    Private cBanda3 As Color
    Private cBanda4 As Color
    Private cBanda5 As Color
    Private cBanda6 As Color
    Private bTipusFons As TipusBackgrounds
    Private bTipusBarra As TipusBackgrounds
    ''' <summary>
    ''' Both start at 0, so the percent division fails and falls back to 0 until a non-zero maximum
    ''' is set.
    ''' </summary>
    Private max, val As Long

    Private Sub ProgressBarDoubleBF_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Each of these setters stores the value and repaints at once, so setting several in a row
    ''' produces one full redraw per assignment.
    ''' </summary>
    Property Progress_Maximum() As Long
        Get
            Return max
        End Get
        Set(value As Long)
            max = value
            Refrescam()
        End Set
    End Property
    Property Progress_Value() As Long
        Get
            Return val
        End Get
        Set(value As Long)
            val = value
            Refrescam()
        End Set
    End Property
    Property Background_Tipus() As TipusBackgrounds
        Get
            Return bTipusFons
        End Get
        Set(value As TipusBackgrounds)
            bTipusFons = value
            Refrescam()
        End Set
    End Property
    Property BarraProgress() As TipusBackgrounds
        Get
            Return bTipusBarra
        End Get
        Set(value As TipusBackgrounds)
            bTipusBarra = value
            Refrescam()
        End Set
    End Property

    Property Background_Bandes_1() As Color
        Get
            Return cBanda1
        End Get
        Set(value As Color)
            cBanda1 = value
            Refrescam()
        End Set
    End Property
    Property Background_Bandes_2() As Color
        Get
            Return cBanda2
        End Get
        Set(value As Color)
            cBanda2 = value
            Refrescam()
        End Set
    End Property

    Property Background_Bandes_3() As Color
        Get
            Return cBanda3
        End Get
        Set(value As Color)
            cBanda3 = value
            Refrescam()
        End Set
    End Property

    Property Background_Bandes_4() As Color
        Get
            Return cBanda4
        End Get
        Set(value As Color)
            cBanda4 = value
            Refrescam()
        End Set
    End Property

    Property Background_Bandes_5() As Color
        Get
            Return cBanda5
        End Get
        Set(value As Color)
            cBanda5 = value
            Refrescam()
        End Set
    End Property

    Property Background_Bandes_6() As Color
        Get
            Return cBanda6
        End Get
        Set(value As Color)
            cBanda6 = value
            Refrescam()
        End Set
    End Property

    ''' <summary>
    ''' These auto-properties do not repaint. A change here only shows at the next redraw caused by
    ''' another setter or a resize.
    ''' </summary>
    Public Property MissatgeExtra As String = ""
    Public Property MostrarTantPerCent As Boolean
    Public Property Color_Text As Color
    Public Property Color_Text_Fons As Color

    ''' <summary>
    ''' Assigning Background_Tipus already runs a redraw, and the last call redraws again once the
    ''' text colours are in place.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Background_Tipus = TipusBackgrounds.ColorSolid
        Me.ForeColor = Color.Red
        Me.BackColor = Color.White
        Color_Text = Color.White
        Color_Text_Fons = Color.Red

        Refrescam()
    End Sub


    ''' <summary>
    ''' Builds a fresh bitmap the size of the control, draws background, bar and text into it, and
    ''' then swaps it in as the BackgroundImage.
    ''' </summary>
    Sub Refrescam()
        Dim bitmapCanvas As Bitmap
        Dim gr As Graphics
        Dim amp, alt As Long
        Dim OffY1, OffY2, OffY3, OffY4, OffY5, OffY6 As Long
        ' amp and alt are the last pixel column and row, and they serve as the full width and
        ' height of every fill.
        amp = Me.Width - 1
        alt = Me.Height - 1
        OffY1 = 0 : OffY2 = 0 : OffY3 = 0
        OffY4 = 0 : OffY5 = 0 : OffY6 = 0
        Try
            ' The / operator yields a Double, which is rounded when stored in a Long. For example,
            ' alt 19 gives OffY1 = 2.85, stored as 3.
            OffY1 = 15 * alt / 100
            OffY2 = 30 * alt / 100
            OffY3 = 45 * alt / 100
            OffY4 = 65 * alt / 100
            OffY5 = 80 * alt / 100
            OffY6 = 85 * alt / 100
        Catch
        End Try

        Dim _pluma As SolidBrush = New SolidBrush(Me.ForeColor)
        Dim _pluma_fons As SolidBrush = New SolidBrush(Me.BackColor)
        Dim pincellO As SolidBrush = New SolidBrush(Color_Text_Fons)
        Dim pincell As SolidBrush = New SolidBrush(Color_Text)
        Dim p1, p2, p3, p4, p5, p6 As SolidBrush
        p1 = New SolidBrush(cBanda1)
        p2 = New SolidBrush(cBanda2)
        p3 = New SolidBrush(cBanda3)
        p4 = New SolidBrush(cBanda4)
        p5 = New SolidBrush(cBanda5)
        p6 = New SolidBrush(cBanda6)
        ' A new Bitmap starts fully transparent, so any area a mode leaves unpainted stays
        ' see-through.
        bitmapCanvas = New Bitmap(Me.Width, Me.Height)
        gr = Graphics.FromImage(bitmapCanvas)
        Dim percent As Long = 0
        Try
            ' For example, value 30 and maximum 120 give 25. With maximum 0 the division gives
            ' infinity or NaN, the Long conversion throws, and the catch sets 0.
            percent = 100 * Progress_Value / Progress_Maximum
        Catch
            percent = 0
        End Try
        Dim EstirV As Long = 0
        Try
            ' Converts the percentage to a pixel width. For example, a control 201 wide (amp 200)
            ' at 25 percent gives a bar 50 pixels wide.
            EstirV = percent * amp / 100
        Catch
            EstirV = 0
        End Try

        ' ColorSolid and BandesColor3 both paint the background plain BackColor, so the bands only
        ' ever affect the bar.
        Select Case Background_Tipus
            Case TipusBackgrounds.ColorSolid
                gr.FillRectangle(_pluma_fons, New Rectangle(0, 0, amp, alt))

            Case TipusBackgrounds.BandesColor3
                gr.FillRectangle(_pluma_fons, New Rectangle(0, 0, amp, alt))
        End Select
        Select Case BarraProgress
            Case TipusBackgrounds.ColorSolid
                gr.FillRectangle(_pluma, New Rectangle(0, 0, EstirV, alt))

            Case TipusBackgrounds.BandesColor3
                ' The six fills are drawn in sequence at increasing Y. Where their rectangles
                ' overlap, the later band paints over the earlier one.
                gr.FillRectangle(p1, New Rectangle(0, 0, EstirV, OffY1))
                gr.FillRectangle(p2, New Rectangle(0, OffY1, EstirV, OffY2))
                gr.FillRectangle(p3, New Rectangle(0, OffY2, EstirV, OffY3))
                gr.FillRectangle(p4, New Rectangle(0, OffY3, EstirV, OffY4))
                gr.FillRectangle(p5, New Rectangle(0, OffY4, EstirV, OffY5))
                gr.FillRectangle(p6, New Rectangle(0, OffY5, EstirV, OffY6))
            Case TipusBackgrounds.ImatgeDeFons

        End Select

        ' Text appears if either option is set. With both set it shows the message followed by the
        ' percentage in brackets. With only the message set it shows the message alone, and
        ' otherwise it shows just the percentage.
        If MostrarTantPerCent Or MissatgeExtra.Length > 0 Then
            Dim str As String
            Dim font As Font = Me.Font
            If MostrarTantPerCent And MissatgeExtra.Length > 0 Then
                str = MissatgeExtra & " (" & percent & "%)"
            ElseIf Not MostrarTantPerCent And MissatgeExtra.Length > 0 Then
                str = MissatgeExtra
            Else
                str = CStr(percent) & "%"
            End If

            Dim stringSize As SizeF = gr.MeasureString(str, font)
            Dim rectStr_nor As New Point
            ' Centres the text. For example, amp 200, alt 20 and a 40×14 string give X = 80 and Y
            ' = 3, with the Double results rounded into the Integer Point fields.
            rectStr_nor.X = amp / 2 - stringSize.Width / 2
            rectStr_nor.Y = alt / 2 - stringSize.Height / 2
            'Efecte 3D a la inrevés
            Dim rectStr_esquerra_dalt As Point = rectStr_nor
            ' Point is a structure, so each copy from rectStr_nor can be shifted without moving
            ' the centre point.
            rectStr_esquerra_dalt.X -= 1
            rectStr_esquerra_dalt.Y -= 1
            Dim rectStr_dalt As Point = rectStr_nor
            rectStr_dalt.Y = rectStr_dalt.Y - 1
            Dim rectStr_dreta_dalt As Point = rectStr_nor
            rectStr_dreta_dalt.X += 1
            rectStr_dreta_dalt.Y -= 1
            Dim rectStr_esquerra As Point = rectStr_nor
            rectStr_esquerra.X -= 1
            Dim rectStr_nonic As Point = rectStr_nor
            Dim rectStr_dreta As Point = rectStr_nor
            rectStr_dreta.X += 1
            Dim rectStr_esquerra_baix As Point = rectStr_nor
            rectStr_esquerra_baix.X -= 1
            rectStr_esquerra_baix.Y += 1
            Dim rectStr_baix As Point = rectStr_nor
            rectStr_baix.Y = rectStr_baix.Y + 1
            Dim rectStr_dreta_baix As Point = rectStr_nor
            rectStr_dreta_baix.X += 1
            rectStr_dreta_baix.Y += 1
            ' The text is drawn nine times in Color_Text_Fons, at the centre and at its eight
            ' one-pixel neighbours. It is then drawn once in Color_Text at the centre, which
            ' leaves a one-pixel outline around the letters.
            gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            gr.DrawString(str, font, pincellO, rectStr_esquerra_dalt)
            gr.DrawString(str, font, pincellO, rectStr_dalt)
            gr.DrawString(str, font, pincellO, rectStr_dreta_dalt)
            gr.DrawString(str, font, pincellO, rectStr_esquerra)
            gr.DrawString(str, font, pincellO, rectStr_nonic)
            gr.DrawString(str, font, pincellO, rectStr_dreta)
            gr.DrawString(str, font, pincellO, rectStr_esquerra_baix)
            gr.DrawString(str, font, pincellO, rectStr_baix)
            gr.DrawString(str, font, pincellO, rectStr_dreta_baix)
            gr.DrawString(str, font, pincell, rectStr_nor)

        End If

        ' The bitmap stays alive as the BackgroundImage, and Refresh repaints at once. The
        ' Graphics, the brushes and the previous background are released afterwards.
        Dim oldBackground As Image = Me.BackgroundImage
        ' The new image is assigned before the old one is disposed, so the control never holds a
        ' disposed image while it repaints.
        Me.BackgroundImage = bitmapCanvas
        Me.Refresh()
        'dispose obsolets
        For Each b As SolidBrush In {_pluma, _pluma_fons, pincellO, pincell, p1, p2, p3, p4, p5, p6}
            b.Dispose()
        Next
        If oldBackground IsNot Nothing Then oldBackground.Dispose()
        gr.Dispose()
    End Sub

    ''' <summary>
    ''' Redraws so the bitmap and band offsets follow the new width and height.
    ''' </summary>
    Private Sub ProgressBarDoubleBF_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Refrescam()
    End Sub
End Class
