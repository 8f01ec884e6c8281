''' <summary>
''' The rules of MathMethodsBasic that the solving steps rest on.
''' </summary>
Public Class AlgebraTests

    <Theory>
    <InlineData("x+3=8", "+1x+3=+8")>
    <InlineData("2(x-3)=4", "+2(+1x-3)=+4")>
    <InlineData("x/2+1/9=x/9+5/3", "+1/2x+1/9=+1/9x+5/3")>
    <InlineData("-(x+3)/2=-x", "-1(+1x+3)/2=-1x")>
    <InlineData("2x-/3(x+1)=5", "+2x-1/3(+1x+1)=+5")>
    <InlineData("+1x+3=+8", "+1x+3=+8")>
    Public Sub RestoreWritesTheFullForm(Fm As String, Full As String)
        ' Tokens folds a denominator written after the letter into the coefficient, so "x/2"
        ' becomes "+1/2x", and a bare "-/3" gets its 1; input already in full form comes back
        ' unchanged.
        MathMethodsBasic.Restore(Fm)
        Assert.Equal(Full, Fm)
    End Sub

    <Fact>
    Public Sub MakeWritesThePlainFormAndElementsJoinBack()
        ' A leading "+" is dropped only at the start of either side or right after "(", and a 1
        ' only before a letter or bracket, so "+8" after "=" loses its sign while "-3" keeps it.
        Assert.Equal("x=8-3", MathMethodsBasic.Make("+1x=+8-3"))
        Assert.Equal("-x=2", MathMethodsBasic.Make("-1x=+2"))
        Assert.Equal("2(x-3)=4", MathMethodsBasic.Make("+2(+1x-3)=+4"))
        Assert.Equal("11x=1/2(x+1)", MathMethodsBasic.Make("+11x=+1/2(+1x+1)"))
        MathMethodsBasic.TakeApart("+2(+1x-3)=+4")
        Assert.Equal({"+2(", "+1x", "-3", ")", "=", "+4"}, MathMethodsBasic.Element)
        ' CoTrim leaves "/3" as written; only ToRational reads a missing numerator as 1.
        Assert.Equal("-/3", MathMethodsBasic.CoTrim("-/3("))
        Assert.Equal("(", MathMethodsBasic.VarTrim("+0.2("))
        Assert.Equal("", MathMethodsBasic.CoTrim("="))
    End Sub

    <Fact>
    Public Sub NumbersKeepTheirKindAndAreReduced()
        Assert.Equal("+2", MathMethodsBasic.Mlt("+4", "+1/2"))
        Assert.Equal("+1/3", MathMethodsBasic.Mlt("+1", "+1/3"))
        Assert.Equal("+1", MathMethodsBasic.Mlt("+5", "+0.2"))
        ' The decimal kind survives only when the reduced denominator has no factors but 2 and 5:
        ' 3 × 0.2 = 3/5 gives "+0.6", while 5 × 0.2 = 1/1 becomes the integer "+1".
        Assert.Equal("+0.6", MathMethodsBasic.Mlt("+3", "+0.2"))
        Assert.Equal("+0.06", MathMethodsBasic.Mlt("+0.3", "+0.2"))
        Assert.Equal("-1/3", MathMethodsBasic.Mlt("-/3", "1"))
        Assert.Equal("+0", MathMethodsBasic.Mlt("-3", "0"))
        Assert.Equal("-1/4", MathMethodsBasic.CFract("-0.25"))
        ' CFract always writes the denominator and keeps a "+" only when the input had one.
        Assert.Equal("+6/1", MathMethodsBasic.CFract("+6"))
        Assert.Equal("2/3", MathMethodsBasic.CFract("4/6"))
        Assert.Equal(2, MathMethodsBasic.DecimalDepth("+0.25"))
        Assert.Equal(0, MathMethodsBasic.DecimalDepth("1/4"))
        Assert.Equal(2, MathMethodsBasic.GCD(-4, 6))
        Assert.Equal(18, MathMethodsBasic.LCM(6, 9))
        Assert.Throws(Of DivideByZeroException)(Function() MathMethodsBasic.Mlt("+1", "+1/0"))
    End Sub

    <Fact>
    Public Sub BracketsAreMultipliedOutOrKept()
        Dim Fm As String = "+2(+1/3x+5)-3(+2x+4)=+1(+1x+3)/2"
        MathMethodsBasic.Bracket(Fm)
        ' The closing "/2" scales the last bracket's factor to 1/2, so its terms become +1/2x and
        ' +3/2.
        Assert.Equal("+2/3x+10-6x-12=+1/2x+3/2", Fm)
        Assert.Equal("7x+4=3(x-1)-5", MathMethodsBasic.Make(MathMethodsBasic.MltFm("+0.7x+0.4=+0.3(+1x-1)-0.5", "10")))
        Assert.Equal("2(x+3)=x", MathMethodsBasic.Make(MathMethodsBasic.MltFm("+1/2(+1x+3)=+1/4x", "4")))
    End Sub

    <Fact>
    Public Sub TermsMoveAndCombine()
        Dim Fm As String = "+2x+4=+3x-5"
        MathMethodsBasic.Transpose(Fm, 1)
        Assert.Equal("+2x-3x=-5-4", Fm)
        MathMethodsBasic.CombineLikeTerms(Fm, 0)
        Assert.Equal("-1x=-9", Fm)

        Fm = "+3x+6=+2x"
        MathMethodsBasic.Transpose(Fm, 1)
        Assert.Equal("+3x-2x=-6", Fm)

        Fm = "+2x+4=+3x-5"
        MathMethodsBasic.Transpose(Fm, 0)
        Assert.Equal("+2x+4-3x+5=+0", Fm)

        Fm = "+1/2x+1/9-1/9x-5/3=+0.5-0.5"
        MathMethodsBasic.CombineLikeTerms(Fm, 0)
        ' 1/2 - 1/9 = 7/18 and 1/9 - 5/3 = -14/9, while the decimal right side sums to 0 and
        ' prints as "+0".
        Assert.Equal("+7/18x-14/9=+0", Fm)
        MathMethodsBasic.AlignTerms(Fm)
        ' The LCM of 18 and 9 is 18, turning 7/18 into 7 and -14/9 into -28.
        Assert.Equal("+7x-28=+0", Fm)

        Fm = "+0x-1+0=+0"
        MathMethodsBasic.ClearEquation(Fm)
        ' Only left-side terms are checked, and both zero terms go.
        Assert.Equal("-1=+0", Fm)

        Fm = "0.5x-1.2=0.1x"
        MathMethodsBasic.ToFractionFromDecimal(Fm)
        Assert.Equal("1/2x-6/5=1/10x", Fm)
    End Sub

End Class
