' Two managers drive text panels on the main form from the data held by clsTobController.
' TermListManager lists the entries of one TOB, or of the last search result, in a RichTextBox. It
' loads entries a page at a time as the scroll bar nears either end, and keeps a table of
' character offsets so each scroll position maps to an entry's start in the text. AbbrevManager
' lists abbreviations starting with a chosen character, for the selected TOB or for all listed
' TOBs. Both rebuild parallel TOB arrays in gInitializeTOB, which must run before gChangeList or
' any listing call. Both re-apply their font after each text replacement.
Option Explicit On

Imports xTerminology.xtCtrl.xtControl
Imports xTerminology
Imports xTerminology.xtCommonSubroutine


''' <summary>
''' Pages terminology entries into the form's TermListWindow. Pages are appended or prepended on
''' scroll, and RangeLow/RangeHigh record which entry indices are currently loaded.
''' </summary>
Public Class TermListManager

#Region " 定数定義 "
    ''' <summary>
    ''' Number of blank lines added after the end marker on the last page.
    ''' </summary>
    Private Const cstDummyLines As Integer = 30

    ''' <summary>
    ''' Text appended once, after the last entry of the list.
    ''' </summary>
    Private Const cstEOL As String = "** End of List **"
#End Region


#Region " Initialization wrk "
    Private InitOpe As Boolean
    Private MyForm As frmMain
    Private MyPanel As System.Windows.Forms.RichTextBox
    Private MyScrollBar As VScrollBar

    Private MyFontType As String = "メイリオ"
    Private MyFontStyle As System.Drawing.FontStyle = FontStyle.Regular
    Private MyFontSize As Integer = 9
    Private frmStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Private frmProgressBar As System.Windows.Forms.ToolStripProgressBar

#Region " Propaties "

    Private m_CurrentList As Integer
    ''' <summary>
    ''' TopOfList and EndOfList are set once the loaded range reaches entry 0 or the last entry.
    ''' After that, gScrollList does not load further in that direction.
    ''' </summary>
    Private TopOfList As Boolean
    Private EndOfList As Boolean


    ''' <summary>
    ''' Half-open range of loaded entry indices, RangeLow inclusive and RangeHigh exclusive. Forward
    ''' loads raise RangeHigh and backward loads lower RangeLow.
    ''' </summary>
    Private RangeLow As Integer
    Private RangeHigh As Integer

#End Region

    ''' <summary>
    ''' 0 reads entries from CurrentList through gGetEntryByIndex. Any other value, as set by
    ''' gRetrieve, reads from the retrieved list.
    ''' </summary>
    Private MyListMode As Integer

    Private Listbuf() As String
    ''' <summary>
    ''' Start offset in uiWindow.Text of each loaded entry, in list order. It is indexed by
    ''' BufferPointer, and its length sets the scroll bar maximum.
    ''' </summary>
    Private ListPositionIndex() As Integer
    ''' <summary>
    ''' Index into ListPositionIndex of the entry shown at the top. It goes negative briefly to
    ''' request a backward load.
    ''' </summary>
    Private BufferPointer As Integer
    Private StopAdvance As Integer

    Private ListLength As Integer
    ''' <summary>
    ''' When BufferPointer reaches this index, another page is appended. It is set to the table
    ''' length minus cstPageVol, or to the full length once EndOfList.
    ''' </summary>
    Private NextIncLDPoint As Integer
    Private NextDecLDPoint As Integer
    Private Cancel As Boolean

    ''' <summary>
    ''' Entries loaded per scroll-triggered page, and how far from the loaded end the next forward
    ''' load starts.
    ''' </summary>
    Private Const cstPageVol = 50
    Private Const cstDecrementVol = 1


    Private uiWindow As System.Windows.Forms.RichTextBox
    Private uiScrollBar As System.Windows.Forms.ScrollBar
    Private uiInputText As TextBox
    Private uiTOBlist As ListBox

    Private Initialized As Boolean

    Private CurrentList As Integer

    ''' <summary>
    ''' Parallel arrays with one slot per non-thesaurus TOB, in controller order. The list box shows
    ''' the names in the same order, so a list box index is an index here.
    ''' </summary>
    Private TOB_NameList() As String
    Private TOB_Title() As String
    Private TOB_NoList() As Integer


    ''' <summary>
    ''' Entry count of the current source, which caps RangeHigh in sEditPage.
    ''' </summary>
    Private nEntries As Integer
    Private AllEntries As Integer
    ''' <summary>
    ''' List box index last accepted by gChangeList, -1 until then. gResetTOB re-lists it.
    ''' </summary>
    Private ListInitialTOB As Integer = -1

#End Region

