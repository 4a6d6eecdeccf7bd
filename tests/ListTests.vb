Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>
''' The lists of the main window as a user runs them: 項目別検索 (tab 2, TermListManager),
''' 略語検索 (tab 3, AbbrevManager) and the term warehouse (frmTermWarehouse, WarehouseKeeper),
''' all in one child window started with the job project. terms.tob of this copy gets one more
''' entry, "3 dimensional" (3D), for the 記号・数字 button, and the project lists items.tob too,
''' whose one entry Mono's RichTextBox once failed to lay out.
''' </summary>
Public Class ListTests

    Private Shared ReadOnly Jobs() As String = {"ListTests.ItemSearch", "ListTests.WheelScrollsTheListItsWay",
                                                "ListTests.Abbreviations", "ListTests.Warehouse"}

    Private Shared ReadOnly Results As New Lazy(Of Dictionary(Of String, String))(
        Function()
            Dim data As String = MainWindow.JobData()
            Dim tob As String = Path.Combine(data, "terms.tob")
            File.WriteAllText(tob, File.ReadAllText(tob).Replace("central processing unit" & vbTab,
                "3 dimensional" & vbTab & "三次元" & vbTab & "名詞" & New String(CChar(vbTab), 10) & "3D" & vbLf & "central processing unit" & vbTab))
            Dim prj As String = Path.Combine(data, "project.prj")
            File.WriteAllText(prj, File.ReadAllText(prj).Replace("</Project>", "<Member>items.tob" & New String(CChar(vbTab), 4) & "</Member></Project>"))
            Return MainWindow.Run(MainWindow.NewHome(), """" & prj & """", Jobs)
        End Function)

    <Fact> Public Sub ItemSearchListsJumpsRetrievesNarrowsAndResets()
        MainWindow.Check(Results.Value, Jobs(0))
    End Sub

    <Fact> Public Sub WheelOverTheListScrollsItTheWayTheWheelTurns()
        MainWindow.Check(Results.Value, Jobs(1))
    End Sub

    <Fact> Public Sub AbbreviationButtonsListByInitialInOneOrAllGlossaries()
        MainWindow.Check(Results.Value, Jobs(2))
    End Sub

    <Fact> Public Sub WarehouseCollectsPermittedEntriesWhileActiveAndWritesThem()
        MainWindow.Check(Results.Value, Jobs(3))
    End Sub

    ''' <summary>Runs a private handler of frmMain as its control would.</summary>
    Private Shared Sub Raise(ByVal form As frmMain, ByVal handler As String, ByVal e As EventArgs)
        GetType(frmMain).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {form, e})
    End Sub

    ''' <summary>The entry the list window's caret (its top line) is on.</summary>
    Private Shared Function AtCaret(ByVal form As frmMain) As String
        Return form.TermListWindow.Text.Substring(form.TermListWindow.SelectionStart).Split(ControlChars.Lf)(0)
    End Function

    Public Shared Sub ItemSearch(ByVal form As frmMain)
        ' items.tob is listed while the tab is hidden, and the tab opens on it.
        form.TOBlist.SelectedIndex = 2
        form.TabControl1.SelectTab(1)
        Assert.StartsWith("bearing  [n]  項目" & vbLf & "** End of List **", form.TermListWindow.Text)
        ' All three glossaries are offered; locked.tob refuses listing and is left out of the total.
        Assert.Equal(New String() {"terms.tob", "locked.tob", "items.tob"}, form.TOBlist.Items.Cast(Of String)().ToArray())
        Assert.Equal("6件", form.AllCount.Text)
        form.TOBlist.SelectedIndex = 1
        Assert.Equal("この訳語集TOBファイルのTOB全体リストの表示は許可されていません。", form.TermListWindow.Text)
        form.TOBlist.SelectedIndex = 0
        Assert.StartsWith("3 dimensional (3D)  [n]  三次元" & vbLf & "central processing unit (CPU)", form.TermListWindow.Text)
        Assert.Contains(vbLf & "valve  [n]  バルブ" & vbLf & "** End of List **", form.TermListWindow.Text)

        ' Typed initials list from the first match; the bar then loads the entries above it.
        form.InputCaption.Text = "r"
        Assert.StartsWith("run  [v]  ①走る ②実行する", form.TermListWindow.Text)
        Raise(form, "TermScroll_Scroll", New ScrollEventArgs(ScrollEventType.SmallDecrement, 0, 0))
        Assert.Equal("data base  [n]  データベース", AtCaret(form))
        Raise(form, "TermScroll_Scroll", New ScrollEventArgs(ScrollEventType.SmallIncrement, 0, 1))
        Assert.StartsWith("run  [v]", AtCaret(form))
        ' From a first match on the first entry the bar stays there.
        form.InputCaption.Text = "3"
        Raise(form, "TermScroll_Scroll", New ScrollEventArgs(ScrollEventType.SmallDecrement, 0, 0))
        Assert.StartsWith("3 dimensional", AtCaret(form))
        Assert.Empty(Dialogs.Messages)

        ' 検索開始: each item and each method, counted in the status line.
        form.TlistSelectedTob.Checked = True
        For Each q As String() In New String()() {
                New String() {"原語", "前方一致", "ru", "1"}, New String() {"原語", "後方一致", "e", "2"},
                New String() {"原語", "部分一致", "a", "4"}, New String() {"原語", "完全一致", "run", "1"},
                New String() {"原語", "正規表現", "^(d|r)", "2"},
                New String() {"訳語", "完全一致", "実行する", "1"}, New String() {"略語", "前方一致", "3", "1"},
                New String() {"用例・解説", "部分一致", "program", "1"}, New String() {"出典", "部分一致", "x", "0"},
                New String() {"分類", "完全一致", "it", "1"}, New String() {"品詞", "完全一致", "名詞", "4"},
                New String() {"レベル", "部分一致", "1", "0"}, New String() {"原語", "正規表現", "([", "0"}}
            form.RetrieveItem.Text = q(0) : form.RetrieveMethod.Text = q(1) : form.KeyEntry.Text = q(2)
            form.RetrvButton.PerformClick()
            Assert.True("検索数：　" & q(3) = form.StatusLabel.Text.Trim(), String.Join(" ", q) & " gave " & form.StatusLabel.Text)
        Next
        ' A bad pattern finds nothing and shows no error.
        Assert.Equal("** End of List **", form.TermListWindow.Text.TrimEnd(ControlChars.Lf))
        Assert.Empty(Dialogs.Messages)

        form.RetrieveItem.Text = "原語" : form.RetrieveMethod.Text = "部分一致" : form.KeyEntry.Text = "a"
        form.RetrvButton.PerformClick()
        Assert.True(form.SelectButton.Visible AndAlso form.TobResetButton.Visible)
        ' Among the four found, a typed word lists from its own entry.
        form.InputCaption.Text = "central processing unit"
        Assert.StartsWith("central processing unit", form.TermListWindow.Text)
        form.InputCaption.Text = ""
        form.KeyEntry.Text = "v"
        form.SelectButton.PerformClick()
        Assert.Equal("検索数：　1", form.StatusLabel.Text)
        Assert.StartsWith("valve  [n]  バルブ" & vbLf & "** End of List **", form.TermListWindow.Text)
        form.TobResetButton.PerformClick()
        Assert.StartsWith("3 dimensional (3D)", form.TermListWindow.Text)
        Assert.False(form.SelectButton.Visible OrElse form.TobResetButton.Visible)

        ' すべて searches only the glossaries that permit listing: locked.tob's 弁 is not found.
        form.TlistAllTob.Checked = True
        form.KeyEntry.Text = "valve" : form.RetrieveMethod.Text = "完全一致"
        form.RetrvButton.PerformClick()
        Assert.Equal("検索数：　1", form.StatusLabel.Text.Trim())
        Assert.DoesNotContain("弁", form.TermListWindow.Text)
        form.TobResetButton.PerformClick()
    End Sub

    Public Shared Sub WheelScrollsTheListItsWay(ByVal form As frmMain)
        form.TabControl1.SelectTab(1)
        form.InputCaption.Text = ""
        Dim down As New MouseEventArgs(MouseButtons.None, 0, 5, 5, -120)
        Raise(form, "TermListWindow_MouseWheel", down)
        Raise(form, "TermListWindow_MouseWheel", down)
        Assert.Equal(2, form.TermScroll.Value)
        Assert.Equal("data base  [n]  データベース", AtCaret(form))
        Raise(form, "TermListWindow_MouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 120))
        Assert.Equal(1, form.TermScroll.Value)
        Assert.StartsWith("central processing unit (CPU)", AtCaret(form))
        ' Over the list the hover gives the bar the focus, and Mono hands the wheel to it.
        Raise(form, "TermScroll_MouseWheel", down)
        Assert.Equal("data base  [n]  データベース", AtCaret(form))
    End Sub

    Public Shared Sub Abbreviations(ByVal form As frmMain)
        form.TabControl1.SelectTab(2)
        Assert.Equal("A で始まる略語　総数：　0", form.AbrvResult.Text)
        form.Button3.PerformClick()
        Assert.Equal("C で始まる略語　総数：　1", form.AbrvResult.Text)
        Assert.StartsWith("CPU  central processing unit  [n]  中央処理装置", form.AbbListWindow.Text)
        form.Button28.PerformClick()
        Assert.Equal(vbLf & "記号・数字で始まる略語　総数：　1", form.AbrvResult.Text)
        Assert.StartsWith("3D  3 dimensional  [n]  三次元", form.AbbListWindow.Text)
        form.AbbTobList.SelectedIndex = 1
        Assert.Equal("検索不可", form.AbbSelCount.Text)

        ' All glossaries: those that refuse listing are passed on as -1 and skipped, so VLV of
        ' locked.tob is not listed.
        form.AbbAllTob.Checked = True
        form.Button3.PerformClick()
        Assert.Equal("C で始まる略語　総数：　1", form.AbrvResult.Text)
        form.Button21.PerformClick()
        Assert.Equal("V で始まる略語　総数：　0", form.AbrvResult.Text)
        Assert.Empty(Dialogs.Messages)
    End Sub

    Public Shared Sub Warehouse(ByVal form As frmMain)
        form.訳語保管倉庫を開くOToolStripMenuItem.PerformClick()
        Dim w As frmTermWarehouse = Application.OpenForms.OfType(Of frmTermWarehouse)().Single()
        Assert.True(w.Visible AndAlso w.TwhStop.Checked)
        Assert.Equal(Color.Gray, form.WarehouseIndicator.BackColor)

        ' Stopped, it collects nothing; running, it collects what terms.tob permits (not pump or
        ' 弁 of locked.tob).
        Clipboard.SetText("The valve and the pump run on the data base.")
        form.InputText.PerformClick()
        Assert.Equal(0, w.GlossaryWindow.Items.Count)
        w.TwhActive.PerformClick()
        Assert.Equal(Color.GreenYellow, form.WarehouseIndicator.BackColor)
        form.InputText.PerformClick()
        Assert.Equal(New String() {"data base", "run", "valve"}, w.GlossaryWindow.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
        Assert.Equal("3", w.nEntries.Text)

        w.GlossaryWindow.SelectedIndex = 1
        Assert.Equal("run  [動詞]" & vbLf & "      ①走る" & vbLf & "      ②実行する" & vbLf & "【語尾変化】 ran runs running" & vbLf & "【分類】 IT" & vbLf & "【用例・解説】 He runs a program. http://example.com/run", w.EntryContent.Text)
        w.KeyEntry.Text = "v"
        Assert.Equal(2, w.GlossaryWindow.SelectedIndex)
        Assert.StartsWith("valve  [名詞]", w.EntryContent.Text)

        Dim file As String = Path.Combine(Path.GetTempPath(), "twh-" & Guid.NewGuid().ToString("N") & ".xml")
        Dialogs.Files.Enqueue(file)
        w.WriteButton.PerformClick()
        Dim words = XDocument.Load(file).Descendants("Entry").Select(Function(x) x.Element("Eword").Value & "=" & x.Element("Jword").Value)
        Assert.Equal(New String() {"data base=データベース", "run=走る|実行する", "valve=バルブ"}, words.ToArray())
        IO.File.Delete(file)

        ' Saved in binary when full and opened again, with its labels.
        w.WarehouseKeeper.Max = 3
        w.WarehouseKeeper.gSiriarize(file, False)
        Assert.Equal(3, w.WarehouseKeeper.gDesiriarize(file, 1, True))
        Assert.Empty(Dialogs.Messages)
        w.WarehouseKeeper.Max = -1
        IO.File.Delete(file)

        Dialogs.Answers.Enqueue(DialogResult.Yes)
        w.ClearButton.PerformClick()
        Assert.Equal("現在保管しているすべての訳語エントリを削除します。よろしいですか。", Dialogs.Messages.Last())
        Assert.Equal("0", w.nEntries.Text)
        Assert.Equal(0, w.GlossaryWindow.Items.Count)
        w.TwhStop.PerformClick()
        Assert.Equal(Color.Gray, form.WarehouseIndicator.BackColor)

        ' Closing hides the window and keeps it for the next opening.
        w.Close()
        Assert.False(w.Visible)
        form.訳語保管倉庫を開くOToolStripMenuItem.PerformClick()
        Assert.True(w.Visible)
        w.Command3.PerformClick()
        Assert.False(w.IsDisposed OrElse w.Visible)
    End Sub

End Class
