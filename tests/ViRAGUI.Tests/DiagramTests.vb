Imports ViRAGUI

''' <summary>SpectrumDiagram on a 200 x 100 picture box, as FormMain builds it.</summary>
Public Class DiagramTests

    Private Const W As Integer = 200
    Private Const H As Integer = 100

    Private Shared Function NewDiagram() As SpectrumDiagram
        Using pb As New PictureBox With {.Width = W, .Height = H}
            Dim d As New SpectrumDiagram(pb, New Font(FontFamily.GenericSansSerif, 8))
            ' Full ranges differ from the visible ones, so scaling to the wrong one shows.
            d.Scope.maxX = 60000 : d.Scope.maxVisibleX = 30000
            d.Scope.maxY = 10000000 : d.Scope.maxVisibleY = 20000
            Return d
        End Using
    End Function

    ''' <summary>The highest row of column x in the channel's colour, -1 if none.</summary>
    Private Shared Function TopRowOf(d As SpectrumDiagram, x As Integer, col As Color) As Integer
        d.ClearDiagram()
        d.UpdateDiagram()
        For y As Integer = 0 To H - 1
            If d.Image().GetPixel(x, y).ToArgb() = col.ToArgb() Then Return y
        Next
        Return -1
    End Function

    <Fact>
    Public Sub PointAtHalfTheVisibleRangeLandsInTheMiddleAndMaxVisibleYIsTheTop()
        Dim d = NewDiagram()
        d._bolUseDotLine = False ' bars from the bottom edge up to the point
        ' 250 Hz * 60 = 15000 UpM = maxVisibleX / 2; 10000 = maxVisibleY / 2
        d.setRawData(New Double() {250}, New Integer() {10000}, 1, 60, 1, 1)
        d.SetChannelActive(1, True)
        Dim col As Color = d._channelColor(1)

        Assert.InRange(TopRowOf(d, W \ 2, col), H \ 2 - 1, H \ 2 + 1)
        Assert.Equal(-1, TopRowOf(d, W \ 2 - 3, col))
        Assert.Equal(-1, TopRowOf(d, W \ 2 + 3, col))

        d.Scope.maxVisibleY = 10000 ' the point is now at the top edge
        Assert.Equal(0, TopRowOf(d, W \ 2, col))
    End Sub

    <Fact>
    Public Sub Zoom2FitFitsTheHighestPointOfActiveChannelsWithinLimits()
        Dim d = NewDiagram()
        d.setRawData(New Double() {100}, New Integer() {900000}, 1, 60, 1, 2) ' inactive
        d.zoom2fit(512)
        Assert.Equal(20000, d.Scope.maxVisibleY) ' no active point: unchanged

        d.SetChannelActive(1, True)
        d.setRawData(New Double() {100, 200}, New Integer() {40000, 50000}, 2, 60, 1, 1)
        d.zoom2fit(512)
        Assert.Equal(55000, d.Scope.maxVisibleY, 6)

        d.setRawData(New Double() {100}, New Integer() {10}, 1, 60, 1, 1)
        d.zoom2fit(512)
        Assert.Equal(1000, d.Scope.maxVisibleY)

        d.setRawData(New Double() {100}, New Double() {100000000}, 1, 60, 1, 1)
        d.zoom2fit(512)
        Assert.Equal(10000000, d.Scope.maxVisibleY)

        ' The live channel fits its running average: (1000 + 3000) / 2 * 1.1
        d.SetChannelActive(1, False)
        d.SetChannelActive(0, True)
        d.setRawData(New Double() {100}, New Integer() {1000}, 1, 60, 1, 0)
        d.setRawData(New Double() {100}, New Integer() {3000}, 1, 60, 1, 0)
        d.zoom2fit(512)
        Assert.Equal(2200, d.Scope.maxVisibleY, 6)
    End Sub

    <Fact>
    Public Sub ValueAtXIsTheHighestPointOnTheNearestPixel()
        Dim d = NewDiagram()
        ' 250 Hz and 251 Hz both round to pixel 100, 50 Hz lies on pixel 20.
        d.setRawData(New Double() {50, 250, 251}, New Integer() {300, 700, 900}, 3, 60, 1, 1)
        d.SetChannelActive(1, True)
        Assert.Equal(900, d.getDiagramValueAtX(100, 1))
        Assert.Equal(300, d.getDiagramValueAtX(20, 1))
        Assert.Equal(300, d.getDiagramValueAtX(35, 1))
        Assert.Equal(900, d.getDiagramValueAtX(70, 1))
        Assert.Equal(0, d.getDiagramValueAtX(100, 3)) ' channel without data
    End Sub

    <Fact>
    Public Sub MaxHoldKeepsThePeakUntilClearMax()
        Dim d = NewDiagram()
        Dim maxOf = Function() CType(GetField(d, "_max"), Double()())(1)(0)
        d.setRawData(New Double() {100}, New Integer() {5000}, 1, 60, 1, 1)
        d.setRawData(New Double() {100}, New Integer() {1000}, 1, 60, 1, 1)
        Assert.Equal(5000, maxOf())
        d.clearMax(1)
        d.setRawData(New Double() {100}, New Integer() {1000}, 1, 60, 1, 1)
        Assert.Equal(1000, maxOf())
    End Sub

End Class