#Region " Propaties "

    Public Property TobInitialized() As Boolean
        Get
            Return Initialized
        End Get
        Set(ByVal value As Boolean)
            Initialized = value
        End Set
    End Property

    Public ReadOnly Property CurrentTob() As Integer
        Get
            Return CurrentList
        End Get
    End Property

    ''' <summary>
    ''' Returns True on every read.
    ''' </summary>
    Public ReadOnly Property StopScroll() As Boolean
        Get
            StopScroll = True
        End Get
    End Property

#End Region


#Region " gSetTextの動的生成 "
    ''' <summary>
    ''' Hides the box while the text is replaced, then re-applies indent and font before showing it
    ''' again.
    ''' </summary>
    Public Sub gSetText(ByVal buf As String)

        uiWindow.Visible = False
        uiWindow.Text = buf

        ' Hanging indent 40 keeps wrapped continuation lines of an entry indented under its first
        ' line.
        gSetIndent(0, 40)

        sActivateFont()

        '現在の設定でフォントを適用すると共に，画面を更新する。
        uiWindow.Visible = True

    End Sub

    ''' <summary>
    ''' Selects the whole text so the indent settings apply to every paragraph, then puts the caret
    ''' back at the start.
    ''' </summary>
    Public Sub gSetIndent(ByVal indent As Integer, ByVal hang As Integer)

        Dim anchor As Integer = 0
        Dim buflen As Integer = uiWindow.Text.Length()

        With uiWindow
            .SelectionStart = anchor
            .SelectionLength = buflen
            .SelectionIndent = indent
            .SelectionHangingIndent = hang
            .SelectionStart = anchor
        End With

    End Sub

#End Region


    ''' <summary>
    ''' Wires the controls of the passed form and fills the retrieval item and method dropdowns. The
    ''' first choice of each is selected.
    ''' </summary>
    Public Sub New(ByVal frm As frmMain)
        If MyForm Is Nothing Then
            MyForm = frm
            uiWindow = MyForm.TermListWindow
            uiInputText = MyForm.InputCaption
            uiTOBlist = MyForm.TOBlist
            uiScrollBar = MyForm.TermScroll
        End If

        MyForm.TlistSelectedTob.Checked = True
        MyForm.RetrieveItem.Items.AddRange(New String() {"原語", "訳語", "略語", "用例・解説", "出典", "分類", "品詞", "レベル"})
        MyForm.RetrieveItem.SelectedIndex = 0

        MyForm.RetrieveMethod.Items.AddRange(New String() {"前方一致", "後方一致", "部分一致", "完全一致", "正規表現"})
        MyForm.RetrieveMethod.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Rebuilds the TOB arrays and list box from clsTobController. Only TOBs whose listing is
    ''' permitted count toward AllEntries, and the others get -1 in TOB_NoList.
    ''' </summary>
    Public Sub gInitializeTOB()

        TOB_NameList = Nothing
        TOB_Title = Nothing
        TOB_NoList = Nothing

        Dim i As Integer

        Dim nArray As Integer = 0
        AllEntries = 0
        Dim beginning As Integer = -1

        For i = 0 To clsTobController.nTOB - 1

            If clsTobController(i) > 0 Then '  TOB_NO for thesaurus.
                Continue For
            End If

            If beginning = -1 Then
                beginning = i
            End If

            ' The arrays grow by one slot for each accepted TOB, so nArray ends as their length.
            ReDim Preserve TOB_NameList(nArray)
            ReDim Preserve TOB_Title(nArray)
            ReDim Preserve TOB_NoList(nArray)

            TOB_NameList(nArray) = clsTobController.tobFile(i)
            TOB_Title(nArray) = clsTobController.tobTitle(i)

            If clsTobController.TOBlist(i) Then
                TOB_NoList(nArray) = i
                AllEntries += clsTobController.tobNoEntry(i)
            Else
                TOB_NoList(nArray) = -1
            End If

            nArray += 1

        Next i

        ' If no TOB is accepted, the list box stays empty and the window shows a message instead
        ' of entries.
        uiTOBlist.Items.Clear()

        MyForm.AllCount.Text = ""
        MyForm.SelCount.Text = ""

        If nArray = 0 Then

            MyForm.TermListWindow.Text = "現在ロードされている訳語集TOBファイルはありません。"

        Else


            For i = 0 To nArray - 1
                uiTOBlist.Items.Add(TOB_NameList(i))
            Next i

            MyForm.TOBlist.SelectedIndex = 0

            MyForm.AllCount.Text = AllEntries & "件"

        End If

        Initialized = True

        Exit Sub

    End Sub


    Public Sub gChangeFont(ByVal typ As String, ByVal sz As Integer, ByVal styl As FontStyle)

        MyFontType = typ
        MyFontSize = sz
        MyFontStyle = styl

        sActivateFont()

    End Sub

    ''' <summary>
    ''' Switches to listing the TOB at list box index idx in TOB mode and shows its entry count. A
    ''' TOB with TOB_NoList -1 gets a refusal message, and the current listing state is left as it
    ''' was.
    ''' </summary>
    Public Sub gChangeList(ByVal idx As Integer)

        If TOB_NoList(idx) < 0 Then
            uiWindow.Text = "この訳語集TOBファイルのTOB全体リストの表示は許可されていません。"
            Exit Sub
        End If

        MyListMode = 0  ' TOBを指定していればTOBモードになっていなければならない
        CurrentList = TOB_NoList(idx)
        ListInitialTOB = idx

        MyForm.SelCount.Text = clsTobController.tobNoEntry(CurrentList) & "件"
        MyForm.SelCount.ForeColor = Color.Black

        MyForm.RetrvButton.Enabled = True

        MyForm.SelectButton.Visible = False
        MyForm.TobResetButton.Visible = False

        ' nEntries must be set before gListAllEntry, because sEditPage uses it to find the last
        ' page.
        nEntries = clsTobController.tobNoEntry(CurrentList)
        gListAllEntry("")

        uiInputText.Text = ""

    End Sub

    ''' <summary>
    ''' Goes back from a search result to the full listing of the TOB last chosen in gChangeList,
    ''' and hides the passed button.
    ''' </summary>
    Public Sub gResetTOB(ByVal selbt As Button)

        If ListInitialTOB <> -1 Then

            gChangeList(ListInitialTOB)

            selbt.Visible = False

            clsViewManager.gPutMessage("")

        End If

    End Sub

