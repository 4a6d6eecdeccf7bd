Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>
''' Starting and closing the program as a user does, one HOME throughout: a project in a folder
''' with a space named on the command line, where the options and the window are changed and the
''' window is closed; a start with nothing on the command line that reopens it and ends by the menu
''' 終了; and a start after the project has gone. Also 検索オプション and バージョン情報.
''' </summary>
Public Class StartCloseTests

    ''' <summary>Set in the parent; a child reads its own HOME.</summary>
    Private Shared Home As String
    ''' <summary>
    ''' The sentence looked up by SearchOptions and OptionsRestored; their asserts expect its
    ''' "central processing unit" to list as 中央処理装置.
    ''' </summary>
    Private Shared ReadOnly Source As String = "The central processing unit runs."
    ''' <summary>
    ''' Three children run in turn on one HOME, so settings written when one window closes are read
    ''' at the next start. The merged dictionary answers all eight jobs, and Lazy starts the
    ''' children only for the first Fact that reads Value. CloseWindow and MenuExit close the
    ''' window, so each is the last job of its run.
    ''' </summary>
    Private Shared ReadOnly Runs As New Lazy(Of Dictionary(Of String, String))(
        Function()
            ' Home must be set before Data is called, since only in the parent does Data take this
            ' field rather than the HOME variable.
            Home = MainWindow.NewHome()
            ' JobData copies into a home of its own; moving that copy under Home as "my jobs" puts
            ' the project in a folder whose name has a space.
            Directory.Move(MainWindow.JobData(), Data)
            ' The quotes keep the space in "my jobs" from splitting the path into two arguments
            ' for the child.
            Dim results As Dictionary(Of String, String) = MainWindow.Run(Home, """" & Path.Combine(Data, "project.prj") & """",
                "StartCloseTests.Started", "StartCloseTests.SearchOptions", "StartCloseTests.AboutBox", "StartCloseTests.CloseWindow")
            ' An empty command line makes the start take the project from the saved settings. Add
            ' throws on a repeated key, so job names must differ between runs.
            For Each r In MainWindow.Run(Home, "", "StartCloseTests.Reopened", "StartCloseTests.OptionsRestored", "StartCloseTests.MenuExit")
                results.Add(r.Key, r.Value)
            Next
            ' With the file gone, the third start still names it from the settings and has to
            ' report it missing.
            File.Delete(Path.Combine(Data, "project.prj"))
            For Each r In MainWindow.Run(Home, "", "StartCloseTests.ProjectMissing")
                results.Add(r.Key, r.Value)
            Next
            Return results
        End Function)

    ''' <summary>The project's folder, with a space in its name.</summary>
    Private Shared Function Data() As String
        ' Both processes get the same folder. In the parent, Home holds the folder Runs made. In a
        ' child, Home stays Nothing, and HOME is that folder, because Run set it there.
        Return Path.Combine(If(Home, Environment.GetEnvironmentVariable("HOME")), "my jobs")
    End Function

    ''' <summary>The splash once the start is over: closed, with its last loading message.</summary>
    Private Shared Function Splash() As frmSplashView
        ' The backing field is read, not the My.Forms property, because that property would make a
        ' new splash in place of the disposed one.
        Return TermView.My.MyProject.Forms.m_frmSplashView
    End Function

    ''' <summary>Opens 検索オプション and lets the action set the dialog and close it.</summary>
    Private Shared Sub SetOptions(ByVal form As frmMain, ByVal action As Action(Of frmMainOption))
        ' The action is queued before the click. PerformClick returns only after the modal dialog
        ' closes, and the Dialogs timer closes it through the queued action while it is shown.
        Dialogs.Actions.Enqueue(Sub(f) action(CType(f, frmMainOption)))
        form.MenuSetOption.PerformClick()
    End Sub

    <Fact>
    Public Sub StartsWithTheProjectInAFolderWithASpace()
        MainWindow.Check(Runs.Value, "StartCloseTests.Started")
    End Sub

    ''' <summary>
    ''' Runs first in the first child, so the splash and controller still hold what the start did.
    ''' </summary>
    Public Shared Sub Started(ByVal form As frmMain)
        Assert.True(Splash().IsDisposed)
        Assert.Equal("前回のプロジェクトを復元しています" & ChrW(12288), Splash().LoadingMessage.Text)
        Assert.Equal(Data, TermViewMainModule.clsTobController.CurrentProjectPath)
        ' Two, as the two members in project.prj.
        Assert.Equal(2, TermViewMainModule.clsTobController.nTOB)
    End Sub

    <Fact>
    Public Sub SearchOptionsChangeTheLookUpAndTheListsOnlyOnOK()
        MainWindow.Check(Runs.Value, "StartCloseTests.SearchOptions")
    End Sub

    Public Shared Sub SearchOptions(ByVal form As frmMain)
        ' Once the source pane holds text, a change of options by OK shows up in the term lists.
        form.SourceText.Text = Source
        SetOptions(form, Sub(d)
                             d.optCLS.Checked = True
                             d.CnclButton.PerformClick()
                         End Sub)
        ' After Cancel, the list still shows its starting hint and ListingClass keeps 0, so the
        ' tick on optCLS was dropped.
        Assert.StartsWith("＊　クリップボードに英文をコピーして", form.TermList.Text)
        Assert.Equal(0S, TermViewMainModule.clsTermViewOption.ListingClass)

        SetOptions(form, Sub(d)
                             d.optCLS.Checked = True
                             d.OKbutton.PerformClick()
                         End Sub)
        ' OK sets the option and redoes the look-up, and both lists now show the 【分類】 line.
        Assert.Contains("中央処理装置", form.TermList.Text)
        Assert.Contains("【分類】 IT", form.TermList.Text)
        Assert.Contains("【分類】 IT", form.TermListWindow.Text)

        ' The flag starts True, so the assert below fails unless the action ran and read an
        ' unticked box.
        Dim shown As Boolean = True
        SetOptions(form, Sub(d)
                             d.ResetOptionButton.PerformClick()
                             shown = d.optCLS.Checked
                             d.CnclButton.PerformClick()
                         End Sub)
        Assert.False(shown)
        ' Reset then Cancel changes nothing: ListingClass stays 1 from the OK above.
        Assert.Equal(1S, TermViewMainModule.clsTermViewOption.ListingClass)
    End Sub

    <Fact>
    Public Sub AboutBoxShowsNameVersionAndCopyright()
        MainWindow.Check(Runs.Value, "StartCloseTests.AboutBox")
    End Sub

    Public Shared Sub AboutBox(ByVal form As frmMain)
        Dim texts() As String = Nothing
        Dialogs.Actions.Enqueue(Sub(f)
                                    Dim about As frmAboutMe = CType(f, frmAboutMe)
                                    texts = {about.ProgramName.Text, about.Version.Text, about.Copyright.Text}
                                    about.OKbutton.PerformClick()
                                End Sub)
        form.MenuVerjon.PerformClick()
        Assert.Equal({"TermView", "Version 1.0.0", "Copyright(C) By TermView developers"}, texts)
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmAboutMe)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettingsAndAStartWithNothingReopensTheLastProject()
        MainWindow.Check(Runs.Value, "StartCloseTests.CloseWindow")
        MainWindow.Check(Runs.Value, "StartCloseTests.Reopened")
    End Sub

    Public Shared Sub CloseWindow(ByVal form As frmMain)
        ' Each value set here is checked by Reopened in the next child, after the settings have
        ' been saved on close.
        form.ClientSize = New Size(700, 650)
        form.Location = New Point(40, 60)
        form.TabControl1.SelectTab(2)
        form.ListOrder.PerformButtonClick()
        form.小ToolStripMenuItem.PerformClick()
        ' Close must dispose the form with no question, so the two asserts show that no message
        ' box held the close back.
        form.Close()
        Assert.True(form.IsDisposed)
        Assert.Empty(Dialogs.Messages)
    End Sub

    Public Shared Sub Reopened(ByVal form As frmMain)
        ' This child started with nothing on its command line, so the project path came back from
        ' the saved settings.
        Assert.Equal("前回のプロジェクトを復元しています" & ChrW(12288), Splash().LoadingMessage.Text)
        Assert.Equal(Data, TermViewMainModule.clsTobController.CurrentProjectPath)
        Assert.StartsWith("プロジェクト：project.prj" & ChrW(12288) & ChrW(12288) & "参照されるTOBの数：2", form.StatusLabel.Text)
        Assert.Equal(2, TermViewMainModule.clsTobController.nTWH)
        Assert.StartsWith("＊　クリップボードに英文をコピーして", form.TermList.Text)
        Assert.Equal(New Size(700, 650), form.ClientSize)
        Assert.Equal(New Point(40, 60), form.Location)
        ' The splitter comes back where it was saved (Mono's SplitContainer may round it down a pixel).
        Dim saved As Integer = TermView.My.MySettings.Default.mSpltDistance1
        ' saved is read from the settings the child loaded, so the splitter is compared with what
        ' CloseWindow's close wrote.
        Assert.InRange(form.MainSplitter.SplitterDistance, saved - 1, saved)
        Assert.Equal(2, form.TabControl1.SelectedIndex)
        Assert.Equal("A", form.ListOrder.Text)
        Assert.Equal("小", form.CharSize.Text)
    End Sub

    <Fact>
    Public Sub SearchOptionsSurviveARestartAndResetOnOK()
        MainWindow.Check(Runs.Value, "StartCloseTests.OptionsRestored")
    End Sub

    Public Shared Sub OptionsRestored(ByVal form As frmMain)
        form.SourceText.Text = Source
        Dim shown As Boolean
        SetOptions(form, Sub(d)
                             ' The box is read before the reset; still ticked, it shows that the
                             ' OK from the first child survived the restart.
                             shown = d.optCLS.Checked
                             d.ResetOptionButton.PerformClick()
                             ' Reset then OK clears 【分類】 from both lists, and on exit the settings
                             ' hold ListingClass 0.
                             d.OKbutton.PerformClick()
                         End Sub)
        Assert.True(shown)
        Assert.Contains("中央処理装置", form.TermList.Text)
        Assert.DoesNotContain("【分類】", form.TermList.Text)
        Assert.DoesNotContain("【分類】", form.TermListWindow.Text)
    End Sub

    <Fact>
    Public Sub MenuExitClosesAndSavesTheSettings()
        MainWindow.Check(Runs.Value, "StartCloseTests.MenuExit")
        ' The folder of user.config is chosen by the .NET settings provider, so the whole of Home
        ' is searched, and Single needs exactly one file.
        Dim config As XDocument = XDocument.Load(Directory.GetFiles(Home, "user.config", SearchOption.AllDirectories).Single())
        Dim setting = Function(name As String) config.Descendants("setting").Single(Function(s) s.Attribute("name").Value = name).Element("value").Value
        ' LastTabIndex "1" comes from MenuExit's SelectTab(1) just before 終了.
        Assert.Equal("1", setting("LastTabIndex"))
        Assert.Equal("0", setting("ListingClass"))
        Assert.Equal(Path.Combine(Data, "project.prj"), setting("OldProject"))
    End Sub

    Public Shared Sub MenuExit(ByVal form As frmMain)
        form.TabControl1.SelectTab(1)
        form.終了XToolStripMenuItem.PerformClick()
        ' The form is disposed by the time PerformClick returns, so 終了 closes the window without
        ' any question.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub AMissingLastProjectLeavesAnEmptyState()
        MainWindow.Check(Runs.Value, "StartCloseTests.ProjectMissing")
    End Sub

    Public Shared Sub ProjectMissing(ByVal form As frmMain)
        ' Messages holds only this child's boxes, so the missing-project message is the only one
        ' shown. With no answer queued, it was closed with OK.
        Assert.Equal({"プロジェクトファイル" & Path.Combine(Data, "project.prj") & "が見つかりません。このあと「プロジェクト登録簿」" &
                      "を開いて新しいプロジェクトを作成するか、既存のプロジェクトファイルを開いてください。"}, Dialogs.Messages)
        Assert.StartsWith("現在プロジェクトファイルが開かれていません。", form.StatusLabel.Text)
        Assert.Equal(0, TermViewMainModule.clsTobController.nTOB)
        Assert.Equal(2, TermViewMainModule.clsTobController.nTWH)
        Assert.StartsWith("＊　クリップボードに英文をコピーして", form.TermList.Text)
        ' With no project open, 原文入力 refuses the look-up with a message, not an empty list.
        form.InputText.PerformClick()
        Assert.Equal("一括訳語検索を実行するためのプロジェクトが指定されていません。", Dialogs.Messages.Last())
    End Sub

