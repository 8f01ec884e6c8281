Imports System.Linq.Enumerable

''' <summary>
''' Generation runs in the constructor; a course name that matches no Case adds nothing, and
''' ResultEquation then returns an empty list.
''' </summary>
Public Class BuildEquation
    ''' <summary>
    ''' Collects the equation strings in the order the generators add them. ResultEquation returns
    ''' this same list, and nothing in the class clears or replaces it after construction.
    ''' </summary>
    Private Equation As List(Of String)
    Private Course As String

    ''' <summary>
    ''' Generation finishes before the constructor returns, so each instance holds one fixed set of
    ''' random equations, and a new set needs a new instance. For example, "Bracket" yields three
    ''' equations and "Basic" yields ten.
    ''' </summary>
    Sub New(Course As String)
        ' The list has to exist before GetEquation runs, because every generator calls
        ' Equation.Add and would fail on a list that was never created.
        Me.Equation = New List(Of String)
        GetEquation(Course)
    End Sub

    ''' <summary>
    ''' Returns the list held by this instance, so changes made by the caller show up here.
    ''' </summary>
    Public Function ResultEquation() As List(Of String)
        Return Equation
    End Function

    Private Sub GetEquation(Course As String)
        ' The counts added per course are Basic 10, Standard 5 (2 then 3), Bracket 3, Decimal 3
        ' and Fraction 3. Each generator appends, so the equations keep the order of the calls
        ' made below.
        Select Case Course
            Case "Basic"
                GetBasicEq()
            Case "Standard"
                GetStandardEq()
            Case "Bracket"
                GetBracketEq()
            Case "Decimal"
                GetDecimalEq()
            Case "Fraction"
                GetFractionEq()
        End Select
    End Sub

    ''' <summary>
    ''' Adds 3, 3 and 4 equations in this order, ten in all.
    ''' </summary>
    Private Sub GetBasicEq()
        GetBasicEq1()
        GetBasicEq2()
        GetBasicEq3()
    End Sub

    ''' <summary>
    ''' Builds the x coefficient and the right side as a comma-joined pair, then draws three
    ''' distinct pairs. The first is written with both numbers positive, so its answer is C/B. The
    ''' other two put a minus on exactly one side, so their answer is -C/B. The two loops keep 31
    ''' pairs, from 2,2 up to 9,18.
    ''' </summary>
    Private Sub GetBasicEq1()
        ' Each entry is B and C joined by a comma; the integers print without separators, so Split
        ' gives back exactly two fields.
        Dim EqList As New List(Of String)

        'x=Ｂの形
        'Ｂに相当する数字が以下のコードで作成したリストに入る
        For B As Integer = 2 To 9
            ' C up to 19 with B at least 2 keeps the answer between 1 and 9.
            For C As Integer = 2 To 19
                ' Only exact multiples are kept, so Bx=C always has a whole answer; e.g. 3x=12
                ' gives x=4.
                Dim Sign As Boolean = (C Mod B = 0)
                If Sign Then EqList.Add(B & "," & C)
            Next
        Next

        Dim Fields As String()
        Dim Ax As String
        Dim Cx As String

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Fields = Elem.Split(",")
            Ax = Fields(0)
            Cx = Fields(1)
        Next

        Dim Rand As New Random
        ' With the value 3, the loop below runs for i = 0 and 1, giving the two signed equations
        ' that follow the first one.
        Dim MaxCreatedEquation As Integer = 3

        'リストからランダムに一つ取得
        Dim idx As Integer = Rand.Next(0, EqList.Count)
        ' The upper bound of Random.Next is exclusive, so idx runs from 0 to Count-1. The list
        ' holds 31 pairs at the first draw, 30 at the second and 29 at the third.
        Fields = EqList(idx).Split(",")
        Ax = Fields(0)
        Cx = Fields(1)
        Dim Result As String = Ax & "x=" & Cx
        Equation.Add(Result)
        ' Removing the used pair keeps the three equations in this form distinct.
        EqList.RemoveAt(idx)

        'Ｂの符号が正もしくは負の方程式を作成
        For i As Integer = 0 To MaxCreatedEquation - 2
            idx = Rand.Next(0, EqList.Count)
            Fields = EqList(idx).Split(",")
            Ax = Fields(0)
            Cx = Fields(1)
            ' Next(0, 2) returns only 0 or 1, so Result is always rewritten here. Either branch
            ' gives the same answer: the pair 3,12 becomes -3x=12 or 3x=-12, and both solve to
            ' x=-4.
            Select Case Rand.Next(0, 2)
                Case 0
                    Result = "-" & Ax & "x=" & Cx
                Case 1
                    Result = Ax & "x=-" & Cx
            End Select
            Equation.Add(Result)
            EqList.RemoveAt(idx)
        Next
    End Sub

    ''' <summary>
    ''' Each B,C pair with B&lt;&gt;C gets four sign variants, so 72 pairs give 288 candidates.
    ''' Three are drawn without replacement, so the equations may share magnitudes but never the
    ''' same signed pair.
    ''' </summary>
    Private Sub GetBasicEq2()
        'x+Ｂ=Ｃの形

        Dim EqList As New List(Of String)

        'Ｂに相当する数字が以下のコードで作成したリストに入る
        For B As Integer = 1 To 9
            ' Both loops start at 1, so neither number is 0 before the signs are attached.
            For C As Integer = 1 To 9
                ' B and C are compared before signs are attached, so |B| never equals |C|. This
                ' rules out x=0 as in x+3=3, and doubled answers as in x+3=-3. x = C-B; e.g. x-4=5
                ' gives x=9.
                If B <> C Then
                    EqList.Add(B & "," & C)
                    EqList.Add(B & "," & -C)
                    EqList.Add(-B & "," & C)
                    EqList.Add(-B & "," & -C)
                End If
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Dim Fields = Elem.Split(",")
            Dim Bx = Fields(0)
            Dim Cx = Fields(1)
        Next

        Dim Rand As New Random
        Dim EqNumber As Integer = 3

        '方程式の数
        For i As Integer = 0 To EqNumber - 1
            'リストからランダムで取得
            Dim idx As Integer = Rand.Next(0, EqList.Count)
            ' Field 0 is the signed term beside x and field 1 the signed right side. Only field 0
            ' goes through SignAdd; field 1 is appended as it is, so a negative right side keeps
            ' its own minus.
            Dim Fields = EqList(idx).Split(",")
            Dim Bx = Fields(0)
            Dim Cx = Fields(1)

            Dim Result As String = "x" & SignAdd(Bx) & "=" & Cx
            Equation.Add(Result)
            EqList.RemoveAt(idx)
        Next
    End Sub

    ''' <summary>
    ''' Enumerates every A, B and C from -9 to 9 (6,859 triples) and keeps those with a whole answer
    ''' (C-B)/A. Four equations with distinct A are then drawn: one with A from 2 to 5, one with a
    ''' negative A, and two from what remains.
    ''' </summary>
    Private Sub GetBasicEq3()
        'Ａx±Ｂ=Ｃの形

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,Ｃに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = -9 To 9
            For B As Integer = -9 To 9
                For C As Integer = -9 To 9
                    ' Sign1 keeps the coefficient from being 0, 1 or -1, and keeps both constants
                    ' nonzero.
                    Dim Sign1 As Boolean = (A <> 0) AndAlso (Math.Abs(A) <> 1) AndAlso (B <> 0) AndAlso (C <> 0)
                    ' Sign2 requires the magnitudes of A, B and C to differ pairwise; for example,
                    ' 3x+3=6 is rejected because |A| equals |B|.
                    Dim Sign2 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(C) <> Math.Abs(A))
                    ' Each Sign line is evaluated on its own, so the A<>0 here is what keeps Mod
                    ' from dividing by zero when A is 0; Sign1 cannot shield it. x = (C-B)/A must
                    ' be whole; e.g. 3x+2=-7 has C-B=-9 and x=-3.
                    Dim Sign3 As Boolean = (A <> 0) AndAlso ((C - B) Mod A = 0)

                    ' A is stored first, so each entry's first characters are A's sign and digit,
                    ' which the StartsWith filters below rely on.
                    If Sign1 AndAlso Sign2 AndAlso Sign3 Then EqList.Add(A & "," & B & "," & C)
                Next
            Next
        Next

        Dim Fields As String()
        Dim Ax As String
        Dim Bx As String
        Dim Cx As String

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Fields = Elem.Split(",")
            Ax = Fields(0)
            Bx = Fields(1)
            Cx = Fields(2)
        Next

        Dim Rand As New Random
        Dim EqNumber As Integer = 4

        '係数Ａが「６未満の正の整数」,「負の整数」の方程式を１つずつ作成。
        Dim SmallList = EqList.Where(Function(cs) Not (cs.StartsWith("-")) AndAlso CInt(cs.Substring(0, 1)) < 6)
        ' The filter keeps entries whose text starts with a digit from 2 to 5, since Sign1 already
        ' excluded 0 and 1. For example, "3,-4,5" qualifies, while entries starting "-3" or "7" do
        ' not. Indexing the Where result walks it again from the start.
        Dim idx1 As Integer = Rand.Next(0, SmallList.Count)
        Fields = SmallList(idx1).Split(",")
        Ax = Fields(0)
        Bx = Fields(1)
        Cx = Fields(2)
        Dim Result As String = Ax & "x" & SignAdd(Bx) & "=" & Cx
        Equation.Add(Result)
        ' Drops every candidate whose A has the magnitude of the first pick. A is one digit, so
        ' StartsWith matches the A field alone; a two-digit range would let "1" also drop 10 to
        ' 19.
        EqList = EqList.Where(Function(cs) Not cs.StartsWith(Ax) AndAlso Not cs.StartsWith("-" & Ax)).ToList()

        ' Built after EqList is reassigned, so it only sees what the filter above left. Where is
        ' deferred, and Count and the index each enumerate it again.
        Dim MinusList = EqList.Where(Function(cs) cs.StartsWith("-"))
        ' The filter above already dropped both +A and -A of the first pick, so this negative
        ' coefficient always differs in size from the first one.
        Dim idx2 As Integer = Rand.Next(0, MinusList.Count)
        Fields = MinusList(idx2).Split(",")
        Ax = Fields(0)
        Bx = Fields(1)
        Cx = Fields(2)
        Result = Ax & "x" & SignAdd(Bx) & "=" & Cx
        Equation.Add(Result)
        ' Removes only this exact negative A; each later pick does the same, so the four equations
        ' never share an A value.
        EqList = EqList.Where(Function(cs) Not cs.StartsWith(Ax)).ToList()

        '残りの方程式を作成
        For i As Integer = 0 To EqNumber - 3
            ' The loop runs for i = 0 and 1, so two more equations are added, four in all. Each
            ' draw comes from EqList after every earlier A value was filtered out.
            Dim idx4 As Integer = Rand.Next(0, EqList.Count)
            Fields = EqList(idx4).Split(",")
            Ax = Fields(0)
            Bx = Fields(1)
            Cx = Fields(2)
            Result = Ax & "x" & SignAdd(Bx) & "=" & Cx
            Equation.Add(Result)
            ' When Ax is positive, say "4", entries beginning "-4" survive because their text
            ' starts with the minus sign. A later pick may therefore reuse that magnitude with the
            ' opposite sign.
            EqList = EqList.Where(Function(cs) Not cs.StartsWith(Ax)).ToList()
        Next

    End Sub

    ''' <summary>
    ''' Adds 2 then 3 equations.
    ''' </summary>
    Private Sub GetStandardEq()
        GetStandardEq1()
        GetStandardEq2()
    End Sub

    ''' <summary>
    ''' Builds triples for Ax+B=Cx with A from 2 to 5 and C from ±2 to ±5 after the exclusions. It
    ''' then adds two equations: one whose A and C differ by exactly 1, and one whose do not. The
    ''' two come from disjoint filters, so they are never the same triple.
    ''' </summary>
    Private Sub GetStandardEq1()
        'Ａx±Ｂ=ｃx
        Dim EqList As New List(Of String)

        'Ａ,Ｂ,ｃに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = 1 To 5
            For B As Integer = -9 To 9
                For C As Integer = -5 To 5
                    Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0)
                    ' A's loop starts at 1, so ruling out |A|=1 leaves left coefficients from 2 to
                    ' 5; C likewise loses 1 and -1.
                    Dim Sign2 As Boolean = (Math.Abs(A) <> 1) AndAlso (Math.Abs(C) <> 1)
                    Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C))
                    Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C))
                    ' Moving terms gives (A-C)x = -B, so x = -B/(A-C); e.g. 3x+4=5x gives -2x=-4
                    ' and x=2.
                    Dim Sign5 As Boolean = (A - C <> 0) AndAlso ((0 - B) Mod (A - C) = 0)

                    ' Every Sign is computed for each triple before this test, so Sign5 needs its
                    ' own A-C<>0 guard even though Sign3 already rejects A equal to C. Without
                    ' that guard, A=C=2 would divide by zero in Mod.
                    If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 Then EqList.Add(A & "," & B & "," & C)
                Next
            Next
        Next

        Dim Fields As String()
        Dim Ax As String
        Dim Bx As String
        Dim Cx As String

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Fields = Elem.Split(",")
            Ax = Fields(0)
            Bx = Fields(1)
            Cx = Fields(2)
        Next

        Dim Rand As New Random
        Dim EqNumber As Integer = 2


        '係数Ａと係数ｃに差が１である方程式を１つ作成。
        Dim PositiveList = EqList.Where(Function(cs) Math.Abs(CInt(PickUp(cs, 0)) - CInt(PickUp(cs, 2))) = 1)
        ' With |A-C| equal to 1 and A at least 2, C must be positive and one more or one less than
        ' A. The answer -B/(A-C) is then just -B or B; for example, 3x+5=2x gives x=-5. Each
        ' PickUp call splits the string again.
        Dim idx1 As Integer = Rand.Next(0, PositiveList.Count)
        Fields = PositiveList(idx1).Split(",")
        Ax = Fields(0)
        Bx = Fields(1)
        Cx = Fields(2)
        Equation.Add(Ax & "x" & SignAdd(Bx) & "=" & Cx & "x")


        '残りの方程式を作成
        Dim NegativeList = EqList.Where(Function(cs) Math.Abs(CInt(PickUp(cs, 0)) - CInt(PickUp(cs, 2))) <> 1)
        ' This filter keeps the entries where |A-C| is not 1; for example, 3x+4=5x has A-C=-2 and
        ' gives x=2.
        Dim idx2 As Integer = Rand.Next(0, NegativeList.Count)
        Fields = NegativeList(idx2).Split(",")
        Ax = Fields(0)
        Bx = Fields(1)
        Cx = Fields(2)
        ' Both equations write the right side as C followed by x without SignAdd, so a negative C
        ' shows its own minus.
        Equation.Add(Ax & "x" & SignAdd(Bx) & "=" & Cx & "x")


    End Sub

    ''' <summary>
    ''' Tests all 19^4 = 130,321 combinations of A, B, C and D from -9 to 9. It keeps those with
    ''' four distinct nonzero magnitudes and a whole answer of size at most 4. One equation with
    ''' A&gt;C&gt;0 is added first, then two more drawn without replacement from the full list.
    ''' </summary>
    Private Sub GetStandardEq2()
        'Ａx±Ｂ=ｃx±D
        Dim EqList As New List(Of String)

        'Ａ,Ｂ,ｃ,Dに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = -9 To 9
            For B As Integer = -9 To 9
                For C As Integer = -9 To 9
                    For D As Integer = -9 To 9
                        Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (D <> 0)
                        ' Sign2 to Sign4 together compare every pair of the four magnitudes, six
                        ' comparisons in all.
                        Dim Sign2 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(D))
                        Dim Sign3 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(D))
                        Dim Sign4 As Boolean = (Math.Abs(C) <> Math.Abs(D))
                        ' x = (D-B)/(A-C); e.g. 5x+3=2x-9 gives 3x=-12 and x=-4.
                        Dim Sign5 As Boolean = (A - C <> 0) AndAlso ((D - B) Mod (A - C) = 0)
                        ' Integer division is exact here because Sign5 already required
                        ' divisibility; the bound keeps |x| at most 4.
                        Dim Sign6 As Boolean = (A - C <> 0) AndAlso (Math.Abs((D - B) \ (A - C)) < 5)

                        ' All six Signs must hold. For example, A=5, B=3, C=2, D=-9 passes with
                        ' x=-4, while the same values with D=-7 fail Sign5, because -10 is not a
                        ' multiple of 3.
                        If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 Then
                            ' Stored in the order A, B, C, D, which the PickUp indexes 0 and 2 in
                            ' LargeList assume.
                            EqList.Add(A & "," & B & "," & C & "," & D)
                        End If
                    Next
                Next
            Next
        Next

        Dim Fields As String()
        Dim Ax As String
        Dim Bx As String
        Dim Cx As String
        Dim Dx As String

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Fields = Elem.Split(",")
            Ax = Fields(0)
            Bx = Fields(1)
            Cx = Fields(2)
            Dx = Fields(3)

            'この処理は指定の方がＢ(定数項)を先に移項してしまい、
            '正しい計算結果が表示されないため行う。
            '（以下のResultの計算は関数を使用できない）
            Dim Result As String = Ax & "x" & SignAdd(Bx) & "=" & Cx & "x" & SignAdd(Dx)
            Restore(Result)

            Result = Make(Result)
        Next

        Dim Rand As New Random
        Dim EqNumber As Integer = 3

        'Ａとｃがともに正で、Ａがｃより大きい方程式を１つ作成。
        Dim LargeList = EqList.Where(Function(cs) CInt(PickUp(cs, 0)) > 0 AndAlso CInt(PickUp(cs, 2)) > 0 AndAlso CInt(PickUp(cs, 0)) > CInt(PickUp(cs, 2)))
        ' With A and C both positive and A larger, A-C is at least 1, so the collected x
        ' coefficient is positive; for example, 5x+3=2x-9 has A-C=3.
        Dim idx1 As Integer = Rand.Next(0, LargeList.Count)
        Fields = LargeList(idx1).Split(",")
        Ax = Fields(0)
        Bx = Fields(1)
        Cx = Fields(2)
        Dx = Fields(3)
        ' The string is passed to Restore, and then the return value of Make replaces it before it
        ' is added to Equation.
        Dim Tef As String = Ax & "x" & SignAdd(Bx) & "=" & Cx & "x" & SignAdd(Dx)
        Restore(Tef)
        Tef = Make(Tef)
        Equation.Add(Tef)

        '残りの方程式を作成
        For i As Integer = 0 To EqNumber - 2
            ' The loop runs for i = 0 and 1, and each drawn entry is removed from EqList, so these
            ' two equations differ from each other.
            Dim idx2 As Integer = Rand.Next(0, EqList.Count)
            Fields = EqList(idx2).Split(",")
            Ax = Fields(0)
            Bx = Fields(1)
            Cx = Fields(2)
            Dx = Fields(3)
            Dim Tf As String = Ax & "x" & SignAdd(Bx) & "=" & Cx & "x" & SignAdd(Dx)
            Restore(Tf)
            Tf = Make(Tf)
            Equation.Add(Tf)
            EqList.RemoveAt(idx2)
        Next

    End Sub

    ''' <summary>
    ''' Adds one equation from each of three different bracket forms, chosen at random out of five.
    ''' Every chosen method scans its own ranges on each call and adds exactly one equation.
    ''' </summary>
    Private Sub GetBracketEq()
        Dim Rand As New Random

        '５種類の問題から３問選ぶ
        Dim CourseNumber As List(Of Integer) = New List(Of Integer)(New Integer() {0, 1, 2, 3, 4})

        ' Three of the five bracket forms; removing the drawn number keeps any form from being
        ' used twice.
        For i As Integer = 0 To 2
            ' CourseNumber shrinks from 5 to 4 to 3 entries, so idx is drawn from 0-4, then 0-3,
            ' then 0-2. The value stored at idx, not idx itself, selects the form.
            Dim idx As Integer = Rand.Next(0, CourseNumber.Count)
            Select Case CourseNumber(idx)
                Case 0
                    GetBracketEq1()
                Case 1
                    GetBracketEq2()
                Case 2
                    GetBracketEq3()
                Case 3
                    GetBracketEq4()
                Case 4
                    GetBracketEq5()
            End Select
            CourseNumber.RemoveAt(idx)

        Next

    End Sub


    ''' <summary>
    ''' Fills A from 2 to 5, B from ±2 to ±5, C from ±1 to ±5 and D from 1 to 9 for Ax+B(x+C)=D. It
    ''' keeps only whole, nonzero answers and then adds one random entry.
    ''' </summary>
    Private Sub GetBracketEq1()
        'Ａx±Ｂ（x±Ｃ）=Dの形

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,Ｃ,Dに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = 1 To 5
            For B As Integer = -5 To 5
                For C As Integer = -5 To 5
                    For D As Integer = 1 To 9
                        Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (D <> 0)
                        Dim Sign2 As Boolean = (Math.Abs(A) <> 1) AndAlso (Math.Abs(B) <> 1)
                        Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(D))
                        Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(D))
                        Dim Sign5 As Boolean = (Math.Abs(C) <> Math.Abs(D))
                        ' Expanding gives (A+B)x = D-BC, and Sign7 keeps x nonzero; e.g.
                        ' 2x+3(x-4)=8 gives 5x=20 and x=4.
                        Dim Sign6 As Boolean = (A + B <> 0) AndAlso ((D - B * C) Mod (A + B) = 0)
                        ' Sign7 rejects an answer of 0. For example, A=4, B=2, C=3, D=6 gives
                        ' 4x+2(x+3)=6, that is 6x+6=6, and is dropped because D-BC is 0.
                        Dim Sign7 As Boolean = (D - B * C <> 0)

                        If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 AndAlso Sign7 Then
                            EqList.Add(A & "," & B & "," & C & "," & D)
                        End If
                    Next
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Dim Fields As String() = Elem.Split(",")
            Dim Ax As String = Fields(0)
            Dim Bx As String = Fields(1)
            Dim Cx As String = Fields(2)
            Dim Dx As String = Fields(3)
        Next

        '方程式の数
        Dim Rand As New Random
        ' The value drawn is used as an index into EqList, from 0 to Count-1.
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        Dim Temp As String() = EqList(EqNumber).Split(",")
        Dim Ax1 As String = Temp(0)
        Dim Bx1 As String = Temp(1)
        Dim Cx1 As String = Temp(2)
        Dim Dx1 As String = Temp(3)

        ' D comes from a loop over 1 to 9, so the right side is always a positive integer written
        ' as it is.
        Equation.Add(Ax1 & "x" & SignAdd(Bx1) & "(x" & SignAdd(Cx1) & ")=" & Dx1)
    End Sub

    ''' <summary>
    ''' Uses the same ranges as the previous form, but A may be 1 here. The answer (D-A-BC)/B must
    ''' be whole and nonzero, and one entry is added.
    ''' </summary>
    Private Sub GetBracketEq2()
        'Ａ±Ｂ（x±Ｃ）=Dの形

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,Ｃ,Dに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = 1 To 5
            For B As Integer = -5 To 5
                For C As Integer = -5 To 5
                    For D As Integer = 1 To 9
                        Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (D <> 0)
                        Dim Sign2 As Boolean = (Math.Abs(B) <> 1)
                        Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(D))
                        Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(D))
                        Dim Sign5 As Boolean = (Math.Abs(C) <> Math.Abs(D))
                        ' Expanding gives Bx = D-A-BC; e.g. 1+2(x+3)=5 gives 2x=-2 and x=-1. A may
                        ' be 1 here, since only B is kept off ±1.
                        Dim Sign6 As Boolean = (B <> 0) AndAlso ((D - A - B * C) Mod B = 0)
                        ' For example, A=1, B=2, C=3, D=7 gives 1+2(x+3)=7, that is 2x+7=7, so x
                        ' would be 0 and the entry is dropped.
                        Dim Sign7 As Boolean = (D - A - B * C <> 0)

                        If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 AndAlso Sign7 Then
                            EqList.Add(A & "," & B & "," & C & "," & D)
                        End If
                    Next
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Dim Fields As String() = Elem.Split(",")
            Dim Ax As String = Fields(0)
            Dim Bx As String = Fields(1)
            Dim Cx As String = Fields(2)
            Dim Dx As String = Fields(3)
        Next

        '方程式の数
        Dim Rand As New Random
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        Dim Temp As String() = EqList(EqNumber).Split(",")
        Dim Ax1 As String = Temp(0)
        Dim Bx1 As String = Temp(1)
        Dim Cx1 As String = Temp(2)
        Dim Dx1 As String = Temp(3)

        '１問のみ作成
        Equation.Add(Ax1 & SignAdd(Bx1) & "(x" & SignAdd(Cx1) & ")=" & Dx1)
    End Sub

    ''' <summary>
    ''' Scans 5×11×11×11×19 = 126,445 combinations for A(Bx+C)+D=E, with A from 2 to 5 and B from ±2
    ''' to ±5. An entry is kept only when (E-AC-D)/(AB) is whole and nonzero, and one entry is
    ''' added.
    ''' </summary>
    Private Sub GetBracketEq3()
        'Ａ（Ｂx±Ｃ）±D=Eの形

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,Ｃ,D,Eに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = 1 To 5
            For B As Integer = -5 To 5
                For C As Integer = -5 To 5
                    For D As Integer = -5 To 5
                        For E As Integer = -9 To 9
                            Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (D <> 0) AndAlso (E <> 0)
                            Dim Sign2 As Boolean = (Math.Abs(A) <> 1) AndAlso (Math.Abs(B) <> 1)
                            Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(D)) AndAlso (Math.Abs(A) <> Math.Abs(E))
                            Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(D)) AndAlso (Math.Abs(B) <> Math.Abs(E))
                            Dim Sign5 As Boolean = (Math.Abs(C) <> Math.Abs(D)) AndAlso (Math.Abs(C) <> Math.Abs(E))
                            Dim Sign6 As Boolean = (Math.Abs(D) <> Math.Abs(E))
                            ' Expanding gives ABx = E-AC-D; e.g. 2(3x-4)+5=9 gives 6x=12 and x=2.
                            Dim Sign7 As Boolean = (A * B <> 0) AndAlso ((E - A * C - D) Mod (A * B) = 0)
                            ' For example, A=2, B=3, C=4, D=1, E=9 has E-AC-D = 9-8-1 = 0, so it
                            ' is dropped.
                            Dim Sign8 As Boolean = (E - A * C - D <> 0)

                            If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 AndAlso Sign7 AndAlso Sign8 Then
                                EqList.Add(A & "," & B & "," & C & "," & D & "," & E)
                            End If
                        Next
                    Next
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Dim Fields As String() = Elem.Split(",")
            Dim Ax As String = Fields(0)
            Dim Bx As String = Fields(1)
            Dim Cx As String = Fields(2)
            Dim Dx As String = Fields(3)
            Dim Ex As String = Fields(4)
        Next

        Dim Rand As New Random
        '方程式の数
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        Dim Temp As String() = EqList(EqNumber).Split(",")
        Dim Ax1 As String = Temp(0)
        Dim Bx1 As String = Temp(1)
        Dim Cx1 As String = Temp(2)
        Dim Dx1 As String = Temp(3)
        Dim Ex1 As String = Temp(4)

        ' B is written as it is right after the opening bracket, so a negative B appears as, for
        ' example, "2(-3x". Only C and D go through SignAdd.
        Equation.Add(Ax1 & "(" & Bx1 & "x" & SignAdd(Cx1) & ")" & SignAdd(Dx1) & "=" & Ex1)
    End Sub

    ''' <summary>
    ''' A may be negative here, since its loop runs from -5 to 5, and |A|, |B| and |D| are all at
    ''' least 2. Across the 11^5 = 161,051 combinations, only a whole, nonzero (E-BC)/(A+BD) is
    ''' required, with no bound on its size.
    ''' </summary>
    Private Sub GetBracketEq4()
        'Ａx±Ｂ（ｃ±Dx）＝Eの形

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,ｃ,D,Eに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = -5 To 5
            For B As Integer = -5 To 5
                For C As Integer = -5 To 5
                    For D As Integer = -5 To 5
                        For E As Integer = -5 To 5
                            Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (D <> 0) AndAlso (E <> 0)
                            Dim Sign2 As Boolean = (Math.Abs(A) <> 1) AndAlso (Math.Abs(D) <> 1)
                            Dim Sign3 As Boolean = (Math.Abs(B) <> 1)
                            Dim Sign4 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(D)) AndAlso (Math.Abs(A) <> Math.Abs(E))
                            Dim Sign5 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(D)) AndAlso (Math.Abs(B) <> Math.Abs(E))
                            Dim Sign6 As Boolean = (Math.Abs(C) <> Math.Abs(D)) AndAlso (Math.Abs(C) <> Math.Abs(E))
                            Dim Sign7 As Boolean = (Math.Abs(D) <> Math.Abs(E))
                            ' Expanding gives (A+BD)x = E-BC; e.g. 5x+2(1-3x)=4 gives -x=2 and
                            ' x=-2. This form puts no bound on |x|.
                            Dim Sign8 As Boolean = (E - B * C <> 0) AndAlso (A + B * D <> 0) AndAlso ((E - B * C) Mod (A + B * D) = 0)

                            If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 AndAlso Sign7 AndAlso Sign8 Then
                                EqList.Add(A & "," & B & "," & C & "," & D & "," & E)
                            End If
                        Next
                    Next
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        Dim Rand As New Random

        '方程式の数
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        Dim Temp As String() = EqList(EqNumber).Split(",")
        Dim Ax As String = Temp(0)
        Dim Bx As String = Temp(1)
        Dim Cx As String = Temp(2)
        Dim Dx As String = Temp(3)
        Dim Ex As String = Temp(4)

        ' C opens the bracket as written, then SignAdd of D and then x, so the x term comes second
        ' inside the bracket.
        Equation.Add(Ax & "x" & SignAdd(Bx) & "(" & Cx & SignAdd(Dx) & "x)=" & Ex)
    End Sub

    ''' <summary>
    ''' A and C run from -5 to 5 with magnitude at least 2, while D reaches 7, so only D may be 6 or
    ''' 7. The answer (CD-B)/(A-C) must be whole, nonzero and below 10 in size.
    ''' </summary>
    Private Sub GetBracketEq5()
        'Ａx±Ｂ＝ｃ（x±Dの形（Ａとｃの関数）

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,ｃ,Dに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = -5 To 5
            For B As Integer = -5 To 5
                For C As Integer = -5 To 5
                    For D As Integer = -5 To 7
                        Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (D <> 0)
                        Dim Sign2 As Boolean = (Math.Abs(A) <> 1) AndAlso (Math.Abs(C) <> 1)
                        Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(D))
                        Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(D))
                        Dim Sign5 As Boolean = (Math.Abs(C) <> Math.Abs(D))
                        ' Expanding gives (A-C)x = CD-B; e.g. 5x-4=3(x+2) gives 2x=10 and x=5.
                        ' Sign7 keeps |x| below 10.
                        Dim Sign6 As Boolean = (C * D - B <> 0) AndAlso (A - C <> 0) AndAlso ((C * D - B) Mod (A - C) = 0)
                        ' Sign7 repeats the A-C<>0 guard because it is evaluated even when Sign6
                        ' is false. Whenever Sign6 holds, the \ division is exact, so the bound
                        ' applies to the true answer.
                        Dim Sign7 As Boolean = (A - C <> 0) AndAlso (Math.Abs((C * D - B) \ (A - C)) < 10)

                        If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 AndAlso Sign7 Then
                            EqList.Add(A & "," & B & "," & C & "," & D)
                        End If
                    Next
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        Dim Rand As New Random

        '方程式の数
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        Dim Temp As String() = EqList(EqNumber).Split(",")
        Dim Ax As String = Temp(0)
        Dim Bx As String = Temp(1)
        Dim Cx As String = Temp(2)
        Dim Dx As String = Temp(3)

        ' C is written directly before "(x", so a negative C shows as, for example, "=-3(x".
        Equation.Add(Ax & "x" & SignAdd(Bx) & "=" & Cx & "(x" & SignAdd(Dx) & ")")
    End Sub

    ''' <summary>
    ''' Adds one equation from each decimal form, in this order, three in all.
    ''' </summary>
    Private Sub GetDecimalEq()
        GetDecimalEq1()
        GetDecimalEq2()
        GetDecimalEq3()
    End Sub

    ''' <summary>
    ''' Works in tenths: the integers B, C and A are tested for a whole answer and only divided by
    ''' 10 when stored. This gives 0.2 to 0.5 on the left, ±0.2 to ±0.5 on the right, and a constant
    ''' from ±1.1 to ±1.5.
    ''' </summary>
    Private Sub GetDecimalEq1()
        Dim EqList1 As New List(Of String)

        'Ａ,Ｂ,Cに相当する数字が以下のコードで作成したリストに入る
        For B As Integer = 1 To 5
            For C As Integer = -15 To 15
                For A As Integer = -5 To 5
                    Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0)
                    ' Sign2 keeps both coefficients away from 0.1 and -0.1.
                    Dim Sign2 As Boolean = (Math.Abs(B) <> 1) AndAlso (Math.Abs(A) <> 1)
                    ' Only |C| from 11 to 15 is kept, so the constant always has a whole part, 1.1
                    ' to 1.5.
                    Dim Sign3 As Boolean = (Math.Abs(C) > 10)
                    Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(A))
                    Dim Sign5 As Boolean = (Math.Abs(C) <> Math.Abs(A))
                    ' Scaled by 10, the equation becomes (B-A)x = -C; e.g. B=2, C=12, A=-4 gives
                    ' 0.2x+1.2=-0.4x and x=-2.
                    Dim Sign6 As Boolean = (B - A <> 0) AndAlso ((-C) Mod (B - A) = 0)

                    If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 Then
                        ' Stored as x-coefficient, constant, then right-hand coefficient, so
                        ' Temp1(0) below holds B/10.
                        EqList1.Add(B / 10 & "," & C / 10 & "," & A / 10)
                    End If
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList1
            Dim Temp As String() = Elem.Split(",")
            Dim Ax As String = Temp(0)
            Dim Bx As String = Temp(1)
            Dim Cx As String = Temp(2)
        Next

        Dim Rand1 As New Random
        Dim EqNumber1 As Integer = 3

        '小数係を作成
        Dim idx3 As Integer = Rand1.Next(0, EqList1.Count)
        ' The index is drawn from 0 to Count-1, and the fields come back as B/10, C/10 and A/10 in
        ' the order they were joined.
        Dim Temp1 As String() = EqList1(idx3).Split(",")
        Dim Ax1 As String = Temp1(0)
        Dim Bx1 As String = Temp1(1)
        Dim Cx1 As String = Temp1(2)
        ' The names Ax1, Bx1 and Cx1 hold the left coefficient, the constant and the right
        ' coefficient. The right coefficient is appended as it is, followed by x.
        Dim Result As String = Ax1 & "x" & SignAdd(Bx1) & "=" & Cx1 & "x"
        Equation.Add(Result)

    End Sub

    ''' <summary>
    ''' The left coefficient B/10 is 0.2 to 0.5, the constant A/10 is ±0.1 to ±0.5, and the right
    ''' side C/10 is ±0.1 to ±0.9. The answer (C-A)/B must be whole, and one entry is added.
    ''' </summary>
    Private Sub GetDecimalEq2()
        Dim EqList1 As New List(Of String)

        'Ａ,Ｂ,Cに相当する数字が以下のコードで作成したリストに入る
        For B As Integer = 1 To 5
            For A As Integer = -5 To 5
                For C As Integer = -9 To 9
                    Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0)
                    Dim Sign2 As Boolean = (Math.Abs(B) <> 1)
                    Dim Sign3 As Boolean = (Math.Abs(B) <> Math.Abs(A)) AndAlso (Math.Abs(B) <> Math.Abs(C))
                    Dim Sign4 As Boolean = (Math.Abs(A) <> Math.Abs(C))
                    ' Scaled by 10 this is Bx = C-A; e.g. 0.3x-0.2=0.4 gives 3x=6 and x=2.
                    Dim Sign5 As Boolean = (B <> 0) AndAlso ((C - A) Mod B = 0)

                    If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 Then
                        ' Stored as B, A, C, so below Ax1 is the x coefficient, Bx1 the constant
                        ' and Cx1 the right side.
                        EqList1.Add(B / 10 & "," & A / 10 & "," & C / 10)
                    End If
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList1
            Dim Temp As String() = Elem.Split(",")
            Dim Ax As String = Temp(0)
            Dim Bx As String = Temp(1)
            Dim Cx As String = Temp(2)
        Next

        Dim Rand1 As New Random
        Dim EqNumber1 As Integer = 3

        '小数係を作成
        Dim idx3 As Integer = Rand1.Next(0, EqList1.Count)
        Dim Temp1 As String() = EqList1(idx3).Split(",")
        Dim Ax1 As String = Temp1(0)
        Dim Bx1 As String = Temp1(1)
        Dim Cx1 As String = Temp1(2)
        ' Only the constant goes through SignAdd; the right side keeps its own minus when
        ' negative.
        Dim Result As String = Ax1 & "x" & SignAdd(Bx1) & "=" & Cx1
        Equation.Add(Result)
    End Sub
    ''' <summary>
    ''' Works in hundredths: A from 2 to 15 becomes 0.02 to 0.15, B becomes ±0.01 to ±0.05, d
    ''' becomes ±0.01 to ±0.09, and C is a multiple of 10. The answer (d-B)/(A-C) must be whole, and
    ''' one equation with a positive C is added.
    ''' </summary>
    Private Sub GetDecimalEq3()
        Dim EqList1 As New List(Of String)


        'Ａ,Ｂ,ｃ,Dに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = 2 To 15
            For B As Integer = -5 To 5
                ' Step 10 with zero excluded leaves C in ±10, ±20 and ±30, which is ±0.1 to ±0.3
                ' after the division by 100.
                For C As Integer = -30 To 30 Step 10
                    For d As Integer = -9 To 9
                        Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (d <> 0)
                        ' C is ±10, ±20 or ±30 and A is at most 15, so |A|<>|C| removes only A=10.
                        ' B and d stay below 10, so their comparisons with C always pass.
                        Dim Sign2 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(d))
                        Dim Sign3 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(d))
                        Dim Sign4 As Boolean = (Math.Abs(C) <> Math.Abs(d))
                        ' The test runs on the unscaled integers, since multiplying both sides by
                        ' 100 gives (A-C)x = d-B; e.g. A=12, B=3, C=10, d=-1 gives
                        ' 0.12x+0.03=0.1x-0.01 and x=-2.
                        Dim Sign5 As Boolean = (A - C <> 0) AndAlso ((d - B) Mod (A - C) = 0)

                        If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 Then
                            ' The "/" operator gives a Double, so A=12 prints as 0.12 and C=10 as
                            ' 0.1. The number of printed decimals follows the value, and the
                            ' length test below relies on that.
                            EqList1.Add(A / 100 & "," & B / 100 & "," & C / 100 & "," & d / 100)
                        End If
                    Next
                Next
            Next
        Next


        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList1
            Dim Temp As String() = Elem.Split(",")
            Dim Ax As String = Temp(0)
            Dim Bx As String = Temp(1)
            Dim Cx As String = Temp(2)
            Dim Dx As String = Temp(3)
        Next

        ' C/100 prints as 0.1, 0.2 or 0.3 for positive C and with a leading minus otherwise, so
        ' keeping length 3 keeps only positive right-hand coefficients.
        Dim EqList3 As IEnumerable(Of String) = EqList1.Where(Function(cs) PickUp(cs, 2).Length = 3)


        '小数桁をいくつかにする

        Dim Rand1 As New Random
        ' EqList3 is a deferred Where result, so Count and the indexer each walk EqList1 again and
        ' re-split the entries through PickUp.
        Dim EqNumber1 As Integer = Rand1.Next(0, EqList3.Count)
        Dim Temp1 As String() = EqList3(EqNumber1).Split(",")
        Dim Ax1 As String = Temp1(0)
        Dim Bx1 As String = Temp1(1)
        Dim Cx1 As String = Temp1(2)
        Dim Dx1 As String = Temp1(3)
        ' Only the two constants go through SignAdd; both coefficients are written as they are,
        ' each followed by x.
        Equation.Add(Ax1 & "x" & SignAdd(Bx1) & "=" & Cx1 & "x" & SignAdd(Dx1))
    End Sub
    ''' <summary>
    ''' Adds the 1/Ax form first and the (Px±A)/B form last. The middle equation comes from one of
    ''' two forms chosen at random.
    ''' </summary>
    Private Sub GetFractionEq()
        'ｘの係数が１の場合
        GetFractionEq1()

        'ｘの係数が１でない場合と両辺が分数の場合の方程式は
        '計算的に同じ形になるので１問作成する。
        With New Random
            ' Exactly one of the two runs, so this course always yields three equations.
            Select Case .Next(0, 2)
                Case 0
                    GetFractionEq2()
                Case 1
                    GetFractionEq3()
            End Select
        End With

        '係数が分数の場合
        GetFractionEq4()

    End Sub

    ''' <summary>
    ''' The denominators are A from 2 to 5 and C from ±2 to ±9, with |C| never equal to A. Clearing
    ''' them must give a whole answer below 20 in size, and one entry is added.
    ''' </summary>
    Private Sub GetFractionEq1()
        '1/Ａx±Ｂ=1/Cxの形

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,Cに相当する数字が以下のコードで作成したリストに入る

        For A As Integer = 2 To 5
            For B As Integer = -5 To 5
                For C As Integer = -9 To 9
                    Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0)
                    ' A<>1 is written without Math.Abs because A's loop is positive; for C, both 1
                    ' and -1 are excluded.
                    Dim Sign2 As Boolean = (A <> 1) AndAlso (Math.Abs(C) <> 1)
                    Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C))
                    Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C))
                    ' Multiplying by AC gives (C-A)x = -ABC; e.g. 1/2x+1=1/3x gives x=-6. Sign6
                    ' keeps |x| below 20.
                    Dim Sign5 As Boolean = (C - A <> 0) AndAlso ((-A) * B * C Mod (C - A) = 0)
                    ' This bound uses \ on values that Sign5 already found divisible, so it
                    ' measures the exact answer. For example, A=2, B=5, C=3 gives -30/1 = -30 and
                    ' is dropped.
                    Dim Sign6 As Boolean = (C - A <> 0) AndAlso (Math.Abs((-A) * B * C \ (C - A)) < 20)

                    If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 Then
                        EqList.Add(A & "," & B & "," & C)
                    End If
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Dim Temp As String() = Elem.Split(",")
            Dim Ax As String = Temp(0)
            Dim Bx As String = Temp(1)
            Dim Cx As String = Temp(2)
        Next

        Dim Rand As New Random

        '方程式の数
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        ' The random value indexes EqList, and Temp1 holds A, B and C in the order they were
        ' joined.
        Dim Temp1 As String() = EqList(EqNumber).Split(",")
        Dim Ax1 As String = Temp1(0)
        Dim Bx1 As String = Temp1(1)
        Dim Cx1 As String = Temp1(2)
        ' A negative C is written as -1/|C|x rather than with the minus inside the denominator.
        If Cx1.Contains("-") Then
            ' Each field is a plain integer, so Contains("-") is true only for a negative C.
            ' Substring(1) then drops that leading minus, turning "-3" into "3", and the minus is
            ' written before "1/" instead.
            Equation.Add("1/" & Ax1 & "x" & SignAdd(Bx1) & "=-1/" & Cx1.Substring(1) & "x")
        Else
            Equation.Add("1/" & Ax1 & "x" & SignAdd(Bx1) & "=1/" & Cx1 & "x")
        End If
    End Sub

    ''' <summary>
    ''' Scans 4×11×8×19×8 = 53,504 combinations with denominators A from 2 to 5 and C and E from 2
    ''' to 9. It keeps whole answers below 5 in size and adds one equation.
    ''' </summary>
    Private Sub GetFractionEq2()
        'x/Ａ±Ｂ/Ｃ=x/Ｃ±D/Eの形

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,Ｃ,D,Eに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = 2 To 5
            For B As Integer = -5 To 5
                For C As Integer = 2 To 9
                    For D As Integer = -9 To 9
                        For E As Integer = 2 To 9
                            Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (D <> 0) AndAlso (E <> 0)
                            Dim Sign2 As Boolean = (A <> 1) AndAlso (C <> 1) AndAlso (E <> 1)
                            Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(D)) AndAlso (Math.Abs(A) <> Math.Abs(E))
                            Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(D)) AndAlso (Math.Abs(B) <> Math.Abs(E))
                            Dim Sign5 As Boolean = (Math.Abs(C) <> Math.Abs(D)) AndAlso (Math.Abs(C) <> Math.Abs(E))
                            Dim Sign6 As Boolean = (Math.Abs(D) <> Math.Abs(E))
                            Dim Sign7 As Boolean = (GCD(Math.Abs(B), Math.Abs(C)) = 1) AndAlso (GCD(Math.Abs(D), Math.Abs(E)) = 1)
                            ' Multiplying by ACE gives (CE-AE)x = ACD-ABE; e.g. x/2+1/9=x/9+5/3
                            ' gives 21x=84 and x=4. Sign9 keeps |x| below 5.
                            Dim Sign8 As Boolean = (C * E - A * E <> 0) AndAlso ((A * C * D - A * B * E) Mod (C * E - A * E) = 0)
                            ' A, C and E are positive, so CE-AE equals E(C-A) and is zero only
                            ' when C equals A, which Sign3 also rejects. The guard is still needed
                            ' because each Sign is computed separately.
                            Dim Sign9 As Boolean = (C * E - A * E <> 0) AndAlso (Math.Abs((A * C * D - A * B * E) \ (C * E - A * E)) < 5)

                            If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 AndAlso Sign7 AndAlso Sign8 AndAlso Sign9 Then
                                EqList.Add(A & "," & B & "," & C & "," & D & "," & E)
                            End If
                        Next
                    Next
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離

        For Each Elem As String In EqList
            Dim Temp As String() = Elem.Split(",")
            Dim Ax As String = Temp(0)
            Dim Bx As String = Temp(1)
            Dim Cx As String = Temp(2)
            Dim Dx As String = Temp(3)
            Dim Ex As String = Temp(4)
        Next

        Dim Rand As New Random
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        Dim Temp1 As String() = EqList(EqNumber).Split(",")
        Dim Ax1 As String = Temp1(0)
        Dim Bx1 As String = Temp1(1)
        Dim Cx1 As String = Temp1(2)
        Dim Dx1 As String = Temp1(3)
        Dim Ex1 As String = Temp1(4)
        ' The first fraction's denominator is reused under the right-hand x, so A, C and E are the
        ' only denominators.
        Equation.Add("x/" & Ax1 & SignAdd(Bx1) & "/" & Cx1 & "=x/" & Cx1 & SignAdd(Dx1) & "/" & Ex1)
    End Sub

    ''' <summary>
    ''' A is -5 to -1 or 2 to 5, since A&lt;&gt;1 removes only +1. B runs from 2 to 5, C from ±1 to
    ''' ±9 and D from 2 to 9. The answer -AD/(D-BC) must be whole and below 10 in size, and one
    ''' entry is added.
    ''' </summary>
    Private Sub GetFractionEq3()
        '分数(x±Ａ)/Ｂ =Ｃ/Ｄxの形

        Dim EqList As New List(Of String)

        'Ａ,Ｂ,Ｃ,Dに相当する数字が以下のコードで作成したリストに入る
        For A As Integer = -5 To 5
            For B As Integer = 2 To 5
                For C As Integer = -9 To 9
                    For D As Integer = 2 To 9
                        Dim Sign1 As Boolean = (A <> 0) AndAlso (B <> 0) AndAlso (C <> 0) AndAlso (D <> 0)
                        Dim Sign2 As Boolean = (A <> 1) AndAlso (D <> 1)
                        Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(C)) AndAlso (Math.Abs(A) <> Math.Abs(D))
                        Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(C)) AndAlso (Math.Abs(B) <> Math.Abs(D))
                        Dim Sign5 As Boolean = (Math.Abs(C) <> Math.Abs(D))
                        ' Cross-multiplying gives (D-BC)x = -AD; e.g. (x+3)/2=1/4x gives 2x=-12
                        ' and x=-6. Sign7 keeps |x| below 10.
                        Dim Sign6 As Boolean = (D - C * B <> 0) AndAlso ((-A) * D Mod (D - C * B) = 0)
                        ' For example, A=5, B=2, C=1, D=3 gives D-BC=1 and x=-15, so Sign7 drops
                        ' it.
                        Dim Sign7 As Boolean = (D - C * B <> 0) AndAlso (Math.Abs(((-A) * D \ (D - C * B))) < 10)

                        If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 AndAlso Sign7 Then
                            EqList.Add(A & "," & B & "," & C & "," & D)
                        End If
                    Next
                Next
            Next
        Next

        'リストの中にある文字列をコンマによって分離
        For Each Elem As String In EqList
            Dim Temp As String() = Elem.Split(",")
            Dim Ax As String = Temp(0)
            Dim Bx As String = Temp(1)
            Dim Cx As String = Temp(2)
            Dim Dx As String = Temp(3)
        Next

        Dim Rand As New Random
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        Dim Temp1 As String() = EqList(EqNumber).Split(",")
        Dim Ax1 As String = Temp1(0)
        Dim Bx1 As String = Temp1(1)
        Dim Cx1 As String = Temp1(2)
        Dim Dx1 As String = Temp1(3)
        ' The right side is C, "/", D and then x, so a negative C puts its minus at the start of
        ' the right side, as in "=-3/4x".
        Equation.Add("(x" & SignAdd(Ax1) & ")/" & Bx1 & "=" & Cx1 & "/" & Dx1 & "x")
    End Sub

    ''' <summary>
    ''' Scans 5×11×4×5×19×4 = 83,600 combinations of P, A, B, Q, D and E, requiring all six
    ''' magnitudes to differ, so P and Q are never equal. The answer (BD-AE)/(PE-BQ) must be whole
    ''' and below 10 in size, and one entry is added.
    ''' </summary>
    Private Sub GetFractionEq4()
        '(Ｐx±Ａ)/Ｂ = (Ｑx±D)/E の形
        Dim EqList = New List(Of String)
        For P As Integer = 1 To 5
            For A As Integer = -5 To 5
                For B As Integer = 2 To 5
                    For Q As Integer = 1 To 5
                        For D As Integer = -9 To 9
                            For E As Integer = 2 To 5
                                Dim Sign1 As Boolean = (P <> 0) AndAlso (A <> 0) AndAlso (B <> 0) AndAlso (Q <> 0) AndAlso (D <> 0) AndAlso (E <> 0)
                                Dim Sign2 As Boolean = (Math.Abs(P) <> Math.Abs(A)) AndAlso (Math.Abs(P) <> Math.Abs(B)) AndAlso (Math.Abs(P) <> Math.Abs(Q)) AndAlso (Math.Abs(P) <> Math.Abs(D)) AndAlso (Math.Abs(P) <> Math.Abs(E))
                                Dim Sign3 As Boolean = (Math.Abs(A) <> Math.Abs(B)) AndAlso (Math.Abs(A) <> Math.Abs(Q)) AndAlso (Math.Abs(A) <> Math.Abs(D)) AndAlso (Math.Abs(A) <> Math.Abs(E))
                                Dim Sign4 As Boolean = (Math.Abs(B) <> Math.Abs(Q)) AndAlso (Math.Abs(B) <> Math.Abs(D)) AndAlso (Math.Abs(B) <> Math.Abs(E))
                                Dim Sign5 As Boolean = (Math.Abs(Q) <> Math.Abs(D)) AndAlso (Math.Abs(Q) <> Math.Abs(E))
                                Dim Sign6 As Boolean = (Math.Abs(D) <> Math.Abs(E))
                                ' Cross-multiplying gives (PE-BQ)x = BD-AE; e.g. (x+3)/2=(4x+9)/5
                                ' gives -3x=3 and x=-1. Sign8 keeps |x| below 10.
                                Dim Sign7 As Boolean = (P * E - B * Q <> 0) AndAlso ((B * D - A * E) Mod (P * E - B * Q) = 0)
                                Dim Sign8 As Boolean = (P * E - B * Q <> 0) AndAlso (Math.Abs((B * D - A * E) \ (P * E - B * Q)) < 10)

                                If Sign1 AndAlso Sign2 AndAlso Sign3 AndAlso Sign4 AndAlso Sign5 AndAlso Sign6 AndAlso Sign7 AndAlso Sign8 Then
                                    EqList.Add(P & "," & A & "," & B & "," & Q & "," & D & "," & E)
                                End If
                            Next
                        Next
                    Next
                Next
            Next
        Next
        For Each Elem As String In EqList
            Dim Temp As String() = Elem.Split(",")
            Dim Px As String = Temp(0)
            Dim Ax As String = Temp(1)
            Dim Bx As String = Temp(2)
            Dim Qx As String = Temp(3)
            Dim Dx As String = Temp(4)
            Dim Ex As String = Temp(5)

            'この処理は指定の方がＢ(定数項)を先に移項してしまい、
            '正しい計算結果が表示されないため行う。
            '（以下のResultの計算は関数を使用できない）
            Dim Result As String = "(" & Px & "x" & SignAdd(Ax) & ")/" & Bx & "=(" & Qx & "x" & SignAdd(Dx) & ")/" & Ex
            Restore(Result)

            Result = Make(Result)
        Next

        '方程式の数
        Dim Rand As New Random
        ' The value drawn is an index from 0 to Count-1, and the six fields come back in the order
        ' P, A, B, Q, D, E.
        Dim EqNumber As Integer = Rand.Next(0, EqList.Count)
        Dim Temp1 As String() = EqList(EqNumber).Split(",")
        Dim Px1 As String = Temp1(0)
        Dim Ax1 As String = Temp1(1)
        Dim Bx1 As String = Temp1(2)
        Dim Qx1 As String = Temp1(3)
        Dim Dx1 As String = Temp1(4)
        Dim Ex1 As String = Temp1(5)
        ' Rebuilds the string from the drawn fields in the same shape as the loop above. Restore
        ' is called on it, and the return value of Make is what reaches Equation.
        Dim Result1 As String = "(" & Px1 & "x" & SignAdd(Ax1) & ")/" & Bx1 & "=(" & Qx1 & "x" & SignAdd(Dx1) & ")/" & Ex1
        Restore(Result1)
        Result1 = Make(Result1)
        Equation.Add(Result1)
    End Sub

    ''' <summary>
    ''' Fields come in the order each generator joined them; an n past the last field throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function PickUp(Constant As String, n As Integer) As String
        ' Each call splits the whole entry again, so a filter that calls PickUp twice per entry
        ' splits it twice. For example, PickUp("3,5,2", 2) returns "2".
        Return Constant.Split(",")(n)
    End Function
End Class
