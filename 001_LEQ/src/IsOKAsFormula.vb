' Checks whether an equation string is well formed, collecting a Japanese message for every
' problem found. The constructor runs Main once. IsCorrect starts True and every failed check sets
' it False and appends a message, so all checks always run and several messages can build up. Main
' checks in order: allowed characters, number formats, the count of "=", bracket counts per side,
' the first and last characters, forbidden adjacent pairs, bracket nesting and the contents of
' each bracket pair. Side is shared state: IsOKBracketCount writes it and Main reads it to name
' the side in the message.
Imports System.Text.RegularExpressions

Public Class IsOKAsFormula

    ''' <summary>
    ''' ResultErrorMessage returns this list itself, in the order the checks ran.
    ''' </summary>
    Dim ErrorMessage As New List(Of String)
    Dim IsCorrect As Boolean
    Dim Side As String

    Public Sub New(Fm As String)

        Main(Fm)

    End Sub

    '数式が適切ならTrueを返す関数
    Public Function ResultIsCorrect() As Boolean

        Return IsCorrect

    End Function

    '数式の不適切な理由を、表示する文字列の入ったリストとして返す関数
    Public Function ResultErrorMessage() As List(Of String)

        Return ErrorMessage

    End Function

    Private Sub Main(Fm As String)

        '適切な数式であると仮定する
        IsCorrect = True

        ' ↓数式に使われない文字が無いかの検出
        Dim regex As New Regex("[^-+*÷=a-z0-9²³⁴⁵⁶⁷⁸⁹./()]")

        '数式に使われない文字が含まれていれば不適切な数式
        If regex.IsMatch(Fm) Then
            ' Only the first disallowed character is quoted in the message.
            Dim match As Match = regex.Match(Fm)

            IsCorrect = False
            ErrorMessage.Add("数式に使われない文字が含まれています。例「" + match.ToString + "」")
        End If

        ' ↓数の確認
        '元の文字列を保存
        Dim Fm2 As String = Fm

        '数でないものを","にしたものに差し替え
        regex = New Regex("[-+*÷=a-z()²³⁴⁵⁶⁷⁸⁹]")
        ' Operators, letters, brackets and superscripts become commas, leaving only numbers.
        ' "2x+1.5=3/4" becomes "2,,1.5,3/4" and then "2,1.5,3/4" after collapsing, so exponents
        ' are never checked as numbers.
        Fm = regex.Replace(Fm, ",")
        While Fm.Contains(",,")
            Fm = Fm.Replace(",,", ",")
        End While
        If Fm.StartsWith(",") Then
            Fm = Fm.Substring(1)
        End If
        If Fm.EndsWith(",") Then
            Fm = Fm.Substring(0, Fm.Length - 1)
        End If
        '","を区切り文字として配列に代入
        Dim ns = Fm.Split(","c)

        Dim Nums As String = ""
        For Each n In ns
            Nums += n
        Next

        '数が1つもなければこのまま抜ける
        If Nums <> "" Then

            '各数について、数として正しいかを判定

            '"0","[1-9]始まりの整数","0.1以上の小数","[1-9]始まりの小数","[1-9]始まりの整数/[1-9]始まりの整数"
            '以外は不適切な数として検出
            regex = New Regex("^0$|^[^0]\d*$|^0\.\d*[^0]$|^[^0]\d*\.\d*[^0]$|^[^0]\d*/[^0]\d*$")
            For Each n In ns
                If Not regex.IsMatch(n) Then
                    IsCorrect = False
                    ErrorMessage.Add("「" + n + "」 が数として不適切です。")
                End If
            Next

        End If

        'Fm内容を元に戻す
        Fm = Fm2

        ' ↓イコール(=)の確認
        Dim eqC As Integer = CountChar(Fm, "="c)
        ' For "x=1=2" CountChar gives 2 and the message reports two "=".
        If eqC > 1 Then
            IsCorrect = False
            ErrorMessage.Add("「=」が" + eqC.ToString + "個あります。")
        End If

        '丸括弧
        '左辺、右辺フィールド
        Side = ""

        If Not IsOKBracketCount(Fm) Then
            IsCorrect = False
            If Side = "" Then
                ErrorMessage.Add("「(」と「)」の数が一致していません。")
            Else
                ErrorMessage.Add(Side + "で「(」と「)」の数が一致していません。")
            End If

        End If

        '各演算記号等が着手位置にないか
        ' ↓数式始端・末端の確認
        '或る文字列と或る文字列が続くのは不適切、ということを
        ' [=)+*÷./²³⁴⁵⁶⁷⁸⁹][-+*÷=(./]
        'で表すことが出来る。要素の範囲を狭めれば、必ず可換な2文字を省ける

        regex = New Regex("[=)+*÷./²³⁴⁵⁶⁷⁸⁹]")
        ' An empty Fm has no first or last character to report; IsLinear rejects it later.
        Dim first As String = Left(Fm, 1)
        If regex.IsMatch(first) Then
            Dim match As Match = regex.Match(first)
            IsCorrect = False
            ErrorMessage.Add("「" + match.Value + "」が式の始めにあります。")
        End If

        regex = New Regex("[-+*÷=(./]")
        Dim last As String = Right(Fm, 1)
        If regex.IsMatch(last) Then
            Dim match As Match = regex.Match(last)
            IsCorrect = False
            ErrorMessage.Add("「" + match.Value + "」が式の終わりにあります。")
        End If

        '↓演算記号等の使われ方の確認

        '不適切な並び方を列挙する
        'この中にある並び方をすると、不適切な数式になる
        Dim listRestricted = New Regex() {
            New Regex("[a-z][0-9.]"),
            New Regex("[-+*÷][-+*÷)=./²³⁴⁵⁶⁷⁸⁹]"),
            New Regex("[(][)=./²³⁴⁵⁶⁷⁸⁹]"),
            New Regex("[)][0-9.]"),
            New Regex("[=][=)./²³⁴⁵⁶⁷⁸⁹]"),
            New Regex("[./][-+*÷a-z()=./]"),
            New Regex("[²³⁴⁵⁶⁷⁸⁹][0-9(.²³⁴⁵⁶⁷⁸⁹]")
        }

        For Each r As Regex In listRestricted
            '該当する並び方を検出
            If r.IsMatch(Fm) Then
                ' Every match of the same pattern is quoted in one combined message.
                Dim matches As MatchCollection = r.Matches(Fm)
                IsCorrect = False
                Dim msg As String = ""
                For Each match As Match In matches
                    msg += "「" + match.Value + "」"
                Next
                ErrorMessage.Add(msg + "が不適切です。")
            End If
        Next

        '閉括弧が先にあるのは不適切
        If Not IsOKBracketUsage(Fm) Then
            IsCorrect = False
            ErrorMessage.Add("「(」、「)」の使い方が不適切です。")
        End If

        '丸括弧の中身の確認
        If (Fm.Contains("(") OrElse
            Fm.Contains(")")) AndAlso
            IsOKBracketCount(Fm) AndAlso
            IsOKBracketUsage(Fm) Then
            Dim idx As Integer = 0
            While Fm.IndexOf("(", idx) <> -1

                idx = Fm.IndexOf("(", idx)
                Dim endIdx = Fm.IndexOf(")", idx)
                ' Fm3 runs from this "(" to the nearest following ")", brackets included.
                Dim Fm3 = Fm.Substring(idx, endIdx - idx + 1)

                '変数がある場合
                '符号で始まっている場合、または符号が2つ以上ある場合は不適切
                If IsThereVars(Fm3) Then
                    ' With a letter inside, accepted forms are "(-...)", a term then a sign as in
                    ' "(2x+1)", or only digits, points, letters and superscripts as in "(2x²)" or
                    ' "(10x)"; "(+x)" fails.
                    regex = New Regex("^\(\-.+\)$|^\([^-+].*[-+].+\)$|^\([-+]\d+\)$|^\([0-9a-z.²³⁴⁵⁶⁷⁸⁹]+\)$")
                    If Not regex.IsMatch(Fm3) Then
                        IsCorrect = False
                        ErrorMessage.Add("「" + Fm3 + "」が不適切です。")
                    End If
                Else
                    '変数が無ければ、0や正の数だけを括弧で囲むのは不適切
                    regex = New Regex("^\(0\)$|^\([1-9]\d*\)$|^\(0\.\d*[1-9]\)$|^\([1-9]\d*\.\d*[1-9]\)$|^\([1-9]\d*/[1-9]\d*\)$")
                    If regex.IsMatch(Fm3) Then
                        IsCorrect = False
                        ErrorMessage.Add("「" + Fm3 + "」が不適切です。")
                    End If
                End If
                ' Moving one past the current "(" lets the next IndexOf find the following one.
                idx += 1
            End While
        End If

    End Sub

    '文字列の中の文字cの数を数える関数
    Private Function CountChar(s As String, c As Char) As Integer

        ' Counts by length difference. For "x=1=2" and "=", 5 - 3 gives 2.
        Return s.Length - s.Replace(c.ToString, "").Length

    End Function

    '括弧の前後が適切ならTrueを返す関数
    Private Function IsOKBracketUsage(Fm As String) As Boolean

        ' Keeps only the brackets on each side and removes "()" until none remain, so only
        ' correctly nested brackets vanish. "(x+(1))" reduces "(())" to "" and passes, while ")x("
        ' leaves ")(" and fails. Splitting at the first "=" makes a pair that spans "=" fail.
        Dim regex As New Regex("[^()]")

        If Fm.Contains("=") Then
            '左辺、右辺でそれぞれ確認
            Dim p = Fm.IndexOf("=")
            Dim s1 As String = Fm.Substring(0, p)
            Dim s2 As String = Fm.Substring(p + 1)
            '"(" 、 ")" 以外は削除
            s1 = regex.Replace(s1, "")
            s2 = regex.Replace(s2, "")
            '"()"が無くなるまで削除
            While s1.Contains("()")
                s1 = s1.Replace("()", "")
            End While
            While s2.Contains("()")
                s2 = s2.Replace("()", "")
            End While

            If (s1 = "") AndAlso (s2 = "") Then
                Return True
            End If
        Else
            Fm = regex.Replace(Fm, "")
            While Fm.Contains("()")
                Fm = Fm.Replace("()", "")
            End While

            If Fm = "" Then
                Return True
            End If
        End If

        Return False

    End Function

    '丸括弧の数が適切ならTrueを返す関数
    Private Function IsOKBracketCount(Fm As String) As Boolean

        ' Compares the "(" and ")" counts on each side of the first "=". On a mismatch it sets
        ' Side to name the side or sides at fault; for "(x=1)" both sides differ.
        If Fm.Contains("=") Then

            Dim p = Fm.IndexOf("=")
            Dim s1 As String = Fm.Substring(0, p)
            Dim s2 As String = Fm.Substring(p + 1)
            '括弧の数が偶数かを確認
            '左辺
            Dim b1 As Integer = CountChar(s1, "("c)
            Dim b2 As Integer = CountChar(s1, ")"c)
            '右辺
            Dim b3 As Integer = CountChar(s2, "("c)
            Dim b4 As Integer = CountChar(s2, ")"c)

            '左右両方の丸括弧の数が適正なら
            If (b1 = b2) AndAlso (b3 = b4) Then

                '適切な数式
                Return True

            Else
                If (b1 <> b2) AndAlso (b3 <> b4) Then
                    Side = "左辺、右辺のそれぞれ"
                ElseIf (b1 = b2) AndAlso (b3 <> b4) Then
                    Side = "右辺"
                ElseIf (b1 <> b2) AndAlso (b3 = b4) Then
                    Side = "左辺"
                End If
            End If

        Else
            '左右両方の丸括弧の数が適正なら
            Dim b1 As Integer = CountChar(Fm, "("c)
            Dim b2 As Integer = CountChar(Fm, ")"c)
            If b1 = b2 Then

                '適切な数式
                Return True

            End If

        End If

        Return False

    End Function

    '丸括弧の中の数式が適切かをチェックするために、中に変数があるかを判定する関数
    Private Function IsThereVars(Fm As String) As Boolean

        ' Returns True as soon as any lowercase a to z letter appears in Fm.
        Dim vars As String = "abcdefghijklmnopqrstuvwxyz"

        Dim listV As New List(Of Char)
        For Each v In vars
            listV.Add(v)
        Next

        Dim idx As Integer = Fm.IndexOfAny(listV.ToArray)

        If idx = -1 Then
            Return False
        Else
            Return True
        End If

    End Function

End Class
