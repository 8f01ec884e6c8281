''' <summary>
''' An on-screen key pad that never takes focus: it places itself at a "left,top" position given on
''' the command line and wires every button to one click handler. On each click it activates the
''' target window by title and sends that button's key through SendKeys, translating labels into
''' SendKeys syntax.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Extended window style that stops the form becoming active when clicked.
    ''' </summary>
    Private Const WS_EX_NOACTIVATE As Integer = &H8000000

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            ' フォーカスを取らないウィンドウにする
            Dim cp As CreateParams = MyBase.CreateParams

            If Not DesignMode Then
                cp.ExStyle = cp.ExStyle Or WS_EX_NOACTIVATE
            End If

            Return cp
        End Get
    End Property

    Private Sub SoftwareKey_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim args = System.Environment.GetCommandLineArgs()
        ' args(1) must be "left,top", e.g. "100,200" puts the form at 100,200.
        Dim p = args(1).Split(",")
        Me.Left = p(0)
        Me.Top = p(1)
        ' Assumes every top-level control is a Button.
        For Each btn As Button In Me.Controls
            AddHandler btn.Click, AddressOf Btn_Click
        Next
        Me.TopMost = True
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim wndName As String = "１次方程式指南"
        AppActivate(wndName)
        Me.Select()
    End Sub

    Private Sub Btn_Click(sender As Object, e As EventArgs)
        Dim wndName As String = "１次方程式指南"
        AppActivate(wndName)
        Dim btn As Button = sender
        Dim txt = btn.Text
        ' Braces escape characters SendKeys treats as special; "^(T)" sends Ctrl+T; unmatched
        ' labels pass through unchanged.
        Select Case txt
            Case "0" To "9", "x", "=", "/", "."
                txt = txt
            Case "(", ")"
                txt = "{" & txt & "}"
            Case "－"
                txt = "-"
            Case "＋"
                txt = "{+}"
            Case "Del"
                txt = "{DEL}"
            Case "BS"
                txt = "{BACKSPACE}"
            Case "→"
                txt = "{RIGHT}"
            Case "←"
                txt = "{LEFT}"
            Case "End"
                txt = "{END}"
            Case "⏎"
                txt = "{ENTER}"
            Case "スルー"
                txt = "^(T)"
        End Select
        SendKeys.Send(txt)
    End Sub

End Class
