Imports System.Reflection
Imports Xunit

''' <summary>
''' Runs the real frmMain in a child process of this test assembly. The program reads its own
''' command line (Command()) as it starts, and in the test host that line holds the host's own
''' arguments, so the window is started as a user starts it: a new process with the project, or
''' nothing, on its command line, and a home folder of its own for its settings, also its working
''' folder. There the jobs named in TERMVIEW_JOBS run one after another on the one window, and
''' each prints PASS or FAIL with its message. A job is named
''' Class.Method: a Public Shared Sub of a test class taking the frmMain.
''' </summary>
Public Module MainWindow

    Public Function Run(ByVal home As String, ByVal commandLine As String, ByVal ParamArray jobs() As String) As Dictionary(Of String, String)
        Dim exe As String = New Uri(Assembly.GetExecutingAssembly().CodeBase).LocalPath
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & commandLine)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        info.WorkingDirectory = home
        info.EnvironmentVariables("HOME") = home
        info.EnvironmentVariables("XDG_CONFIG_HOME") = IO.Path.Combine(home, ".config")
        info.EnvironmentVariables("XDG_DATA_HOME") = IO.Path.Combine(home, ".local", "share")
        info.EnvironmentVariables("TERMVIEW_JOBS") = String.Join(",", jobs)
        Dim results As New Dictionary(Of String, String)
        Using child As Process = Process.Start(info)
            Dim errors As Threading.Tasks.Task(Of String) = child.StandardError.ReadToEndAsync()
            Dim output As String = child.StandardOutput.ReadToEnd() & errors.Result
            child.WaitForExit()
            For Each line As String In output.Split(ControlChars.Lf)
                For Each job As String In jobs
                    If line.StartsWith("PASS " & job) OrElse line.StartsWith("FAIL " & job & ":") Then results(job) = line
                Next
            Next
            For Each job As String In jobs
                If Not results.ContainsKey(job) Then results(job) = "FAIL " & job & ": did not run. Output:" & output
            Next
        End Using
        Return results
    End Function

    ''' <summary>Fails with the child's message where the job did not pass.</summary>
    Public Sub Check(ByVal results As Dictionary(Of String, String), ByVal job As String)
        Assert.True(results(job) = "PASS " & job, results(job))
    End Sub

    ''' <summary>A fresh copy of tests/data/jobs: the projects and their glossaries.</summary>
    Public Function JobData(<Runtime.CompilerServices.CallerFilePath> Optional ByVal here As String = "") As String
        Dim dir As String = IO.Path.Combine(NewHome(), "jobs")
        IO.Directory.CreateDirectory(dir)
        For Each f As String In IO.Directory.GetFiles(IO.Path.Combine(IO.Path.GetDirectoryName(here), "data", "jobs"))
            IO.File.Copy(f, IO.Path.Combine(dir, IO.Path.GetFileName(f)))
        Next
        Return dir
    End Function

    Public Function NewHome() As String
        Dim home As String = IO.Path.Combine(IO.Path.GetTempPath(), "termview-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(home)
        Return home
    End Function

    ''' <summary>The child: starts the program's window and runs the jobs once it is shown.</summary>
    <STAThread()> Public Sub Main()
        Dialogs.Start()
        Dim form As New frmMain
        AddHandler form.Shown, Sub() form.BeginInvoke(New Action(Sub() RunJobs(form)))
        Application.Run(form)
    End Sub

    Private Sub RunJobs(ByVal form As frmMain)
        For Each job As String In Environment.GetEnvironmentVariable("TERMVIEW_JOBS").Split(","c)
            Try
                Dim name() As String = job.Split("."c)
                Dim cls As Type = GetType(MainWindow).Assembly.GetTypes().First(Function(t) t.Name = name(0))
                cls.GetMethod(name(1)).Invoke(Nothing, New Object() {form})
                Console.WriteLine("PASS " & job)
            Catch ex As TargetInvocationException
                Console.WriteLine("FAIL " & job & ": " & ex.InnerException.ToString().Replace(vbLf, " | "))
            End Try
            Console.Out.Flush()
        Next
        Environment.Exit(0)
    End Sub

End Module

''' <summary>
''' Answers the program's modal windows while a test runs, as a user would: a message box with the
''' next queued answer (OK when none is queued), a file dialog with the next queued path (cancelled
''' when none is queued), and any other modal window of the program with the next queued action.
''' What the message boxes said is kept in Messages.
''' </summary>
Public Module Dialogs
    Public Messages As New List(Of String)
    Public Answers As New Queue(Of DialogResult)
    Public Files As New Queue(Of String)
    Public Actions As New Queue(Of Action(Of Form))
    Private Seen As New HashSet(Of Form)
    Private Ticker As Timer

    Public Sub Start()
        If Ticker IsNot Nothing Then Return
        Ticker = New Timer With {.Interval = 100}
        AddHandler Ticker.Tick, AddressOf Answer
        Ticker.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Seen.Contains(f) OrElse Not f.Modal Then Continue For
            Seen.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            ElseIf f.GetType().Name = "DialogForm" Then
                If Files.Count = 0 Then
                    f.DialogResult = DialogResult.Cancel
                Else
                    AllControls(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Files.Dequeue()
                    f.AcceptButton.PerformClick()
                End If
            ElseIf Actions.Count > 0 Then
                Actions.Dequeue()(f)
            End If
        Next
    End Sub

    Private Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(k) New Control() {k}.Concat(AllControls(k)))
    End Function
End Module
