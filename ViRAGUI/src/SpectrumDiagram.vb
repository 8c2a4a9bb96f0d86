''' <summary>
''' Spectrum diagram: draws up to five channels (0 = live data, 1 to 4 = snapshots) into a Bitmap
''' the size of the picture box. The caller composes a frame by calling ClearDiagram, the grid and
''' mark methods and UpdateDiagram, then shows Image() in the picture box.
''' </summary>
Public Class SpectrumDiagram

    ''' <summary>
    ''' Full and visible range of the magnitude (Y) and of the x axis (UpM). The curves are scaled
    ''' so that maxVisibleY is the top edge and maxVisibleX the right edge.
    ''' </summary>
    Public Class DiagramScope
        Public maxY As Double = 10000000
        Public maxVisibleY As Double = 20000
        Public maxX As Double = 30000
        Public maxVisibleX As Double = 30000
    End Class

    Private Const CHANNEL_COUNT As Integer = 5
    '' After this many frames the running average behaves like an exponential mean with factor
    '' 1 / AVERAGE_DEPTH; before that it is the plain mean of the frames so far.
    Private Const AVERAGE_DEPTH As Integer = 10
    Private Const ZOOM_MIN As Double = 1000
    Private Const ZOOM_MAX As Double = 10000000
    Private Const TICK_LENGTH As Integer = 5

    Public ReadOnly Property Scope As New DiagramScope

    '' Channel colours; call updateColors after changing them.
    Public _channelColor() As Color = {Color.Lime, Color.Yellow, Color.Cyan, Color.Magenta, Color.Orange}
    Public _bolUseDotLine As Boolean = True
    Public _bolShowMeas As Boolean = False
    Public _bolShowMax As Boolean = False
    Public _bolHighQuality As Boolean = False
    '' Channels whose curve and legend are drawn while they are active
    Public _bolChannelVisible() As Boolean = {True, True, True, True, True}

    Private ReadOnly _bitmap As Bitmap
    Private ReadOnly _font As Font
    Private ReadOnly _backColor As Color = Color.Black
    Private ReadOnly _gridPen As New Pen(Color.FromArgb(48, 48, 48))
    Private ReadOnly _markPen As New Pen(Color.Gray)
    Private ReadOnly _markerPen As New Pen(Color.LightGray)
    Private _channelPens(CHANNEL_COUNT - 1) As Pen
    Private _maxPens(CHANNEL_COUNT - 1) As Pen
    Private _channelBrushes(CHANNEL_COUNT - 1) As SolidBrush

    Private ReadOnly _active(CHANNEL_COUNT - 1) As Boolean
    Private ReadOnly _names() As String = {"Live", "Kanal 1", "Kanal 2", "Kanal 3", "Kanal 4"}
    Private ReadOnly _x(CHANNEL_COUNT - 1)() As Double
    Private ReadOnly _y(CHANNEL_COUNT - 1)() As Double
    Private ReadOnly _avg(CHANNEL_COUNT - 1)() As Double
    Private ReadOnly _avgCount(CHANNEL_COUNT - 1) As Integer
    Private ReadOnly _max(CHANNEL_COUNT - 1)() As Double
    Private ReadOnly _markers As New List(Of Integer)
    Private _gridX As Integer = 10
    Private _gridY As Integer = 10

    Public Sub New(pictureBox As PictureBox, font As Font)
        _bitmap = New Bitmap(Math.Max(1, pictureBox.Width), Math.Max(1, pictureBox.Height))
        _font = font
        updateColors()
        ClearDiagram()
    End Sub

    ''' <summary>
    ''' Rebuilds the curve pens and legend brushes from _channelColor.
    ''' </summary>
    Public Sub updateColors()
        For ch As Integer = 0 To CHANNEL_COUNT - 1
            If _channelPens(ch) IsNot Nothing Then _channelPens(ch).Dispose()
            If _maxPens(ch) IsNot Nothing Then _maxPens(ch).Dispose()
            If _channelBrushes(ch) IsNot Nothing Then _channelBrushes(ch).Dispose()
            _channelPens(ch) = New Pen(_channelColor(ch))
            _maxPens(ch) = New Pen(_channelColor(ch)) With {.DashStyle = Drawing2D.DashStyle.Dash}
            _channelBrushes(ch) = New SolidBrush(_channelColor(ch))
        Next
    End Sub

    Public Sub SetChannelActive(ch As Integer, bolActive As Boolean)
        _active(ch) = bolActive
    End Sub

    Public Function IsChannelActive(ch As Integer) As Boolean
        Return _active(ch)
    End Function

    '' An active channel holds data; it is drawn while _bolChannelVisible also holds.
    Private Function isDrawn(ch As Integer) As Boolean
        Return _active(ch) AndAlso _bolChannelVisible(ch)
    End Function

    ''' <summary>
    ''' The name is shown in the legend while the channel is active.
    ''' </summary>
    Public Sub setChannelName(ch As Integer, name As String)
        _names(ch) = name
    End Sub

    Public Sub setRawData(freqs() As Double, mags() As Integer, count As Integer, xFactor As Double, yFactor As Double, ch As Integer)
        Dim n As Integer = Math.Max(0, Math.Min(count, mags.Length))
        Dim d(n - 1) As Double
        For i As Integer = 0 To n - 1
            d(i) = mags(i)
        Next
        setRawData(freqs, d, n, xFactor, yFactor, ch)
    End Sub

    ''' <summary>
    ''' Copies the first count points as the curve of channel ch (x = freqs * xFactor, y = mags *
    ''' yFactor) and folds them into the channel's running average and max-hold. Both restart when
    ''' the number of points changes.
    ''' </summary>
    Public Sub setRawData(freqs() As Double, mags() As Double, count As Integer, xFactor As Double, yFactor As Double, ch As Integer)
        Dim n As Integer = Math.Max(0, Math.Min(count, Math.Min(freqs.Length, mags.Length)))
        Dim x(n - 1) As Double
        Dim y(n - 1) As Double
        For i As Integer = 0 To n - 1
            x(i) = freqs(i) * xFactor
            y(i) = mags(i) * yFactor
        Next
        _x(ch) = x
        _y(ch) = y

        If _avg(ch) Is Nothing OrElse _avg(ch).Length <> n Then
            _avg(ch) = CType(y.Clone(), Double())
            _avgCount(ch) = 1
        Else
            _avgCount(ch) = Math.Min(_avgCount(ch) + 1, AVERAGE_DEPTH)
            For i As Integer = 0 To n - 1
                _avg(ch)(i) += (y(i) - _avg(ch)(i)) / _avgCount(ch)
            Next
        End If

        If _max(ch) Is Nothing OrElse _max(ch).Length <> n Then
            _max(ch) = CType(y.Clone(), Double())
        Else
            For i As Integer = 0 To n - 1
                If y(i) > _max(ch)(i) Then _max(ch)(i) = y(i)
            Next
        End If
    End Sub

    Public Sub clearAverage(ch As Integer)
        _avg(ch) = Nothing
        _avgCount(ch) = 0
    End Sub

    Public Sub clearMax(ch As Integer)
        _max(ch) = Nothing
    End Sub

    ''' <summary>
    ''' Sets Scope.maxVisibleY to 1.1 times the highest of the first n points of the active
    ''' channels (the running average for channel 0, the curve for 1 to 4), kept within 1000 to
    ''' 10000000. Without any point maxVisibleY stays as it is.
    ''' </summary>
    Public Sub zoom2fit(n As Integer)
        Dim found As Boolean = False
        Dim highest As Double = 0
        For ch As Integer = 0 To CHANNEL_COUNT - 1
            If Not isDrawn(ch) Then Continue For
            Dim v() As Double = If(ch = 0 AndAlso _avg(0) IsNot Nothing, _avg(0), _y(ch))
            If v Is Nothing Then Continue For
            For i As Integer = 0 To Math.Min(n, v.Length) - 1
                If Not found OrElse v(i) > highest Then highest = v(i)
                found = True
            Next
        Next
        If found Then Scope.maxVisibleY = Math.Max(ZOOM_MIN, Math.Min(ZOOM_MAX, highest * 1.1))
    End Sub

    Public Sub ClearDiagram()
        Using g As Graphics = Graphics.FromImage(_bitmap)
            g.Clear(_backColor)
        End Using
    End Sub

    ''' <summary>
    ''' Draws n vertical grid lines at k / n of the width, k = 0 to n - 1.
    ''' </summary>
    Public Sub DrawXAxisGrid(n As Integer)
        If n <= 0 Then Exit Sub
        _gridX = n
        Using g As Graphics = Graphics.FromImage(_bitmap)
            For k As Integer = 0 To n - 1
                Dim px As Integer = gridX(k)
                g.DrawLine(_gridPen, px, 0, px, _bitmap.Height - 1)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Draws n horizontal grid lines at k / n of the visible magnitude, k = 0 (bottom edge) to
    ''' n - 1.
    ''' </summary>
    Public Sub DrawYAxisGrid(n As Integer)
        If n <= 0 Then Exit Sub
        _gridY = n
        Using g As Graphics = Graphics.FromImage(_bitmap)
            For k As Integer = 0 To n - 1
                Dim py As Integer = gridY(k)
                g.DrawLine(_gridPen, 0, py, _bitmap.Width - 1, py)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Tick marks along the bottom edge at the positions of the last DrawXAxisGrid.
    ''' </summary>
    Public Sub DrawXAxisMarks()
        Dim h As Integer = _bitmap.Height - 1
        Using g As Graphics = Graphics.FromImage(_bitmap)
            For k As Integer = 0 To _gridX - 1
                Dim px As Integer = gridX(k)
                g.DrawLine(_markPen, px, h, px, h - TICK_LENGTH)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Tick marks along the left edge at the positions of the last DrawYAxisGrid.
    ''' </summary>
    Public Sub DrawYAxisMarks()
        Using g As Graphics = Graphics.FromImage(_bitmap)
            For k As Integer = 0 To _gridY - 1
                Dim py As Integer = gridY(k)
                g.DrawLine(_markPen, 0, py, TICK_LENGTH, py)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Draws, for each active channel, its max-hold (dashed, when _bolShowMax), its curve (polyline
    ''' when _bolUseDotLine, else bars from the bottom) and the measuring dots (_bolShowMeas), then
    ''' the markers and the legend of the active channel names.
    ''' </summary>
    Public Sub UpdateDiagram()
        Dim h As Integer = _bitmap.Height
        Using g As Graphics = Graphics.FromImage(_bitmap)
            g.SmoothingMode = If(_bolHighQuality, Drawing2D.SmoothingMode.AntiAlias, Drawing2D.SmoothingMode.None)
            For ch As Integer = 0 To CHANNEL_COUNT - 1
                If Not isDrawn(ch) OrElse _y(ch) Is Nothing OrElse _y(ch).Length = 0 Then Continue For
                If _bolShowMax AndAlso _max(ch) IsNot Nothing AndAlso _max(ch).Length = _x(ch).Length Then
                    drawPolyline(g, _maxPens(ch), _x(ch), _max(ch))
                End If
                If _bolUseDotLine Then
                    drawPolyline(g, _channelPens(ch), _x(ch), _y(ch))
                Else
                    For i As Integer = 0 To _y(ch).Length - 1
                        Dim px As Integer = roundedPixelX(_x(ch)(i))
                        If px >= 0 AndAlso px < _bitmap.Width Then g.DrawLine(_channelPens(ch), px, h, px, pixelY(_y(ch)(i)))
                    Next
                End If
                If _bolShowMeas Then
                    For i As Integer = 0 To _y(ch).Length - 1
                        g.FillEllipse(_channelBrushes(ch), pixelX(_x(ch)(i)) - 1.5F, pixelY(_y(ch)(i)) - 1.5F, 3.0F, 3.0F)
                    Next
                End If
            Next

            g.SmoothingMode = Drawing2D.SmoothingMode.None
            For Each m As Integer In _markers
                g.DrawLine(_markerPen, m, 0, m, h - 1)
            Next

            '' Legend in the top right corner, one line per active channel.
            Dim lineHeight As Single = g.MeasureString("Ag", _font).Height
            Dim ly As Single = 2
            For ch As Integer = 0 To CHANNEL_COUNT - 1
                If Not isDrawn(ch) OrElse String.IsNullOrEmpty(_names(ch)) Then Continue For
                Dim w As Single = g.MeasureString(_names(ch), _font).Width
                g.DrawString(_names(ch), _font, _channelBrushes(ch), _bitmap.Width - w - 4, ly)
                ly += lineHeight
            Next
        End Using
    End Sub

    Public Function Image() As Bitmap
        Return _bitmap
    End Function

    ''' <summary>
    ''' Highest magnitude of channel ch among its points whose rounded pixel x is nearest to x; 0
    ''' where the channel is inactive or has no point.
    ''' </summary>
    Public Function getDiagramValueAtX(x As Integer, ch As Integer) As Integer
        Dim result As Double = 0
        Dim bestDistance As Integer = Integer.MaxValue
        If Not _active(ch) OrElse _y(ch) Is Nothing Then Return 0
        For i As Integer = 0 To _y(ch).Length - 1
            Dim distance As Integer = Math.Abs(roundedPixelX(_x(ch)(i)) - x)
            If distance < bestDistance OrElse (distance = bestDistance AndAlso _y(ch)(i) > result) Then
                result = _y(ch)(i)
                bestDistance = distance
            End If
        Next
        Return CInt(result)
    End Function

    ''' <summary>
    ''' Adds a marker line at pixel x; returns its index for removeMarker.
    ''' </summary>
    Public Function addMarker(x As Integer) As Integer
        _markers.Add(x)
        Return _markers.Count - 1
    End Function

    ''' <summary>
    ''' Removes marker i; -1 removes all. Later markers move down one index.
    ''' </summary>
    Public Sub removeMarker(i As Integer)
        If i = -1 Then
            _markers.Clear()
        ElseIf i >= 0 AndAlso i < _markers.Count Then
            _markers.RemoveAt(i)
        End If
    End Sub

    Private Function pixelX(value As Double) As Single
        Dim px As Double = value / If(Scope.maxVisibleX > 0, Scope.maxVisibleX, 1) * _bitmap.Width
        '' Keeps far-off points from overflowing GDI+; the visible part is unchanged.
        Return CSng(Math.Max(-_bitmap.Width, Math.Min(2 * _bitmap.Width, px)))
    End Function

    Private Function roundedPixelX(value As Double) As Integer
        Return CInt(Math.Round(pixelX(value)))
    End Function

    ''' <summary>
    ''' Values above maxVisibleY are clipped at the top edge; 0 and below lie on the bottom pixel
    ''' row, so a flat spectrum stays visible.
    ''' </summary>
    Private Function pixelY(value As Double) As Single
        Dim h As Integer = _bitmap.Height
        Dim py As Double = h - value / If(Scope.maxVisibleY > 0, Scope.maxVisibleY, 1) * h
        Return CSng(Math.Max(0, Math.Min(h - 1, py)))
    End Function

    Private Function gridX(k As Integer) As Integer
        Return CInt(k * _bitmap.Width / _gridX)
    End Function

    Private Function gridY(k As Integer) As Integer
        Return Math.Min(_bitmap.Height - 1, _bitmap.Height - CInt(k * _bitmap.Height / _gridY))
    End Function

    Private Sub drawPolyline(g As Graphics, pen As Pen, xs() As Double, ys() As Double)
        If xs.Length < 2 Then Exit Sub
        Dim pts(xs.Length - 1) As PointF
        For i As Integer = 0 To xs.Length - 1
            pts(i) = New PointF(pixelX(xs(i)), pixelY(ys(i)))
        Next
        g.DrawLines(pen, pts)
    End Sub

End Class
