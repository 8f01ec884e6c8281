' Stand-in for Microsoft.VisualBasic's AppActivate, compiled into SKLinear (see README).
' Mono reports no window titles, so its AppActivate finds no window; this one asks the X server
' through xdotool. Being in SKLinear's own namespace, VB's name lookup finds it first.
Module AppActivateStub

    Public Sub AppActivate(Title As String)
        ' xdotool's own name search misses non-ASCII titles, so each shown window's name is compared.
        Dim Ids As String() = Xdotool("search --onlyvisible --name .").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim Id As String = Ids.FirstOrDefault(Function(w) Xdotool("getwindowname " & w).TrimEnd(vbLf) = Title)
        If Id Is Nothing Then Throw New ArgumentException("Process '" & Title & "' was not found.")
        Xdotool("windowactivate " & Id)
        Xdotool("windowfocus " & Id)
    End Sub

    Friend Function Xdotool(Args As String) As String
        Dim Psi As New Diagnostics.ProcessStartInfo("xdotool", Args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using P As Diagnostics.Process = Diagnostics.Process.Start(Psi)
            Dim Output As String = P.StandardOutput.ReadToEnd
            P.WaitForExit()
            Return Output
        End Using
    End Function

End Module
