''' <summary>
''' Checks GetMovingAverageArray against hand-worked sums over five closes held in the shared C, H
''' and l arrays, bar 1 newest. From the expected values, the first argument is the number of
''' averages and the second is the period. SetPrices runs first in each test because those arrays
''' are globals.
''' </summary>
Public Class MovingAverageTests

    ' Closes newest first: bar 1 = 10, 2 = 4, 3 = 8, 4 = 2, 5 = 6.
    Private Sub SetPrices()
        ReDim C(2610) : ReDim H(2610) : ReDim l(2610)
        Dim cl() As Single = {0, 10, 4, 8, 2, 6}
        For i As Integer = 1 To 5
            C(i) = cl(i) : H(i) = cl(i) + 3 : l(i) = cl(i) - 3
        Next
    End Sub

    <Fact>
    Public Sub SimpleAverageUsesBarsIThroughIPlusPeriodMinusOne()
        OnUI(Sub()
                 SetPrices()
                 GetMovingAverageArray(3, 2, "simple", "close")
                 ' Three averages of two bars: (10 + 4) / 2 = 7, (4 + 8) / 2 = 6 and (8 + 2) / 2 =
                 ' 5.
                 Assert.Equal(3, gMovingAverageArrayCount)
                 Assert.Equal(7.0!, gMovingAverageArray(1), 4)
                 Assert.Equal(6.0!, gMovingAverageArray(2), 4)
                 Assert.Equal(5.0!, gMovingAverageArray(3), 4)
                 ' (H + L + C) / 3 of bars 2 and 3 is their close; the name is read in any case.
                 GetMovingAverageArray(1, 2, "simple", "HLC/3")
                 Assert.Equal(7.0!, gMovingAverageArray(1), 4)
             End Sub)
    End Sub

    <Fact>
    Public Sub ExponentialAverageIsSeededWithTheSimpleMeanAtTheOldestBar()
        OnUI(Sub()
                 SetPrices()
                 GetMovingAverageArray(3, 2, "exp", "close")
                 ' Seed 5; factor 2/3: bar 2 = (4 - 5) * 2/3 + 5, bar 1 = (10 - 4.3333) * 2/3 + 4.3333.
                 Assert.Equal(5.0!, gMovingAverageArray(3), 4)
                 Assert.Equal(4.3333!, gMovingAverageArray(2), 3)
                 Assert.Equal(8.1111!, gMovingAverageArray(1), 3)
             End Sub)
    End Sub

End Class
