''' <summary>
''' The drawing data of the 解き方 and アドバイス boxes, measured with a real PictureBox.
''' </summary>
Public Class PaintDataTests

    <Fact>
    Public Sub EveryLineBecomesRowsOfCharacterSegments()
        Using Pic As New PictureBox With {.Width = 300, .Height = 150}
            Dim LongLine As String = New String("x"c, 60)
            Dim Lines As New List(Of String) From {"１次方程式を解きます。" & vbCr & "   2x=4", "答" & vbCrLf & "x", LongLine}
            Dim Result As List(Of String) = New BuildPaintData(Lines, Pic).Result
            Assert.Equal(3, Result.Count)

            Dim First = Result(0).Split("#"c).Select(Function(s) s.Split("@"c)).ToList
            ' Eleven characters before the CR and seven after it ("   2x=4", spaces included); the
            ' CR itself yields no segment.
            Assert.Equal(11 + 7, First.Count)
            Assert.All(First, Sub(d) Assert.Equal(5, d.Length))
            Assert.All(First, Sub(d) Assert.Equal("ð", d(2)))
            Assert.Equal({"１", "0", "0"}, {First(0)(0), First(0)(3), First(0)(4)})
            Assert.NotEqual("MyF", First(0)(1))
            Dim Two = First(14)
            ' Index 14 is 11 + 3 spaces, the "2" on the second row at Y = 22, pushed right by the
            ' measured spaces.
            Assert.Equal({"2", "MyF", "22"}, {Two(0), Two(1), Two(4)})
            Assert.True(CSng(Two(3)) > 0)
            Assert.True(CSng(First(15)(3)) > CSng(Two(3)))

            Dim Second = Result(1).Split("#"c).Select(Function(s) s.Split("@"c)).ToList
            ' The first entry used rows 0 and 22, so the second starts at 44 and its CRLF moves
            ' "x" to 66.
            Assert.Equal({"44", "66"}, {Second(0)(4), Second(1)(4)})

            Dim Third = Result(2).Split("#"c).Select(Function(s) s.Split("@"c)).ToList
            Assert.Equal(60, Third.Count)
            Assert.All(Third, Sub(d) Assert.True(CSng(d(3)) < Pic.Width - 20))
            ' Sixty x's must wrap within the box; a last Y above 88 means at least six rows (0,
            ' 22, 44, 66, 88, 110).
            Assert.True(CSng(Third.Last()(4)) > 88)
        End Using
    End Sub

End Class
