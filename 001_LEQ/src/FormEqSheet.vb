''' <summary>
''' Shows the equation strings in Fm as clickable labels in a tool window docked to the right of
''' FormMain. Fm must be filled before the form is shown, because the Shown handler builds one label
''' per item, lays them out in columns and sizes the window to fit. Clicking a label copies its text
''' into FormMain.TxtEq, but only while that box is enabled.
''' </summary>
Public Class FormEqSheet
    Public Fm As List(Of String)

    Private Sub EqSheet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = FormMain.Left + FormMain.Width
        Me.Top = FormMain.Top
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.Text = "問題シート"
    End Sub

    Private Sub lbl_Click(sender As Object, e As EventArgs)
        With FormMain
            .Select()
            If .TxtEq.Enabled = True Then
                Dim lbl As Label = DirectCast(sender, Label)
                ' The text comes from the label, so it carries the full-width minus used for
                ' display rather than the original hyphen.
                .TxtEq.Text = Trim(lbl.Text)
                .Select()
                ' Moves the caret to the end so typing continues after the copied equation.
                .TxtEq.SelectionStart = .TxtEq.Text.Length
            End If
        End With
    End Sub

    Private Sub EqSheet_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' An empty Fm gives a zero-length array, so no labels are made and the window shrinks to
        ' just its 30-pixel margins.
        Dim lbl(Fm.Count - 1) As Label
        For i As Integer = 0 To lbl.Length - 1
            lbl(i) = New Label
            Me.Controls.Add(lbl(i))
            lbl(i).Font = New Font("メイリオ", Me.Font.Size)
            lbl(i).AutoSize = True
        Next

        Dim locX As Integer = 15
        Dim locY As Integer = 15
        Dim MaxRight As Integer = 0
        Dim MaxBottom As Integer = 0
        Dim px As Integer = locX
        Dim py As Integer = locY
        Dim MaxWidth As Integer = 0
        For i As Integer = 0 To Fm.Count - 1
            Dim item As String = Fm(i)
            lbl(i).Text = item.Replace("-", "－")
            lbl(i).Location = New Point(px, py)
            ' MaxWidth is taken only from labels already placed, so at i = 9 it is the widest of
            ' the first ten.
            If lbl(i).Width > MaxWidth Then MaxWidth = lbl(i).Width
            If lbl(i).Location.X + lbl(i).Width > MaxRight Then MaxRight = lbl(i).Location.X + lbl(i).Width
            If lbl(i).Location.Y + lbl(i).Height > MaxBottom Then MaxBottom = lbl(i).Location.Y + lbl(i).Height

            '10段に1列追加
            If i = 9 Then
                py = locY
                px = MaxWidth + 70
            Else
                py = py + 30
            End If
        Next

        ' MaxRight and MaxBottom already include the 15-pixel offset, so this adds a matching
        ' 15-pixel margin on the far sides.
        Me.ClientSize = New Size(locX * 2 + MaxRight, locY * 2 + MaxBottom)

        For Each L As Label In lbl
            AddHandler L.Click, AddressOf lbl_Click
        Next
    End Sub

End Class