End Class

''' <summary>
''' A glossary named bare on the command line, as from its own folder: it is opened ON as an
''' unsaved new project, and closing asks about that project and about the filled warehouse.
''' </summary>
Public Class DirectStartTests

    ''' <summary>
    ''' The glossary is copied into the child's home, which is also its working folder, so the bare
    ''' name "startjobs.tob" on the command line is found there.
    ''' </summary>
    Private Shared ReadOnly Runs As New Lazy(Of Dictionary(Of String, String))(
        Function()
            Dim home As String = MainWindow.NewHome()
            File.Copy(Path.Combine(MainWindow.JobData(), "terms.tob"), Path.Combine(home, "startjobs.tob"))
            Return MainWindow.Run(home, "startjobs.tob", "DirectStartTests.GlossaryOpened", "DirectStartTests.CloseQuestions")
        End Function)

    ''' <summary>原文入力 with Shift: the look-up of the text already in the source pane.</summary>
    Private Shared Sub LookUp(ByVal form As frmMain, ByVal text As String)
        form.SourceText.Text = text
        ' InputText_KeyDown is private, so reflection calls it. Shift must be down before the
        ' click for the click to look up the text already in the pane.
        GetType(frmMain).GetMethod("InputText_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form.InputText, New KeyEventArgs(Keys.ShiftKey Or Keys.Shift)})
        form.InputText.PerformClick()
    End Sub

    <Fact>
    Public Sub StartsWithAGlossaryOnTheCommandLine()
        MainWindow.Check(Runs.Value, "DirectStartTests.GlossaryOpened")
    End Sub

    Public Shared Sub GlossaryOpened(ByVal form As frmMain)
        With TermViewMainModule.clsTobController
            Assert.Equal("NewProject", .CurrentProjectFile)
            Assert.Equal(1, .nTOB)
            Assert.Equal("用語集A", .tobTitle(0))
            Assert.Equal(2, .nTWH)
        End With
        Assert.StartsWith("＊　クリップボードに英文をコピーして", form.TermList.Text)
        LookUp(form, "The central processing unit runs.")
        Assert.Contains("中央処理装置", form.TermList.Text)
    End Sub

    <Fact>
    Public Sub ClosingAsksAboutTheUnsavedProjectAndTheWarehouse()
        MainWindow.Check(Runs.Value, "DirectStartTests.CloseQuestions")
    End Sub

    Public Shared Sub CloseQuestions(ByVal form As frmMain)
        ' The warehouse is made active so the next look-up fills it; its count of 2 is what makes
        ' closing ask about it.
        form.訳語保管倉庫を開くOToolStripMenuItem.PerformClick()
        Dim warehouse As frmTermWarehouse = Application.OpenForms.OfType(Of frmTermWarehouse)().Single(Function(w) w.Visible)
        warehouse.TwhActive.PerformClick()
        LookUp(form, "The valve runs.")
        Assert.Equal("2", warehouse.nEntries.Text)

        ' Answers are taken one per message box, in order. No to the first question, about the
        ' changed project, cancels the close.
        Dialogs.Answers.Enqueue(DialogResult.No)
        form.Close()
        Assert.False(form.IsDisposed)
        Assert.Equal("現在のプロジェクトが変更されています。変更を無視して終了しますか。", Dialogs.Messages.Last())

        ' Yes passes the project question, and No to the warehouse question still keeps the window
        ' open.
        Dialogs.Answers.Enqueue(DialogResult.Yes)
        Dialogs.Answers.Enqueue(DialogResult.No)
        form.Close()
        Assert.False(form.IsDisposed)
        Assert.StartsWith("訳語保管倉庫に訳語エントリが残っています。", Dialogs.Messages.Last())

        ' Yes to both questions lets the close go on, and the form is disposed.
        Dialogs.Answers.Enqueue(DialogResult.Yes)
        Dialogs.Answers.Enqueue(DialogResult.Yes)
        form.Close()
        Assert.True(form.IsDisposed)
    End Sub

End Class
