''' <summary>
''' The step-by-step solutions, as FormMain reads them from LinearEq.
''' </summary>
Public Class SolverTests

    ''' <summary>
    ''' Each step is written in plain form and the list ends with "end"; e.g. (x+3)/2=(4x+9)/5 is
    ''' first multiplied by LCM(2, 5) = 10, giving 5(x+3)=2(4x+9).
    ''' </summary>
    <Theory>
    <InlineData("x+3=8", "x=8-3|x=5|end")>
    <InlineData("3x+4=5x", "3x-5x=-4|-2x=-4|x=2|end")>
    <InlineData("2x+3(x-4)=8", "2x+3x-12=8|2x+3x=8+12|5x=20|x=4|end")>
    <InlineData("0.7x+0.4=0.3(x-1)-0.5", "7x+4=3(x-1)-5|7x+4=3x-3-5|7x-3x=-3-5-4|4x=-12|x=-3|end")>
    <InlineData("5(x+0.2)=x+9", "5x+1=x+9|5x-x=9-1|4x=8|x=2|end")>
    <InlineData("1/2x+1=1/3x", "3x+6=2x|3x-2x=-6|x=-6|end")>
    <InlineData("(x+3)/2=(4x+9)/5", "5(x+3)=2(4x+9)|5x+15=8x+18|5x-8x=18-15|-3x=3|x=-1|end")>
    <InlineData("0.5x-1/2=0.2(x-2)", "1/2x-1/2=1/5(x-2)|5x-5=2(x-2)|5x-5=2x-4|5x-2x=-4+5|3x=1|x=1/3|end")>
    <InlineData("3=5-2x", "5-2x=3|-2x=3-5|-2x=-2|x=1|end")>
    <InlineData("0.12x+0.03=0.1x-0.01", "12x+3=10x-1|12x-10x=-1-3|2x=-4|x=-2|end")>
    <InlineData("x/2+1/9=x/9+5/3", "9x+2=2x+30|9x-2x=30-2|7x=28|x=4|end")>
    <InlineData("3x+2(1/3x+5)=-1", "3x+2/3x+10=-1|9x+2x+30=-3|9x+2x=-3-30|11x=-33|x=-3|end")>
    <InlineData("2x-(x+1)/3=5", "6x-(x+1)=15|6x-x-1=15|6x-x=15+1|5x=16|x=16/5|end")>
    Public Sub SolvesStepByStep(Eq As String, Steps As String)
        Dim LEQ As New LinearEq(Eq)
        Assert.Equal(Steps, String.Join("|", LEQ.ResultRightAns))
        Assert.Equal(LEQ.ResultRightAns.Count, LEQ.ResultMsg.Count)
        Assert.Equal(LEQ.ResultRightAns.Count, LEQ.ResultHint.Count)
        Assert.Equal("答　" & LEQ.ResultRightAns(LEQ.ResultRightAns.Count - 2), LEQ.ResultMsg.Last)
    End Sub

    <Fact>
    Public Sub CountsSkipsAndMessagesOfTheSteps()
        Dim LEQ As New LinearEq("x+3=8")
        ' x+3=8 has two steps and one skip, and its "end" step carries the hint "NoHint".
        Assert.Equal(1, LEQ.ResultHelpTimes)
        Assert.Equal("移項します。", LEQ.ResultMsg(0))
        Assert.Equal("NoHint", LEQ.ResultHint.Last)

        Assert.Contains("最後は約分します。", New LinearEq("3x+4=5x").ResultHint(2))
        Assert.DoesNotContain("約分", New LinearEq("x+3=8").ResultHint(1))
        ' The multiplier is the LCM of the denominators: 6 for 2 and 3, 10 for 2 and 5.
        Assert.Equal("両辺に6をかけて分母をはらいます。", New LinearEq("1/2x+1=1/3x").ResultMsg(0))
        Assert.Equal("両辺に10をかけて分母をはらいます。", New LinearEq("(x+3)/2=(4x+9)/5").ResultMsg(0))
        ' With both a bracket and fractions, clearing denominators comes before opening the
        ' bracket.
        Assert.Equal("括弧と分数を含んでいますが、先に分母をはらいます。", New LinearEq("1/2(x+3)=1/4x").ResultMsg(0))
        Assert.StartsWith("左辺に変数がない", New LinearEq("3=5-2x").ResultMsg(0))
    End Sub

    <Fact>
    Public Sub AnEquationInFinalFormIsOnlyDivided()
        Dim LEQ As New LinearEq("-4x=8")
        Assert.Equal("x=-2|end", String.Join("|", LEQ.ResultRightAns))
        Assert.Equal("x=1/2|end", String.Join("|", New LinearEq("2x=1").ResultRightAns))
        ' An equation already of the form ax = b is only divided, except that a decimal is cleared
        ' first: 2x=0.4 times 10 gives 20x=4, then x=1/5.
        Assert.Equal("20x=4|x=1/5|end", String.Join("|", New LinearEq("2x=0.4").ResultRightAns))
    End Sub

    <Theory>
    <InlineData("x+3=8", True)>
    <InlineData("(x+3)/2=(4x+9)/5", True)>
    <InlineData("0.5x-1/2=0.2(x-2)", True)>
    <InlineData("x/2+1/9=x/9+5/3", True)>
    <InlineData("2x=4", True)>
    <InlineData("x+3=3", True)>
    <InlineData("x=3", False)>
    <InlineData("2x=2x+1", False)>
    <InlineData("2x=2x", False)>
    <InlineData("2y=4", False)>
    <InlineData("2x+1", False)>
    Public Sub TellsALinearEquation(Eq As String, Linear As Boolean)
        ' True is expected even for x+3=3, whose answer is 0; false for an equation already
        ' solved, ones where x cancels, a letter other than x, and text with no "=".
        Assert.Equal(Linear, New IsLinear(Eq).ResultIsLinear)
    End Sub

    <Fact>
    Public Sub AnEmptyEquationIsLeftForIsLinearToReject()
        ' An empty string passes the form check and is turned down only by IsLinear.
        Assert.True(New IsOKAsFormula("").ResultIsCorrect)
        Assert.False(New IsLinear("").ResultIsLinear)
    End Sub

    <Theory>
    <InlineData("Basic", 10)>
    <InlineData("Standard", 5)>
    <InlineData("Bracket", 3)>
    <InlineData("Decimal", 3)>
    <InlineData("Fraction", 3)>
    Public Sub EveryCourseBuildsSolvableEquations(Course As String, Count As Integer)
        ' Five rounds per course; every built equation must pass both checks and end in an integer
        ' answer.
        For Round As Integer = 1 To 5
            Dim Eqs As List(Of String) = New BuildEquation(Course).ResultEquation
            Assert.Equal(Count, Eqs.Count)
            For Each Eq In Eqs
                Assert.True(New IsOKAsFormula(Eq).ResultIsCorrect, Eq)
                Assert.True(New IsLinear(Eq).ResultIsLinear, Eq)
                Dim Msg As List(Of String) = New LinearEq(Eq).ResultMsg
                Assert.Matches("^答　x=-?\d+$", Msg.Last)
            Next
        Next
    End Sub

End Class
