''' <summary>
''' Checks QAngle's two readings of the bearing from a base at (100,100) to six points. ToDegrees
''' runs clockwise from straight up, and ToPlusMinus from the right with positive below, so (110,90)
''' gives 45 and -45.
''' </summary>
Public Class AngleTests

    <Fact>
    Public Sub BearingsRunClockwiseFromUpAndPlusMinusFromTheRight()
        Dim base As New Point(100, 100)
        Dim bearings As New Dictionary(Of Point, Double()) From {
            {New Point(110, 90), {45, -45}}, {New Point(110, 110), {135, 45}},
            {New Point(90, 110), {225, 135}}, {New Point(90, 90), {315, -135}},
            {New Point(110, 100), {90, 0}}, {New Point(100, 110), {180, 90}}}
        For Each b As KeyValuePair(Of Point, Double()) In bearings
            Dim a As New QAngle(base, b.Key)
            Assert.Equal(b.Value(0), a.ToDegrees, 6)
            Assert.Equal(b.Value(1), a.ToPlusMinus, 6)
        Next
    End Sub
End Class
