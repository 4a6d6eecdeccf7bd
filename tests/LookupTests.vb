Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' 原文入力 and what hangs on its result: the display settings of tab 1, the examples, the
''' context menu and the web look-ups, in one window started on tests/data/jobs/project.prj.
''' </summary>
Public Class LookupTests

    Private Const Text As String = "Check the valve." & vbCrLf & "The central processing unit runs the CPU."

    Private Shared ReadOnly Results As New Lazy(Of Dictionary(Of String, String))(
        Function() MainWindow.Run(MainWindow.NewHome(), """" & Path.Combine(MainWindow.JobData(), "project.prj") & """",
            "LookupTests.LooksUpTheClipboard", "LookupTests.CancelStopsTheLookUp", "LookupTests.DisplaySettingsRedrawTheLists",
            "LookupTests.ExamplesAndContextMenu", "LookupTests.WebLookUps", "LookupTests.ExamplesMergeIgnoringCase"))

    <Fact> Public Sub LookUp()
        MainWindow.Check(Results.Value, "LookupTests.LooksUpTheClipboard")
    End Sub
    <Fact> Public Sub Cancel()
        MainWindow.Check(Results.Value, "LookupTests.CancelStopsTheLookUp")
    End Sub
    <Fact> Public Sub DisplaySettings()
        MainWindow.Check(Results.Value, "LookupTests.DisplaySettingsRedrawTheLists")
    End Sub
    <Fact> Public Sub Examples()
        MainWindow.Check(Results.Value, "LookupTests.ExamplesAndContextMenu")
    End Sub
    <Fact> Public Sub WebLookUp()
        MainWindow.Check(Results.Value, "LookupTests.WebLookUps")
    End Sub
    <Fact> Public Sub ExamplesMerge()
        MainWindow.Check(Results.Value, "LookupTests.ExamplesMergeIgnoringCase")
    End Sub

    Private Shared Sub Input(ByVal form As frmMain, ByVal s As String)
        Clipboard.SetText(s)
        form.InputText.PerformClick()
    End Sub

    ''' <summary>The colour at each character of a pane: R, G, B(lack) or . for any other.</summary>
    Private Shared Function Colours(ByVal box As RichTextBox, ByVal start As Integer, ByVal length As Integer) As String
        Dim s As String = ""
        For i As Integer = start To start + length - 1
            box.Select(i, 1)
            Dim c As Integer = box.SelectionColor.ToArgb()
            s &= If(c = Color.Red.ToArgb(), "R", If(c = Color.Green.ToArgb(), "G", If(c = Color.Black.ToArgb(), "B", ".")))
        Next
        Return s
    End Function

    ''' <summary>A mouse press on the character at index, through the form's own handler.</summary>
    Private Shared Sub Press(ByVal form As frmMain, ByVal box As RichTextBox, ByVal index As Integer, ByVal button As MouseButtons)
        Dim p As Point = box.GetPositionFromCharIndex(index)
        GetType(frmMain).GetMethod(box.Name & "_MouseDown", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(form, New Object() {box, New MouseEventArgs(button, 1, p.X + 2, p.Y + 2, 0)})
    End Sub

    ''' <summary>A right click on a pane: its MouseDown handler, then the menu the system opens on it.</summary>
    Private Shared Sub RightClick(ByVal form As frmMain, ByVal box As RichTextBox)
        Press(form, box, 0, MouseButtons.Right)
        Dim p As Point = box.PointToScreen(New Point(5, 5))
        GetType(RichTextBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(box, New Object() {Message.Create(box.Handle, &H7B, box.Handle, New IntPtr((p.Y << 16) Or p.X))})
    End Sub

    Public Shared Sub LooksUpTheClipboard(ByVal form As frmMain)
        ' An empty clipboard gives an empty run, not an error.
        Clipboard.Clear()
        form.InputText.PerformClick()
        Assert.Empty(Dialogs.Messages)
        Input(form, Text)
        Dim list As String = form.TermList.Text
        ' both glossaries, a multi-word term, an inflected form (transparent), an abbreviation
        Assert.StartsWith("valve  " & vbLf & "  n-1.  バルブ" & vbLf & "   ( VLV ) n-2.  弁" & vbLf &
                          "central processing unit   ( CPU ) n.  中央処理装置" & vbLf & "run  v.  ①走る      ②実行する", list)
        Assert.Equal("訳語一覧表項目数 ：  4   原文マーク数　：　4    ", form.StatusLabel.Text)
        Assert.Equal(Text, form.SourceText.Text)
        ' the marked terms take the mark colour, the rest stays black
        Assert.Equal(Color.Red, form.MarkColor2.ForeColor)
        For Each term As String In {"valve", "central processing unit", "runs", "CPU"}
            Assert.Equal(New String("R"c, term.Length), Colours(form.SourceText, Text.IndexOf(term), term.Length))
        Next
        Assert.Equal("BBBBBBBBBB", Colours(form.SourceText, 0, 10))
        Assert.Equal("BBBBB", Colours(form.SourceText, Text.IndexOf(" the CPU"), 5))
    End Sub

    Public Shared Sub CancelStopsTheLookUp(ByVal form As frmMain)
        ' The user presses 中止 while the progress bar runs; the click is taken at the look-up's
        ' next DoEvents. The button stays 中止 until the look-up has stopped, and the scan stops
        ' where it was.
        Dim label As String = ""
        Dim after As String = ""
        Dim press As EventHandler = Sub()
                                        If Not form.ProgressBar.Visible Then Return
                                        label = form.InputText.Text
                                        Dialogs.Answers.Enqueue(DialogResult.Yes)
                                        form.BeginInvoke(New Action(Sub()
                                                                        form.InputText.PerformClick()
                                                                        after = form.InputText.Text
                                                                    End Sub))
                                    End Sub
        AddHandler form.ProgressBar.VisibleChanged, press
        Input(form, Text)
        RemoveHandler form.ProgressBar.VisibleChanged, press
        Assert.Equal("中止", label)
        Assert.Equal("中止", after)
        Assert.True(form.ProgressBar.Value < Text.Length, "scanned to " & form.ProgressBar.Value)
        Assert.EndsWith("処理を打切ってよろしいでしょうか。 ", Dialogs.Messages.Last())
        Assert.Equal("処理が打ち切られました。    ", form.StatusLabel.Text)
        Assert.Equal("", form.TermList.Text)
        Assert.Equal("", form.SourceText.Text)
        Assert.Equal("原文入力", form.InputText.Text)
    End Sub

    Public Shared Sub DisplaySettingsRedrawTheLists(ByVal form As frmMain)
        Input(form, Text)
        ' list order: alphabetical, then back to the order of the source
        form.アルファベット順.PerformClick()
        Assert.Matches("(?s)^central processing unit .*\nrun .*\nvalve ", form.TermList.Text)
        form.ListOrder.PerformButtonClick()
        Assert.Equal("O", form.ListOrder.Text)
        Assert.Matches("(?s)^valve .*\ncentral processing unit .*\nrun ", form.TermList.Text)
        ' items: F shows every item of the entry, L the chosen ones
        form.すべての項目FToolStripMenuItem.PerformClick()
        Assert.Contains("【語尾変化】 ran runs running       【分類】 IT", form.TermList.Text)
        form.ListItem.PerformButtonClick()
        Assert.Equal("L", form.ListItem.Text)
        Assert.DoesNotContain("【語尾変化】", form.TermList.Text)
        ' character size: the source in the size, the list one point less, its titles two more
        For Each size In {Tuple.Create(form.LToolStripMenuItem, 18.0F), Tuple.Create(form.中MToolStripMenuItem, 14.0F), Tuple.Create(form.小ToolStripMenuItem, 12.0F)}
            size.Item1.PerformClick()
            form.SourceText.Select(0, 1)
            Assert.Equal(size.Item2, form.SourceText.SelectionFont.Size)
            form.TermList.Select(form.TermList.Text.IndexOf("バルブ"), 1)
            Assert.Equal(size.Item2 - 1, form.TermList.SelectionFont.Size)
            form.TermList.Select(0, 1)
            Assert.Equal(size.Item2 + 2, form.TermList.SelectionFont.Size)
        Next
        form.CharSize.PerformButtonClick()
        Assert.Equal("大", form.CharSize.Text)
        ' mark colours: 1 colours the titles of the list, 2 the marked terms of the source
        For Each c In {Tuple.Create(form.赤ToolStripMenuItem, "RRRRR", form.TermList, 0), Tuple.Create(form.緑ToolStripMenuItem, "GGGGG", form.TermList, 0),
                       Tuple.Create(form.黒ToolStripMenuItem, "BBBBB", form.TermList, 0), Tuple.Create(form.赤ToolStripMenuItem1, "RRRRR", form.SourceText, 10),
                       Tuple.Create(form.緑ToolStripMenuItem1, "GGGGG", form.SourceText, 10), Tuple.Create(form.黒ToolStripMenuItem1, "BBBBB", form.SourceText, 10)}
            c.Item1.PerformClick()
            Assert.Equal(c.Item2, Colours(c.Item3, c.Item4, 5))
        Next
        form.MarkColor1.PerformButtonClick()
        form.MarkColor2.PerformButtonClick()
        Assert.Equal(Color.Red, form.MarkColor1.ForeColor)
        Assert.Equal("RRRRR", Colours(form.TermList, 0, 5))
        Assert.Equal("RRRRR", Colours(form.SourceText, 10, 5))
        Assert.Equal("BBBBB", Colours(form.SourceText, 5, 5))
        ' layouts: the orientation of the main and the sub splitter
        For Each l In {Tuple.Create(form.HV, Orientation.Horizontal, Orientation.Vertical), Tuple.Create(form.VH, Orientation.Vertical, Orientation.Horizontal),
                       Tuple.Create(form.HH, Orientation.Horizontal, Orientation.Horizontal)}
            l.Item1.PerformClick()
            Assert.Equal(l.Item2, form.MainSplitter.Orientation)
            Assert.Equal(l.Item3, form.SubSplitter.Orientation)
        Next
        form.ToolStripSplitButton1.PerformButtonClick()
        Assert.Equal(Orientation.Vertical, form.SubSplitter.Orientation)
    End Sub

    Public Shared Sub ExamplesAndContextMenu(ByVal form As frmMain)
        Input(form, Text)
        ' 用例: entries beginning with the word (from both glossaries), or holding it anywhere
        form.RetKey.Text = "valve"
        form.GetExample1.PerformClick()
        Assert.Equal("【valveの用例】" & vbLf & "valve  バルブ" & vbLf & "valve  弁" & vbLf, form.SampleList.Text)
        form.RetKey.Text = "unit"
        form.GetExample2.PerformClick()
        Assert.Equal("【unitの用例】" & vbLf & "central processing unit  中央処理装置" & vbLf, form.SampleList.Text)
        form.GetExample1.PerformClick()
        Assert.DoesNotContain("central processing unit", form.SampleList.Text)
        ' 中止 as the search starts: the button stays 中止 until the search has stopped
        Dim after As String = ""
        Dim stopper As EventHandler = Sub()
                                          If form.GetExample.Text <> "中止" OrElse after <> "" Then Return
                                          form.GetExample.PerformClick()
                                          after = form.GetExample.Text
                                      End Sub
        AddHandler form.GetExample.TextChanged, stopper
        form.RetKey.Text = "valve"
        form.GetExample1.PerformClick()
        RemoveHandler form.GetExample.TextChanged, stopper
        Assert.Equal("中止", after)
        Assert.Contains(">>> 検索は打ち切りました。", form.SampleList.Text)
        Assert.Equal("用例検索", form.GetExample.Text)
        ' a click on the inflected "runs" in the source: the list goes to "run", its examples shown
        Press(form, form.SourceText, Text.IndexOf("runs") + 1, MouseButtons.Left)
        Assert.Equal(form.TermList.Text.IndexOf("run  v."), form.TermList.SelectionStart)
        Assert.Equal("run", form.RetKey.Text)
        Assert.Equal("【runの用例】" & vbLf & "run  ①走る" & vbLf & "      ②実行する" & vbLf, form.SampleList.Text)
        ' the 《解説》 tag of the list shows the explanation, its 《リンク》 opens the web tab
        Press(form, form.TermList, form.TermList.Text.IndexOf("《解説》") + 1, MouseButtons.Left)
        Assert.Equal("【runの解説】" & vbLf & "He runs a program. 《リンク》", form.SampleList.Text)
        Press(form, form.SampleList, form.SampleList.Text.IndexOf("《リンク》") + 1, MouseButtons.Left)
        Assert.Equal(3, form.TabControl1.SelectedIndex)
        ' re-sorted, the link of the note shown still opens; the list text where the note's link
        ' would sit in the sample window opens nothing
        form.TabControl1.SelectTab(0)
        form.アルファベット順.PerformClick()
        Press(form, form.SampleList, form.SampleList.Text.IndexOf("《リンク》") + 1, MouseButtons.Left)
        Assert.Equal(3, form.TabControl1.SelectedIndex)
        form.TabControl1.SelectTab(0)
        Press(form, form.TermList, form.TermList.Text.IndexOf("《解説》") + 30, MouseButtons.Left)
        Assert.Equal(0, form.TabControl1.SelectedIndex)
        form.発生順.PerformClick()
        ' context menu over the source: コピー, 切り取り, 貼り付け
        form.TabControl1.SelectTab(0)
        form.SourceText.Select(Text.IndexOf("valve"), 5)
        RightClick(form, form.SourceText)
        form.CopyToolStripMenuItem.PerformClick()
        Assert.Equal("valve", Clipboard.GetText())
        form.SourceText.Select(0, 6)
        form.CutToolStripMenuItem.PerformClick()
        Assert.Equal("Check ", Clipboard.GetText())
        Assert.StartsWith("the valve.", form.SourceText.Text)
        form.PasteToolStripMenuItem.PerformClick()
        Assert.StartsWith(Text, form.SourceText.Text)
        ' a shorter list after the note: a click in the emptied sample window finds no link
        Input(form, "Check the valve.")
        Press(form, form.SampleList, 0, MouseButtons.Left)
        Assert.Equal(0, form.TabControl1.SelectedIndex)
    End Sub

    Public Shared Sub WebLookUps(ByVal form As frmMain)
        ' the captions are the names in WebPage, by which gAccessInternet finds the address
        Dim items() As ToolStripMenuItem = {form.Internet1, form.Internet2, form.Internet3, form.Internet4, form.Internet5, form.Internet6, form.Internet7}
        Dim tab3() As ToolStripMenuItem = {form.tab3Internet1, form.tab3Internet2, form.tab3Internet3, form.tab3Internet4, form.tab3Internet5, form.tab3Internet6, form.tab3Internet7}
        Dim menu() As ToolStripMenuItem = {form.cMenu1, form.cMenu2, form.cMenu3, form.cMenu4, form.cMenu5, form.cMenu6, form.cMenu7}
        For i As Integer = 0 To 6
            Assert.Equal(TermViewMainModule.clsViewManager.WebPage(i).Name, items(i).Text)
            Assert.Equal(items(i).Text, tab3(i).Text)
            Assert.Equal(items(i).Text, menu(i).Text)
        Next
        Dim web As Action(Of Action) = Sub(click)
                                           form.TabControl1.SelectTab(0)
                                           click()
                                           Assert.Equal(3, form.TabControl1.SelectedIndex)
                                           Assert.Equal("接続中・・・・・    ", form.StatusLabel.Text)
                                       End Sub
        form.RetKey.Text = "central processing unit"
        web(AddressOf form.Internet1.PerformClick)
        Assert.Equal("central processing unit", form.RetKey2.Text)
        form.RetKey2.Text = "valve"
        web(AddressOf form.tab3Internet7.PerformClick)
        Assert.Equal("valve", form.RetKey.Text)
        Input(form, Text)
        form.SourceText.Select(Text.IndexOf("CPU"), 3)
        RightClick(form, form.SourceText)
        web(AddressOf form.cMenu3.PerformClick)
        Assert.Equal("CPU", form.RetKey.Text)
        web(AddressOf form.MenuUserGroup.PerformClick)
    End Sub

    ''' <summary>
    ''' The examples of several glossaries are merged in the order the glossaries keep, which
    ''' ignores case: "valve" (terms.tob) before "Valve spring" (cased.tob). Runs last: it opens
    ''' another project.
    ''' </summary>
    Public Shared Sub ExamplesMergeIgnoringCase(ByVal form As frmMain)
        TermViewMainModule.clsProjectManager.gOpenProject(Path.Combine(TermViewMainModule.clsTobController.CurrentProjectPath, "cased.prj"))
        form.RetKey.Text = "valve"
        form.GetExample1.PerformClick()
        Assert.Equal("【valveの用例】" & vbLf & "valve  バルブ" & vbLf & "Valve spring  弁ばね" & vbLf, form.SampleList.Text)
    End Sub

End Class
