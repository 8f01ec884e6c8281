Imports System.Text.RegularExpressions

''' <summary>
''' The algebra on equation strings. The full form (Restore) puts a sign before every term and
''' writes the coefficient 1 out: "+2(+1x-3)=+4". A term is sign, coefficient and the rest
''' ("x", "(" for a bracket's opening, or nothing for a constant); ")" and ")/n" close a bracket.
''' Numbers are integers, decimals or fractions; results keep the kind of their inputs.
''' </summary>
Public Module MathMethodsBasic

    ''' <summary>
    ''' The pieces of the equation last passed to TakeApart.
    ''' </summary>
    Public Element() As String

#Region "式の形"
    Public Sub Restore(ByRef Fm As String)
        Fm = String.Join("", Tokens(Fm))
    End Sub

    Public Function Make(Fm As String) As String
        Dim Result As String = ""
        Dim Prev As String = "="
        For Each T In Tokens(Fm)
            Dim S As String = T
            If IsTerm(T) Then
                Dim C As String = CoTrim(T)
                Dim V As String = VarTrim(T)
                If C.Substring(1) = "1" AndAlso V <> "" Then C = C.Substring(0, 1)
                If C.StartsWith("+") AndAlso (Prev = "=" OrElse Prev.EndsWith("(")) Then C = C.Substring(1)
                S = C & V
            End If
            Result &= S
            Prev = T
        Next
        Return Result
    End Function

    Public Sub TakeApart(Fm As String)
        Element = Tokens(Fm).ToArray
    End Sub

    Public Function CoTrim(Term As String) As String
        Return Regex.Match(Term, "^[-+]?[0-9./]*").Value
    End Function

    Public Function VarTrim(Term As String) As String
        Return Term.Substring(CoTrim(Term).Length)
    End Function

    ''' <summary>
    ''' Splits Fm into full-form pieces: "x/2+1=3(x-1)" gives "+1/2x", "+1", "=", "+3(", "+1x", "-1", ")".
    ''' </summary>
    Private Function Tokens(Fm As String) As List(Of String)
        Dim List As New List(Of String)
        Dim i As Integer = 0
        Do While i < Fm.Length
            Dim c As Char = Fm(i)
            If c = "="c Then
                List.Add("=")
                i += 1
            ElseIf c = ")"c Then
                Dim M As Match = Regex.Match(Fm.Substring(i), "^\)(/\d+)?")
                List.Add(M.Value)
                i += M.Length
            Else
                Dim M As Match = Regex.Match(Fm.Substring(i), "^([-+]?)([0-9.]*(/[0-9]+)?)(\(|[^-+=()/]*(/[0-9]+)?)")
                Dim Sign As String = If(M.Groups(1).Value = "", "+", M.Groups(1).Value)
                Dim Co As String = M.Groups(2).Value
                Dim V As String = M.Groups(4).Value
                If M.Groups(5).Value <> "" Then
                    ' "x/2" and "2x/3": the denominator after the letter belongs to the coefficient.
                    V = V.Substring(0, V.Length - M.Groups(5).Length)
                    Co = Mlt(If(Co = "", "1", Co), "1" & M.Groups(5).Value).Substring(1)
                End If
                If Co.StartsWith("/") Then Co = "1" & Co
                If Co = "" AndAlso V <> "" Then Co = "1"
                List.Add(Sign & Co & V)
                i += Math.Max(M.Length, 1)
            End If
        Loop
        Return List
    End Function

    Private Function IsTerm(T As String) As Boolean
        Return Not (T = "=" OrElse T.StartsWith(")"))
    End Function

    Private Function IsXTerm(T As String) As Boolean
        Return VarTrim(T) <> "" AndAlso Not T.EndsWith("(")
    End Function

    Private Function Flip(T As String) As String
        Return If(T.StartsWith("-"), "+", "-") & T.Substring(1)
    End Function
#End Region

#Region "数"
    Public Function DecimalDepth(N As String) As Integer
        If N.Contains("/") OrElse Not N.Contains(".") Then Return 0
        Return N.Length - N.IndexOf(".") - 1
    End Function

    Public Function GCD(a As Integer, b As Integer) As Integer
        Return CInt(GcdL(a, b))
    End Function

    Public Function LCM(a As Integer, b As Integer) As Integer
        If a = 0 OrElse b = 0 Then Return 0
        Return Math.Abs((a \ GCD(a, b)) * b)
    End Function

    Private Function GcdL(a As Long, b As Long) As Long
        a = Math.Abs(a) : b = Math.Abs(b)
        Do While b <> 0
            Dim t As Long = a Mod b
            a = b : b = t
        Loop
        Return a
    End Function

    Public Function CFract(N As String) As String
        Dim Nu As Long, De As Long
        ToRational(N, Nu, De)
        Dim G As Long = GcdL(Nu, De)
        Dim Sign As String = If(Nu < 0, "-", If(N.StartsWith("+"), "+", ""))
        Return Sign & Math.Abs(Nu \ G) & "/" & De \ G
    End Function

    Public Function SignAdd(N As String) As String
        If N.StartsWith("+") OrElse N.StartsWith("-") Then Return N
        Return "+" & N
    End Function

    Public Function Mlt(a As String, b As String) As String
        Dim An As Long, Ad As Long, Bn As Long, Bd As Long
        Dim Kind As Integer = Math.Max(ToRational(a, An, Ad), ToRational(b, Bn, Bd))
        Return FromRational(An * Bn, Ad * Bd, Kind)
    End Function

    ''' <summary>
    ''' Reads a coefficient or number as numerator and denominator; a lone sign, or a sign and
    ''' "/n", stands for 1 or 1/n. Returns the kind: 0 integer, 1 decimal, 2 fraction.
    ''' </summary>
    Private Function ToRational(N As String, ByRef Nu As Long, ByRef De As Long) As Integer
        Dim S As String = N.Trim
        Dim Sign As Long = 1
        If S.StartsWith("-") Then Sign = -1
        S = S.TrimStart("+"c, "-"c)
        Dim Kind As Integer = 0
        De = 1
        If S.Contains("/") Then
            Dim p As Integer = S.IndexOf("/")
            Dim Dn As Long, Dd As Long
            ToRational(S.Substring(p + 1), Dn, Dd)
            ToRational(If(p = 0, "1", S.Substring(0, p)), Nu, De)
            Nu *= Dd : De *= Dn
            Kind = 2
        ElseIf S.Contains(".") Then
            Dim p As Integer = S.IndexOf(".")
            De = CLng(Math.Pow(10, S.Length - p - 1))
            Nu = CLng(S.Remove(p, 1))
            Kind = 1
        Else
            Nu = If(S = "", 1, CLng(S))
        End If
        If De = 0 Then Throw New DivideByZeroException(N)
        Nu *= Sign
        Return Kind
    End Function

    Private Function FromRational(Nu As Long, De As Long, Kind As Integer) As String
        Dim G As Long = GcdL(Nu, De)
        Nu \= G : De \= G
        If De < 0 Then Nu = -Nu : De = -De
        Dim Sign As String = If(Nu < 0, "-", "+")
        Nu = Math.Abs(Nu)
        If De = 1 Then Return Sign & Nu
        Dim R As Long = De
        Do While R Mod 2 = 0 : R \= 2 : Loop
        Do While R Mod 5 = 0 : R \= 5 : Loop
        If Kind = 1 AndAlso R = 1 Then
            Return Sign & (CDec(Nu) / CDec(De)).ToString("0.############################", Globalization.CultureInfo.InvariantCulture)
        End If
        Return Sign & Nu & "/" & De
    End Function
#End Region

#Region "式の変形"
    ''' <summary>
    ''' Both sides times M; inside a bracket only its coefficient is multiplied.
    ''' </summary>
    Public Function MltFm(Fm As String, M As String) As String
        Dim Result As String = ""
        Dim Depth As Integer = 0
        For Each T In Tokens(Fm)
            If T.StartsWith(")") Then
                Depth -= 1
                Result &= T
            ElseIf Depth = 0 AndAlso IsTerm(T) Then
                Result &= Mlt(CoTrim(T), M) & VarTrim(T)
            Else
                Result &= T
            End If
            If T.EndsWith("(") Then Depth += 1
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Removes brackets by the distributive law; a bracket followed by "/n" is divided by n too.
    ''' </summary>
    Public Sub Bracket(ByRef Fm As String)
        Dim T As List(Of String) = Tokens(Fm)
        Dim Result As String = ""
        Dim i As Integer = 0
        Do While i < T.Count
            If T(i).EndsWith("(") Then
                Dim Close As Integer = T.FindIndex(i, Function(s) s.StartsWith(")"))
                Dim Factor As String = CoTrim(T(i))
                If T(Close).Length > 1 Then Factor = Mlt(Factor, "1" & T(Close).Substring(1))
                For j As Integer = i + 1 To Close - 1
                    Result &= Mlt(Factor, CoTrim(T(j))) & VarTrim(T(j))
                Next
                i = Close
            Else
                Result &= T(i)
            End If
            i += 1
        Loop
        Fm = Result
    End Sub

    ''' <summary>
    ''' Mode 1: x terms to the left and constants to the right, each after the side's own terms.
    ''' Mode 0: every term to the left, the right side is "+0".
    ''' </summary>
    Public Sub Transpose(ByRef Fm As String, Mode As Integer)
        Dim L As New List(Of String), R As New List(Of String)
        Sides(Fm, L, R)
        Dim NewL As New List(Of String), NewR As New List(Of String)
        If Mode = 0 Then
            NewL.AddRange(L)
            NewL.AddRange(R.Select(AddressOf Flip))
        Else
            NewL.AddRange(L.Where(AddressOf IsXTerm))
            NewL.AddRange(R.Where(AddressOf IsXTerm).Select(AddressOf Flip))
            NewR.AddRange(R.Where(Function(s) Not IsXTerm(s)))
            NewR.AddRange(L.Where(Function(s) Not IsXTerm(s)).Select(AddressOf Flip))
        End If
        Fm = Side(NewL) & "=" & Side(NewR)
    End Sub

    ''' <summary>
    ''' On each side the terms with the same letters are summed into one, x terms first and the
    ''' constant last.
    ''' </summary>
    Public Sub CombineLikeTerms(ByRef Fm As String, Mode As Integer)
        Dim L As New List(Of String), R As New List(Of String)
        Sides(Fm, L, R)
        Fm = Side(Combine(L)) & "=" & Side(Combine(R))
    End Sub

    Private Function Combine(Terms As List(Of String)) As List(Of String)
        Dim Vars As List(Of String) = Terms.Select(AddressOf VarTrim).Distinct.OrderBy(Function(v) v = "").ToList
        Dim Result As New List(Of String)
        For Each V In Vars
            Dim Nu As Long = 0, De As Long = 1, Kind As Integer = 0
            For Each T In Terms.Where(Function(s) VarTrim(s) = V)
                Dim Tn As Long, Td As Long
                Kind = Math.Max(Kind, ToRational(CoTrim(T), Tn, Td))
                Nu = Nu * Td + Tn * De : De *= Td
            Next
            Result.Add(FromRational(Nu, De, Kind) & V)
        Next
        Return Result
    End Function

    Public Sub ToFractionFromDecimal(ByRef Fm As String)
        Fm = Regex.Replace(Fm, "\d+\.\d+", Function(M) CFract(M.Value))
    End Sub

    ''' <summary>
    ''' Every term times the LCM of the denominators, so that all coefficients are integers.
    ''' </summary>
    Public Sub AlignTerms(ByRef Fm As String)
        Dim M As Integer = 1
        For Each T In Tokens(Fm)
            Dim Co As String = CFract(CoTrim(T))
            M = LCM(M, CInt(Co.Substring(Co.IndexOf("/") + 1)))
        Next
        Fm = MltFm(Fm, M.ToString)
    End Sub

    ''' <summary>
    ''' Drops the terms of the left side whose coefficient is 0.
    ''' </summary>
    Public Sub ClearEquation(ByRef Fm As String)
        Dim L As New List(Of String), R As New List(Of String)
        Sides(Fm, L, R)
        L.RemoveAll(Function(s) Mlt(CoTrim(s), "1") = "+0")
        Fm = Side(L) & "=" & Side(R)
    End Sub

    Private Sub Sides(Fm As String, L As List(Of String), R As List(Of String))
        Dim T As List(Of String) = Tokens(Fm)
        Dim p As Integer = T.IndexOf("=")
        L.AddRange(T.Take(p))
        R.AddRange(T.Skip(p + 1))
    End Sub

    Private Function Side(Terms As List(Of String)) As String
        If Terms.Count = 0 Then Return "+0"
        Return String.Join("", Terms)
    End Function
#End Region

End Module
