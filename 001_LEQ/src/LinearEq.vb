''' <summary>
''' Walks a linear equation in x through textbook solving steps. For each step it records a message,
''' the expected rewritten equation and a hint, each in its own list. The constructor does all the
''' work, and the accessor functions only hand back the results. Main tests the current string for
''' brackets, fractions and decimals to pick rewriting steps, then BasicSolver transposes, combines
''' like terms and divides. The MathMethodsBasic helpers share state: TakeApart fills
''' MathMethodsBasic.Element, so each caller reads Element straight after its own TakeApart, before
''' any other call can overwrite it.
''' </summary>
Public Class LinearEq
#Region "重要変数"
    ''' <summary>
    ''' Msg, RightAns and Hint each get one entry per step, so one index refers to the same step in
    ''' all three lists.
    ''' </summary>
    Private Msg As New List(Of String)
    Private RightAns As New List(Of String)
    Private Hint As New List(Of String)
    Private HelpTimes As Integer
    ''' <summary>
    ''' Set only by NumeratorPolynomial, and read only by BracketAndFraction to choose its message
    ''' wording.
    ''' </summary>
    Private IsPolynomialInNume As Boolean
#End Region
#Region "公開メソッド"
    Public Sub New(Fm As String)
        Main(Fm)
    End Sub
    ''' <summary>
    ''' Returns the list object itself, so a caller that changes it changes this instance's result.
    ''' </summary>
    Public Function ResultMsg() As List(Of String)
        Return Msg
    End Function
    Public Function ResultRightAns() As List(Of String)
        Return RightAns
    End Function
    Public Function ResultHint() As List(Of String)
        Return Hint
    End Function
    Public Function ResultHelpTimes() As Integer
        Return HelpTimes
    End Function