#Region " Listing routine "

    ''' <summary>
    ''' Clears all paging state and loads the first 100 entries of the current source. Nothing
    ''' happens until gInitializeTOB has filled TOB_NoList.
    ''' </summary>
    Public Sub gListAllEntry(ByVal txt As String)

        ' Initialize related to Listbuf

        If TOB_NoList Is Nothing Then
            Exit Sub
        End If

        uiWindow.Text = ""

        uiScrollBar.Value = 0
        BufferPointer = 0
        StopAdvance = 0
        ListLength = 0
        TopOfList = False
        EndOfList = False
        Listbuf = Nothing
        ListPositionIndex = Nothing
        ' This part have to improved, because many time
        ' wasted to erase / flush or clear the window

        If txt = "" Then  ' No search request
            ' Without a search key the list starts at entry 0, and TopOfList blocks any backward
            ' load.
            RangeHigh = 0
            RangeLow = 0
            TopOfList = True
        Else  ' Search request
            If MyListMode = 0 Then
                ' With a key, the range starts empty at the position the controller returns for
                ' txt. This leaves TopOfList False, so scrolling up can still prepend earlier
                ' entries.
                RangeHigh = clsTobController.gFindTOBTop(CurrentList, txt)
            Else
                RangeHigh = clsTobController.gFindTWHTop(txt)
            End If
            RangeLow = RangeHigh

        End If

        ' The first load is larger than cstPageVol. With 100 entries loaded, NextIncLDPoint
        ' becomes 50.
        Dim ReadVol As Integer = 100
        gSetText(sEditPage(ReadVol, 1, MyListMode))

        ' Reset again after the load, since sUpdatePositionTable has just reset the scroll bar
        ' range.
        uiScrollBar.Value = 0

        If Not ListPositionIndex Is Nothing Then
            uiWindow.SelectionStart = ListPositionIndex(0)
            uiWindow.ScrollToCaret()
        End If


    End Sub

    ''' <summary>
    ''' Moves BufferPointer by the scroll event, loads another page when near either end of the
    ''' loaded text, and then scrolls the caret to that entry's offset.
    ''' </summary>
    Public Sub gScrollList(ByVal etype As Integer, ByVal newv As Integer, ByVal oldv As Integer)

        Dim vol As Integer = cstPageVol

        Select Case etype
            Case ScrollEventType.LargeDecrement
                BufferPointer -= uiScrollBar.LargeChange
            Case ScrollEventType.SmallDecrement
                BufferPointer -= uiScrollBar.SmallChange
            Case ScrollEventType.LargeIncrement
                BufferPointer += uiScrollBar.LargeChange
            Case ScrollEventType.SmallIncrement
                BufferPointer += uiScrollBar.SmallChange
            ' A thumb drag moves only one entry per event, in the drag direction, however far the
            ' thumb moved.
            Case ScrollEventType.ThumbTrack
                If newv > oldv Then
                    BufferPointer += 1
                ElseIf newv < oldv Then
                    BufferPointer -= 1
                Else
                End If
            ' First, Last and EndScroll leave the pointer and text unchanged.
            Case ScrollEventType.First
                Exit Sub
            Case ScrollEventType.Last
                Exit Sub
            Case ScrollEventType.EndScroll
                Exit Sub

        End Select

        ' uiWindow.Text is read before sEditPage runs. sEditPage takes that old length as the
        ' offset of the appended page, so the new offsets match the concatenated text.
        If BufferPointer >= NextIncLDPoint AndAlso Not EndOfList Then

            gSetText(uiWindow.Text & sEditPage(vol, 1, MyListMode))

        ElseIf BufferPointer < 0 Then

            If Not TopOfList Then

                ' vol comes back as the count actually read, and adding it keeps BufferPointer
                ' on the same entry after the table shifts; where fewer were left than the step,
                ' the pointer stops at the first entry.
                gSetText(sEditPage(vol, -1, MyListMode) & uiWindow.Text)
                BufferPointer += vol
                If BufferPointer < 0 Then BufferPointer = 0

            Else

                ' At the top of the list a negative pointer is held at the first entry.
                BufferPointer = 0

            End If

        End If

        If ListPositionIndex Is Nothing Then
            Exit Sub
        End If

        ' A pointer past the loaded entries is clamped to the last entry without moving the caret.
        If BufferPointer < ListPositionIndex.Length Then
            uiWindow.SelectionStart = ListPositionIndex(BufferPointer)
            uiWindow.ScrollToCaret()

        Else
            BufferPointer = ListPositionIndex.Length - 1
        End If

    End Sub


    ''' <summary>
    ''' Runs a search through clsTobController and lists its results in retrieved-list mode. It
    ''' returns the hit count, or the controller's negative value, which skips the listing.
    ''' </summary>
    Public Function gRetrieve(ByVal mode As Integer, ByVal idx As Integer, ByVal key As String, ByVal tob As Boolean, _
                       ByVal item As String, ByVal method As String, ByVal rtvbt As System.Windows.Forms.Button, ByVal selbt As System.Windows.Forms.Button, ByVal pbar As System.Windows.Forms.ToolStripProgressBar) As Integer

        Dim TobNo As Integer

        Dim title As String = ""

        Dim MyCursor As Cursor

        MyCursor = System.Windows.Forms.Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        ' Switching mode here makes the later gListAllEntry read from the retrieved list instead
        ' of a TOB.
        MyListMode = 1

        clsViewManager.gPutMessage("検索中　．．．．")

        gSetText(title)

        If mode = 0 Then ' search mode TOB(specified TOB No. / TOB title)

            ' tob True limits a TOB search to CurrentList, and -1 asks for all TOBs.
            If tob Then
                TobNo = CurrentList
            Else
                TobNo = -1
            End If

            nEntries = clsTobController.gSeekTob(idx, key, TobNo, item, method, rtvbt, pbar)
            If nEntries < 0 Then

                Return nEntries

            End If

            ' These buttons stay visible after a TOB search. gChangeList hides them again.
            MyForm.SelectButton.Visible = True
            MyForm.TobResetButton.Visible = True

        Else
            nEntries = clsTobController.gSeekTwh(idx, key, TobNo, item, method, rtvbt, pbar)
        End If

        gListAllEntry("")
        Cursor.Current = MyCursor

        clsViewManager.gPutMessage("")

        uiInputText.Text = ""

        Return nEntries

    End Function

