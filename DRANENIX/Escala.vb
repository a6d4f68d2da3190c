Option Strict On
Option Explicit On

Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Threading.Thread
Imports System.Math



''' <summary>
''' GMapControl adornment - scale bar
''' </summary>
Public Class Escala
    Inherits GMapControl

    Private fontCustomScale As New Font("Arial", 6)
    Private fontCustomScaleBold As New Font("Arial", 10, FontStyle.Bold)
    Private brushCustomScaleBackColor As Brush = New SolidBrush(Color.FromArgb(200, 185, 215, 255))
    Private colorCustomScaleText As Color = Color.FromArgb(20, 65, 140)

    'Scale adornment size and padding
    Private intScaleRectWidth As Integer = 300
    Private intScaleRectHeight As Integer = 50
    Private intScaleBarHeight As Integer = 10
    Private intScaleLeftPadding As Integer = 10

    'Draw the scale graphic
    Protected Overrides Sub OnPaintOverlays(ByVal g As System.Drawing.Graphics)
        ' The base overlays are painted first so the scale box is drawn over them.
        MyBase.OnPaintOverlays(g)

        'Make sure things get drawn nicely
        g.SmoothingMode = SmoothingMode.HighQuality

        'How many meters does GMapControl show across one pixel in its current state
        Dim metersPerPixel As Double = _
            MapProvider.Projection.GetGroundResolution( _
                CInt(Math.Round(Me.Zoom)), Me.Position.Lat)

        'What is the largest increment to partition scale bar into? Get lengths for both m and km
        Dim lenShortMetric As Integer = CInt(Math.Truncate(10 / metersPerPixel))
        ' Truncation rounds each segment down to whole pixels, so a segment can be up to one pixel
        ' shorter than the distance its label states.
        Dim lenLongMetric As Integer = CInt(Math.Truncate(100 / metersPerPixel))
        Dim lenShortImp As Integer = CInt(Math.Truncate(1000 / metersPerPixel))
        Dim lenLongImp As Integer = CInt(Math.Truncate(10000 / metersPerPixel))
        Dim len1km As Integer = CInt(Math.Truncate(100000 / metersPerPixel))
        Dim len10km As Integer = CInt(Math.Truncate(1000000 / metersPerPixel))
        Dim len50km As Integer = CInt(Math.Truncate(5000000 / metersPerPixel))

        'Available width for the scale bar (in pixels)
        Dim intAvailableWidth As Integer = Me.intScaleRectWidth - 2 * Me.intScaleLeftPadding

        'Longest length of scale bar that fits in the available width
        If (intAvailableWidth >= len50km) Then
            ' Lengths grow with the step size, so testing from the largest step down draws the
            ' largest step whose segment fits. At 50 m per pixel, the 10 km step (200 px) is the
            ' first to fit in the 280 px available.
            DrawScale(g, len50km, intAvailableWidth, 5000, "km")
        ElseIf (intAvailableWidth >= len10km) Then
            DrawScale(g, len10km, intAvailableWidth, 1000, "km")
        ElseIf (intAvailableWidth >= len1km) Then
            DrawScale(g, len1km, intAvailableWidth, 100, "km")
        ElseIf (intAvailableWidth >= lenLongImp) Then
            DrawScale(g, lenLongImp, intAvailableWidth, 10, "km")
        ElseIf (intAvailableWidth >= lenShortImp) Then
            DrawScale(g, lenShortImp, intAvailableWidth, 1, "km")
        ElseIf (intAvailableWidth >= lenLongMetric) Then
            DrawScale(g, lenLongMetric, intAvailableWidth, 100, "m")
        ElseIf (intAvailableWidth >= lenShortMetric) Then
            DrawScale(g, lenShortMetric, intAvailableWidth, 10, "m")
        Else
            ' When even a 10 m segment is wider than the available width, neither the bar nor its
            ' background box is drawn.
            Return        'No scale length that we can draw
        End If

    End Sub

    ''' <summary>
    ''' Expects resLength above zero, since it is used as a divisor. The box sits 10 px in from the
    ''' lower right corner.
    ''' </summary>
    Private Sub DrawScale(
       ByVal g As System.Drawing.Graphics,
       ByVal resLength As Integer,              'Length in pixels of individual length in scale bar
       ByVal availableWidth As Integer,         'Available pixels width that we can draw on
       ByVal totalDimenson As Integer,          'Total value that scale bar should represent
       ByVal unit As String)                    'Unit name

        'Upper left corner of scale adornment
        Dim p As New Point(Me.Width - (Me.intScaleRectWidth + 10), Me.Height - (Me.intScaleRectHeight + 10))

        'Draw background rectangle
        Dim rectsize As New Size(Me.intScaleRectWidth, Me.intScaleRectHeight)
        Dim rectScale As New Rectangle(p, rectsize)
        g.FillRectangle(Me.brushCustomScaleBackColor, rectScale)
        Dim pen As New Pen(colorCustomScaleText, 1)
        g.DrawRectangle(pen, rectScale)

        'Draw title
        Dim sizeTitle As New SizeF
        Dim pointTitle As New Point

        Dim strTitle As String = "Escala Gráfica"
        sizeTitle = g.MeasureString(strTitle, fontCustomScaleBold)
        pointTitle = New Point(p.X + (rectScale.Width - CInt(Truncate(sizeTitle.Width))) \ 2, p.Y + 3)
        g.DrawString(strTitle, fontCustomScaleBold, pen.Brush, pointTitle)

        'Draw main scale
        pointTitle = New Point(p.X + Me.intScaleLeftPadding, pointTitle.Y + 30)
        Dim lenThisUnit As Integer
        ' Number of whole segments that fit. For example, 280 \ 200 = 1.
        Dim lenScaleRect As Integer = availableWidth \ resLength
        Dim sizeScaleRect As New Size(resLength, Me.intScaleBarHeight)
        Dim totLen As Integer
        Dim szLen As SizeF
        ' Centres the segments within the available width. With one 200 px segment the offset is
        ' (280 - 200) \ 2 = 40.
        pointTitle.X = pointTitle.X + (availableWidth - (resLength * lenScaleRect)) \ 2
        For i = 0 To lenScaleRect - 1
            Dim rect As New Rectangle(pointTitle, sizeScaleRect)
            ' Segments alternate between filled and outlined, starting with filled.
            If i Mod 2 = 0 Then
                g.FillRectangle(pen.Brush, rect)
            Else
                g.DrawRectangle(pen, rect)
            End If
            g.DrawLine(pen, pointTitle, New Point(pointTitle.X, pointTitle.Y - 5))
            totLen = i * totalDimenson
            szLen = g.MeasureString(CStr(totLen) + " " + unit, fontCustomScale)
            ' Each label is centred on its tick, 7 px above the bar.
            g.DrawString(CStr(totLen) + " " + unit, fontCustomScale, pen.Brush, New Point(pointTitle.X - CInt(Truncate(szLen.Width)) \ 2, pointTitle.Y - (7 + CInt(Truncate(szLen.Height)))))
            pointTitle = New Point(pointTitle.X + resLength, pointTitle.Y)
        Next
        ' After the loop the point is at the right end of the bar, so the closing tick and the
        ' total label go here.
        g.DrawLine(pen, pointTitle, New Point(pointTitle.X, pointTitle.Y - 5))
        lenThisUnit = lenScaleRect * totalDimenson
        szLen = g.MeasureString(CStr(lenThisUnit) + " " + unit, Me.fontCustomScale)
        g.DrawString(CStr(lenThisUnit) + " " + unit, Me.fontCustomScale, pen.Brush, New Point(pointTitle.X - CInt(Truncate(szLen.Width)) \ 2, pointTitle.Y - (7 + CInt(Truncate(szLen.Height)))))
        pen.Dispose()
    End Sub

End Class
