''' <summary>
''' Lets the user pick a course by radio button, then hands control to FormMain. On load the
''' controls are given their positions, fonts and captions, and the six course buttons get hover
''' handlers that switch them to bold blue with a hand cursor and back. Clicking OK (or pressing
''' Enter) stores the checked button's name, minus "RB", in the public Course field, hides this form
''' and shows FormMain.
''' </summary>
Public Class FormChoice
    Public Course As String

    Private Sub FormChoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '-------------------------------------------
        'フォーム
        Me.Text = "１次方程式指南"
        With RBChallenge
            .Location = New Point(12, 71)
            .Font = New Font("メイリオ", 12)
            .Text = "チャレンジコース"
        End With
        With LblChaComment
            .Location = New Point(32, 102)
            .Text = "教科書や問題集などに出ている問題を入力して" & vbCrLf & "１次方程式を解く。"
        End With
        With LblOmakase
            .Location = New Point(12, 143)
            .Font = New Font("メイリオ", 12)
            .Text = "おまかせコース"
        End With
        With LblOmaComment
            .Location = New Point(36, 167)
            .Text = "このアプリが作成した１次方程式を解く。"
        End With

        LblPrompt.Location = New Point(12, 9)
        RBBasic.Location = New Point(39, 193)
        Label1.Location = New Point(55, 220)
        RBStandard.Location = New Point(39, 246)
        Label2.Location = New Point(55, 273)
        RBBracket.Location = New Point(39, 299)
        Label3.Location = New Point(55, 326)
        RBDecimal.Location = New Point(256, 193)
        Label4.Location = New Point(272, 273)
        RBFraction.Location = New Point(256, 246)
        Label5.Location = New Point(272, 220)
        BtnOK.Location = New Point(357, 316)

        ' Only these six buttons get the hover effect; other controls keep their normal look.
        For Each RB As RadioButton In {RBChallenge, RBBasic, RBStandard, RBBracket, RBFraction, RBDecimal}
            AddHandler RB.MouseEnter, AddressOf RB_MouseEnter
            AddHandler RB.MouseLeave, AddressOf RB_MouseLeave
        Next

        Me.AcceptButton = BtnOK
    End Sub
    '-------------------------------------------
    'RadioButton
    Private Sub RB_MouseEnter(sender As Object, e As EventArgs)
        Dim RB As RadioButton = DirectCast(sender, RadioButton)
        RB.Cursor = Cursors.Hand
        RB.ForeColor = Color.Blue
        ' New Font(existing, style) builds a new font from the current one with just the style
        ' changed, so the size set at load is kept.
        RB.Font = New Font(RB.Font, FontStyle.Bold)
    End Sub

    Private Sub RB_MouseLeave(sender As Object, e As EventArgs)
        Dim RB As RadioButton = DirectCast(sender, RadioButton)
        ' The cursor is left as Hand because it only shows while the pointer is over the button
        ' anyway.
        RB.ForeColor = SystemColors.ControlText
        RB.Font = New Font(RB.Font, FontStyle.Regular)
    End Sub

    '-------------------------------------------
    'Button_Click
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        ' Only direct children of the form are scanned, so a radio button placed inside a
        ' container would not be found.
        For Each ctl As Control In Controls
            '選択したコースを取得
            If TypeOf ctl Is RadioButton Then
                Dim RB As RadioButton = DirectCast(ctl, RadioButton)
                If RB.Checked Then
                    ' For example "RBStandard" becomes "Standard"; if nothing is checked, Course
                    ' keeps its previous value.
                    Course = RB.Name.Replace("RB", "")
                End If
            End If
        Next

        Me.Hide()
        FormMain.Show()
    End Sub
End Class