#End Region

#Region " Editing routine "

    ''' <summary>
    ''' Formats the next page in direction, forward for 0 or more and backward otherwise. It updates
    ''' the range, end flags and offset table, and returns the text. vol comes back as the number of
    ''' entries actually read.
    ''' </summary>
    Private Function sEditPage(ByRef vol As Integer, ByVal direction As Integer, ByVal mode As Integer) As String

        Dim EditedElem As String = ""
        Dim DispVol As Integer = vol
        Dim SelectedEntry As TerminologyItem_A
        Dim nLen As Integer

        Dim oRangeLow As Integer
        Dim sPage() As Integer
        Dim nLine As Integer

        Dim LastPage As Boolean

        'Detect Begining and End point,

        If direction >= 0 Then

            ' The page is cut to the entries that remain. For example, RangeHigh 100 with nEntries
            ' 120 and vol 50 gives DispVol 20 and marks the last page.
            If RangeHigh + DispVol >= nEntries Then

                DispVol = DispVol - (RangeHigh + DispVol - nEntries)
                LastPage = True

            End If

            oRangeLow = RangeHigh
            RangeHigh += DispVol

        Else

            ' The page is cut to the entries above RangeLow. For example, RangeLow 30 with vol 50
            ' reads entries 0 to 29 and sets TopOfList.
            If RangeLow - DispVol <= 0 Then

                DispVol = RangeLow
                TopOfList = True

            End If

            oRangeLow = RangeLow - DispVol
            RangeLow -= DispVol

        End If

        ReDim sPage(DispVol - 1)

        For nLine = 0 To DispVol - 1

            ' Records each entry's start offset within this page before appending its text.
            sPage(nLine) = EditedElem.Length

            If mode = 0 Then    ' Tob Mode?
                SelectedEntry = clsTobController.gGetEntryByIndex(CurrentList, oRangeLow + nLine)
            Else
                SelectedEntry = clsTobController.gGetRetrievedListEntry(oRangeLow + nLine)
            End If
            EditedElem &= cEditLineSingle(SelectedEntry, clsTermViewOption)

        Next nLine


        If LastPage Then

            EndOfList = True
            EditedElem &= cstEOL
            EditedElem &= New String(vbLf, cstDummyLines)

        End If

        ' A forward page lands after the current text, so its offsets shift by the old text
        ' length. A backward page goes in front, so the existing offsets shift by this page's
        ' length.
        If direction > 0 Then   ' Next
            nLen = uiWindow.Text.Length
        Else
            nLen = EditedElem.Length
        End If

        sUpdatePositionTable(sPage, nLen, direction)
        ' After the first 100 entries the table holds 100 offsets, so the next forward load starts
        ' when BufferPointer reaches 50.
        If ListPositionIndex Is Nothing = False Then
            If EndOfList Then
                NextIncLDPoint = ListPositionIndex.Length
            Else
                NextIncLDPoint = ListPositionIndex.Length - cstPageVol
            End If
        End If

        vol = DispVol

        Return EditedElem

    End Function


    ''' <summary>
    ''' Merges one page's offsets into ListPositionIndex and resizes the scroll bar to one position
    ''' per loaded entry.
    ''' </summary>
    Private Sub sUpdatePositionTable(ByVal idx() As Integer, ByVal lsize As Integer, ByVal direction As Integer)

        Dim lidx As Integer
        Dim length As Integer

        If ListPositionIndex Is Nothing = False Then
            length = ListPositionIndex.Length
        End If

        ' for next
        If length + idx.Length > 0 Then

            ReDim Preserve ListPositionIndex(length + idx.Length - 1)

            ' A forward page's offsets are appended, each increased by lsize, the length of the
            ' text already shown.
            If direction > 0 Then

                For lidx = 0 To idx.Length - 1
                    ListPositionIndex(length + lidx) = lsize + idx(lidx)
                    'UpDated Table Shift
                Next lidx

            Else

                ' The old offsets move to the back, starting from the last one so that none is
                ' overwritten before it is copied. Each is increased by the prepended page's
                ' length.
                For lidx = 0 To length - 1
                    ListPositionIndex(length + idx.Length - lidx - 1) = ListPositionIndex(length - lidx - 1) + lsize
                    'UpDated Table Shift
                Next lidx

                ' The prepended page starts at offset 0, so its own offsets are used unchanged.
                For lidx = 0 To idx.Length - 1
                    ListPositionIndex(lidx) = idx(lidx)
                Next lidx

            End If

            uiScrollBar.Minimum = 0
            uiScrollBar.Maximum = ListPositionIndex.Length - 1

        End If

    End Sub

    ''' <summary>
    ''' Builds a new Font from the stored type, size and style. It runs after each text replacement
    ''' and on gChangeFont.
    ''' </summary>
    Private Sub sActivateFont()

        With uiWindow
            .SelectionStart = 0
            .SelectionLength = .Text.Length
            ' The box's own font applies to the whole text, so the text has no font but the box's;
            ' the caret goes back to the start with no text highlighted.
            .Font = New Font(MyFontType, CSng(MyFontSize), MyFontStyle)
            .SelectionLength = 0
        End With

    End Sub

    ''' <summary>
    ''' Formats one entry as the English word, the abbreviation in parentheses, and then the remarks
    ''' enabled by clsTermViewOption. The result ends with a carriage return. A Nothing entry gives
    ''' an empty string.
    ''' </summary>
    Private Function sEditListEntry(ByVal MyEntry As TerminologyItem_A, ByVal ord As Integer) As String

        Dim AbbrevString As String = ""
        Dim sTmp As String
        Dim DocStyleOutput As Boolean

        Dim Level As String
        Dim RemarkString As New System.Text.StringBuilder(400)
        Static LV As New Logovista
        Dim Indent As String = New String(" "c, 6)

        If MyEntry Is Nothing Then

            Return ""

        End If


        'setting style of document flag.

        If clsTermViewOption.ItemsIncluded = 0 Then
            ' ItemsIncluded 0 turns on every remark section regardless of the individual Listing
            ' flags.
            DocStyleOutput = True
        End If


        '# Abbreviation
        If MyEntry.Abbreviation <> "" Then
            AbbrevString = " (" & MyEntry.Abbreviation & ")"
        End If


        '# For part of speech

        If DocStyleOutput OrElse clsTermViewOption.ListingPart = 1 Then
            ' An empty part of speech is appended without brackets or trailing spaces.
            If MyEntry.part = "" Then
                RemarkString.Append(cGetPartName_E(MyEntry.part))
            Else
                RemarkString.Append("[" & cGetPartName_E(MyEntry.part) & "]  ")
            End If
        End If


        ' The Japanese word is reflowed with six-space continuation indent before it is added.
        sTmp = cPadSpace(cChangeConcatenation(MyEntry.Jword, Indent.Length), Indent.Length)


        If DocStyleOutput OrElse clsTermViewOption.ListingJword = 1 Then
            If sTmp <> "" Then

                RemarkString.Append(sTmp)
                RemarkString.Append("  ")

            End If
        End If



        '# for level
        Level = MyEntry.Level
        If DocStyleOutput OrElse clsTermViewOption.Listinglevel = 1 Then
            If Level <> "" Then

                ' A numeric level becomes that many asterisks, so "3" gives "***". Any other level
                ' text is shown in brackets.
                If IsNumeric(Level) Then
                    sTmp = New String("*"c, CShort(Level))
                Else
                    sTmp = "[" & Level & "]"
                End If

            Else
                sTmp = ""
            End If

            RemarkString.Append(" ")
            RemarkString.Append(sTmp)

        End If

        ' for Letter 
        If DocStyleOutput OrElse clsTermViewOption.ListingLetter = 1 Then
            ' Only a Letter value of "1" adds the case-sensitivity note.
            If MyEntry.Letter = "1" Then
                RemarkString.Append(" ◎大小文字を区別")
            End If
        End If

        ' only for Conjugation
        If DocStyleOutput OrElse clsTermViewOption.ListingKatuyou = 1 Then
            If MyEntry.Flection1 = "" _
                AndAlso MyEntry.Flection4 = "" _
                AndAlso MyEntry.Flection2 = "" _
                AndAlso MyEntry.Flection3 = "" Then
            Else ' 語尾の変化
                ' If the English word contains a space, the four endings are separated by three
                ' spaces. Otherwise they are separated by one.
                If InStr(1, MyEntry.Eword, " ") Then
                    RemarkString.Append(vbCrLf & Indent & "【語尾変化】 " & MyEntry.Flection1 & "   " & MyEntry.Flection2 & "   " & MyEntry.Flection3 & "   " & MyEntry.Flection4)
                Else
                    ' 語尾が一つの場合はスペースを一つにする
                    RemarkString.Append(vbCrLf & Indent & "【語尾変化】 " & MyEntry.Flection1 & " " & MyEntry.Flection2 & " " & MyEntry.Flection3 & " " & MyEntry.Flection4)
                End If
            End If
        End If

        ' for Original
        If DocStyleOutput OrElse clsTermViewOption.ListingOriginal = 1 Then
            If MyEntry.Original <> "" Then
                RemarkString.Append(vbCrLf & Indent & "【出   典】 " & MyEntry.Original & " ")
            End If

        End If

        ' for Class
        If DocStyleOutput OrElse clsTermViewOption.ListingClass = 1 Then
            If MyEntry.TermClass <> "" Then
                RemarkString.Append(vbCrLf & Indent & "【分   類】 " & MyEntry.TermClass & " ")
            End If
        End If

        ' for Example
        If DocStyleOutput OrElse clsTermViewOption.ListingExample = 1 Then
            If MyEntry.Example <> "" Then
                RemarkString.Append(vbCrLf & Indent & "【用例・解説】 " & cPadSpace(MyEntry.Example, Indent.Length) & " ")
            End If
        End If


        Return MyEntry.Eword & AbbrevString & "  " & RemarkString.ToString & vbCr


    End Function


