Imports System.IO
Imports System.Runtime.CompilerServices

''' <summary>
''' The start of the program (frmMain's constructor, MyStartup) as a user starts it: with a
''' project on the command line, and with nothing after the last project has gone.
''' </summary>
Public Class StartTests

    ''' <summary>A fresh copy of tests/data/jobs: the project and its two glossaries.</summary>
    Public Shared Function JobData(<CallerFilePath> Optional ByVal here As String = "") As String
        Dim dir As String = Path.Combine(MainWindow.NewHome(), "jobs")
        Directory.CreateDirectory(dir)
        For Each f As String In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(here), "data", "jobs"))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Return dir
    End Function

    <Fact>
    Public Sub StartsWithTheProjectOnTheCommandLine()
        Dim data As String = JobData()
        MainWindow.Check(MainWindow.Run(MainWindow.NewHome(), """" & Path.Combine(data, "project.prj") & """", "StartTests.ProjectOpened"), "StartTests.ProjectOpened")
    End Sub

    Public Shared Sub ProjectOpened(ByVal form As frmMain)
        Assert.Equal("project.prj", TermViewMainModule.clsTobController.CurrentProjectFile)
        Assert.Equal(2, TermViewMainModule.clsTobController.nTOB)
        Assert.Equal("用語集A", TermViewMainModule.clsTobController.tobTitle(0))
        Assert.Equal(0, TermViewMainModule.clsTobController.tobStatus(1))
        Assert.Equal(2, TermViewMainModule.clsTobController.nTWH)
        Assert.StartsWith("＊　クリップボードに英文をコピーして", form.TermList.Text)
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmSplashView)
    End Sub

End Class
