' Manages the project panel: a list of up to ten recent project files and a grid of the current
' project's member TOB glossaries. Changes to members go through
' TermViewMainModule.clsTobController, and sDispItem then rebuilds the grid's DataTable from the
' controller's state. Changed records unsaved edits until a save or reload clears it. Opening,
' saving or switching a project moves its path to the front of OldProjects through sAddProject,
' and sInitProjectList then rebuilds the combo box from that array. The constructor must run
' first, because it creates the form, binds DT to the grid and starts in new-project mode.
#Region " Imports statements "


#End Region

Option Explicit On 
Option Strict On

Friend Class ProjectManager
#Region " Declarations "

    '   TOB操作クラス
    Private TobFileManager As xTerminology.TobFileManager

    ''' <summary>
    ''' Ten slots of recent project paths, most recent in slot 0, with "" marking an empty slot;
    ''' sAddProject, sSelectProject and sRemoveProject keep the non-empty entries packed at the
    ''' front.
    ''' </summary>
    Private OldProjects(9) As String             'プロジェクトリスト

    ''' <summary>
    ''' Built once by sMakeTable and bound to the member grid; sDispItem clears and refills it from
    ''' the controller on every change.
    ''' </summary>
    Private DT As System.Data.DataTable         '   プロジェクトデータテーブル
    Private MyForm As frmProject             'プロジェクトデータグリッド

    ''' <summary>
    ''' Both controls are taken from MyForm, so every list or grid update here changes the panel
    ''' form directly.
    ''' </summary>
    Private ctrlCurrentProject As ComboBox
    Private ctrlProjectMember As DataGrid

    ''' <summary>
    ''' Set by gShowPanel and gHidePanel, but gClosePanel hides the form without clearing it.
    ''' </summary>
    Private m_PanelOpen As Boolean          '   プロジェクトパネルの状態フラグ
    ''' <summary>
    ''' True from gNewProject, gDirectInitiation or the constructor until a project file is saved or
    ''' opened; while it is set, gUpdateProject goes to gSaveAS because no project file exists yet.
    ''' </summary>
    Private NewProjectMode As Boolean       'プロジェクトは新規構築中
    ''' <summary>
    ''' Name typed for a new project, kept by gClosePanel and put back into the combo box by
    ''' gInitiatePanel.
    ''' </summary>
    Private svProjectName As String
    Private svProjectPath As String
    ''' <summary>
    ''' Count of non-empty OldProjects entries, recounted only by sInitProjectList, so it can lag
    ''' behind until that runs.
    ''' </summary>
    Private nProject As Integer

    ''' <summary>
    ''' While True, gChangeCurProject skips releasing and reopening glossaries; it is raised around
    ''' programmatic SelectedIndex changes.
    ''' </summary>
    Private DontChange As Boolean
    ''' <summary>
    ''' Unsaved-edit flag: member operations set it, and saving, opening, switching or resetting
    ''' clears it.
    ''' </summary>
    Private Changed As Boolean
    ''' <summary>
    ''' Raised by sInitProjectList only while it assigns the combo box Text.
    ''' </summary>
    Private InhibitEvent As Boolean
#End Region

#Region " Properties "
    Public ReadOnly Property ProjectChanged() As Boolean
        Get
            ProjectChanged = Changed
        End Get
    End Property

    Public Property EventDisabled() As Boolean
        Get
            EventDisabled = InhibitEvent
        End Get
        Set(ByVal Value As Boolean)
            InhibitEvent = Value
        End Set
    End Property
    '   過去のプロジェクトのリストの外部からのアクセス
    Public Property Projects() As String()
        Get
            ' Returns the array itself rather than a copy, so callers that change its elements
            ' change the history.
            Projects = OldProjects
        End Get
        Set(ByVal Value As String())
            ' sAddProject and sRemoveProject index slots 0 through 9 directly, so an array
            ' assigned here needs at least ten elements.
            OldProjects = Value
        End Set
    End Property

    Private m_NoProject As Boolean
    Public Property NoProject() As String
        Get
            ' Stored as a Boolean but exposed as a String: CStr gives "True" or "False", and CBool
            ' in the setter throws InvalidCastException on text it cannot parse.
            NoProject = CStr(m_NoProject)
        End Get
        Set(ByVal Value As String)
            m_NoProject = CBool(Value)
        End Set
    End Property
    '   パネルの状態プロパティ

    Public Property PanelOpen() As Boolean
        Get
            PanelOpen = m_PanelOpen
        End Get
        Set(ByVal Value As Boolean)
            m_PanelOpen = Value
        End Set
    End Property

#End Region

#Region "Form Operations "
    ''' <summary>
    ''' Refreshes the combo box and grid when the panel is shown. In new-project mode it puts back
    ''' the typed name. Otherwise it selects the most recent project if its file still exists, and
    ''' blanks the text if it does not.
    ''' </summary>
    Public Sub gInitiatePanel()
        Dim s_Str As String
        sInitProjectList()
        sDispItem()
        If nProject > 0 Then
            If NewProjectMode Then
                '   新しいプロジェクトの構築中の場合
                ctrlCurrentProject.Text = svProjectName
                Exit Sub
            End If
            ' Dir returns "" when the path matches no file, which is how a deleted or moved recent
            ' project is detected.
            s_Str = Dir(OldProjects(0))
            If s_Str = "" Then
                ctrlCurrentProject.Text = ""
            Else
                ' DontChange keeps gChangeCurProject from reopening a project that is already
                ' loaded while the index is set.
                DontChange = True
                ctrlCurrentProject.SelectedIndex = 0
                DontChange = False
            End If
        End If
    End Sub


    Public Sub gShowPanel()
        MyForm.Show()
        m_PanelOpen = True
    End Sub
    Public Sub gHidePanel()
        MyForm.Hide()
        m_PanelOpen = False
    End Sub
    Public Sub gClosePanel()
        '   プロジェクトの状態を保存し、パネルを閉じる
        If NewProjectMode Then
            '   名前が入力されている可能性あり
            svProjectName = ctrlCurrentProject.Text
        End If
        MyForm.Hide()
    End Sub
    Public Sub gSetFocus()
        MyForm.Focus()
    End Sub
    ''' <summary>
    ''' In new-project mode gNewProject starts the member list over; otherwise the saved project
    ''' file is reread. Either way, edits made since the last save are dropped.
    ''' </summary>
    Public Sub gResetProject()
        '   プロジェクトを元のファイルに戻す
        If NewProjectMode Then
            gNewProject()
        Else
            '   Open状態の都合上、プロジェクトファイルを再読込する
            TermViewMainModule.clsTobController.gOpenProject(TermViewMainModule.clsTobController.CurrentProjectPath & "\" & TermViewMainModule.clsTobController.CurrentProjectFile)
            sDispItem()
        End If
        Changed = False
    End Sub
    ''' <summary>
    ''' Rewrites the current project file from the controller's members. It refuses to run with no
    ''' members, hands new projects to gSaveAS, and stops on a missing file or one with Hidden,
    ''' Directory, ReadOnly or System attributes. On an error the original bytes are written back.
    ''' </summary>
    Public Sub gUpdateProject()
        '   更新されたプロジェクトを保存する
        Dim fileno As Integer
        Dim curPath As String
        Dim sSline As String
        Dim sOpen As String, sTransparent As String, sFlection As String
        Dim ArrLine As String()
        Dim purePath As String
        Dim oldFile() As Byte
        On Error GoTo Err_Handler

        '   プロジェクトにTOBメンバーが存在しない場合の処理
        If TermViewMainModule.clsTobController.nTOB = 0 Then
            MsgBox("プロジェクトにメンバーTOBが含まれていません。")
            Exit Sub
        End If

        If NewProjectMode Then
            gSaveAS()
            Exit Sub
        End If
        fileno = FreeFile()
        curPath = IO.Path.Combine(TermViewMainModule.clsTobController.CurrentProjectPath, TermViewMainModule.clsTobController.CurrentProjectFile)
        If Dir(curPath) = "" Then
            MsgBox("プロジェクトファイルがありません。")
            Exit Sub
        Else
            '   ファイルの属性のチェック（書き込み禁止のときははねる）
            If (GetAttr(curPath) And (FileAttribute.Hidden Or FileAttribute.Directory Or FileAttribute.ReadOnly Or FileAttribute.System)) <> 0 Then
                sSline = "ファイル： " & curPath & vbLf & vbLf & _
                    "このファイルには書き込みができません。"
                MsgBox(sSline)
                Exit Sub
            End If

            ' The existing file is removed first and gWriteProjectFile writes it anew from
            ' ArrLine; its bytes are kept until then, for Err_Handler to put back.
            oldFile = IO.File.ReadAllBytes(curPath)
            My.Computer.FileSystem.DeleteFile(curPath)
        End If

        ' One output line per member, in the controller's order; fileno is used here only as the
        ' loop index.
        For fileno = 0 To TermViewMainModule.clsTobController.nTOB - 1
            ' The member's folder is written as "" when it matches the folder derived from the
            ' project path (compared case-insensitively), and in full otherwise.
            If StrComp(xTerminology.xtCommonSubroutine.cExtractPath(curPath), TermViewMainModule.clsTobController.TobPath(fileno), CompareMethod.Text) = 0 Then
                purePath = ""
            Else
                purePath = TermViewMainModule.clsTobController.TobPath(fileno)
            End If


            ' In the saved line a flag that is on is written as "" and a flag that is off as
            ' "OFF". For example, an open, non-transparent member that is a flection source gives
            ' file, path, "", "OFF", "" joined by tabs.
            If TermViewMainModule.clsTobController.tobOpen(fileno) Then
                sOpen = ""
            Else
                sOpen = "OFF"
            End If
            If TermViewMainModule.clsTobController.tobTransparent(fileno) Then
                sTransparent = ""
            Else
                sTransparent = "OFF"
            End If
            If TermViewMainModule.clsTobController.tobFlectionSource(fileno) Then
                sFlection = ""
            Else
                sFlection = "OFF"
            End If
            ' ArrLine starts as Nothing, and ReDim Preserve grows it by one slot each pass, so it
            ' ends with nTOB elements.
            ReDim Preserve ArrLine(fileno)
            ArrLine(fileno) = TermViewMainModule.clsTobController.tobFile(fileno) & vbTab & purePath & vbTab & sOpen & vbTab & sTransparent & vbTab & sFlection
        Next fileno
        TermViewMainModule.clsXmlDocument.gWriteProjectFile(curPath, ArrLine)
        ' Clearing the saved bytes after a successful write keeps Err_Handler from overwriting the
        ' new file if the reload below fails.
        oldFile = Nothing
        ' Reloading from the file just written makes the controller's state match what was saved.
        TermViewMainModule.clsTobController.gOpenProject(curPath)
        NewProjectMode = False
        Changed = False
        Exit Sub

Err_Handler:
        ' Error 75 gets its own message; any other error shows its number and description.
        If Err.Number = 75 Then
            sSline = "無効なパス名であるためこのファイルはオープンできませんでした。"
        Else
            sSline = "「TOBの作成」で予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str$(Err.Number) & "   " & Err.Description
        End If
        MsgBox(sSline)
        ' oldFile is Nothing when the failure came before the read or after a successful write,
        ' and in either case nothing is restored.
        If oldFile IsNot Nothing Then IO.File.WriteAllBytes(curPath, oldFile)

    End Sub

    ''' <summary>
    ''' Asks for a file name, writes the members to it, and makes it the current project at the
    ''' front of the history. Return Nothing yields 0 as an Integer, so both success and a cancelled
    ''' dialog return 0, while no members or an error return -1.
    ''' </summary>
    Public Function gSaveAS() As Integer
        Dim path As String, sSline As String, i As Integer
        Dim sOpen As String, sTransparent As String, sFlection As String
        Dim ArrLine As String()
        Dim purePath As String
        On Error GoTo Err_Handler

        '   プロジェクトにTOBメンバーが存在しない場合の処理
        If TermViewMainModule.clsTobController.nTOB = 0 Then
            MsgBox("プロジェクトにメンバーTOBが含まれていません。")
            Return -1
        End If

        Dim svDialog As New SaveFileDialog

        '      Common Dialogの設定
        svDialog.Filter = "プロジェクトファイル(*.prj)|*.prj|すべてのファイル(*.*)|*.*"
        svDialog.DefaultExt = "prj"
        svDialog.FileName = ""
        svDialog.FilterIndex = 1
        svDialog.RestoreDirectory = True

        ' A new project offers its typed name as the default file name.
        If NewProjectMode Then
            '   新規プロジェクトの場合、ファイル名にプロジェクト名をデフォルトにする
            svDialog.FileName = ctrlCurrentProject.Text
        Else
            svDialog.FileName = ""
        End If
        If svDialog.ShowDialog() = DialogResult.OK Then
            Application.DoEvents()
            path = svDialog.FileName
        Else
            Return Nothing
        End If
        svDialog = Nothing

        ' Builds the same tab-separated lines as gUpdateProject, except that a member's folder is
        ' compared with the chosen path rather than the current one.
        For i = 0 To TermViewMainModule.clsTobController.nTOB - 1
            If StrComp(xTerminology.xtCommonSubroutine.cExtractPath(path), TermViewMainModule.clsTobController.TobPath(i), CompareMethod.Text) = 0 Then
                purePath = ""
            Else
                purePath = TermViewMainModule.clsTobController.TobPath(i)
            End If


            If TermViewMainModule.clsTobController.tobOpen(i) Then
                sOpen = ""
            Else
                sOpen = "OFF"
            End If
            If TermViewMainModule.clsTobController.tobTransparent(i) Then
                sTransparent = ""
            Else
                sTransparent = "OFF"
            End If
            If TermViewMainModule.clsTobController.tobFlectionSource(i) Then
                sFlection = ""
            Else
                sFlection = "OFF"
            End If
            ReDim Preserve ArrLine(i)
            ArrLine(i) = TermViewMainModule.clsTobController.tobFile(i) & vbTab & purePath & vbTab & sOpen & vbTab & sTransparent & vbTab & sFlection
        Next i
        TermViewMainModule.clsXmlDocument.gWriteProjectFile(path, ArrLine)

        ' Puts the new path into slot 0 before the list is rebuilt, so SelectedIndex 0 below
        ' refers to it.
        sAddProject(path)
        sInitProjectList()
        If nProject > 0 Then
            DontChange = False
            NewProjectMode = False
            ctrlCurrentProject.SelectedIndex = 0
            ctrlCurrentProject.Text = OldProjects(0)
        End If
        sDispItem()
        Changed = False
        ' Only after the file is written does the controller's current file and folder switch to
        ' the new path, so later gUpdateProject calls write there.
        TermViewMainModule.clsTobController.CurrentProjectFile = xTerminology.xtCommonSubroutine.cExtractFileName(path)
        TermViewMainModule.clsTobController.CurrentProjectPath = xTerminology.xtCommonSubroutine.cExtractPath(path)
        Return Nothing

Err_Handler:
        ' Error 70 and error 75 get specific messages; other errors show their number and
        ' description.
        If Err.Number = 70 Then
            sSline = "ファイルに書き込みできません。" & _
                     "書き込み保護のディスクに書き込もうとしているか、" & _
                     "またはロックされているファイルにアクセスしようとしています。"
        ElseIf Err.Number = 75 Then
            sSline = "無効なパス名であるためこのファイルには書き込むことができません。"
        Else
            sSline = "名前を付けて保存で予期しないエラーが発生しました。" & vbCr & "エラー番号：" & Str$(Err.Number) & "   " & Err.Description
        End If
        MsgBox(sSline)
        Return -1

    End Function

    ''' <summary>
    ''' Releases every loaded glossary, then loads the project at path. A -2 result only shows a
    ''' notice: the project is still recorded as current and put first in the history.
    ''' </summary>
    Public Sub gOpenProject(ByVal path As String)

        '各TOBボディをRelease
        TermViewMainModule.clsTobController.gReleaseAllTOB()

        Dim rtn As Integer = TermViewMainModule.clsTobController.gOpenProject(path)
        If rtn = -2 Then
            '   エラーがあったプロジェクトファイル
            MsgBox("プロジェクトのメンバーTOBファイルにエラーが発見されました。" & vbCr & "エラーの内容は「プロジェクト登録簿」を参照してください。" & vbCr & vbCr & path, MsgBoxStyle.OkOnly, "プロジェクト　エラー")
        End If

        Changed = False
        sAddProject(path)
        sInitProjectList()
        ' DontChange keeps the programmatic selection from running gChangeCurProject's reload a
        ' second time.
        If nProject > 0 Then
            DontChange = True
            ctrlCurrentProject.SelectedIndex = 0
            DontChange = False
        End If
        sDispItem()
        NewProjectMode = False
        Changed = False
        m_NoProject = False 
    End Sub

    ''' <summary>
    ''' Switches to the project at combo index idx, which equals the OldProjects index because
    ''' sInitProjectList adds non-empty entries in array order. When DontChange is set, only the
    ''' list and grid are refreshed and rtn stays 0, so no error notice appears.
    ''' </summary>
    Public Sub gChangeCurProject(ByVal idx As Integer)

        Dim rtn As Integer

        If Not DontChange Then
            '全訳語集ファイルをreleaseする。

            TermViewMainModule.clsTobController.gReleaseAllTOB()
            '訳語集をオープンし直す。
            rtn = TermViewMainModule.clsTobController.gOpenProject(OldProjects(idx))
            ' Moves the chosen project to slot 0, which is why the error message below shows
            ' OldProjects(0).
            sAddProject(OldProjects(idx))
        End If

        sInitProjectList()
        sDispItem()
        If rtn = -2 Then
            '   エラーがあったプロジェクトファイル
            MsgBox("プロジェクトのメンバーTOBファイルにエラーが発見されました。" & vbCr & "エラーの内容は「プロジェクト登録簿」を参照してください。" & vbCr & vbCr & OldProjects(0), MsgBoxStyle.OkOnly, "プロジェクト　エラー")
        End If
        NewProjectMode = False
        Changed = False

    End Sub

    ''' <summary>
    ''' Enters new-project mode with an empty member list. The current project's path and name are
    ''' saved only on the first call, so repeated calls do not overwrite them with "NewProject".
    ''' </summary>
    Public Sub gNewProject()

        ' プロジェクト追加
        If Not NewProjectMode Then
            svProjectPath = TermViewMainModule.clsTobController.CurrentProjectPath & "\" & TermViewMainModule.clsTobController.CurrentProjectFile
            svProjectName = ctrlCurrentProject.Text
            TermViewMainModule.clsTobController.gReleaseAllTOB()
        End If

        NewProjectMode = True
        TermViewMainModule.clsTobController.gResetTCT()
        sDispItem()
        ' DropDown lets the user type a project name instead of only picking from the list.
        ctrlCurrentProject.DropDownStyle = ComboBoxStyle.DropDown
        ctrlCurrentProject.Text = "NewProject"

        ' With CurrentProjectPath emptied, a reset rereads nothing from disk while NewProjectMode
        ' holds.
        TermViewMainModule.clsTobController.CurrentProjectFile = "NewProject"
        TermViewMainModule.clsTobController.CurrentProjectPath = ""
        Changed = False
        m_NoProject = False


    End Sub

    ''' <summary>
    ''' Starts a new project from a list of glossary files and returns 1. Each file is appended at
    ''' index nTOB, so with two members already loaded the next file goes to index 2. An empty array
    ''' (UBound -1) adds nothing.
    ''' </summary>
    Public Function gDirectInitiation(ByRef path As String()) As Integer
        Dim i As Integer, id As Integer
        Dim fname As String, fpath As String

        ctrlCurrentProject = MyForm.ctrlCurrentProject
        gNewProject()

        For i = 0 To UBound(path)
            id = TermViewMainModule.clsTobController.nTOB + 1


            ' The folder comes from the fully resolved path, so relative arguments become absolute
            ' folders, while the file name is taken from the argument as given.
            fpath = xTerminology.xtCommonSubroutine.cExtractPath(IO.Path.GetFullPath(path(i)))
            fname = xTerminology.xtCommonSubroutine.cExtractFileName(path(i))

            TermViewMainModule.clsTobController.gOpenTOB(fname, fpath, "ON", "ON", "", id - 1)
        Next

        svProjectName = "NewProject"
        NewProjectMode = True
        ' Marked changed at once, so the member list counts as unsaved.
        Changed = True
        Return 1
    End Function

#End Region

#Region " Project Operation Methods (Add/Delete/Replace) "
    ''' <summary>
    ''' Appends glossary fn as a new last member, at index nTOB, and returns 0 on success or -1 on
    ''' failure. It rejects a name and folder already in the project, then opens the file. If
    ''' opening fails or the options dialog is cancelled, the slot just filled is deleted again.
    ''' </summary>
    Public Function gAddTOB(ByVal fn As String) As Integer
        Dim rtn As Integer
        Dim id As Integer = TermViewMainModule.clsTobController.nTOB + 1
        Dim fpath As String
        Dim fname As String

        '   訳語集メンバー追加
        fpath = xTerminology.xtCommonSubroutine.cExtractPath(fn)

        fname = xTerminology.xtCommonSubroutine.cExtractFileName(fn)

        If TermViewMainModule.clsTobController.gIsExist(fname, fpath) Then
            rtn = -1
            MsgBox("このTOBはすでにメンバーとしてプロジェクトに登録されています。")
            Return rtn
        End If

        ' Passes "OFF" for the third flag, where gDirectInitiation passes "".
        rtn = TermViewMainModule.clsTobController.gOpenTOB(fname, fpath, "ON", "ON", "OFF", id - 1)
        If rtn <> 0 Then
            MsgBox("指定されたTOBファイルにエラーが発見されました。" & vbCr & xTerminology.xtCommonSubroutine.cTobErrorMessage(rtn) & vbCr & vbCr & fname, MsgBoxStyle.OkOnly, "TOBファイル エラー")
            TermViewMainModule.clsTobController.gDeleteTOB(id - 1)
            Return -1
        End If

        ' init 0 shows the default options (transparent on, flection source off) rather than the
        ' member's current flags.
        rtn = gSetFlectionOption(id - 1, init:=0)
        If rtn <> 0 Then
            '   オプション設定キャンセル
            TermViewMainModule.clsTobController.gDeleteTOB(id - 1)
            Return -1
        End If

        sDispItem()
        ' The new member is the last row, at index id - 1.
        ctrlProjectMember.CurrentRowIndex = id - 1
        Changed = True
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes member r from the project after a Yes/No confirmation; No leaves everything
    ''' unchanged.
    ''' </summary>
    Public Sub gDeleteTOB(ByVal r As Integer)
        Dim delfile As String
        Dim Msg As String
        Dim Style As MsgBoxStyle
        Dim Title As String
        Dim Response As MsgBoxResult


        If TermViewMainModule.clsTobController.nTOB = 0 Then Exit Sub

        delfile = TermViewMainModule.clsTobController.tobFile(r)
        Msg = "プロジェクトのメンバー  " & delfile & "  を削除しますか。"
        Style = MsgBoxStyle.YesNo Or MsgBoxStyle.Question  ' Define buttons.
        Title = "メンバーの削除"    ' Set title.
        Response = MsgBox(Msg, Style, Title)
        If Response = MsgBoxResult.No Then    ' User chose No.
            Exit Sub
        End If

        TermViewMainModule.clsTobController.gDeleteTOB(r)
        sDispItem()
        Changed = True

    End Sub

    ''' <summary>
    ''' Lets the user pick a replacement file for member r, starting the dialog at its current file.
    ''' It returns -1 on cancel, on an empty or missing file, or when the user declines a file with
    ''' a different name, and 0 (Nothing) after replacing or when there are no members.
    ''' </summary>
    Public Function gReferTOB(ByVal r As Integer) As Integer
        Dim fn As String

        If TermViewMainModule.clsTobController.nTOB = 0 Then Exit Function

        If TermViewMainModule.clsTobController.tobStatus(r) = 1 Then
            fn = TermViewMainModule.clsTobController.TobPath(r) & "\" & TermViewMainModule.clsTobController.tobFile(r)
        Else
            fn = TermViewMainModule.clsTobController.TobPath(r) & "\" & TermViewMainModule.clsTobController.tobFile(r)
        End If

        Dim svDialog As New OpenFileDialog
        svDialog.InitialDirectory = "c:\"
        svDialog.Filter = "(*.tob)|*.tob|すべてのファイル(*.*)|*.*"
        svDialog.FileName = fn
        svDialog.FilterIndex = 1
        svDialog.RestoreDirectory = True


        If svDialog.ShowDialog <> DialogResult.OK Then
            Return -1
        End If
        Application.DoEvents()

        fn = svDialog.FileName()
        If fn = "" Then
            Return -1
        End If

        If Dir(fn) = "" Then
            MsgBox("指定されたファイルがありません。" & vbCr & fn)
            Return -1
        End If

        ' Only the file names are compared; the same name in another folder is replaced without
        ' asking.
        If xTerminology.xtCommonSubroutine.cExtractFileName(fn) <> TermViewMainModule.clsTobController.tobFile(r) Then
            '   結局置き換えるファイルのファイル名が異なる場合には、警告をだす。
            Dim Msg As String = "元の訳語集TOBファイルとは異なる名前のファイルが指定されています。" & vbCr & vbCr & _
                "プロジェクトメンバーを指定された訳語集TOBファイルに入れ替えますか。"     ' Define message.
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question  ' Define buttons.
            Dim Title As String = "メンバーの入れ替え"    ' Set title.
            Dim Response As MsgBoxResult = MsgBox(Msg, Style, Title)
            If Response = MsgBoxResult.No Then    ' User chose No.
                Return -1
            End If
        End If


        TermViewMainModule.clsTobController.gReplaceTOB(r, fn)
        sDispItem()
        Changed = True
        Return Nothing

    End Function

    ''' <summary>
    ''' Toggles member r between open and closed. A member whose tobStatus is nonzero cannot be
    ''' opened, so the grid and Changed are left as they were.
    ''' </summary>
    Public Sub gSwitchTOB(ByVal r As Integer)
        If TermViewMainModule.clsTobController.nTOB = 0 Then Exit Sub
        If TermViewMainModule.clsTobController.tobOpen(r) Then
            TermViewMainModule.clsTobController.gActivateTOB(r, False)
        Else
            If TermViewMainModule.clsTobController.tobStatus(r) <> 0 Then
                MsgBox("このTOBをONにすることはできません。")
                ctrlProjectMember.Focus()
                Exit Sub

            End If
            TermViewMainModule.clsTobController.gActivateTOB(r, True)

        End If
        sDispItem()
        ' sDispItem rebuilt every row, so the cursor is put back on row r.
        ctrlProjectMember.CurrentRowIndex = r
        ctrlProjectMember.Focus()
        Changed = True
    End Sub

    ''' <summary>
    ''' Moves member r by direction, with the new row at r + direction (for example, r = 2 and
    ''' direction = -1 gives row 1). A -1 from the controller means the move did not happen, and
    ''' only focus is restored.
    ''' </summary>
    Public Sub gChangeTOBorder(ByVal r As Integer, ByVal direction As Integer)
        If TermViewMainModule.clsTobController.gChangeTOBorder(r, direction) = -1 Then ctrlProjectMember.Focus() : Exit Sub
        sDispItem()
        '得意先のプロジェクトも変更する。
        TermViewMainModule.clsViewManager.gUpdateProject()
        Changed = True
        ctrlProjectMember.CurrentRowIndex = r + direction
        ctrlProjectMember.Focus()
    End Sub

    ''' <summary>
    ''' Fills a modal properties dialog for member r from the controller; members with a nonzero
    ''' tobStatus are rejected before the form is created.
    ''' </summary>
    Public Sub gDetail(ByVal r As Integer)
        ' This local variable hides the MyForm field, so the panel form is not touched here.
        Dim MyForm As frmTobDetail
        Dim sSline As String
        Dim sizeKB As Integer
        Dim buf As String = ""

        If TermViewMainModule.clsTobController.nTOB = 0 Then Exit Sub
        If TermViewMainModule.clsTobController.tobStatus(r) <> 0 Then
            MsgBox("不正なTOBです。")
            Exit Sub
        End If

        MyForm = New frmTobDetail()

        MyForm.Text = "訳語集プロパティ" & "　　" & "【" & TermViewMainModule.clsTobController.tobFile(r) & "】"
        MyForm.GlossaryName.Text = TermViewMainModule.clsTobController.tobTitle(r)
        MyForm.OriginalDocument.Text = TermViewMainModule.clsTobController.tobOriginalDocument(r)
        MyForm.GlossaryComment.Text = TermViewMainModule.clsTobController.tobGlossaryComment(r)
        MyForm.ApplicationField.Text = TermViewMainModule.clsTobController.tobApplicationField(r)
        MyForm.Editors.Text = TermViewMainModule.clsTobController.Editors(r)
        MyForm.Publisher.Text = TermViewMainModule.clsTobController.Publisher(r)
        MyForm.History.Text = TermViewMainModule.clsTobController.History(r)
        MyForm.EditorsMemo.Text = TermViewMainModule.clsTobController.EditorsMemo(r)
        sSline = “●　登録エントリ数　：　” & Format(CType(TermViewMainModule.clsTobController.tobNoEntry(r), Integer), "#,##0")
        MyForm.NoOfEntries.Text = sSline
        sSline = “●　TOB　形式　：　” & TermViewMainModule.clsTobController.tobtype(r)
        MyForm.TobType.Text = sSline
        sSline = “●　訳語エントリ形式　：　” & TermViewMainModule.clsTobController.termtype(r)
        MyForm.TermType.Text = sSline

        ' A False product type adds the trial marker after the version.
        If Not TermViewMainModule.clsTobController.tobProductType(r) Then
            buf = “　【試用版】”
        End If
        sSline = “●　作　成　：　TermEdit Version ” & TermViewMainModule.clsTobController.tobVersion(r) & " " & buf
        MyForm.GlossaryHeader.Text = sSline
        sSline = “●　作成日　：　” & TermViewMainModule.clsTobController.tobDate(r)
        MyForm.CreationDate.Text = sSline
        ' Adding 500 before dividing by 1000 rounds to the nearest KB; for example, 12,345 bytes
        ' gives 12.845, which CInt turns into 13.
        sizeKB = CInt((CDbl(TermViewMainModule.clsTobController.tobFileSize(r)) + 500) / 1000)
        sSline = “●　ファイルサイズ　：　” & Format(sizeKB, "###,###,##0") & " KB"
        MyForm.FileSize.Text = sSline
        sSline = “●　ファイルの場所　：　” & TermViewMainModule.clsTobController.TobPath(r)
        MyForm.FilePath.Text = sSline
        If TermViewMainModule.clsTobController.tobExtract(r) Then
            MyForm.Extract.ForeColor = Color.Blue
            sSline = "この訳語集に含まれる訳語エントリを抽出することは許可されています。"
        Else
            MyForm.Extract.ForeColor = Color.Red
            sSline = "この訳語集に含まれる訳語エントリを抽出することは許可されていません。"
        End If
        MyForm.Extract.Text = sSline

        If TermViewMainModule.clsTobController.TOBlist(r) Then
            MyForm.TobList.ForeColor = Color.Blue
            sSline = "この訳語集のTOB全体リストを表示することは許可されています。"
        Else
            MyForm.TobList.ForeColor = Color.Red
            sSline = "この訳語集のTOB全体リストを表示することは許可されていません。"
        End If
        MyForm.TobList.Text = sSline

        MyForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the options dialog for member r and stores the two checkboxes through the controller.
    ''' It returns -1 on cancel with nothing changed, and 0 otherwise. init 0 presets the defaults
    ''' for a new member; any other value loads r's current flags.
    ''' </summary>
    Public Function gSetFlectionOption(ByVal r As Integer, ByVal init As Integer) As Integer
        Dim svForm As frmFlectionOption
        Dim bTransparent As Boolean = False, bFlectionSource As Boolean = False

        svForm = New frmFlectionOption()
        With svForm
            If init = 0 Then
                .chkTransparent.CheckState = CheckState.Checked
                .chkFlectionSource.CheckState = CheckState.Unchecked
            Else
                If TermViewMainModule.clsTobController.tobTransparent(r) Then
                    .chkTransparent.CheckState = CheckState.Checked
                Else
                    .chkTransparent.CheckState = CheckState.Unchecked
                End If
                If TermViewMainModule.clsTobController.tobFlectionSource(r) Then
                    .chkFlectionSource.CheckState = CheckState.Checked
                Else
                    .chkFlectionSource.CheckState = CheckState.Unchecked
                End If
            End If
            If .ShowDialog() <> DialogResult.OK Then
                Return -1
            End If
        End With
        Application.DoEvents()

        If svForm.chkTransparent.CheckState = CheckState.Checked Then bTransparent = True
        If svForm.chkFlectionSource.CheckState = CheckState.Checked Then bFlectionSource = True

        ' Changed is set even when the user confirms the same values.
        Changed = True
        TermViewMainModule.clsTobController.gSetFlectionOption(r, bTransparent, bFlectionSource)
        sDispItem()
        Return Nothing

    End Function

#End Region

#Region " ToolBar Button Update Methods "

#End Region

#Region " Currently Hidden Methods (implement if and when the corresponding Form control are activated) "
    ''' <summary>
    ''' Creates the six read-only string columns and binds DT to the grid. The table name "Project"
    ''' must match the MappingName in sAddDataTableStyle, or the style is not applied. The
    ''' constructor calls this, so DT exists before any sDispItem.
    ''' </summary>
    Private Sub sMakeTable()
        Dim cStatus As System.Data.DataColumn
        Dim cTransparent As System.Data.DataColumn
        Dim cFlectionSource As System.Data.DataColumn
        Dim cTOB As System.Data.DataColumn
        Dim cLocation As System.Data.DataColumn

        Dim cContents As System.Data.DataColumn


        DT = New System.Data.DataTable("Project")

        '   Status列
        cStatus = New System.Data.DataColumn
        cStatus.DataType = System.Type.GetType("System.String")
        cStatus.ColumnName = "Status"
        cStatus.Caption = "St"
        cStatus.ReadOnly = True
        DT.Columns.Add(cStatus)
        '   Transparent列
        cTransparent = New System.Data.DataColumn
        cTransparent.DataType = System.Type.GetType("System.String")
        cTransparent.ColumnName = "Transparent"
        cTransparent.Caption = "Tr"
        cTransparent.ReadOnly = True
        DT.Columns.Add(cTransparent)
        '   FlectionSource列
        cFlectionSource = New System.Data.DataColumn
        cFlectionSource.DataType = System.Type.GetType("System.String")
        cFlectionSource.ColumnName = "FlectionSource"
        cFlectionSource.Caption = "Sc"
        cFlectionSource.ReadOnly = True
        DT.Columns.Add(cFlectionSource)
        '   TOB列
        cTOB = New System.Data.DataColumn
        cTOB.DataType = System.Type.GetType("System.String")
        cTOB.ColumnName = "TOB"
        cTOB.Caption = "TOB"
        cTOB.ReadOnly = True
        DT.Columns.Add(cTOB)
        '   Location列
        cLocation = New System.Data.DataColumn
        cLocation.DataType = System.Type.GetType("System.String")
        cLocation.ColumnName = "Location"
        cLocation.Caption = "格納場所"
        cLocation.ReadOnly = True
        DT.Columns.Add(cLocation)

        '   Contents列
        cContents = New System.Data.DataColumn
        cContents.DataType = System.Type.GetType("System.String")
        cContents.ColumnName = "Contents"
        cContents.Caption = "訳語集名"
        cContents.ReadOnly = True
        DT.Columns.Add(cContents)

        '   スタイルを設定
        Call sAddDataTableStyle()

        ' ファイルリスト枠ににフォーカスする
        ctrlCurrentProject.Focus()

        ctrlProjectMember.SetDataBinding(DT, "")
    End Sub

    ''' <summary>
    ''' Builds the grid's look. Each MappingName must equal a DT column name, and the grid shows
    ''' Contents before Location even though the table defines them the other way round.
    ''' </summary>
    Private Sub sAddDataTableStyle()
        Dim StyleTable As System.Windows.Forms.DataGridTableStyle
        Dim StatusColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim TransparentColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim FlectionSourceColumn As System.Windows.Forms.DataGridTextBoxColumn

        Dim TOBColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim LocationColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim ContentsColumn As System.Windows.Forms.DataGridTextBoxColumn

        '   スタイルを作成
        StyleTable = New System.Windows.Forms.DataGridTableStyle
        StyleTable.MappingName = "Project"
        StyleTable.AlternatingBackColor = Color.Wheat
        StyleTable.HeaderBackColor = Color.Coral
        StyleTable.HeaderForeColor = Color.White
        StyleTable.SelectionBackColor = Color.Wheat
        StyleTable.SelectionForeColor = Color.Black
        StyleTable.PreferredRowHeight = 30
        StyleTable.BackColor = Color.Wheat
        '   Statusスタイル設定
        StatusColumn = New System.Windows.Forms.DataGridTextBoxColumn
        StatusColumn.MappingName = "Status"
        StatusColumn.HeaderText = "St"
        StatusColumn.Width = 30
        StatusColumn.ReadOnly = True
        StatusColumn.NullText = ""
        StatusColumn.Alignment = HorizontalAlignment.Center
        StyleTable.GridColumnStyles.Add(StatusColumn)
        '   Transparentスタイル設定
        TransparentColumn = New System.Windows.Forms.DataGridTextBoxColumn
        TransparentColumn.MappingName = "Transparent"
        TransparentColumn.HeaderText = "Tr"
        TransparentColumn.Width = 20
        TransparentColumn.ReadOnly = True
        TransparentColumn.NullText = ""
        TransparentColumn.Alignment = HorizontalAlignment.Center
        StyleTable.GridColumnStyles.Add(TransparentColumn)
        '   FlectionSourceスタイル設定
        FlectionSourceColumn = New System.Windows.Forms.DataGridTextBoxColumn
        FlectionSourceColumn.MappingName = "FlectionSource"
        FlectionSourceColumn.HeaderText = "Sc"
        FlectionSourceColumn.Width = 20
        FlectionSourceColumn.ReadOnly = True
        FlectionSourceColumn.NullText = ""
        FlectionSourceColumn.Alignment = HorizontalAlignment.Center
        StyleTable.GridColumnStyles.Add(FlectionSourceColumn)
        '   TOBスタイル設定
        TOBColumn = New System.Windows.Forms.DataGridTextBoxColumn
        TOBColumn.MappingName = "TOB"
        TOBColumn.HeaderText = "TOB"
        TOBColumn.Width = 100
        TOBColumn.ReadOnly = True
        TOBColumn.NullText = ""
        StyleTable.GridColumnStyles.Add(TOBColumn)
        '   Contentsスタイル設定
        ContentsColumn = New System.Windows.Forms.DataGridTextBoxColumn
        ContentsColumn.MappingName = "Contents"
        ContentsColumn.HeaderText = "【作成日】訳語集名"

        ContentsColumn.Width = 200
        ContentsColumn.ReadOnly = True
        ContentsColumn.NullText = ""
        StyleTable.GridColumnStyles.Add(ContentsColumn)
        '   Locationスタイル設定
        LocationColumn = New System.Windows.Forms.DataGridTextBoxColumn
        LocationColumn.MappingName = "Location"
        LocationColumn.HeaderText = "格納場所"
        LocationColumn.Width = 250
        LocationColumn.ReadOnly = True
        LocationColumn.NullText = ""
        StyleTable.GridColumnStyles.Add(LocationColumn)
        '   stylesにスタイルを追加する
        ctrlProjectMember.TableStyles.Add(StyleTable)
    End Sub

#End Region

#Region " Form Control Methods  "
    ''' <summary>
    ''' Rebuilds the grid from the controller: one row per member, in member order. A closed member
    ''' shows "OFF", set flags show "○", and Contents holds the creation date and title when
    ''' tobStatus is 0, or the error text for that status otherwise. With no members the grid is
    ''' left empty.
    ''' </summary>
    Private Sub sDispItem()
        Dim RowBuffer As System.Data.DataRow
        Dim r As Integer
        Dim status As String, Title As String
        Dim Transparent As String, FlectionSource As String

        DT.Clear()
        If TermViewMainModule.clsTobController.nTOB = 0 Then Exit Sub
        For r = 0 To TermViewMainModule.clsTobController.nTOB - 1
            If TermViewMainModule.clsTobController.tobOpen(r) Then
                status = ""
            Else
                status = "OFF"
            End If
            If TermViewMainModule.clsTobController.tobTransparent(r) Then
                Transparent = "○"
            Else
                Transparent = ""
            End If
            If TermViewMainModule.clsTobController.tobFlectionSource(r) Then
                FlectionSource = "○"
            Else
                FlectionSource = ""
            End If
            If TermViewMainModule.clsTobController.tobStatus(r) = 0 Then
                Title = "【" & TermViewMainModule.clsTobController.tobDate(r) & "作成】 " & TermViewMainModule.clsTobController.tobTitle(r)
            Else
                Title = xTerminology.xtCommonSubroutine.cTobErrorMessage(TermViewMainModule.clsTobController.tobStatus(r))
            End If
            RowBuffer = DT.NewRow()
            RowBuffer("Status") = status
            RowBuffer("Transparent") = Transparent
            RowBuffer("FlectionSource") = FlectionSource
            RowBuffer("TOB") = TermViewMainModule.clsTobController.tobFile(r)
            RowBuffer("Location") = TermViewMainModule.clsTobController.TobPath(r)
            RowBuffer("Contents") = Title
            DT.Rows.Add(RowBuffer)
        Next r
    End Sub

    ''' <summary>
    ''' Refills the combo box from the non-empty history slots and recounts nProject; callers run
    ''' this after sAddProject so the count matches the array again.
    ''' </summary>
    Private Sub sInitProjectList()
        Dim r As Integer
        '   まず、リストをクリアする
        ctrlCurrentProject.Items.Clear()
        nProject = 0
        For r = 0 To UBound(OldProjects)
            'リストに加えるのは、空でないもののみ

            If OldProjects(r) <> "" Then

                ctrlCurrentProject.Items.Add(OldProjects(r))
                nProject = nProject + 1
            End If
        Next
        ' EventDisabled stays True only while Text is assigned here.
        EventDisabled = True
        ctrlCurrentProject.Text = OldProjects(0)
        EventDisabled = False
    End Sub

    ''' <summary>
    ''' Moves entry idx to slot 0 and shifts slots 0 to idx-1 down by one. For example, idx = 2
    ''' turns [A, B, C, D] into [C, A, B, D]. The moved entry is returned, and idx itself is not
    ''' changed.
    ''' </summary>
    Private Function sSelectProject(ByRef idx As Integer) As String
        Dim i As Integer
        Dim curProj As String
        '   選択されたプロジェクトを先頭に持ってくる
        curProj = OldProjects(idx)
        If nProject > 0 Then
            For i = idx To 1 Step -1
                OldProjects(i) = OldProjects(i - 1)
            Next i
        End If
        OldProjects(0) = curProj
        sSelectProject = OldProjects(0)
    End Function

    ''' <summary>
    ''' Puts path p first in the history. A match already present (compared case-insensitively) is
    ''' moved to the front; otherwise every entry shifts down one and slot 9 drops off, so [A, B,
    ''' ...] becomes [p, A, B, ...]. When nProject is 0, only slot 0 is overwritten.
    ''' </summary>
    Private Sub sAddProject(ByVal p As String)
        Dim r As Integer
        If nProject = 0 Then
            '   プロジェクトが一つもないときは、追加のみで終了
            OldProjects(0) = p
            Exit Sub
        End If
        For r = 0 To 9
            If OldProjects(r) <> "" And StrComp(OldProjects(r), p, CompareMethod.Text) = 0 Then
                '   プロジェクトリストにすでにそのプロジェクトがある場合
                sSelectProject(r)
                Exit Sub
            End If
        Next r
        '   リストにない場合、他のプロジェクトを後ろにずらす
        For r = 9 To 1 Step -1
            OldProjects(r) = OldProjects(r - 1)
        Next r
        OldProjects(0) = p

    End Sub

    ''' <summary>
    ''' Closes the gap at idx by moving later slots up one, then empties slot 9; for example, idx =
    ''' 3 moves slots 4 to 9 into 3 to 8.
    ''' </summary>
    Private Sub sRemoveProject(ByVal idx As Integer)
        Dim r As Integer
        For r = idx To 8
            OldProjects(r) = OldProjects(r + 1)
        Next r
        OldProjects(9) = ""
    End Sub

#End Region


    ''' <summary>
    ''' Creates the panel form, takes its two controls and builds the bound table before anything
    ''' else uses them, then starts in new-project mode showing "NewProject".
    ''' </summary>
    Sub New()
        MyForm = New frmProject
        ctrlCurrentProject = MyForm.ctrlCurrentProject
        ctrlProjectMember = MyForm.ctrlProjectMember
        sMakeTable()
        NewProjectMode = True

        ctrlCurrentProject.Text = "NewProject"
    End Sub
End Class