#End Region


End Class


''' <summary>
''' Lists abbreviations beginning with a chosen character in AbbListWindow, and shows a colored
''' header with the total in AbrvResult.
''' </summary>
Public Class AbbrevManager

#Region " Initialization work "
    ' Declaration part

    Private Const W_Margin As Short = 100
    Private Const H_Margin As Short = 300

    Private Const defaultWidth As Short = 3000
    Private Const defaultHeight As Short = 1000


    Private MyForm As frmMain
    Private MyStatus As Boolean
    Private Initialized As Boolean

    Private uiWindow As RichTextBox
    Private uiTOBlist As ListBox
    Private uiCapitalA As Button

    Private LV As New Logovista


#Region " Variable Check "
    Private TOB_NameList() As String
    Private TOB_Title() As String
    Private TOB_NoList() As Integer

    Private AllEntries As Integer
    Private CurrentList As Integer
    Private nArray As Integer
    Private ListCount As Integer

    Private DisableScrollEvent As Boolean
    Private ListTop As Boolean
    Private InitialFlag As Boolean
    Private InhibitResize As Boolean
    Private nSaveEntries As Integer
    Private EndOfList As Boolean
    Private OldVal As Integer
    Private ptrList As Integer
    Private prev As Integer

    Private EntryLine() As String
    Private PosEword() As Integer
    Private LenEword() As Integer
    Private PosJword() As Integer
    Private LenJword() As Integer
    Private RecCnt As Integer

