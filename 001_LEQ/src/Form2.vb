''' <summary>
''' Reads a UTF-8 CSV next to the executable, with one equation and its expected answer per line,
''' and checks each equation in turn. IsOKAsFormula checks the syntax. Equations that pass are
''' solved with LinearEq, and each result becomes a row of a read-only grid. The columns hold the
''' equation, the syntax verdict, whether solving threw, the computed answer, the expected answer
''' and whether the two match.
''' </summary>
Public Class Form2

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim sr As New System.IO.StreamReader(Application.StartupPath + "\１次方程式指南一括検証.csv", System.Text.Encoding.UTF8)
        Dim csv1 As New List(Of String)
        Do While Not sr.EndOfStream
            csv1.Add(sr.ReadLine)
        Loop
        sr.Close()

        Dim eqList As New List(Of String)
        Dim AnswerList As New List(Of String)
        For Each l In csv1
            ' Only fields 0 and 1 are used; a line with no comma has no expected answer.
            Dim s() As String = l.Split(","c)
            eqList.Add(s(0))
            AnswerList.Add(If(s.Length > 1, s(1), ""))
        Next

        DataGridView1.ReadOnly = True
        Dim dt As New DataTable
        dt.Columns.Add("１次方程式")
        dt.Columns.Add("数式判定")
        dt.Columns.Add("エラー無し")
        dt.Columns.Add("計算した解")
        dt.Columns.Add("正しい解")
        dt.Columns.Add("正誤")

        Dim idx As Integer = 0

        For Each eq In eqList
            Dim r As DataRow = dt.NewRow
            r(0) = eq

            Dim okAsMFm As New LEQ.IsOKAsFormula(eq)
            If okAsMFm.ResultIsCorrect Then
                r(1) = "○"

                Try
                    Dim LinearEq As New LinearEq(eq)
                    r(2) = "○"
                    Dim lmsg As List(Of String) = LinearEq.ResultMsg
                    ' The computed answer is the last entry of ResultMsg with "答" removed and
                    ' trimmed. It counts as correct only if it equals the CSV text exactly, so
                    ' "x=3" and "x = 3" differ.
                    Dim ans = lmsg(lmsg.Count - 1)
                    ans = ans.Replace("答", "")
                    ans = ans.Trim
                    r(3) = ans
                    r(4) = AnswerList(idx)
                    If r(3).ToString = AnswerList(idx) Then
                        r(5) = "○"
                    Else
                        r(5) = "✕"
                    End If
                Catch ex As Exception
                    r(2) = "✕"
                    r(3) = ""
                    r(4) = AnswerList(idx)
                End Try

            Else
                r(1) = "✕"

                r(4) = AnswerList(idx)
            End If
                dt.Rows.Add(r)
            ' idx keeps AnswerList in step with eqList, since both were filled from the same CSV
            ' line.
            idx += 1
        Next

        DataGridView1.DataSource = dt
        For r As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Row headers are numbered from 1 so rows can be matched to CSV lines.
            DataGridView1.Rows(r).HeaderCell.Value = (r + 1).ToString
        Next
        DataGridView1.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)

    End Sub
End Class