#End Region
    ''' <summary>
    ''' Each check below rereads Fm after the earlier steps have rewritten it, so the order decides
    ''' which later steps still apply.
    ''' </summary>
    Private Sub Main(Fm As String)
        MathMethodsBasic.Restore(Fm)
        MathMethodsBasic.TakeApart(Fm)
        ' Element is copied here because the steps below call TakeApart again and replace it.
        Dim E() As String = MathMethodsBasic.Element
        'もし既に最終段階ならその場でQuit
        If IsLastStage(Fm) And Not (MathMethodsBasic.CoTrim(E(0)).Contains(".") Or E(2).Contains(".")) Then
            '小数が含まれている場合は最終段階でも続行。
        Else
            '移項を実行するため、両辺ともに　x　が含まれていることを確認する
            ChangeBothSide(Fm)
            '子を多項式に規定条件は分数と()があってそこに多項式
            If Fm.Contains(")/") Then NumeratorPolynomial(Fm)

            '例：0.5x-1/2=0.2(x-2)
            '規定条件は　.と/があること
            If Fm.Contains(".") And Fm.Contains("/") Then FractionAndDecimal(Fm)
            ' Brackets with decimals only outside them are multiplied out first, while a decimal
            ' inside a bracket forces the bracket to be expanded first (next line); fractions get
            ' the same split on the two lines after.
            If Fm.Contains("(") AndAlso Fm.Contains(".") AndAlso Not IsThereIntoBracket(Fm, ".") Then BracketAndDecimal(Fm)
            If Fm.Contains("(") AndAlso IsThereIntoBracket(Fm, ".") Then BracketAndDecimalIntoBracket(Fm)
            If Fm.Contains("(") AndAlso Fm.Contains("/") AndAlso Not IsThereIntoBracket(Fm, "/") Then BracketAndFraction(Fm)
            If Fm.Contains("(") AndAlso Fm.Contains("/") AndAlso IsThereIntoBracket(Fm, "/") Then BracketAndFractionIntoBracket(Fm)
            If Fm.Contains("(") Then BracketOnly(Fm)
            If Fm.Contains("/") And Not IsLastStage(Fm) Then FractionOnly(Fm)
            If Fm.Contains(".") Then DecimalOnly(Fm)
        End If
        BasicSolver(Fm)
        Msg.Add("答　" & MathMethodsBasic.Make(Fm))
        RightAns.Add("end")
        Hint.Add("NoHint")
        HelpTimes = 0
        ' Example: RightAns holds four step forms plus "end", so four are counted and Int(4 / 2)
        ' gives HelpTimes = 2.
        For Each Ans In RightAns
            If Not Ans = "" And Not Ans = "end" Then HelpTimes += 1
        Next
        HelpTimes = Int(HelpTimes / 2)
    End Sub
    ''' <summary>
    ''' Needs an "=" in Fm, because IndexOf gives -1 otherwise and Substring(0, -1) throws. The
    ''' sides are swapped only when the left side has no "x": "3=5-2x" becomes "5-2x=3".
    ''' </summary>
    Private Sub ChangeBothSide(ByRef Fm As String)
        Dim Border As Integer = Fm.IndexOf("=")
        Dim LeftSide As String = Fm.Substring(0, Border)
        Dim RightSide As String = Fm.Substring(Border + 1)
        If Not LeftSide.Contains("x") Then
            Msg.Add("左辺に変数がないので、両辺を入れ替えた方が良いでしょう。")
            Fm = RightSide & "=" & LeftSide
            RightAns.Add(MathMethodsBasic.Make(Fm))
            Hint.Add("移項とは違います。A=BならばB=Aです。" & vbCr &
                     "例　3=5-2x" & vbCr &
                     "　　5-2x=3")
        End If
    End Sub
    ''' <summary>
    ''' Moves each "/denominator" in front of its bracket. For "2(x+1)/3=1", CP = 5, OP = 1 and Sep
    ''' = 8 (the "="), so Numerator = "(x+1)", Denominator = "/3" and Fm becomes "2/3(x+1)=1". Each
    ''' pass removes one ")/", so the loop ends.
    ''' </summary>
    Private Sub NumeratorPolynomial(ByRef Fm As String)
        Do While Fm.Contains(")/")
            Dim CP As Integer = Fm.IndexOf(")/")
            Dim OP As Integer = Fm.LastIndexOf("(", CP)
            Dim Sep As Integer = Fm.IndexOfAny("-+=".ToCharArray, CP)
            If Sep = -1 Then Sep = Fm.Length
            Dim Numerator As String = Fm.Substring(OP, CP - OP + 1)
            Dim Denominator As String = Fm.Substring(CP + 1, Sep - CP - 1)
            Dim BeforeNume As String = Fm.Substring(0, OP)
            Dim AfterNume As String = Fm.Substring(Sep)
            Fm = BeforeNume & Denominator & Numerator & AfterNume
        Loop
        IsPolynomialInNume = True
    End Sub
    Private Sub BracketAndDecimal(ByRef Fm As String)
        '最も深い小数の階層を判定
        MathMethodsBasic.TakeApart(Fm)
        Dim E() As String = MathMethodsBasic.Element
        Dim MaxDepth As Integer = 0
        For Each i In E
            ' Elements made only of brackets or "=" are skipped. Any other element can raise
            ' MaxDepth, which starts at 0.
            If System.Text.RegularExpressions.Regex.IsMatch(i, "[^()=]") _
                AndAlso MathMethodsBasic.DecimalDepth(MathMethodsBasic.CoTrim(i)) > MaxDepth Then
                MaxDepth = MathMethodsBasic.DecimalDepth(MathMethodsBasic.CoTrim(i))
            End If
        Next

        ' A depth of 2 gives Math.Pow(10, 2) = 100, so the text "100" is passed to MltFm.
        Dim x As String = Math.Pow(10, MaxDepth).ToString

        Msg.Add("括弧と小数を含んでいますが、先に両辺を" & x & "倍します。")
        Fm = MathMethodsBasic.MltFm(Fm, x)

        RightAns.Add(MathMethodsBasic.Make(Fm))
        Hint.Add("括弧の中は" & x & "倍してはいけません。" & vbCrLf & "例　0.7x+0.4=0.3(x-1)-0.5" & vbCrLf & "　　7x+4=3(x-1)-5")
    End Sub
    Private Sub BracketAndDecimalIntoBracket(ByRef Fm As String)
        Msg.Add("括弧を外します。")
        MathMethodsBasic.Bracket(Fm)
        RightAns.Add(MathMethodsBasic.Make(Fm))
        Hint.Add("括弧の中に小数があるときは先に括弧をはずします。" & vbCrLf & "例　5(x+0.2)=x+9" & vbCrLf & "　　5x+1=x+9")
    End Sub
    Private Sub BracketAndFraction(ByRef Fm As String)
        '分母の最小公倍数を探す。
        MathMethodsBasic.TakeApart(Fm)
        Dim E() As String = MathMethodsBasic.Element
        ' M starts at 1 and is folded through LCM with each denominator. For 2/3, 1/2 and 4/3 it
        ' goes 3, 6, 6. Denominator text must convert to Integer, or the implicit conversion on
        ' the next lines throws.
        Dim M As Integer = 1
        For Each i In E
            If i.Contains("/") Then
                Dim CI As String = MathMethodsBasic.CoTrim(i)
                Dim D As Integer = CI.IndexOf("/")
                Dim LN As Integer = CI.Substring(D + 1)
                M = MathMethodsBasic.LCM(M, LN)
            End If
        Next

        If IsPolynomialInNume Then
            Msg.Add("両辺に" & M & "をかけて分母をはらいます。")
        Else
            Msg.Add("括弧と分数を含んでいますが、先に分母をはらいます。")
        End If
        Fm = MathMethodsBasic.MltFm(Fm, M.ToString)

        RightAns.Add(MathMethodsBasic.Make(Fm))
        Hint.Add("分母の最小公倍数を両辺にかけますが、括弧の外だけです。" & vbCrLf & "例　2/3(x-5)+2x=1/2x+4/3" & vbCrLf & "　　3と2の最小公倍数6をかける。" & vbCrLf & "　　4(x-5)+12x=3x+8")
    End Sub
    Private Sub BracketAndFractionIntoBracket(ByRef Fm As String)
        Msg.Add("括弧をはずします。")
        MathMethodsBasic.Bracket(Fm)
        RightAns.Add(MathMethodsBasic.Make(Fm))
        Hint.Add("括弧の中に分数があるときは先に括弧をはずします。" & vbCrLf & "例　3x+2(1/3x+5)=-1" & vbCrLf & "　　3x+2/3x+10=-1")
    End Sub
    Private Sub FractionAndDecimal(ByRef Fm As String)
        MathMethodsBasic.TakeApart(Fm)
        Dim E() As String = MathMethodsBasic.Element
        Msg.Add("小数と分数を含んでいるので、小数を分数にします。")
        ' F keeps the elements in their original order. Fm is rebuilt by plain concatenation, so
        ' it relies on the elements themselves carrying the signs and "=".
        Dim F(E.Length - 1) As String
        Dim T As Integer = 0
        For Each i In E
            If i.Contains(".") Then
                Dim CIC As String = MathMethodsBasic.CoTrim(i)
                ' The coefficient goes through CFract, and the variable part from VarTrim is added
                ' back after it.
                Dim CIV As String = MathMethodsBasic.VarTrim(i)
                CIC = MathMethodsBasic.CFract(CIC)
                F(T) = CIC & CIV
            Else
                F(T) = i
            End If
            T += 1
        Next
        Fm = ""
        For Each i In F
            Fm &= i
        Next
        RightAns.Add(MathMethodsBasic.Make(Fm))

        Hint.Add("例　0.5　の場合、5/10=1/2" & vbCrLf & "　　0.25　の場合、25/100=1/4" & vbCrLf & "最後に約分することを忘れないようにしましょう。")
    End Sub
    Private Sub FractionOnly(ByRef Fm As String)
        '分母の最小公倍数を探す。
        MathMethodsBasic.TakeApart(Fm)
        Dim E() As String = MathMethodsBasic.Element
        Dim M As Integer = 1
        For Each i In E
            If i.Contains("/") Then
                Dim CI As String = MathMethodsBasic.CoTrim(i)
                Dim D As Integer = CI.IndexOf("/")
                Dim LN As Integer = CI.Substring(D + 1)
                M = MathMethodsBasic.LCM(M, LN)
            End If
        Next
        Msg.Add("両辺に" & M & "をかけて分母をはらいます。")
        Fm = MathMethodsBasic.MltFm(Fm, M.ToString)

        RightAns.Add(MathMethodsBasic.Make(Fm))
        Hint.Add("分母が２つ以上あるときは最小公倍数をみつけます。")
    End Sub
    Private Sub DecimalOnly(ByRef Fm As String)
        '最も深い小数の階層を判定
        MathMethodsBasic.TakeApart(Fm)
        Dim E() As String = MathMethodsBasic.Element
        ' Unlike BracketAndDecimal, MaxDepth starts at 1, so the factor is at least 10 even when
        ' no element reports a depth.
        Dim MaxDepth As Integer = 1
        For Each i In E
            If MaxDepth < MathMethodsBasic.DecimalDepth(MathMethodsBasic.CoTrim(i)) Then MaxDepth = MathMethodsBasic.DecimalDepth(MathMethodsBasic.CoTrim(i))
        Next

        Msg.Add("小数が含まれているので" & Math.Pow(10, MaxDepth).ToString & "倍します。")
        Fm = MathMethodsBasic.MltFm(Fm, Math.Pow(10, MaxDepth).ToString)

        RightAns.Add(MathMethodsBasic.Make(Fm))
        Hint.Add("例　0.2は10倍、0.02は100倍" & vbCrLf & "小数点以下1桁のとき10(0を1個分)" & vbCrLf & "小数点以下2桁のとき100(0を2個分)")
    End Sub
    Private Sub BracketOnly(ByRef Fm As String)
        Msg.Add("括弧をはずします。")
        MathMethodsBasic.Bracket(Fm)
        RightAns.Add(MathMethodsBasic.Make(Fm))
        Hint.Add("括弧をはずす根拠は分配法則です。" & vbCrLf & "例　 2(x-3)=2x-6" & vbCrLf & "　　-3(2x+4)=-6x-12")
    End Sub
    Private Sub BasicSolver(ByRef Fm As String)
        ' An equation already in the form ±ax=±b jumps straight to the division step.
        If IsLastStage(Fm) Then GoTo Divide
        '移項するかの判定
        '１．片方でもxが含まれていない項がある
        '２．右側にxが含まれた項がある
        If MustTranspose(Fm) Then
            Msg.Add("移項します。")
            MathMethodsBasic.Transpose(Fm, 1)
            RightAns.Add(MathMethodsBasic.Make(Fm))
            Hint.Add("右辺の文字を含む項を前から順に左辺へ移項し、左辺の定数項を前から順に右辺へ移項します。" & vbCrLf & "例　2x+4=3x-5 " & vbCrLf & "　　2x-3x=-5-4")
        End If
        ' Transposition can leave a single term on each side, and then combining like terms is
        ' skipped.
        If IsLastStage(Fm) Then GoTo Divide

        '同類項をまとめる
        Msg.Add("同類項をまとめます。")
        MathMethodsBasic.CombineLikeTerms(Fm, 0)
        RightAns.Add(MathMethodsBasic.Make(Fm))
        Hint.Add("同類項：文字の部分が同じ項どうし" & vbCrLf & "例　2xと-3xは同類項" & vbCrLf & "　　2と-3も同類項です。" & vbCrLf & "　　(文字の部分がないものどうし、" & vbCr & "　　定数項と言います。)")

Divide:
        ' E(0) is taken as the x term and E(2) as the constant on the right of the ±ax=±b form.
        ' "+1x" means it is already solved, so no division step is recorded.
        MathMethodsBasic.Restore(Fm)
        MathMethodsBasic.TakeApart(Fm)
        Dim E() As String = MathMethodsBasic.Element
        Dim A As String = E(0)
        Dim B As String = E(2)

        If A = "+1x" Then Exit Sub

        Msg.Add("両辺を、文字を含む項の係数でわると")
        ' Division is done as multiplication by the reciprocal. For "+3x=+6", the coefficient of A
        ' is inverted to "+1/3" and multiplied with B.
        Fm = "x=" & MathMethodsBasic.Mlt(B, Inverse(MathMethodsBasic.CoTrim(A)))
        RightAns.Add(MathMethodsBasic.Make(Fm))
        ' The longer hint, which adds a reminder to reduce, is shown only when the product of the
        ' two fractions can be reduced.
        If IsReducible(B, Inverse(MathMethodsBasic.CoTrim(A))) Then
            Hint.Add("両辺に、文字を含む項の係数の逆数をかけても同じことです。" & vbCrLf & "最後は約分します。")
        Else
            Hint.Add("両辺に、文字を含む項の係数の逆数をかけても同じことです。")
        End If

    End Sub
    Private Function IsLastStage(Fm As String) As Boolean
        ' A sign is required on both sides and only whole numbers are allowed. "+3x=-6" matches,
        ' but "3x=6" and "+3x=+1/2" do not.
        Dim CmpFm As New System.Text.RegularExpressions.Regex("^[-+]\d+x=[-+]\d+$")
        If CmpFm.IsMatch(Fm) Then Return True Else Return False
    End Function
    Private Function MustTranspose(Fm As String) As Boolean
        MustTranspose = False

        'この関数では　式が与えられている　ことを前提とする。
        '移項が必要かどうかは、片方でもxが含まれていない項があればよい
        Dim Border As Integer = Fm.IndexOf("=")
        Dim LeftSide As String = Fm.Substring(0, Border)
        Dim RightSide As String = Fm.Substring(Border + 1)

        MathMethodsBasic.Restore(LeftSide)
        MathMethodsBasic.TakeApart(LeftSide)
        Dim LeftElement() As String = MathMethodsBasic.Element

        ' A left-side element without "x" is enough, so the right side is examined only when every
        ' left element has an x.
        If LeftElement.Any(Function(s) Not s.Contains("x")) Then MustTranspose = True : GoTo ReturnEnd

        MathMethodsBasic.Restore(RightSide)
        MathMethodsBasic.TakeApart(RightSide)
        Dim RightElement() As String = MathMethodsBasic.Element

        If RightElement.Any(Function(s) s.Contains("x")) Then MustTranspose = True : GoTo ReturnEnd
ReturnEnd:
        Return MustTranspose
    End Function

    ''' <summary>
    ''' CFract must return text containing "/", or Substring fails with D = -1. Example: "-2/3"
    ''' gives Sign "-", LN "2" and RN "3", so the result is "-3/2". "+1/4" gives "+4", because a
    ''' numerator of 1 drops the slash.
    ''' </summary>
    Private Function Inverse(N As String) As String
        N = MathMethodsBasic.CFract(N)
        Dim D As Integer = N.IndexOf("/")
        Dim LN As String = N.Substring(0, D)
        Dim RN As String = N.Substring(D + 1)
        Dim Sign As String = ""
        If System.Text.RegularExpressions.Regex.IsMatch(LN.Substring(0, 1), "[-+]") Then
            Sign = LN.Substring(0, 1)
            LN = LN.Substring(1)
        End If

        If LN = "1" Then
            Inverse = Sign & RN
        Else
            Inverse = Sign & RN & "/" & LN
        End If
        Inverse = MathMethodsBasic.SignAdd(Inverse)

        Return Inverse
    End Function
    ''' <summary>
    ''' Collects each "(" up to the first ")" after it, so every "(" needs a later ")". Example:
    ''' "3x+2(1/3x+5)=-1" with Target "/" finds "(1/3x+5)" and returns True.
    ''' </summary>
    Private Function IsThereIntoBracket(Fm As String, Target As String) As Boolean
        Dim ListBracket As List(Of String)
        Dim CP As Integer, OP As Integer
        If Fm.Contains("(") Then
            ListBracket = New List(Of String)
            CP = 0
            Do Until Fm.IndexOf("(", CP) = -1
                OP = Fm.IndexOf("(", CP)
                ' CP is left on the ")" just found, so the next search for "(" starts from there.
                CP = Fm.IndexOf(")", OP)
                ListBracket.Add(Fm.Substring(OP, CP - OP + 1))
            Loop
            For Each B In ListBracket
                If B.Contains(Target) Then Return True
            Next
        End If
        Return False
    End Function
    ''' <summary>
    ''' Multiplies the two fractions without reducing, then checks their common divisor. If CFract
    ''' gives "+6/1" and "+1/3", then NL = 6, NR = 3 and the GCD is 3, so the result is True.
    ''' </summary>
    Private Function IsReducible(N1 As String, N2 As String) As Boolean
        N1 = MathMethodsBasic.CFract(N1)
        Dim D As Integer = N1.IndexOf("/")
        Dim NL1 As Integer = N1.Substring(0, D)
        Dim NR1 As Integer = N1.Substring(D + 1)

        N2 = MathMethodsBasic.CFract(N2)
        D = N2.IndexOf("/")
        Dim NL2 As Integer = N2.Substring(0, D)
        Dim NR2 As Integer = N2.Substring(D + 1)

        Dim NL As Integer = NL1 * NL2
        Dim NR As Integer = NR1 * NR2
        Dim GCD As Integer = MathMethodsBasic.GCD(NL, NR)

        If Not GCD = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