#End Region

#Region " 書体の指定 "

    ''' <summary>
    ''' MyFontSize also picks the extra hanging indent in sSetIndent.
    ''' </summary>
    Private MyFontType As String = "メイリオ"
    Private MyFontSize As Integer = 12
    Private MyFontStyle As System.Drawing.FontStyle = Drawing.FontStyle.Regular

#End Region

#End Region

#Region " Propaties "
    Public ReadOnly Property WindowStatus() As Boolean
        Get
            WindowStatus = MyStatus
        End Get
    End Property

    Public Property TobInitialized() As Boolean
        Get
            Return Initialized
        End Get
        Set(ByVal value As Boolean)
            Initialized = value
        End Set
    End Property

    Public ReadOnly Property CurrentTob() As Integer
        Get
            Return CurrentList
        End Get
    End Property

#End Region

    Public Sub gResize()

        If InhibitResize Then
            Exit Sub
        End If

        If InitialFlag Then
            Exit Sub
        End If


    End Sub

#Region " Show / Hide window (unuse) "

    ''' <summary>
    ''' Shows or hides the window. When showing with MyStatus set, it also focuses the box with the
    ''' caret at the start.
    ''' </summary>
    Public Sub gSetWindow(ByVal st As Boolean)

        uiWindow.Visible = st

        If st And MyStatus Then
            uiWindow.SelectionStart = 0
            uiWindow.Focus()
            uiWindow.Refresh()
        End If

    End Sub


#End Region


    ''' <summary>
    ''' Wires the abbreviation controls of the passed form and defaults the scope option to the
    ''' selected TOB.
    ''' </summary>
    Public Sub New(ByVal frm As frmMain)
        If MyForm Is Nothing Then
            MyForm = frm
            uiWindow = MyForm.AbbListWindow
            uiTOBlist = MyForm.AbbTobList
            uiCapitalA = MyForm.Button1

        End If

        MyForm.AbbSelectedTob.Checked = True

    End Sub


#Region " Preparetion and Display routine "

    ''' <summary>
    ''' Rebuilds the TOB arrays and list box the same way as TermListManager, then lists "A"
    ''' abbreviations in the scope the option button selects.
    ''' </summary>
    Public Sub gInitializeTOB()

        'Show TOB List And initialize ABBREV Window 

        TOB_NameList = Nothing
        TOB_Title = Nothing
        TOB_NoList = Nothing

        CurrentList = 0

        nArray = 0
        ListCount = 0
        AllEntries = 0

        Dim i As Integer
        Dim beginning As Integer = -1

        For i = 0 To clsTobController.nTOB - 1

            If clsTobController(i) > 0 Then '  TOB_NO for thesaurus.
                Continue For
            End If

            If beginning = -1 Then beginning = i

            ReDim Preserve TOB_NameList(nArray)
            ReDim Preserve TOB_Title(nArray)
            ReDim Preserve TOB_NoList(nArray)

            TOB_NameList(nArray) = clsTobController.tobFile(i)
            TOB_Title(nArray) = clsTobController.tobTitle(i)

            If clsTobController.TOBlist(i) Then
                TOB_NoList(nArray) = i
                AllEntries += clsTobController.tobNoEntry(i)
            Else
                TOB_NoList(nArray) = -1
            End If

            nArray += 1

        Next i

        uiTOBlist.Items.Clear()

        MyForm.AbbAllCount.Text = ""
        MyForm.AbbSelCount.Text = ""

        If nArray = 0 Then

            uiWindow.Text = "現在ロードされている訳語集TOBファイルはありません。"

        Else

            CurrentList = 0

            For i = 0 To nArray - 1
                uiTOBlist.Items.Add(TOB_NameList(i))
            Next i

            uiTOBlist.SelectedIndex = 0
            MyForm.AbbAllCount.Text = AllEntries & "件"

            ' Starts each initialization with the letter A.
            gList("A", MyForm.AbbSelectedTob.Checked)  ' check the option list all or selected TOB.

        End If

        Initialized = True

    End Sub

#End Region


    Public Sub gChangeFont(ByVal typ As String, ByVal sz As Integer, ByVal styl As FontStyle)

        MyFontType = typ
        MyFontSize = sz
        MyFontStyle = styl

        sActivateFont()

    End Sub

    ''' <summary>
    ''' Makes the TOB at list box index idx current and raises the Click event of the form's
    ''' Button1. A TOB whose listing is not permitted only gets a red refusal in the count label.
    ''' </summary>
    Public Sub gChangeList(ByVal idx As Integer)

        If TOB_NoList(idx) < 0 Then

            MyForm.AbbSelCount.Text = "検索不可"
            MyForm.AbbSelCount.ForeColor = Color.Red
            Exit Sub

        End If

        CurrentList = TOB_NoList(idx)
        uiCapitalA.PerformClick()

        MyForm.AbbSelCount.Text = clsTobController.tobNoEntry(CurrentList) & "件"
        MyForm.AbbSelCount.ForeColor = Color.Black


    End Sub


    ''' <summary>
    ''' Fetches abbreviations starting with capital, for CurrentList only when sel is True or
    ''' otherwise for every slot in TOB_NoList. Each result's seq, total and entry are formatted
    ''' into the window.
    ''' </summary>
    Public Sub gList(ByVal capital As String, ByVal sel As Boolean)

        If TOB_NoList Is Nothing Then

            Exit Sub

        End If


        Dim AbbrList As New ArrayList
        Dim ListBuf As String = ""
        Dim sbuf As String = ""
        Dim RedLength As Integer
        Dim i As Integer

        AbbrList.Clear()

        If sel Then   ' 指定されたTOBにおいて検索する場合

            AbbrList = clsTobController.gGetAbbreviation(New Integer() {CurrentList}, CChar(capital))
        Else    ' すべてのTOBにおいて検索
            AbbrList = clsTobController.gGetAbbreviation(TOB_NoList, CChar(capital))
        End If


        If AbbrList.Count > 0 Then


            For i = 0 To AbbrList.Count - 1
                ListBuf &= cEditAbbrevEntry(AbbrList(i).seq, AbbrList(i).total, AbbrList(i).entry)

            Next i

        End If

        uiWindow.Visible = False
        uiWindow.Text = ListBuf
        ' Hanging indent 50 plus the font-size adjustment in sSetIndent keeps wrapped lines under
        ' the entry text.
        sSetIndent(uiWindow, 0, 50)

        sActivateFont()

        uiWindow.Visible = True

        With MyForm.AbrvResult

            ' An empty capital lists abbreviations starting with symbols or digits. The first
            ' RedLength = 6 characters, including the leading line feed, are colored red.
            If capital = "" Then
                sbuf = vbLf & "記号・数字で始まる略語　総数：　" & AbbrList.Count
                RedLength = 6

                .Text = sbuf
                .SelectionStart = 0
                .SelectionLength = RedLength
                .SelectionColor = Color.Red

                .SelectionStart = RedLength
                .SelectionLength = sbuf.Length - RedLength
                .SelectionColor = Color.Black

                .SelectionStart = 0
                .SelectionLength = sbuf.Length
                .SelectionFont = New Font("ＭＳ ゴシック", 9)

            Else
                ' For a letter, only that first character is red and in a large font, and the rest
                ' is black in a small font.
                sbuf = capital & " で始まる略語　総数：　" & AbbrList.Count
                RedLength = 1

                .Text = sbuf
                .SelectionStart = 0
                .SelectionLength = RedLength
                .SelectionColor = Color.Red
                .SelectionFont = New Font("Comic Sans MS", 20)

                .SelectionStart = RedLength
                .SelectionLength = sbuf.Length - RedLength
                .SelectionFont = New Font("ＭＳ ゴシック", 9)
                .SelectionColor = Color.Black

            End If

            ' Focus and caret go back to the start of the abbreviation list after the header is
            ' drawn.
            uiWindow.Focus()
            uiWindow.SelectionStart = 0
            uiWindow.SelectionLength = 0

        End With

    End Sub

    Private Sub xsReadTob(ByVal tob As Integer, ByVal capital As String)

    End Sub

    Private Sub sReadTob(ByVal tob As Integer, ByVal capital As String)

    End Sub

    ''' <summary>
    ''' Sets indent and hanging indent on the whole text, and adds an extra hanging indent for font
    ''' sizes 9, 12 and 16. A negative hang becomes 0. For example, hang 50 at size 12 gives 58, and
    ''' at size 10 it stays 50.
    ''' </summary>
    Private Sub sSetIndent(ByRef ct As RichTextBox, ByVal indent As Integer, ByVal hang As Integer)

        Dim anchor As Integer = 0
        Dim buflen As Integer = ct.Text.Length()
        Dim Hindent As Integer = hang

        If Hindent < 0 Then
            Hindent = 0
        Else
            Select Case MyFontSize
                Case 9
                    Hindent = hang + 4
                Case 12
                    Hindent = hang + 8

                Case 16
                    Hindent = hang + 18

            End Select
        End If

        With ct
            .SelectionStart = anchor
            .SelectionLength = buflen
            .SelectionIndent = indent
            .SelectionHangingIndent = Hindent
            .SelectionLength = 0
        End With

    End Sub

    ''' <summary>
    ''' Applies the stored font to the abbreviation window. gList calls it after each text
    ''' replacement, and gChangeFont calls it when the font changes.
    ''' </summary>
    Public Sub sActivateFont()

        With uiWindow
            .SelectionStart = 0
            .SelectionLength = .Text.Length
            .Font = New Font(MyFontType, CSng(MyFontSize), MyFontStyle)
            .SelectionLength = 0

        End With

    End Sub


End Class
