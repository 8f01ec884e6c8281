<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The jobs of the windows, driven through their own controls.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub SolvesATypedEquationStepByStepInTheMainWindow()
        LEQ.My.MyProject.Forms.FormChoice.Course = "Challenge"
        Dim F As FormMain = LEQ.My.MyProject.Forms.FormMain
        F.Show()
        F.TxtEq.Text = "x+3=8"
        F.BtnStart.PerformClick()
        F.BtnNext.PerformClick()
        Assert.Equal("スルー(1)", F.BtnThrough.Text)
        F.TxtMyAns.Text = "x=3"
        F.BtnJudge.PerformClick()
        Assert.True(F.BtnJudge.Enabled)
        F.TxtMyAns.Text = "x=8-3"
        F.BtnJudge.PerformClick()
        Assert.False(F.BtnJudge.Enabled)
        F.BtnNext.PerformClick()
        F.BtnThrough.PerformClick()
        Assert.Equal("スルー(0)", F.BtnThrough.Text)
        Assert.False(F.BtnNext.Enabled)
        Assert.True(F.BtnNextEquation.Enabled)
        F.Close()
        LEQ.My.MyProject.Forms.FormChoice.Close()
    End Sub

    <Fact>
    Public Sub ChecksTheShippedCsvOfEquations()
        Using F As New Form2
            F.Show()
            F.Button1.PerformClick()
            Dim Rows = CType(F.DataGridView1.DataSource, Data.DataTable).Rows.Cast(Of Data.DataRow).ToList
            Assert.True(Rows.Count >= 10)
            Assert.Contains(Rows, Function(r) r(1).ToString = "✕")
            Assert.All(Rows.Where(Function(r) r(1).ToString = "○"), Sub(r) Assert.Equal("○", r(5).ToString))
        End Using
    End Sub

End Class
