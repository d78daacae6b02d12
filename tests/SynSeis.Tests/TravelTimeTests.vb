''' <summary>
''' SynSeisMod's travel-time computations, on the worked examples in their comments.
''' </summary>
Public Class TravelTimeTests

    Private Shared Function Offsets(ByVal ParamArray first() As Single) As Single()
        ' Geophones at the given offsets, then every 100 ft up to geophone 24.
        Dim Spacing(MAXPHONES) As Single
        Dim i As Integer
        For i = 1 To MAXPHONES
            Spacing(i) = If(i <= first.Length, first(i - 1), 100 * i)
        Next i
        Return Spacing
    End Function

    <Fact>
    Public Sub HeadWaveArrivesPastTheCriticalDistanceAndFirstArrivalsTakeTheEarliest()
        Dim RFR(MAXPHONES, 2) As Single, First(MAXPHONES) As Single, LayNum(MAXPHONES) As Integer, Xcrit(2) As Single
        ' 100 is inside the critical distance, 300 short of the 346.4 crossover, 400 past it.
        Compute_Refraction_Times({0, 1000, 2000}, {0, 100}, 2, Offsets(100, 200, 300, 400), RFR, First, LayNum, Xcrit)

        Assert.Equal(115.47, Xcrit(2), 2)
        Assert.Equal(0.0, RFR(1, 2))
        Assert.Equal(273.21, RFR(2, 2), 2)
        Assert.Equal(200.0, RFR(2, 1))
        Assert.Equal({300.0F, 373.21F}, {First(3), CSng(Math.Round(First(4), 2))})
        Assert.Equal({1, 1, 1, 2}, LayNum.Skip(1).Take(4).ToArray)
    End Sub

    <Fact>
    Public Sub NoRefractionComesFromBelowAFasterLayer()
        Dim RFR(MAXPHONES, 4) As Single, First(MAXPHONES) As Single, LayNum(MAXPHONES) As Integer, Xcrit(4) As Single
        ' The 3000 ft/s layer shields the 2000 ft/s one under it; the 4000 ft/s layer refracts.
        Compute_Refraction_Times({0, 1000, 3000, 2000, 4000}, {0, 10, 10, 10}, 4, Offsets(), RFR, First, LayNum, Xcrit)

        Assert.True(Enumerable.Range(1, MAXPHONES).All(Function(i) RFR(i, 3) = 0))
        Assert.True(RFR(MAXPHONES, 4) > 0)
        Assert.Equal(4, LayNum(MAXPHONES))
    End Sub

    <Fact>
    Public Sub ReflectionTimesUseTheRmsVelocityDownToEachInterface()
        Dim RFL(MAXPHONES, 3) As Single
        Compute_Reflection_Times({0, 1000, 2000, 3000}, {0, 100, 200}, 3, Offsets(0, 400), RFL)

        Assert.Equal({0.0F, 200.0F}, {RFL(1, 1), RFL(1, 2)})
        ' RMS velocity 1581.1 over the two layers: 600 / 1581.1 s.
        Assert.Equal(379.47, RFL(1, 3), 2)
        Assert.Equal(447.21, RFL(2, 2), 2)
        Assert.Equal(400.0, RFL(2, 1))
    End Sub

    <Fact>
    Public Sub AFailedComputationWarnsAndSetsChkErr()
        Dim RFR(MAXPHONES, 2) As Single, First(MAXPHONES) As Single, LayNum(MAXPHONES) As Integer, Xcrit(2) As Single
        ChkErr = 0
        ' Too few geophone offsets for the spread.
        Using Boxes As New Modals()
            Compute_Refraction_Times({0, 1000, 2000}, {0, 100}, 2, New Single(3) {}, RFR, First, LayNum, Xcrit)
            Assert.Equal(1, ChkErr)
            Assert.StartsWith("Warning: An error has occurred in the computation of refraction times!", Boxes.Seen.Single)
        End Using
        ChkErr = 0
    End Sub

End Class
