''' <summary>
''' A fixed-size confirmation dialog with no control box. Its buttons carry DialogResult.Yes and
''' DialogResult.No, so closing it gives a modal caller the chosen answer.
''' </summary>
Public Class FormTryOrNot

    Private Sub FormTryOrNot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormBorderStyle = FormBorderStyle.FixedSingle
        ControlBox = False
        Text = "確認"
        Size = New Size(195, 120)
        BtnYes.DialogResult = DialogResult.Yes
        BtnNo.DialogResult = DialogResult.No
    End Sub

    Private Sub BtnYes_Click(sender As Object, e As EventArgs) Handles BtnYes.Click
        Close()
    End Sub

    Private Sub BtnNo_Click(sender As Object, e As EventArgs) Handles BtnNo.Click
        Close()
    End Sub

End Class
