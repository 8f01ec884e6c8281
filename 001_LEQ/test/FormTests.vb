<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The jobs of the windows, driven through their own controls.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub SolvesATypedEquationStepByStepInTheMainWindow()
        ' The form is reached through its My.Forms default instance, so each test closes it and
        ' FormChoice at the end to get fresh ones next time.
        LEQ.My.MyProject.Forms.FormChoice.Course = "Challenge"
        Dim F As FormMain = LEQ.My.MyProject.Forms.FormMain
        F.Show()
        F.TxtEq.Text = "x+3=8"
        F.BtnStart.PerformClick()
        F.BtnNext.PerformClick()
        Assert.Equal("スルー(1)", F.BtnThrough.Text)
        F.TxtMyAns.Text = "x=3"
        F.BtnJudge.PerformClick()
        ' "x=3" is not the expected first step "x=8-3", so Judge stays enabled; the right step
        ' disables both Judge and the skip button.
        Assert.True(F.BtnJudge.Enabled)
        F.TxtMyAns.Text = "x=8-3"
        F.BtnJudge.PerformClick()
        Assert.False(F.BtnJudge.Enabled)
        Assert.False(F.BtnThrough.Enabled)
        F.BtnNext.PerformClick()
        F.BtnThrough.PerformClick()
        ' Skipping the last step takes the count from 1 to 0 and leaves only the next-equation
        ' button enabled.
        Assert.Equal("スルー(0)", F.BtnThrough.Text)
        Assert.False(F.BtnNext.Enabled)
        Assert.True(F.BtnNextEquation.Enabled)
        F.Close()
        LEQ.My.MyProject.Forms.FormChoice.Close()
    End Sub

    <Fact>
    Public Sub ChecksTheShippedCsvOfEquations()
        ' Form2 is built with New rather than through My.Forms, so Using disposes it.
        Using F As New Form2
            F.Show()
            F.Button1.PerformClick()
            Dim Rows = CType(F.DataGridView1.DataSource, Data.DataTable).Rows.Cast(Of Data.DataRow).ToList
            Assert.True(Rows.Count >= 10)
            Assert.Contains(Rows, Function(r) r(1).ToString = "✕")
            ' Column 1 of each row holds ○ or ✕, and every ○ row must show ○ in column 5 as well.
            Assert.All(Rows.Where(Function(r) r(1).ToString = "○"), Sub(r) Assert.Equal("○", r(5).ToString))
        End Using
    End Sub

    <Fact>
    Public Sub AShortSolutionAfterALongOneIsDrawnFromItsTop()
        LEQ.My.MyProject.Forms.FormChoice.Course = "Challenge"
        Dim F As FormMain = LEQ.My.MyProject.Forms.FormMain
        F.Show()
        Dim ShowAll = Sub(Eq As String)
                          F.TxtEq.Text = Eq
                          ' TxtEq_PreviewKeyDown is not public, so reflection calls it with F1 as
                          ' the pressed key.
                          GetType(FormMain).GetMethod("TxtEq_PreviewKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {F.TxtEq, New PreviewKeyDownEventArgs(Keys.F1)})
                      End Sub
        ' OY is a private Single; the long solution must leave it below 0, and a following short
        ' one, begun by Start or by F1, must bring it back to exactly 0 with the scroll bar
        ' disabled.
        Dim OY = Function() CSng(GetType(FormMain).GetField("OY", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F))
        ShowAll("0.5x-1/2=0.2(x-2)")
        Assert.True(F.VSBProcess.Enabled)
        Assert.True(OY() < 0)
        F.もう一度AToolStripMenuItem.PerformClick()
        F.TxtEq.Text = "x+3=8"
        F.BtnStart.PerformClick()
        Assert.False(F.VSBProcess.Enabled)
        Assert.Equal(0, OY())
        ShowAll("0.5x-1/2=0.2(x-2)")
        F.もう一度AToolStripMenuItem.PerformClick()
        ShowAll("2x+3(x-4)=8")
        Assert.False(F.VSBProcess.Enabled)
        Assert.Equal(0, OY())
        F.Close()
        LEQ.My.MyProject.Forms.FormChoice.Close()
    End Sub

    <Fact>
    Public Sub TheProblemSheetShowsEveryProblemAndCopiesTheClickedOne()
        Dim SheetFile As String = Application.StartupPath & "/Parts/Eq1Sheet.txt"
        Dim Shipped As String = IO.File.ReadAllText(SheetFile)
        ' The sheet file is swapped for three lines, one repeated, and restored in Finally so
        ' later runs see the shipped text.
        IO.File.WriteAllText(SheetFile, "3x=12" & vbLf & "x+4=-2" & vbLf & "3x=12" & vbLf)
        Try
            LEQ.My.MyProject.Forms.FormChoice.Course = "Challenge"
            Dim F As FormMain = LEQ.My.MyProject.Forms.FormMain
            F.Show()
            F.問題シートPToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Dim Labels = LEQ.My.MyProject.Forms.FormEqSheet.Controls.OfType(Of Label).ToList
            ' The ASCII minus comes back full-width, and the repeated "3x=12" still gets its own
            ' label on a row of its own.
            Assert.Equal({"3x=12", "x+4=－2", "3x=12"}, Labels.Select(Function(l) l.Text))
            Assert.Equal(3, Labels.Select(Function(l) l.Top).Distinct.Count)
            GetType(FormEqSheet).GetMethod("lbl_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(LEQ.My.MyProject.Forms.FormEqSheet, {Labels(1), EventArgs.Empty})
            Assert.Equal("x+4=－2", F.TxtEq.Text)
            F.Close()
            LEQ.My.MyProject.Forms.FormChoice.Close()
        Finally
            IO.File.WriteAllText(SheetFile, Shipped)
        End Try
    End Sub

    <Fact>
    Public Sub TheManualOpensInTheBrowser()
        Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Dir)
        ' A shell script named xdg-open, put first on PATH, writes the path it is given to
        ' "opened" instead of starting a browser.
        IO.File.WriteAllText(IO.Path.Combine(Dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Dir & "/opened""" & vbLf)
        System.Diagnostics.Process.Start("chmod", "+x " & Dir & "/xdg-open").WaitForExit()
        Dim Path As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Dir & ":" & Path)
        Try
            LEQ.My.MyProject.Forms.FormChoice.Course = "Challenge"
            Dim F As FormMain = LEQ.My.MyProject.Forms.FormMain
            F.Show()
            F.操作説明MToolStripMenuItem.PerformClick()
            Dim Opened As String = IO.Path.Combine(Dir, "opened")
            Dim Until As Date = Now.AddSeconds(10)
            ' The request may arrive after the click returns, so the file is polled every 100 ms
            ' for up to 10 seconds.
            While Not IO.File.Exists(Opened) AndAlso Now < Until
                Threading.Thread.Sleep(100)
            End While
            ' echo ends its output with a newline, which is trimmed before the compare.
            Dim Page As String = IO.File.ReadAllText(Opened).TrimEnd(vbLf)
            Assert.Equal(Application.StartupPath & "/Parts/index.html", Page)
            Assert.True(IO.File.Exists(Page))
            Assert.True(F.Visible)
            F.Close()
            LEQ.My.MyProject.Forms.FormChoice.Close()
        Finally
            Environment.SetEnvironmentVariable("PATH", Path)
        End Try
    End Sub

    <Fact>
    Public Sub TheSoftwareKeyboardTypesIntoTheMainWindow()
        LEQ.My.MyProject.Forms.FormChoice.Course = "Challenge"
        Dim F As FormMain = LEQ.My.MyProject.Forms.FormMain
        Dim Typed As String = Nothing, Started As Boolean
        ' Enter reaches the accept button only through a running message loop.
        Using K As New SKLinear.Form1, T As New Timer With {.Interval = 1000}
            ' After "2x", the plus, "=" and "4" are typed, the two ← moves put the caret between
            ' the plus and "=", so BS removes the plus and leaves "2x=4" before ⏎.
            Dim Presses As New Queue(Of String)({"2", "x", "＋", "=", "4", "←", "←", "BS", "⏎"})
            AddHandler T.Tick, Sub()
                                   ' With only ⏎ left, the box is read before Enter is pressed.
                                   If Presses.Count = 1 Then Typed = F.TxtEq.Text
                                   If Presses.Count = 0 Then
                                       Started = Not F.BtnStart.Enabled AndAlso F.BtnNext.Enabled
                                       T.Stop()
                                       ' Closing F ends Application.Run, so control returns to the
                                       ' asserts below.
                                       F.Close()
                                   Else
                                       Dim Key As String = Presses.Dequeue
                                       Dim Btn As Button = K.Controls.Cast(Of Button).First(Function(b) b.Text = Key)
                                       ' Btn_Click is not public; it is invoked with the button
                                       ' whose caption equals the key, so the full-width "＋" and
                                       ' the arrow captions must match the keyboard's exactly.
                                       GetType(SKLinear.Form1).GetMethod("Btn_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(K, {Btn, EventArgs.Empty})
                                   End If
                               End Sub
            ' The timer starts only once F is shown, then presses one key per second.
            AddHandler F.Shown, Sub() T.Start()
            Application.Run(F)
        End Using
        LEQ.My.MyProject.Forms.FormChoice.Close()
        Assert.Equal("2x=4", Typed)
        Assert.True(Started)
    End Sub

End Class
