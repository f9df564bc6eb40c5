Imports System.IO
Imports System.Reflection

' Saved projects (obbeVikDATABASE6.DAT and obbeVikLASTCALC6.DAT beside the exe, i.e. the test output).
Public Class ProjectTests
    Implements IDisposable

    Private ReadOnly DataFiles() As String = {"obbeVikDATABASE6.DAT", "obbeVikLASTCALC6.DAT", "DATABASE1.DAT"}

    Sub New()
        Dispose()
    End Sub

    ' Removes only the data files these tests create (never the licence file).
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name In DataFiles
            File.Delete(System.IO.Path.Combine(Global.obbeVik.main.Path, name))
        Next
    End Sub

    ' A start as Form1_Load makes it, behind the licence check: language, then the last project.
    Private Function Start() As Global.obbeVik.obbeVik
        Dim f = NewForm()
        f.tsmLanguageUK.PerformClick()
        f.ReadDatafromLastCalc(False)
        Return f
    End Function

    ' The private steps a calculation (SaveDataOfLastCalc) and the exit (ResortRecordBeforeExit) run.
    Private Sub Run(f As Global.obbeVik.obbeVik, name As String)
        f.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
    End Sub

    Private Sub Enter(f As Global.obbeVik.obbeVik, cli As String, h As String, altitude As String, s1200 As Boolean, refr As Integer)
        f.txtCustomer.Text = cli
        f.txtProject.Text = "Project " & cli
        f.txtH.Text = h
        f.txtAltitude.Text = altitude
        f.rb1200S.Checked = s1200
        f.rb1200R.Checked = Not s1200
        f.cboRefr.SelectedIndex = refr
    End Sub

    Private Sub Shows(f As Global.obbeVik.obbeVik, cli As String, h As String, altitude As String, s1200 As Boolean, refr As Integer)
        Assert.Equal(cli, f.txtCustomer.Text)
        Assert.Equal("Project " & cli, f.txtProject.Text)
        Assert.Equal(h, f.txtH.Text)
        Assert.Equal(altitude, f.txtAltitude.Text)
        Assert.Equal(s1200, f.rb1200S.Checked)
        Assert.Equal(Not s1200, f.rb1200R.Checked)
        Assert.Equal(refr, f.cboRefr.SelectedIndex)
    End Sub

    <Fact>
    Sub TwoProjectsAreSavedSwitchedKeptOverARestartAndDeleted()
        ' A first start in an empty folder comes up with no project.
        Dim f = Start()
        Assert.Equal(0, f.cboProjects.Items.Count)
        Enter(f, "Zeta", "10", "300", True, 3)
        ' A key typed into the list leaves SelectedIndex at -1 on Mono; its handler's holder keeps the choice.
        f.cboRefr.SelectedIndex = -1
        Run(f, "SaveDataOfLastCalc")
        AnswerBoxes(Sub() f.tsbNewCalc.PerformClick(), DialogResult.Yes)
        Enter(f, "Alfa", "20", "900", False, 5)
        Run(f, "SaveDataOfLastCalc")
        ' Saving keeps the list in step and leaves the screen as it was.
        Assert.Equal(2, f.cboProjects.Items.Count)
        Assert.Equal(1, f.cboProjects.SelectedIndex)
        Shows(f, "Alfa", "20", "900", False, 5)

        f.cboProjects.SelectedIndex = 0
        Shows(f, "Zeta", "10", "300", True, 3)
        f.cboProjects.SelectedIndex = 1
        Shows(f, "Alfa", "20", "900", False, 5)

        ' Exit: the empty record New calculation leaves is dropped, the rest sorted by name.
        AnswerBoxes(Sub() f.tsbNewCalc.PerformClick(), DialogResult.Yes)
        Run(f, "ResortRecordBeforeExit")

        Dim g = Start()
        Assert.Equal(2, g.cboProjects.Items.Count)
        Assert.StartsWith("Alfa", g.cboProjects.Items(0).ToString())
        Shows(g, "Alfa", "20", "900", False, 5)

        AnswerBoxes(Sub() g.tsCurrentCalcDEL.PerformClick(), DialogResult.Yes)
        Assert.Equal(1, g.cboProjects.Items.Count)
        Shows(g, "Zeta", "10", "300", True, 3)
    End Sub
End Class
