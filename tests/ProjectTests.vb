Imports System.IO

''' <summary>
''' The project registry (menu プロジェクト → プロジェクト登録簿を開く): frmProject's buttons through
''' ProjectManager and TobController, in one child started in a copy of tests/data/jobs with the
''' bare name project.prj on its command line.
''' </summary>
Public Class ProjectTests

    Private Shared ReadOnly Jobs() As String = {"ProjectTests.Detail", "ProjectTests.EditMembers", "ProjectTests.SaveAndReopen", "ProjectTests.NewProjectAndClose"}
    Private Shared ReadOnly Results As New Lazy(Of Dictionary(Of String, String))(
        Function() MainWindow.Run(MainWindow.JobData(), "project.prj", Jobs))

    <Fact> Public Sub DetailShowsTheFileAndItsPermissions()
        MainWindow.Check(Results.Value, Jobs(0))
    End Sub
    <Fact> Public Sub MembersAreReplacedAddedDeletedMovedSwitchedAndReset()
        MainWindow.Check(Results.Value, Jobs(1))
    End Sub
    <Fact> Public Sub SavedProjectOpensWithTheSameMembers()
        MainWindow.Check(Results.Value, Jobs(2))
    End Sub
    <Fact> Public Sub NewProjectIsSavedUnderItsNameAndThePanelCloses()
        MainWindow.Check(Results.Value, Jobs(3))
    End Sub

    Private Shared Folder As String
    Private Shared Panel As frmProject
    Private Shared Shown() As Boolean

    ''' <summary>The grid as the user reads it: St, Tr, Sc, TOB, 【作成日】訳語集名 a row.</summary>
    Private Shared Function Grid() As String()
        Return CType(Panel.ctrlProjectMember.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(
            Function(r) String.Join(",", r("Status"), r("Transparent"), r("FlectionSource"), r("TOB"), r("Contents"))).ToArray()
    End Function

    Private Shared Sub Click(ByVal button As Button, Optional ByVal row As Integer = -1)
        If row >= 0 Then Panel.ctrlProjectMember.CurrentRowIndex = row
        button.PerformClick()
    End Sub

    ''' <summary>Clicks 詳細 on the row and returns the frmTobDetail it showed, closed by 閉じる; every
    ''' label on its tabs is as tall as its font's line (Mono draws nothing in one that is lower).</summary>
    Private Shared Function Detail(ByVal row As Integer) As frmTobDetail
        Dim shown As frmTobDetail = Nothing
        Dialogs.Actions.Enqueue(Sub(f)
                                    shown = CType(f, frmTobDetail)
                                    shown.Command2.PerformClick()
                                End Sub)
        Click(Panel.Button10, row)
        Assert.Empty(shown.SSTab1.TabPages.Cast(Of TabPage)().SelectMany(Function(t) t.Controls.OfType(Of Label)()).
                     Where(Function(l) l.Font.Height > l.ClientSize.Height).Select(Function(l) l.Name))
        Return shown
    End Function

    ''' <summary>The next frmFlectionOption is answered with these boxes and OK; Shown keeps the
    ''' boxes as it showed them.</summary>
    Private Shared Sub Flection(ByVal transparent As Boolean, ByVal source As Boolean)
        Dialogs.Actions.Enqueue(Sub(f)
                                    Dim o As frmFlectionOption = CType(f, frmFlectionOption)
                                    Shown = {o.chkTransparent.Checked, o.chkFlectionSource.Checked}
                                    o.chkTransparent.Checked = transparent
                                    o.chkFlectionSource.Checked = source
                                    o.OKbutton.PerformClick()
                                End Sub)
    End Sub

    Public Shared Sub Detail(ByVal form As frmMain)
        form.プロジェクト登録簿を開くToolStripMenuItem.PerformClick()
        Panel = Application.OpenForms.OfType(Of frmProject)().Single()
        Folder = TermViewMainModule.clsTobController.CurrentProjectPath
        Assert.True(Panel.Visible)
        Assert.Equal({",○,○,terms.tob,【2026/12/01作成】 用語集A", ",,,locked.tob,【2026/12/02作成】 用語集B"}, Grid())

        Dim d As frmTobDetail = Detail(0)
        Assert.Equal("訳語集プロパティ　　【terms.tob】", d.Text)
        Assert.Equal("用語集A", d.GlossaryName.Text)
        Assert.Equal("●　作　成　：　TermEdit Version 1.0 ", d.GlossaryHeader.Text)
        Assert.Equal("●　登録エントリ数　：　4", d.NoOfEntries.Text)
        Assert.Equal("この訳語集に含まれる訳語エントリを抽出することは許可されています。", d.Extract.Text)
        Assert.Equal(Color.Blue, d.TobList.ForeColor)

        d = Detail(1)
        Assert.Equal("●　作　成　：　TermEdit Version 1.0 　【試用版】", d.GlossaryHeader.Text)
        Assert.Equal("この訳語集に含まれる訳語エントリを抽出することは許可されていません。", d.Extract.Text)
        Assert.Equal(Color.Red, d.Extract.ForeColor)
        Assert.Equal("この訳語集のTOB全体リストを表示することは許可されていません。", d.TobList.Text)
        Assert.Equal(Color.Red, d.TobList.ForeColor)
    End Sub

    Public Shared Sub EditMembers(ByVal form As frmMain)
        ' 参照: locked.tob is replaced by extra.tob after the question about the other name.
        Dialogs.Files.Enqueue(Path.Combine(Folder, "extra.tob"))
        Dialogs.Answers.Enqueue(DialogResult.Yes)
        Click(Panel.Button9, 1)
        Assert.Equal("元の訳語集TOBファイルとは異なる名前のファイルが指定されています。" & vbCr & vbCr & "プロジェクトメンバーを指定された訳語集TOBファイルに入れ替えますか。", Dialogs.Messages.Last())
        Assert.EndsWith(",extra.tob,【2026/12/03作成】 用語集C", Grid()(1))

        ' 詳細 of extra.tob: what its header holds, on the four tabs.
        Dim d As frmTobDetail = Detail(1)
        Assert.Equal({"用語集C", "ポンプ取扱説明書", "機械", "交換用の訳語集"}, {d.GlossaryName.Text, d.OriginalDocument.Text, d.ApplicationField.Text, d.GlossaryComment.Text})
        Assert.Equal({"編集者C", "発行者C", "初版", "メモC"}, {d.Editors.Text, d.Publisher.Text, d.History.Text, d.EditorsMemo.Text})
        Assert.Equal({"●　作成日　：　2026/12/03", "●　ファイルの場所　：　" & Folder}, {d.CreationDate.Text, d.FilePath.Text})
        Assert.Equal("この訳語集のTOB全体リストを表示することは許可されていません。", d.TobList.Text)

        ' 追加: a member already there is refused; a new one is added ON with the options chosen.
        Dialogs.Files.Enqueue(Path.Combine(Folder, "terms.tob"))
        Click(Panel.Button2)
        Assert.Equal("このTOBはすでにメンバーとしてプロジェクトに登録されています。", Dialogs.Messages.Last())
        ' locked.tob of a subfolder is no duplicate of the folder's own, nor the other way round.
        Directory.CreateDirectory(Path.Combine(Folder, "sub"))
        File.Copy(Path.Combine(Folder, "locked.tob"), Path.Combine(Folder, "sub", "locked.tob"))
        Dialogs.Files.Enqueue(Path.Combine(Folder, "sub", "locked.tob"))
        Flection(True, True)
        Click(Panel.Button2)
        Dialogs.Files.Enqueue(Path.Combine(Folder, "locked.tob"))
        Flection(True, True)
        Click(Panel.Button2)
        Assert.Equal({True, False}, Shown)
        Dialogs.Answers.Enqueue(DialogResult.Yes)
        Click(Panel.Button8, 2)
        Assert.Equal(",○,○,locked.tob,【2026/12/02作成】 用語集B", Grid()(2))
        Assert.True(TermViewMainModule.clsTobController.tobOpen(2))

        ' 削除 (answered No, then Yes), ▼, ON/OFF, 語尾変化オプション.
        Dialogs.Answers.Enqueue(DialogResult.No)
        Click(Panel.Button8, 0)
        Assert.Equal(3, Grid().Length)
        Dialogs.Answers.Enqueue(DialogResult.Yes)
        Click(Panel.Button8, 0)
        Assert.Equal("プロジェクトのメンバー  terms.tob  を削除しますか。", Dialogs.Messages.Last())
        Click(Panel.Button4, 0)
        Click(Panel.Button5, 0)
        Flection(True, False)
        Click(Panel.Button14, 1)
        Assert.Equal({False, False}, Shown)
        Assert.Equal({"OFF,○,○,locked.tob,【2026/12/02作成】 用語集B", "OFF,○,,extra.tob,【2026/12/03作成】 用語集C"}, Grid())
        Click(Panel.Button3, 1)
        Assert.Equal("extra.tob", Grid()(0).Split(","c)(3))

        ' 元に戻す: the project as its file holds it.
        Click(Panel.Button6)
        Assert.Equal({",○,○,terms.tob,【2026/12/01作成】 用語集A", ",,,locked.tob,【2026/12/02作成】 用語集B"}, Grid())
        Assert.False(TermViewMainModule.clsProjectManager.ProjectChanged)
    End Sub

    Public Shared Sub SaveAndReopen(ByVal form As frmMain)
        ' ▼ terms.tob, locked.tob OFF, terms.tob not transparent; 上書き保存 with no message.
        Dialogs.Messages.Clear()
        Click(Panel.Button4, 0)
        Click(Panel.Button5, 0)
        Flection(False, True)
        Click(Panel.Button14, 1)
        Click(Panel.Button11)
        Assert.Empty(Dialogs.Messages)
        Dim saved() As String = {"OFF,,,locked.tob,【2026/12/02作成】 用語集B", ",,○,terms.tob,【2026/12/01作成】 用語集A"}
        ' 既存のプロジェクトを開く: TobController.gOpenProject reads back what ProjectManager wrote.
        Dialogs.Files.Enqueue(Path.Combine(Folder, "project.prj"))
        Click(Panel.Button7)
        Assert.Equal(saved, Grid())
        Assert.Equal("プロジェクト：project.prj　　参照されるTOBの数：2", form.StatusLabel.Text.Trim())
        Assert.False(TermViewMainModule.clsTobController.TransparentMode)

        ' 名前を付けて保存 in another folder keeps the members' folder; 上書き保存 then writes the
        ' copy, and the copy opens the same.
        Directory.CreateDirectory(Path.Combine(Folder, "copy"))
        Dim copy As String = Path.Combine(Folder, "copy", "copy.prj")
        Dialogs.Files.Enqueue(copy)
        Click(Panel.Button12)
        Assert.Equal(copy, Panel.ctrlCurrentProject.Text)
        Click(Panel.Button11)
        Assert.Empty(Dialogs.Messages)
        Dialogs.Files.Enqueue(copy)
        Click(Panel.Button7)
        Assert.Equal(saved, Grid())

        ' A recent project picked in the list is opened.
        Assert.Equal({copy, Path.Combine(Folder, "project.prj")}, Panel.ctrlCurrentProject.Items.Cast(Of String)().ToArray())
        Panel.ctrlCurrentProject.SelectedIndex = 1
        Assert.Equal("project.prj", TermViewMainModule.clsTobController.CurrentProjectFile)
        Assert.Equal(saved, Grid())
        Assert.Equal("プロジェクト：project.prj (2メンバー)", form.StatusLabel.Text.Trim())
    End Sub

    Public Shared Sub NewProjectAndClose(ByVal form As frmMain)
        Click(Panel.Button1)
        Assert.Empty(Grid())
        Assert.Equal("NewProject", Panel.ctrlCurrentProject.Text)
        Assert.Equal("新規プロジェクト作成中", form.StatusLabel.Text.Trim())

        ' 上書き保存 of a new project asks for its file (名前を付けて保存).
        Dialogs.Files.Enqueue(Path.Combine(Folder, "terms.tob"))
        Flection(True, False)
        Click(Panel.Button2)
        Dim made As String = Path.Combine(Folder, "made.prj")
        Dialogs.Files.Enqueue(made)
        Click(Panel.Button11)
        Assert.Equal(made, Panel.ctrlCurrentProject.Text)
        Assert.Equal({"terms.tob" & vbTab & vbTab & vbTab & vbTab & "OFF"}, TermViewMainModule.clsXmlDocument.gReadProjectFile(made))

        ' A recent project that has gone since gives the message and a new project.
        File.Delete(Path.Combine(Folder, "copy", "copy.prj"))
        Panel.ctrlCurrentProject.SelectedIndex = 2
        Assert.Equal("指定されたプロジェクトは削除または移動されています。新しいプロジェクトを登録してください。", Dialogs.Messages.Last())
        Assert.Empty(Grid())

        Click(Panel.Button13)
        Assert.False(Panel.Visible)
        Assert.False(TermViewMainModule.clsProjectManager.PanelOpen)
    End Sub

End Class
