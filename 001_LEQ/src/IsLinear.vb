' Decides whether an equation string is a linear equation in x. The constructor runs Main once and
' stores the verdict in isLE for ResultIsLinear. Main rejects strings whose only letter is not x,
' strings without "=", and already-solved forms such as "x=3", "x=1.5" or "x=1/2". Otherwise it
' rewrites the string through the MathMethodsBasic steps in GetStandardEquation and accepts only a
' standard shape such as "+2x-3=+0".
Imports System.Text.RegularExpressions

Public Class IsLinear

    Private isLE As Boolean

    Public Sub New(Fm As String)

        Main(Fm)

    End Sub

    '1次方程式かを返す関数
    Public Function ResultIsLinear() As Boolean

        Return isLE

    End Function

    Private Sub Main(Fm As String)

        '以下の複数の工程をこなすことでFmが1次方程式かを判定する

        '1.まず使われている文字を取得
        Dim uv() As Char = GetUsingVars(Fm)

        '使用されている文字が1種でなければ、1次方程式ではない
        If uv.Count <> 1 Then
            isLE = False
            Exit Sub
        End If

        '使われている文字がx以外であれば１次方程式ではない
        If uv(0) <> "x" Then
            isLE = False
            Exit Sub
        End If

        '2.「=」を受け取らなければ不適切
        If Not Fm.Contains("=") Then
            isLE = False
            Exit Sub
        End If

        '3.まずx=1.5 x=1/2型を排除
        'この段階でx=-4などはもう移項されて符号も反転している
        Dim regexCheck3 As New Regex("^x=-?\d+$|^x=-?\d+\.\d+$|^x=-?\d+/\d+$")

        If regexCheck3.IsMatch(Fm) Then
            isLE = False
            Exit Sub
        End If

        '4.標準的な1次方程式へと整理し、標準的1次方程式であるかを判定
        GetStandardEquation(Fm)
        ' Matches a signed integer coefficient on x, an optional signed integer constant and
        ' "=+0". "+2x-6=+0" and "+3x=+0" match; a fractional coefficient or a second x term does
        ' not.
        Dim regexCheck4 As New Regex("^[-+]\d+x([-+]\d+)?=\+0$")

        If regexCheck4.IsMatch(Fm) Then
            isLE = True
        Else
            isLE = False
        End If

    End Sub

    '数式で使われている文字を返す関数
    Private Function GetUsingVars(Fm As String) As Char()

        '日本語なら想定外の文字入力をここで止めておく
        Dim regexv0 As New Regex("[^a-z]")
        ' Everything except a to z is removed, so digits, operators and any non-ASCII letters
        ' never count as variables.
        Fm = regexv0.Replace(Fm, "")

        '数式を一文字ずつchar型配列に格納
        Dim vs() As Char = Fm.ToCharArray()

        '重複も取り除いて
        vs = vs.Distinct().ToArray()

        'ソートしておく
        Array.Sort(vs)

        Return vs

    End Function

    '標準的な1次方程式へと整理
    Private Sub GetStandardEquation(ByRef Fm As String)

        ' Decimals are converted to fractions first, so the later steps work only with integers
        ' and fractions.
        If Fm.Contains(".") Then
            MathMethodsBasic.ToFractionFromDecimal(Fm)
        End If
        '分配 
        MathMethodsBasic.Restore(Fm)
        MathMethodsBasic.Bracket(Fm)
        '移項
        MathMethodsBasic.Transpose(Fm, 0)
        '同類項の整理
        MathMethodsBasic.CombineLikeTerms(Fm, 0)
        'すべての項を分母を払った分数に
        MathMethodsBasic.AlignTerms(Fm)
        '式を整理
        MathMethodsBasic.ClearEquation(Fm)

    End Sub

    '文字列が負の整数なら絶対値の整数を、そうでなければ分数としてその値を返す関数
    Private Function AbV(N As String) As Decimal

        Dim returnN As Decimal

        If N.Contains("/") = True Then
            Dim p As Integer = N.IndexOf("/")
            '分子
            Dim a As Integer = CInt(N.Substring(0, p))
            '分子が負数なら正数にする
            a = Math.Abs(a)
            '分母
            Dim b As Integer = CInt(N.Substring(p + 1))
            returnN = Math.Round(CDec(a / b), 2, MidpointRounding.AwayFromZero)

        Else
            returnN = CDec(Math.Abs(CInt(N)))

        End If

        Return returnN

    End Function

    'a/b÷c/d
    Private Function Div(nA As String, nB As String) As String

        Dim returnn As String

        nA = MathMethodsBasic.CFract(nA)
        nB = MathMethodsBasic.CFract(nB)
        Dim p As Integer = nA.IndexOf("/")

        '分子 a
        Dim a As Integer = CInt(nA.Substring(0, p))
        '分母 b
        Dim b As Integer = CInt(nA.Substring(p + 1))

        p = nB.IndexOf("/")

        '分子 c
        Dim c As Integer = CInt(nB.Substring(0, p))
        '分母 d
        Dim d As Integer = CInt(nB.Substring(p + 1))
        '(a/b)/(c/d)=(ad)/(bc)
        Dim ad As Integer = a * d    '分子
        Dim bc As Integer = b * c    '分母

        '(ad)/(bc)が約分できる
        If ad Mod bc = 0 Then
            returnn = (ad \ bc).ToString
        Else
            Dim g As Integer = MathMethodsBasic.GCD(ad, bc)
            ad = ad \ g
            bc = bc \ g
            returnn = ad.ToString + "/" + bc.ToString
        End If

        Return returnn

    End Function

End Class
