Imports xTerminology.TerminologyItem_A
Imports xTerminology.xtCommonSubroutine
Imports xTerminology.Source

''' <summary>
''' Holds one glossary of terminology entries in an ArrayList kept in the entries' sort order and
''' mirrors it in a list box. It loads and saves the glossary as XML, as tab or comma text, through
''' binary serialization and as a TOB file. Glossary metadata lives in the m_ fields and travels in
''' files as label entries whose Eword is ";;xTerminology"; these are added before a save and
''' stripped after a load. gSeek fills parallel hit arrays that the gMove methods then step through,
''' publishing the current hit through Eword, Jword, Elength and SeekedEntry.
''' </summary>
Public Class WarehouseKeeper

    '****Declare OF Class External Const Variable Definition
    Private TerminologyItems As New ArrayList(10000)
    ''' <summary>
    ''' Start position of each first-letter bucket in the sorted list, -1 when the bucket is empty;
    ''' built by gGenAlphabetIndex and read by twhListStart.
    ''' </summary>
    Private AlphabetIndex() As Integer
    ''' <summary>
    ''' Number of entries in each bucket of AlphabetIndex; read by twhCapital.
    ''' </summary>
    Private AlphabetTotal() As Integer
    ''' <summary>
    ''' Last ID handed out by gAdd or gInsert. IDs only grow until gDiscardAll sets this back to
    ''' zero.
    ''' </summary>
    Private TermID As Integer
    ''' <summary>
    ''' Late-bound; twhStatus and gOpenXMLSource call its gChangeStatus with this warehouse's ID, so
    ''' it must be set before either is used.
    ''' </summary>
    Private MyManager As Object
    ''' <summary>
    ''' Stream opened by gDesiriarize and closed in its Finally block.
    ''' </summary>
    Private FS As System.IO.FileStream
    ''' <summary>
    ''' Reader for format 7, which also supplies the pattern table that sApartElement checks
    ''' imported patterns against.
    ''' </summary>
    Private xtLogovista As New Logovista
    ''' <summary>
    ''' Packs and unpacks delimited records with double-quote quoting, for text import, export and
    ''' label handling.
    ''' </summary>
    Private xtCsvFormatter As New xTerminology.CsvFormatter
    Private NewGlossaryEntry As New xTerminology.TerminologyItem_A

    '****Declare OF Class External Const Variable Definition
    Const MaxTabs = 30

    '****Declare OF Const Variable Definition in Parent
    Private m_ProgramName As String
    Private m_ProgramVersion As String
    Private m_EntryType As String

    '****Declare OF attribute in WarehouseItem in Parent
    Private m_ID As Integer
    Private m_Order As Integer
    Private m_WorkFile As String = ""
    ''' <summary>
    ''' 0 while new and untouched; gAdd and gInsert move it to 1, gActivateWarehouse toggles between
    ''' 1 and 2, and gCloseWarehouse sets 3.
    ''' </summary>
    Private m_Status As Integer
    Private m_Hide As Boolean
    ''' <summary>
    ''' Set through twhUsage; gSearchStart passes False to cTail only when this is 6.
    ''' </summary>
    Private m_Usage As Integer
    Private m_Type As Integer
    Private m_Items As Integer
    ''' <summary>
    ''' Entry ceiling for gAdd and gInsert. A negative value lifts it, as sSaveLabel does while it
    ''' inserts label entries.
    ''' </summary>
    Private m_Limit As Integer
    ''' <summary>
    ''' Unsaved-change flag: set by edits, imports and merges, cleared by opening or saving a file.
    ''' </summary>
    Private m_Change As Boolean

    '****Declare OF Const Variable Definition
    Private m_Deleted As Integer '## 0717
    Private m_Closing As Boolean '## 0802
    Private m_Position As Integer
    ''' <summary>
    ''' Matched source length of the current hit, filled by sSetProperty and reset to 0 when there
    ''' are no hits.
    ''' </summary>
    Private m_Length As Integer '## 0409
    ''' <summary>
    ''' Source and target words of the current hit, copied from the sv_ arrays by sSetProperty.
    ''' </summary>
    Private m_Eword, m_Jword As String '## 0409
    Private m_Times As Integer '## 0423
    ''' <summary>
    ''' Current hit, exposed by SeekedEntry; set to Nothing when a move finds no hits.
    ''' </summary>
    Private SaveEntry As New xTerminology.TerminologyItem_A '## 0525
    ''' <summary>
    ''' List index of the current hit.
    ''' </summary>
    Private m_Index As Integer '## 0924
    ''' <summary>
    ''' Scroll target for gShowLastEntry: a positive value is the one-based index of gSeek's last
    ''' hit, a negative value is minus the one-based position where an unmatched word would sort,
    ''' and 0 means none.
    ''' </summary>
    Private m_LastEntry As Integer '## 0606 '## 0719
    ''' <summary>
    ''' Entry and index that gIsDuplicated matched; Nothing and -1 after a check that found no
    ''' match.
    ''' </summary>
    Private DupEntry As New xTerminology.TerminologyItem_A '## 0609
    Private m_DupIndex As Integer  '## 0609
    ''' <summary>
    ''' Format code of the last open or import, as the caller passed it.
    ''' </summary>
    Private m_Format As Integer '## 0712

    '****Declare OF Const String Variable Definition
    Dim m_TwhType As String = ""
    Dim m_TwhVersion As String = ""
    Dim m_Path As String = ""
    ''' <summary>
    ''' Text file gImport is reading; sReadLabel opens the same path again on its own.
    ''' </summary>
    Dim m_TxtFilePath As String = ""   '## 0623
    Dim SaveLabel As String = ""
    Dim SaveOption As String = ""
    Dim m_FileCreated As String = ""
    Dim m_FileUpdated As String = "" '## 1221
    Dim m_Name As String = ""   '## 0112
    Dim m_GlossaryName As String = ""
    Dim m_OriginalDocument As String = ""
    Dim m_ApplicationField As String = ""
    Dim m_GlossaryComment As String = ""
    Dim m_Editors As String = ""
    Dim m_Publisher As String = ""
    Dim m_History As String = ""
    Dim m_EditorsMemo As String = ""
    ''' <summary>
    ''' Header lines kept from the last open: either taken from the XML reader, or set by sReadLabel
    ''' to the first label line plus any date label line.
    ''' </summary>
    Private m_XmlComment() As String '## 0206
    ''' <summary>
    ''' Path of the last TOB file that gWriteTOB opened.
    ''' </summary>
    Dim m_TobPath As String

    ''' <summary>
    ''' Controls handed to the constructor. Any left out stay Nothing, and the members that touch
    ''' them need them set.
    ''' </summary>
    Dim uiForm As Form
    Dim uiGlsName As Label
    Dim uiGlsWindow As ListBox
    Dim uiKeyEntry As TextBox
    Dim uiTwhNumber As Label
    Dim uiGlsProgress As ToolStripProgressBar

    '***Used In m_Seek() - END.
    Dim Current As Integer
    ''' <summary>
    ''' Result of the last move: 1 when a hit was loaded, -1 when there were no hits or the cursor
    ''' was already at the end it moved toward.
    ''' </summary>
    Dim EntryEnd As Integer '## 0607
    ''' <summary>
    ''' Index in the hit arrays where the matched length last changed during gSeek. The moves treat
    ''' it as the first hit when flg is not 0.
    ''' </summary>
    Dim LastChange As Integer
    ''' <summary>
    ''' Parallel arrays with one slot per hit, grown by gSeek with ReDim Preserve; sv_Count is their
    ''' used length.
    ''' </summary>
    Dim sv_Count, sv_Length() As Integer, sv_Eword() As String, sv_Jword() As String
    Dim sv_Times() As Integer, sv_Entry() As xTerminology.TerminologyItem_A, sv_Index() As Integer
    '***Used In m_Seek() - END.

    '***Used In m_AddNewEntry and m_Insert
    Private SeqKey As Integer  '## 1228
    '***Used In m_Add() - END.

    Public TWHSelected As Integer
    Public newSaveOption As Integer
    ''' <summary>
    ''' Five flag characters for the text line being parsed. gImport resets it to "00000",
    ''' sApartElement sets a position to "1" for each kind of problem, and gImport writes any
    ''' non-zero result to the log.
    ''' </summary>
    Private LvErr As String

    '***for Property Manager
    WriteOnly Property Manager() As Object
        Set(ByVal value As Object)
            MyManager = value
        End Set
    End Property
    ''' <summary>
    ''' True only while gCloseWarehouse is closing the form, so form event handlers can tell that
    ''' close apart from a user's action.
    ''' </summary>
    ReadOnly Property TwhClosing() As Boolean
        Get
            TwhClosing = m_Closing
        End Get
    End Property

    '****Define Properites which is overrided from Parent.
    Property Max() As Integer '## 1207
        Set(ByVal Value As Integer)
            m_Limit = Value
        End Set
        Get
            Max = m_Limit
        End Get
    End Property
    Property ProgramName() As String '## 1207
        Set(ByVal Value As String)
            m_ProgramName = Value
        End Set
        Get
            ProgramName = m_ProgramName
        End Get
    End Property
    Property ProgramVersion() As String '## 1207
        Set(ByVal Value As String)
            m_ProgramVersion = Value
        End Set
        Get
            ProgramVersion = m_ProgramVersion
        End Get
    End Property
    '## 1221
    Property EntryType() As String '## 1207
        Set(ByVal Value As String)
            m_EntryType = Value
        End Set
        Get
            EntryType = m_EntryType
        End Get
    End Property
    ''' <summary>
    ''' Setting this stores the display name and refreshes the labels, but gRefresh shows the file
    ''' name from GlossaryPath, not this value.
    ''' </summary>
    Property GlossaryNameDisplay() As String '## 0606
        Set(ByVal Value As String)
            m_Name = Value
            gRefresh()
        End Set
        Get
            GlossaryNameDisplay = m_Name
        End Get
    End Property
    ''' <summary>
    ''' This setter and every metadata setter below it mark the warehouse changed only when the new
    ''' text differs under a binary StrComp, so assigning the same value leaves Changed alone.
    ''' </summary>
    Property GlossaryName() As String
        Set(ByVal Value As String)
            If StrComp(m_GlossaryName, Value) <> 0 Then
                m_Change = True
                m_GlossaryName = Value
            End If
        End Set
        Get
            GlossaryName = m_GlossaryName
        End Get
    End Property
    Property OriginalDocument() As String
        Set(ByVal Value As String)
            If StrComp(m_OriginalDocument, Value) <> 0 Then
                m_Change = True
                m_OriginalDocument = Value
            End If
        End Set
        Get
            OriginalDocument = m_OriginalDocument
        End Get
    End Property
    Property ApplicationField() As String
        Set(ByVal Value As String)
            If StrComp(m_ApplicationField, Value) <> 0 Then
                m_Change = True
                m_ApplicationField = Value
            End If
        End Set
        Get
            ApplicationField = m_ApplicationField
        End Get
    End Property
    Property GlossaryComment() As String
        Set(ByVal Value As String)
            If StrComp(m_GlossaryComment, Value) <> 0 Then
                m_Change = True
                m_GlossaryComment = Value
            End If
        End Set
        Get
            GlossaryComment = m_GlossaryComment
        End Get
    End Property
    Property Editors() As String
        Set(ByVal Value As String)
            If StrComp(m_Editors, Value) <> 0 Then
                m_Change = True
                m_Editors = Value
            End If
        End Set
        Get
            Editors = m_Editors
        End Get
    End Property
    Property Publisher() As String
        Set(ByVal Value As String)
            If StrComp(m_Publisher, Value) <> 0 Then
                m_Change = True
                m_Publisher = Value
            End If
        End Set
        Get
            Publisher = m_Publisher
        End Get
    End Property
    Property History() As String
        Set(ByVal Value As String)
            If StrComp(m_History, Value) <> 0 Then
                m_Change = True
                m_History = Value
            End If
        End Set
        Get
            History = m_History
        End Get
    End Property
    Property EditorsMemo() As String
        Set(ByVal Value As String)
            If StrComp(m_EditorsMemo, Value) <> 0 Then
                m_Change = True
                m_EditorsMemo = Value
            End If
        End Set
        Get
            EditorsMemo = m_EditorsMemo
        End Get
    End Property
    ''' <summary>
    ''' Returns the stored array itself, so a caller that changes its elements changes the
    ''' warehouse's header lines.
    ''' </summary>
    ReadOnly Property XmlComment() As String()
        Get
            XmlComment = m_XmlComment
        End Get
    End Property
    Public Property GlossaryType() As String
        Set(ByVal Value As String)
            m_TwhType = Value
        End Set
        Get
            GlossaryType = m_TwhType
        End Get
    End Property
    Public Property GlossaryVersion() As String
        Set(ByVal Value As String)
            m_TwhVersion = Value
        End Set
        Get
            GlossaryVersion = m_TwhVersion
        End Get
    End Property
    ReadOnly Property WorkFile() As String
        Get
            WorkFile = m_WorkFile
        End Get
    End Property
    ReadOnly Property GlossaryPath() As String
        Get
            GlossaryPath = m_Path
        End Get
    End Property
    Property LabelHeader() As String
        Set(ByVal Value As String)
            SaveLabel = Value
        End Set
        Get
            LabelHeader = SaveLabel
        End Get
    End Property
    Property LabelOptions() As String
        Set(ByVal Value As String)
            SaveOption = Value
        End Set
        Get
            LabelOptions = SaveOption
        End Get
    End Property
    Property FileCreated() As String '## 1213
        Set(ByVal Value As String)
            m_FileCreated = Value
        End Set
        Get
            FileCreated = m_FileCreated
        End Get
    End Property
    Property FileUpdated() As String '## 1221
        Set(ByVal Value As String)
            m_FileUpdated = Value
        End Set
        Get
            FileUpdated = m_FileUpdated
        End Get
    End Property
    Property TobPath() As String
        Set(ByVal Value As String)
            m_TobPath = Value
        End Set
        Get
            TobPath = m_TobPath
        End Get
    End Property
    ''' <summary>
    ''' Current hit chosen by the gMove methods; Nothing after a move when the last gSeek found no
    ''' hits.
    ''' </summary>
    ReadOnly Property SeekedEntry() As xTerminology.TerminologyItem_A
        Get
            SeekedEntry = SaveEntry
        End Get
    End Property
    ReadOnly Property SeekedEntryIndex() As Integer '## 0924
        Get
            SeekedEntryIndex = m_Index
        End Get
    End Property
    ''' <summary>
    ''' 1 when the last move loaded a hit, -1 otherwise.
    ''' </summary>
    ReadOnly Property EOE() As Integer
        Get
            EOE = EntryEnd
        End Get
    End Property
    ReadOnly Property DuplicateEntry() As xTerminology.TerminologyItem_A
        Get
            DuplicateEntry = DupEntry
        End Get
    End Property
    ReadOnly Property DuplicateEntryIndex() As Integer
        Get
            DuplicateEntryIndex = m_DupIndex
        End Get
    End Property
    ReadOnly Property nEntry() As Integer
        Get
            nEntry = TerminologyItems.Count
        End Get
    End Property
    ''' <summary>
    ''' Selection in the list box, -1 when nothing is selected.
    ''' </summary>
    ReadOnly Property CurrentIndex() As Integer
        Get
            CurrentIndex = uiGlsWindow.SelectedIndex
        End Get
    End Property
    Public Property Changed() As Boolean
        Set(ByVal Value As Boolean)
            m_Change = Value
        End Set
        Get
            Changed = m_Change
        End Get
    End Property
    ReadOnly Property SourcePosition() As Integer
        Get
            SourcePosition = m_Position
        End Get
    End Property
    ReadOnly Property Elength() As Integer
        Get
            Elength = m_Length
        End Get
    End Property
    ReadOnly Property Eword() As String
        Get
            Eword = m_Eword
        End Get
    End Property
    ReadOnly Property Jword() As String
        Get
            Jword = m_Jword
        End Get
    End Property
    ReadOnly Property Times() As Integer
        Get
            Times = m_Times
        End Get
    End Property

    Public Property WarehouseID() As Integer
        Set(ByVal Value As Integer)
            m_ID = Value
        End Set
        Get
            WarehouseID = m_ID
        End Get
    End Property
    ''' <summary>
    ''' Setting this notifies the manager on every assignment, even when the value is unchanged.
    ''' </summary>
    Public Property twhStatus() As Integer
        Set(ByVal Value As Integer)
            m_Status = Value
            MyManager.gChangeStatus(m_ID, Value)
        End Set
        Get
            twhStatus = m_Status
        End Get
    End Property
    Public Property twhHideStatus() As Boolean '## 0502
        Set(ByVal Value As Boolean)
            m_Hide = Value
        End Set
        Get
            twhHideStatus = m_Hide
        End Get
    End Property
    ''' <summary>
    ''' Usage 1 names it the general warehouse on white, and usage 2 names it the working warehouse
    ''' on blue. Other values store the usage but leave the name and colours alone.
    ''' </summary>
    Public Property twhUsage() As Integer
        Set(ByVal Value As Integer)
            m_Usage = Value
            If Value = 1 Then
                m_Name = "一般倉庫"
                uiGlsWindow.BackColor = System.Drawing.Color.White
                uiGlsWindow.ForeColor = System.Drawing.Color.Black
            ElseIf Value = 2 Then
                m_Name = "ワーキング倉庫"
                uiGlsWindow.BackColor = System.Drawing.Color.Blue
                uiGlsWindow.ForeColor = System.Drawing.Color.White
            End If
            gRefresh()
        End Set
        Get
            twhUsage = m_Usage
        End Get
    End Property
    Public Property twhOrder() As Integer
        Set(ByVal Value As Integer)
            m_Order = Value
        End Set
        Get
            twhOrder = m_Order
        End Get
    End Property
    ''' <summary>
    ''' Default property. For n of 0 or more it returns AlphabetIndex(n), so gGenAlphabetIndex must
    ''' have run first. For a negative n it looks up a one-character key made from n inside bucket 0
    ''' and returns the offset within that bucket, or -1. When bucket 0 is empty the range starts
    ''' and ends at -1, so nothing is found.
    ''' </summary>
    Default Public ReadOnly Property twhListStart(ByVal n As Integer) As Integer
        Get
            If n >= 0 Then
                twhListStart = AlphabetIndex(n)
            Else
                twhListStart = gListPosition(Chr(n + 96), AlphabetIndex(0), AlphabetIndex(0) + AlphabetTotal(0))
            End If
        End Get
    End Property
    ''' <summary>
    ''' Number of entries in bucket n; any negative n reads bucket 0, as twhListStart does.
    ''' </summary>
    Public ReadOnly Property twhCapital(ByVal n As Integer) As Integer '## 0209
        Get
            If n >= 0 Then
                twhCapital = AlphabetTotal(n)
            Else
                twhCapital = AlphabetTotal(0)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the list box from the list, one row per entry carrying its Eword and ID, after an
    ''' optional sort. The progress maximum is count + 2, so the value, which climbs to count, stays
    ''' inside the range. With 0 entries the bar is shown and hidden at once.
    ''' </summary>
    Public Sub gCreateEntryIndex(ByVal srt As Boolean)
        Dim TerminologyItem As xTerminology.TerminologyItem_A
        Dim StateCount As Integer
        If srt Then
            ' Sorts by the entries' own comparison, the same order BinarySearch relies on
            ' elsewhere.
            TerminologyItems.Sort()
        End If
        With uiGlsProgress
            .Minimum = 1
            .Maximum = .Minimum + TerminologyItems.Count + 1
            .Visible = True
            .Value = uiGlsProgress.Minimum
        End With
        uiGlsWindow.Items.Clear()
        For Each TerminologyItem In TerminologyItems
            ' gDelete later compares these keys and IDs against the list entry at the same index,
            ' so the box and the list must stay in step.
            uiGlsWindow.Items.Add(New xTerminology.ListEntry(TerminologyItem.Eword, TerminologyItem.ID))
            StateCount += 1 '## 0610
            uiGlsProgress.Value = StateCount '## 0610
        Next
        uiGlsProgress.Visible = False
    End Sub

    ''' <summary>
    ''' Appends without keeping sort order and without touching the list box; callers re-sort and
    ''' rebuild with gCreateEntryIndex(True). Returns the new count, or -1 once Count reaches
    ''' m_Limit: with the limit at 100, the 101st call shows the message and returns -1. The message
    ''' says only the first m_Limit entries are loaded, which holds because gImport stops at the
    ''' first -1.
    ''' </summary>
    Public Function gAdd(ByVal entry As xTerminology.TerminologyItem_A) As Integer
        If (m_Limit >= 0) AndAlso (TerminologyItems.Count >= m_Limit) Then  '## 0201
            MsgBox("この訳語集ファイルには訳語倉庫に保管できる最大数(" & _
                m_Limit & "個)以上の訳語エントリが含まれています。" & vbCr & vbCr & _
                "この訳語倉庫には先頭の" & m_Limit & "個の訳語エントリが読み込まれます。")  '## 0207
            Return (-1)
        End If

        ' IDs are issued before the entry is stored and are never reused, even after gDelete.
        TermID += 1
        entry.ID = TermID
        TerminologyItems.Add(entry)
        m_Change = True
        ' The first content moves a new warehouse to status 1, and the manager is notified through
        ' twhStatus.
        If m_Status = 0 Then
            Me.twhStatus = 1
        End If
        Return (TerminologyItems.Count)

    End Function

    ''' <summary>
    ''' Places the entry at its sorted position and returns that index, or -1 when the warehouse is
    ''' full. When sel is False the list box is not updated and falls out of step until
    ''' gCreateEntryIndex runs; sSaveLabel relies on this.
    ''' </summary>
    Public Function gInsert(ByVal entry As xTerminology.TerminologyItem_A, ByVal sel As Boolean) As Integer
        Dim Index As Integer
        If (m_Limit >= 0) AndAlso (TerminologyItems.Count >= m_Limit) Then  '## 1212
            MsgBox("訳語倉庫＃" & m_ID & "に保管できる最大数(" & m_Limit & _
                ")のエントリが登録されました。") '## 1215
            Return (-1) '## 1212
        End If

        '## 1212      ********BEGIN
        TermID += 1
        entry.ID = TermID
        ' BinarySearch returns the bitwise complement of the insertion point when there is no
        ' equal entry. When an equal entry exists its index is used as is, so the new entry goes
        ' in front of it.
        Index = TerminologyItems.BinarySearch(entry)
        If Index < 0 Then
            ' Negating and subtracting one equals the complement: -4 gives (4) - 1 = 3.
            Index = ((Index * -1) - 1)
        End If
        TerminologyItems.Insert(Index, entry)
        m_Change = True
        If m_Status = 0 Then
            Me.twhStatus = 1
        End If
        If sel Then
            uiGlsWindow.Items.Insert(Index, New xTerminology.ListEntry(entry.Eword, entry.ID))
            uiGlsWindow.SelectedIndex = Index
        End If
        Return (Index)
        '********************END

    End Function

    '## 0707 Before main(Seek)
    Public Function gReffByIndex( _
                            ByVal IDX As Integer, _
                            ByVal sel As Integer) As xTerminology.TerminologyItem_A '## 0916

        ' Returns what the stored entry's clone method gives, rather than the stored object. An
        ' IDX outside the list gives Nothing and leaves the selection alone. A sel of 1 also
        ' selects the row in the list box.
        If (IDX < 0) OrElse (IDX >= TerminologyItems.Count) Then '## 0111
            Return (Nothing)
        Else
            If sel = 1 Then '## 0524
                uiGlsWindow.SelectedIndex = IDX
            End If
        End If
        '## 1130
        Return (CType(TerminologyItems.Item(IDX).clone, xTerminology.TerminologyItem_A))

    End Function

    Public Function gReffByKey(ByVal key As String) As xTerminology.TerminologyItem_A
        Dim Index As Integer

        ' ArrayList.BinarySearch needs the list sorted. A negative result gives Nothing; otherwise
        ' the match is returned through its clone method.
        Index = TerminologyItems.BinarySearch(key)
        If Index < 0 Then Return (Nothing)
        Return (CType(TerminologyItems.Item(Index).clone, xTerminology.TerminologyItem_A))

    End Function

    '      *******************************
    '          *   Constructor Procedure   *
    '          *****************************
    '                       *** Public ***
    Public Sub New(ByVal frm As Form, _
        Optional ByVal gnm As Label = Nothing, _
        Optional ByVal gw As ListBox = Nothing, _
        Optional ByVal ke As TextBox = Nothing, _
        Optional ByVal num As Label = Nothing, _
        Optional ByVal prg As ToolStripProgressBar = Nothing) '## 1023 + Nothing
        ' Controls passed as Nothing are left unset, and members that use uiGlsWindow,
        ' uiGlsProgress or uiKeyEntry then need them. The entry limit starts at 100.
        uiForm = frm
        m_Change = False
        m_Status = 0
        m_Limit = 100 '## 0201
        If Not IsNothing(gnm) Then uiGlsName = gnm   '## 0418
        If Not IsNothing(num) Then uiTwhNumber = num  '## 0418
        If Not IsNothing(gw) Then uiGlsWindow = gw
        If Not IsNothing(ke) Then uiKeyEntry = ke
        If Not IsNothing(prg) Then uiGlsProgress = prg
        If Not IsNothing(prg) Then uiGlsProgress.Visible = False       '## 0711
        gRefresh()                  '## 0418

    End Sub

    ''' <summary>
    ''' Leaves every control unset and m_Limit at 0, so gAdd and gInsert refuse every entry until
    ''' Max is set.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub gOpenWindow( _
        ByVal id As Integer, _
        ByVal usg As Integer, _
        ByVal vw As Boolean, _
        ByVal t As Integer, ByVal lft As Integer, _
        ByVal w As Integer, ByVal h As Integer)

        ' Places and sizes the form, takes the warehouse ID and usage, and either shows the form
        ' or only records it as hidden. The status starts at 0 and the change flag at False.
        uiForm.Left = lft    '## 0501
        uiForm.Top = t      '## 0420
        uiForm.Width = w     '## 0420
        uiForm.Height = h    '## 0420

        ' m_ID is set before twhUsage so that the refresh inside it shows the right number.
        m_ID = id
        uiGlsProgress.Visible = False   '## 0711
        m_Status = 0 '## 0508
        Me.twhUsage = usg
        ' Repeats the colouring for usages 1 and 2, and gives every other usage white on black,
        ' which twhUsage does not.
        If usg = 2 Then
            uiGlsWindow.BackColor = System.Drawing.Color.Blue
            uiGlsWindow.ForeColor = System.Drawing.Color.White
        Else
            uiGlsWindow.BackColor = System.Drawing.Color.White
            uiGlsWindow.ForeColor = System.Drawing.Color.Black
        End If

        If vw Then
            uiForm.Show()       '## 1225
            m_Hide = False      '## 0502
        Else
            m_Hide = True       '## 0502
        End If

        m_Change = False
        gRefresh()

    End Sub

    Public Sub gCloseWarehouse()    '## 0717
        ' m_Closing is True only across Close, so handlers that read TwhClosing can ignore the
        ' window events the close raises. The list is dropped afterwards, so no member that reads
        ' TerminologyItems may be called later; status 3 is reported to the manager.
        m_Closing = True            '## 0802 '## WindowsStateChangeEvent勝手に発生を回避する。
        uiForm.Close()
        m_Closing = False
        TerminologyItems = Nothing                  '## 1203
        twhStatus = 3   '## 1230
    End Sub

    Public Sub gChangeWindowPosition( _
        Optional ByVal tp As Integer = -1, _
        Optional ByVal lft As Integer = -1, _
        Optional ByVal wd As Integer = -1, _
        Optional ByVal ht As Integer = -1) '## 1213
        ' Each argument left at -1, or given any negative value, keeps the current value: (-1,
        ' 200) moves only the left edge.
        If tp >= 0 Then uiForm.Top = tp
        If lft >= 0 Then uiForm.Left = lft
        If wd >= 0 Then uiForm.Width = wd
        If ht >= 0 Then uiForm.Height = ht
    End Sub
    Public Sub gActivateWarehouse()
        ' Toggles between status 2, shown grey, and status 1 with the usage colours. Any status
        ' other than 2, including 0 and 3, becomes 2.
        If m_Status = 2 Then
            m_Status = 1
            If Me.twhUsage = 2 Then
                uiGlsWindow.BackColor = System.Drawing.Color.Blue   '## 0907
                uiGlsWindow.ForeColor = System.Drawing.Color.White   '## 0907
            Else
                uiGlsWindow.BackColor = System.Drawing.Color.White   '## 0907
                uiGlsWindow.ForeColor = System.Drawing.Color.Black   '## 0907
            End If
        Else                    '## 0720
            m_Status = 2
            uiGlsWindow.BackColor = System.Drawing.Color.Gray
        End If
    End Sub
    Public Function gAskOccupied() As Boolean   '## 0517
        ' False only when there are no entries and every metadata field is empty; a single filled
        ' field makes the warehouse count as occupied.
        If (TerminologyItems.Count = 0) AndAlso _
            (m_GlossaryName = "") AndAlso _
            (m_OriginalDocument = "") AndAlso _
            (m_ApplicationField = "") AndAlso _
            (m_GlossaryComment = "") AndAlso _
            (m_Editors = "") AndAlso _
            (m_Publisher = "") AndAlso _
            (m_History = "") AndAlso _
            (m_EditorsMemo = "") Then

            Return (False)
        Else
            Return (True)
        End If
    End Function

    Public Function gIsDuplicated(ByRef checkitem As Integer, ByVal ent As xTerminology.TerminologyItem_A, Optional ByRef ewd As Object = Nothing) As Boolean  '## 1212
        ' Scans from where ent.Eword would sort and stops at the first stored entry that sorts
        ' after it, so only the run of equal Ewords, ignoring case, is examined. A match found by
        ' sIsSameEntry with checkitem as its pattern sets DuplicateEntry and DuplicateEntryIndex.
        ' When ewd is passed, any equal Eword also counts as a match; only whether ewd is Nothing
        ' matters, not its value.
        Dim start, i As Integer
        Dim result As Integer
        Dim OldItem As xTerminology.TerminologyItem_A
        Dim endstr As String = ""

        gIsDuplicated = False
        ' An empty list returns False and leaves DupEntry and m_DupIndex as the previous check
        ' left them.
        If TerminologyItems.Count = 0 Then Exit Function

        start = gSearchStart(ent.Eword, 0, endstr)
        DupEntry = Nothing
        m_DupIndex = -1         '## 1229

        '1212      ********BEGIN
        For i = start To TerminologyItems.Count - 1
            OldItem = CType(TerminologyItems.Item(i), xTerminology.TerminologyItem_A)   '## 1201
            If Not OldItem Is Nothing Then '## 1221
                result = StrComp(ent.Eword, OldItem.Eword, vbTextCompare)    '## 0207
                ' Because the list is sorted, no later entry can equal ent.Eword once one entry
                ' sorts after it.
                If result = -1 Then Exit For '## 0220
                If Not IsNothing(ewd) AndAlso result = 0 Then
                    DupEntry = OldItem
                    m_DupIndex = i
                    gIsDuplicated = True
                    Exit For
                End If
                If sIsSameEntry(ent, OldItem, checkitem) Then
                    DupEntry = OldItem
                    m_DupIndex = i
                    gIsDuplicated = True
                    Exit For
                End If

            End If
        Next
        '********************END

    End Function

    Public Sub gRefresh()   '## 0720
        ' Shows the file-name part of GlossaryPath and the warehouse ID as two digits: 100 + 5
        ' gives "105", and Mid from position 2 takes "05". IDs up to 99 fit this way.
        If Not uiGlsName Is Nothing Then
            uiGlsName.Text = cExtractFileName(GlossaryPath)   '## 0420
        End If

        If Not uiTwhNumber Is Nothing Then
            uiTwhNumber.Text = Mid(100 + m_ID, 2, 2)   '## 0420
        End If

    End Sub

    '***************************************
    '    *  訳語集ファイルの読み込み(SOURCE) *
    '    *************************************
    Public Function gOpenXMLSource( _
        ByVal fname As String, _
        ByVal fmt As Integer, _
        ByVal op As Boolean _
                        ) As Integer
        ' Reads an XML glossary through clsXmlDocument, which is handed this warehouse. With op
        ' True, the file's metadata, path and format replace the current ones and the warehouse
        ' counts as unchanged. With op False, the current metadata and path are kept and the
        ' warehouse counts as changed. Returns the reader's item count, or -1 after telling the
        ' user the file is invalid.
        Dim Items As Integer
        Try
            Items = clsXmlDocument.gReadSourceFile_II(Me, fname, uiGlsProgress)
        Catch
            MsgBox(fname & "は不正な訳語集ファイルです。", , "訳語集ファイル・エラー")
            Return (-1)
        End Try

        If op Then
            With clsXmlDocument
                m_XmlComment = .XmlComment
                m_GlossaryName = .GlossaryName
                m_OriginalDocument = .OriginalDocument
                m_ApplicationField = .ApplicationField
                m_GlossaryComment = .GlossaryComment
                m_Editors = .Editors
                m_Publisher = .Publisher
                m_History = .History
                m_EditorsMemo = .EditorsMemo
            End With
            m_Format = fmt
            m_Path = fname
            m_Change = False
        Else
            m_Change = True
        End If

        gRefresh()         '## 0420
        ' Reports status 1 to the manager directly, without changing m_Status itself.
        MyManager.gChangeStatus(m_ID, 1)   '## 1215
        Return Items

    End Function

    '****End of Warehouse.SOURCE Keeping Utility

    '*************************************
    '      *   訳語集ファイルの入力(TAB,CSV)   *
    '      *************************************
    Public Function gImport( _
            ByVal fname As String, _
            ByVal fmt As Integer, _
            ByVal op As Boolean _
                        ) As Integer '## 1117
        ' Formats 7 and 8 go to their own readers; any other code is read here as tab or comma
        ' text. The label lines at the top are counted by sReadLabel and skipped. Each remaining
        ' line becomes an entry through sApartElement and gAdd, and parse problems are written to
        ' a log. Returns the number of data lines read; returns -1 when the log can't be started,
        ' and 0 when the label check fails.
        Dim ln, retfmt As Integer
        m_TxtFilePath = fname '## 0505
        Dim str As String

        '--------------------

        If fmt = 7 Then
            ln = xtLogovista.gReadFile(Me, fname, uiGlsProgress) '## 0607
        ElseIf fmt = 8 Then
            ln = New Pdic().gReadFile(Me, fname, uiGlsProgress, True, True, True) '## 0610
        Else        '## 1220
            Dim flen, plen As Integer
            Dim slen As Integer

            Dim rd As String()
            Dim newent As xTerminology.TerminologyItem_A

            ' Progress counts characters read against the file length, so the bar tracks the share
            ' of the file already read.
            flen = FileLen(fname)
            '## 0706  **********BEGIN
            With uiGlsProgress
                .Minimum = 1
                .Maximum = .Minimum + flen + 1
                .Visible = True
                .Value = uiGlsProgress.Minimum  '## 0610
            End With
            plen = 1                                    '## 0710
            uiForm.Refresh()                                            '## 0604
            '*******************************

            '## 0406  **********BEGIN
            Dim lg As New xTerminology.Logger
            ' A log that can't be readied stops the import with -1 before anything is read.
            If lg.gLogReady(fname) = -1 Then Return (-1)
            '*******************************

            Select Case fmt  '## 1117
                ' Formats 3 and 5 must start with label lines; format 7 never reaches this branch.
                ' Formats 4 and 6 skip the check, so retfmt stays 0 and every line is treated as
                ' data.
                Case 3, 5, 7 '## 0901 include fmt 7    '## 0119
                    retfmt = sReadLabel(fmt, op)
                    ' -1 means an unsupported record format or a user who declined to continue,
                    ' and 0 means there is no label line. Both end the import with a return value
                    ' of 0.
                    If retfmt < 0 Then Exit Function
                    If retfmt = 0 Then
                        MsgBox("先頭にラベルレコードがありません。")
                        Exit Function
                    End If

            End Select

            Dim fn As Integer
            fn = FreeFile()
            FileOpen(fn, m_TxtFilePath, OpenMode.Input)

            Do Until EOF(fn)
                str = LineInput(fn)
                LvErr = "00000"
                slen = str.Length
                ' The first retfmt lines are the label lines that sReadLabel has already read.
                If ln >= retfmt Then
                    rd = CType(sApartElement(str, fmt), String())
                    newent = New xTerminology.TerminologyItem_A(0, rd)
                    ' ln + 1 is the one-based line number in the file.
                    If LvErr <> "00000" Then lg.gPutLog(LvErr, ln + 1, newent.Eword, newent.Jword) '## 1219 + 1

                    ' A full warehouse stops the reading, and the remaining lines are dropped.
                    If gAdd(newent) = -1 Then Exit Do '## 1212

                End If
                newent = Nothing                    '## 1130
                plen += slen '## 0715
                uiGlsProgress.Value = plen  '## 0706
                ln += 1
            Loop

            ' ln counted every line, so removing the label lines leaves the count of data lines.
            ln -= retfmt    '## 0410
            uiGlsProgress.Visible = False   '## 0710
            FileClose(fn)

            lg.gCloseLog()  '## 0612

        End If      '## 1221

        Me.twhStatus = 1
        m_Format = fmt '## 0705
        If ln - retfmt > 0 Then m_Change = True '## 0207
        gImport = ln '## 1117

    End Function

    Public Sub gHide()                      '## 0502
        ' Toggles the form's visibility and keeps m_Hide in step with it.
        If m_Hide Then       '## 1213
            uiForm.Show()
            m_Hide = False      '## 0502
        Else
            uiForm.Hide()
            m_Hide = True       '## 0502
        End If

    End Sub
    Public Function gSeek( _
                ByVal wd As String, _
                ByVal src As xTerminology.Source, _
                ByVal cr As Short _
            ) As Integer '## 0107 '## 0119 '## 0525 '## 0209 -> Integer '## 0711 '## 1209
        ' Collects the entries whose Eword or one of whose distinct flections matches the source
        ' text at src.StartPos. It starts at gSearchStart's position for the cleaned word and
        ' stops at the first entry that sorts after the search key. Hits go into the sv_ arrays in
        ' list order. It returns the hit count and resets the cursor; choosing a hit is left to
        ' the gMove methods.
        Dim i, j, t, l, len As Integer
        Dim result As Integer
        Dim subwd As String
        Dim str As String
        Dim size As Integer
        Dim StItem() As String = New String(10) {}
        Dim seekeditem As xTerminology.TerminologyItem_A
        Dim endstr As String = ""      '## 0525

        '## 0718   **********BEGIN
        sv_Count = 0
        Dim LastLen As Integer = 0
        sv_Length = Nothing
        sv_Eword = Nothing
        sv_Jword = Nothing
        sv_Times = Nothing
        sv_Entry = Nothing
        sv_Index = Nothing
        '----------------------------------------
        If TerminologyItems.Count = 0 Then  '## 1212
            Current = 0
            gSeek = sv_Count '## 0717
            Exit Function
        End If

        'ENTRY = [Number of Data in WareHouse.]

        subwd = cCutOut(wd, "-")     '## 0119
        subwd = cCutOut(subwd, ControlChars.Quote)      '## 0704
        t = gSearchStart(subwd, 0, endstr)
        ' *-*Computing Length of seeked word and Incremental
        If (subwd.Length > 1) AndAlso ( _
            (src.Terminator <> " ") AndAlso (src.Terminator <> "")) Then '## 1021
            endstr = Trim(endstr) + "z"
        End If
        ' Each Eword is compared by its first len characters, and the scan ends when the key sorts
        ' before them: with the key "ab", the Eword "abc" gives "ab" and the scan goes on, while
        ' the Eword "ac" ends it.
        len = endstr.Length ' *-*Computing Length of seeked word and Incremental
        Dim prev_eword As Integer = -1
        For j = t To TerminologyItems.Count - 1          '## 1212
            seekeditem = CType(TerminologyItems.Item(j), xTerminology.TerminologyItem_A)     '## 1201
            str = Left(seekeditem.Eword, len)
            If StrComp(endstr, str, vbTextCompare) = -1 Then
                Exit For
            Else       '## 0618
                ' Tries the Eword first and then each distinct flection. The first candidate that
                ' matches ends the inner loop, so an entry gives at most one hit.
                For i = 0 To sSrchWords(seekeditem, StItem) - 1
                    subwd = cCutOut(StItem(i), "-")     '## 0119
                    subwd = cCutOut(subwd, ControlChars.Quote)      '## 0704
                    size = subwd.Length
                    ' Takes size characters of source text from the start position. A hit also
                    ' needs the l value returned through gGetString to be non-zero.
                    str = (src.gGetString(src.StartPos, size, cr, l, "-")) ' 0113
                    ' A Letter of "1" makes the comparison case-sensitive; otherwise case is
                    ' ignored.
                    If (seekeditem.Letter = "1") Then
                        result = StrComp(str, subwd, vbBinaryCompare) '0524 vbTextCompare 0418
                    Else
                        result = StrComp(str, subwd, vbTextCompare) '0524 vbTextCompare 0418
                    End If
                    If (result = 0) AndAlso (l <> 0) Then    '### If "+" that inhibit another origninal words are given to SEEK-COMMAND then go DUPLICATE, "-" will no match whatever.
                        ' Remembers the one-based index of the latest hit for gShowLastEntry.
                        m_LastEntry = j + 1 '## 0719
                        prev_eword = j
                        '## 0717   **********BEGIN

                        ReDim Preserve sv_Length(sv_Count)
                        ReDim Preserve sv_Eword(sv_Count)
                        ReDim Preserve sv_Jword(sv_Count)
                        ReDim Preserve sv_Entry(sv_Count)
                        ReDim Preserve sv_Index(sv_Count)
                        sv_Length(sv_Count) = size
                        ' LastChange ends as the index where the final run of equal lengths
                        ' begins: lengths 5, 5, 3 give a LastChange of 2.
                        If size <> LastLen Then
                            LastLen = size
                            LastChange = sv_Count
                        End If
                        sv_Eword(sv_Count) = seekeditem.Eword
                        sv_Jword(sv_Count) = seekeditem.Jword
                        sv_Entry(sv_Count) = seekeditem
                        sv_Index(sv_Count) = j
                        sv_Count += 1

                        Exit For
                    End If
                Next        '               *-*Search's inner LOOP

                ' Clears the candidate slots so words from this entry can't carry over to the
                ' next.
                Array.Clear(StItem, 0, StItem.Length)  '## 0622
            End If
        Next            '    *-*Search's outer LOOP
        ' When this seek found no hit and no positive target has been kept since gReadyWarehouse,
        ' stores minus the one-based position where the word would sort: a t of 4 gives -5, which
        ' gShowLastEntry turns into top row 4.
        If prev_eword = -1 AndAlso m_LastEntry <= 0 Then    '## 1215
            If t < TerminologyItems.Count Then
                m_LastEntry = (t + 1) * -1
            Else
                m_LastEntry = t * -1
            End If
        End If

        Current = 0             '## 1005
        gSeek = sv_Count        '## 0717

    End Function
    Public Sub gMoveFirst(ByVal flg As Integer) '## 0607
        ' A flg of 0 steps over all hits. Any other flg treats LastChange as the first hit, so
        ' only the last run of equal-length hits is visited.
        EntryEnd = sSetProperty(flg, 0) '## 1231
    End Sub

    Public Sub gMoveLast(ByVal flg As Integer)                 '## 0607 Return Bool.
        EntryEnd = sSetProperty(flg, 1) '## 1231
    End Sub

    Public Sub gMoveNext(ByVal flg As Integer)               '## 0607 Return Bool.
        ' At the last hit this sets EOE to -1 and leaves the current hit as it was.
        EntryEnd = sSetProperty(flg, 2) '## 1231
    End Sub

    Public Sub gMovePrevious(ByVal flg As Integer) '## 0607
        ' Stops at index 0, or at LastChange when flg is not 0.
        EntryEnd = sSetProperty(flg, 3) '## 1231
    End Sub

    Public Function gWriteXmlSource(ByVal fname As String, ByVal lc As Boolean) As Integer
        ' Hands the metadata and the whole list to clsXmlDocument for writing, then records fname
        ' as the path and clears the changed flag. The program name written carries the trial
        ' marker unless lc is True or m_ProgramName equals the one name tested below.
        Dim PN As String
        '## 0814  **********BEGIN
        If m_ProgramName = "TermView" OrElse lc Then
            PN = m_ProgramName & " " & m_ProgramVersion
        Else
            PN = m_ProgramName & " " & m_ProgramVersion & "【試用版】"
        End If
        '-------------------------------------------------

        With clsXmlDocument
            .ProgramName = PN        '## 1207
            .TermFormat = m_EntryType
            .GlossaryName = m_GlossaryName
            .OriginalDocument = m_OriginalDocument
            .ApplicationField = m_ApplicationField
            .GlossaryComment = m_GlossaryComment
            .Editors = m_Editors
            .Publisher = m_Publisher
            .History = m_History
            .EditorsMemo = m_EditorsMemo

            .gWriteSourceFile(TerminologyItems, fname, uiGlsProgress)
        End With

        m_Path = fname
        m_Change = False
        gRefresh()      '## 0420
    End Function

    ''' <summary>
    ''' Writes the list to a TOB file through TobFileManager, with pe, pl, ab and pr copied into its
    ''' properties and the metadata copied into its header fields. Entries with an empty Eword are
    ''' skipped, counted, and reported to the user. Returns 0, or -1 when the file can't be opened
    ''' or the write fails.
    ''' </summary>
    Public Function gWriteTOB(
                                ByVal path As String, _
                                ByVal v As String, _
                                ByVal pe As Boolean, _
                                ByVal pl As Boolean, _
                                ByVal ab As Boolean, _
                                ByVal pr As Boolean _
                             ) As Integer '## 1130
        Dim ent As xTerminology.TerminologyItem_A
        Dim NoWordCount, j As Integer
        Dim ErrMsg As String
        Dim tf As New xTerminology.TobFileManager  '1125
        Dim opened As Boolean


        Try
            '## 1125  **********BEGIN
            tf.ProductType = pr
            tf.Version = v  '## 1017
            tf.PermitExtract = pe '## 1017
            tf.PermitList = pl
            tf.Abbreviation = ab '## 1017
            tf.GlossaryName = m_GlossaryName
            tf.OriginalDocument = m_OriginalDocument
            tf.ApplicationField = m_ApplicationField
            tf.GlossaryComment = m_GlossaryComment
            tf.Editors = m_Editors
            tf.Publisher = m_Publisher
            tf.History = m_History
            tf.EditorsMemoHD2 = m_EditorsMemo
            '-------------------------------------------------
            If tf.gOpenNew(path, TerminologyItems.Count) = -1 Then Return (-1) '## 1218
            ' opened guards the gClose in Finally, which also runs after the -1 return above.
            opened = True
            m_TobPath = path    '## 1019

            uiGlsProgress.Minimum = 1
            uiGlsProgress.Maximum = TerminologyItems.Count + 2
            uiGlsProgress.Visible = True
            uiGlsProgress.Value = uiGlsProgress.Minimum
            ' DoEvents lets the progress bar paint before the loop blocks the UI.
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            For j = 0 To TerminologyItems.Count - 1      '## 1212
                ent = CType(TerminologyItems.Item(j), xTerminology.TerminologyItem_A)   '## 1201
                If ent.Eword <> "" Then '## 1020
                    tf.gAdd(ent)        '## 1017
                Else
                    NoWordCount += 1 '1119
                End If
                uiGlsProgress.Value = j + 1
            Next        '## 1020

            Return (0)
        Catch
            ' Error 70 is the runtime's permission-denied error, reported to the user as a
            ' write-protected or locked file.
            If Err.Number = 70 Then
                ErrMsg = "ファイルに書き込みできません。書き込み保護のディスクに" _
                    & "書き込もうとしているか、またはロックされているファイルにア" _
                    & "クセスしようとしています。"
            Else
                ErrMsg = "TOBの作成で予期しないエラーが発生しました。" _
                    & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description
            End If
            MsgBox(ErrMsg)
            Return (-1)
        Finally

            ' The Finally block runs on every exit, including the Return statements in Try and
            ' Catch.
            uiGlsProgress.Visible = False '## 0610

            If opened Then '114
                tf.gClose() '1126
            End If
            tf = Nothing
            '## 0120
            If NoWordCount > 0 Then
                MsgBox("原語の指定がないエントリが " & NoWordCount & " 件ありました。この" _
                    & "エントリは無視しました。")
            End If
            '-------------------------------------------------
            gRefresh()
        End Try

    End Function

    Public Sub gSiriarize(ByVal p As String, ByVal lc As Boolean)
        ' Writes the list to p with BinaryFormatter, together with label entries for the metadata,
        ' replacing any existing file. It then strips the labels again and rebuilds the list box,
        ' since sSaveLabel inserted them without updating it. The labels are saved sorted in among
        ' the entries, which is where sRestoreLabel's binary search finds them.
        Dim Strm As New System.IO.FileStream(p, System.IO.FileMode.Create)
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        '## 0513   **********BEGIN
        sSaveLabel(lc) '## 0224
        '-------------------------

        bf.Serialize(Strm, TerminologyItems)
        Strm.Close()
        '## 0420  **********BEGIN
        sRemoveLabelEnt()
        gCreateEntryIndex(False)
        m_Path = p '0310
        m_Change = False
        gRefresh()
        '-------------------------

    End Sub

    Public Function gDesiriarize( _
                    ByVal fname As String, _
                    ByVal fmt As Integer, _
                    ByVal op As Boolean _
                                    ) As Integer
        ' Reads a list written by gSiriarize. With op True, the entries are replaced and the
        ' metadata is taken from the labels. With op False, the entries are appended, re-sorted,
        ' and the warehouse is marked changed. Returns the number of entries without labels, or 0
        ' when the file has no usable label. After any other error it shows a message.
        Dim n As Integer
        FS = New System.IO.FileStream(fname, System.IO.FileMode.Open)
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter '1125
        ' The binder lets only ArrayList and TerminologyItem_A be built; any other type in the
        ' stream raises an error that the Catch reports.
        bf.Binder = New EntryListBinder

        Try '1215
            If op Then '1217 +if op Then
                Dim LoadedItems As ArrayList = CType(bf.Deserialize(FS), ArrayList)
                ' Exit Function inside Try still runs Finally, so the stream is closed, but it
                ' skips gRefresh and returns 0.
                If sRestoreLabel(LoadedItems, True) = -1 Then Exit Function
                TerminologyItems.Clear() '## 1212

                '## 1127  **********BEGIN
                TerminologyItems = LoadedItems '## 1220
                gCreateEntryIndex(False)
                '-------------------------

                m_Format = fmt
                m_Path = fname
                m_Change = False
                n = TerminologyItems.Count
            Else
                Dim AddedItems As New ArrayList(10000) '## 0704

                AddedItems = CType(bf.Deserialize(FS), ArrayList) '## 1220
                If sRestoreLabel(AddedItems, False) = -1 Then Exit Function
                n = AddedItems.Count
                TerminologyItems.AddRange(AddedItems)
                ' Appended entries may belong anywhere, so the list is sorted before the box is
                ' rebuilt.
                gCreateEntryIndex(True)
                m_Change = True
                AddedItems = Nothing
            End If

        Catch
            MsgBox("不正な訳語集ファイルを入力しようとしています。" _
                & vbCr & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description)
        Finally
            FS.Close() '## 0407
        End Try
        gRefresh()
        Return (n)

    End Function

    Public Sub gExport( _
        ByVal fname As String, _
        ByVal fmt As Integer, _
        ByVal lc As Boolean)

        ' Writes the list in the format given by fmt: 1 is XML, 3 and 5 are text with every label
        ' line, 4 and 6 are text with only the header and date lines, and 7 and 8 use their own
        ' writers. Any other code writes nothing. The path and changed flag are updated only for
        ' format 1, through gWriteXmlSource.
        Dim ErrMsg As String
        On Error GoTo BigError

        Select Case fmt
            Case 1
                gWriteXmlSource(fname, lc)

            Case 3, 5
                Call sOutFormXterm(fname, fmt, True, lc) '0709+1, 0110+lc
            Case 4, 6
                Call sOutFormXterm(fname, fmt, False, lc) '0901
            Case 7
                Dim lv As New Logovista()
                lv.gWriteFile(TerminologyItems, fname, uiGlsProgress, False)

            Case 8
                Dim pd As New Pdic()
                pd.gWriteFile(TerminologyItems, fname, uiGlsProgress, True, True, True)

        End Select
        gRefresh() '## 1221

        Exit Sub

' Reached through On Error for any failure inside the Select; the method ends after the message
' without a refresh.
BigError:
        If Err.Number = 70 Then
            ErrMsg = "ファイルに書き込みできません。書き込み保護のディスクに" _
                & "書き込もうとしているか、またはロックされているファイルにア" _
                & "クセスしようとしています。"
        Else
            ErrMsg = "名前を付けて保存で予期しないエラーが発生しました。" _
                & vbCr & "エラー番号：" & Str(Err.Number) & "   " & Err.Description
        End If
        MsgBox(ErrMsg)

    End Sub

    Public Sub gDelete(ByVal IDX As Integer)
        ' Deletes at IDX only when the list-box row there still carries the same Eword and ID as
        ' the list entry. Otherwise it throws, so a box out of step with the list never removes
        ' the wrong entry.
        If (uiGlsWindow.Items.Item(IDX).entrykey = TerminologyItems.Item(IDX).eword) _
                    AndAlso (uiGlsWindow.Items.Item(IDX).entryid = TerminologyItems.Item(IDX).id) Then '## 1201
            '## 0719
            TerminologyItems.RemoveAt(IDX)
            uiGlsWindow.Items.RemoveAt(IDX)
            m_Deleted += 1

            m_Change = True
        Else
            Throw New Exception("不正なエントリを削除しようとしています。")  '## 0202
        End If
    End Sub

    Public Sub gDiscardAll()
        ' Empties the list and the box and restarts ID numbering at 1. The metadata and path are
        ' kept, and the warehouse counts as changed.
        TerminologyItems = Nothing        '## 1022 '117
        TerminologyItems = New ArrayList
        uiGlsWindow.Items.Clear()       '## 0720
        SeqKey = 0          '## 1228
        TermID = 0      '## 1219
        m_Change = True
    End Sub

    Public Function gSearchEntry(ByVal wd As String) As Integer
        ' Returns the ID, not the list index, of the first entry whose Eword equals wd ignoring
        ' case, or -1. The scan starts at gSearchStart's position and stops at the first Eword
        ' that sorts after wd.
        Dim item As Integer
        Dim i As Integer
        Dim result As Integer
        Dim str As String = ""

        gSearchEntry = -1
        If TerminologyItems.Count = 0 Then Exit Function
        item = gSearchStart(wd, 0, str)
        For i = item To TerminologyItems.Count - 1 '## 1212
            result = StrComp(wd, TerminologyItems.Item(i).Eword, vbTextCompare)    '157 '## 1201
            If result = 0 Then
                gSearchEntry = TerminologyItems.Item(i).ID '## 1201
                Exit For
            ElseIf result = -1 Then
                Exit For
            End If
        Next

    End Function

    Public Function gSearchStart(ByVal wd As String, ByVal flg As Integer, ByRef endstr As String) As Integer
        ' Binary search for the first list position to scan for wd. With a flg of 0, the key
        ' length comes from cTail, which also returns a key in endstr; otherwise the length is
        ' that of wd. Each probed Eword, with hyphens and apostrophes removed, is padded with
        ' spaces or cut to that length before a case-insensitive compare. The list must hold at
        ' least one entry, and each caller here checks that first.
        Dim start, tail, middle As Integer
        Dim wlen As Integer
        Dim strt As String

        start = 0
        tail = 0
        If TerminologyItems.Count > 0 Then
            tail = TerminologyItems.Count - 1
        End If
        Dim str As String
        str = wd
        If flg = 0 Then
            Dim wo As Boolean
            ' Usage 6 passes False to cTail; every other usage passes True.
            If m_Usage <> 6 Then
                wo = True
            Else
                wo = False
            End If
            wlen = cTail(str, endstr, wo)              '## 1212
        Else
            wlen = str.Length
        End If

        ' Narrows until start and tail are at most one apart. CInt rounds halves to even: start 0
        ' and tail 3 give a middle of CInt(1.5) = 2.
        While (tail - start) > 1
            middle = CInt((tail - start) / 2 + start)
            strt = cCutOut(TerminologyItems.Item(middle).eword, "-")  '## 1203 + cCutOut
            strt = cCutOut(strt, "'")  '## 0209
            Dim size As Integer
            size = strt.Length
            ' Padding makes a shorter Eword compare as if followed by spaces: with a key length of
            ' 4, "ab" becomes "ab" plus two spaces.
            If size < wlen Then     '## 1022
                Do While size <> wlen
                    strt = strt + " "
                    size = size + 1
                Loop
            Else
                strt = Left(strt, wlen)
            End If
            If StrComp(str, strt, vbTextCompare) > 0 Then '## Check Sort Mode        '0110 -> 0
                start = middle
            Else
                tail = middle
            End If

        End While
        Dim ew, eword As String
        eword = Left(cCutOut(cCutOut(Trim(str), "-"), "'"), Len(Trim(str))) '## 0209

        ew = Left(cCutOut(cCutOut(TerminologyItems.Item(start).eword, "-"), "'"), Len(eword))  '## 0524 '## 1215 '## 1203

        ' Returns tail when the word sorts after the entry at start. With entries "a", "b", "c",
        ' word "bb" and a flg of 1, the probe of "b" moves start to 1, the loop ends, and "bb"
        ' sorts after "b", so 2 is returned.
        If StrComp(eword, ew, vbTextCompare) > 0 Then
            Return (tail)
        Else
            Return (start)
        End If

    End Function

    Public Sub gSetDispPosition(ByVal wd As String)
        ' Scrolls to and selects the first row whose Eword, cut to the word's length, does not
        ' sort before the word, then returns focus to the key entry box. The loop stops at Count -
        ' 2, so when no row qualifies i ends at Count - 1 and the last row is shown: with 10
        ' entries, i ends at 9.
        Dim item As Integer
        Dim i, len As Integer
        Dim result As Integer
        Dim word As String = wd
        Dim eword, ew As String

        If TerminologyItems.Count = 0 Then Exit Sub '## 1212

        word = cCutOut(word, ControlChars.Quote)  '0702
        eword = word '0704
        ' A flg of 1 uses the whole word as the key; the literal passed for endstr receives a copy
        ' that is then discarded.
        item = gSearchStart(eword, 1, "")
        ew = word      '## 0209
        len = ew.Length

        For i = item To TerminologyItems.Count - 2 '## 1212
            result = StrComp(ew, Left(CType(TerminologyItems.Item(i), xTerminology.TerminologyItem_A).Eword, len), vbTextCompare)   '## 0110 '## 1201 '## 1209
            If result <= 0 Then
                Exit For
            End If

        Next
        uiGlsWindow.TopIndex = i  '## 0113
        uiGlsWindow.SelectedIndex = i  '## 1209
        uiKeyEntry.Focus() '## 1209
    End Sub

    Public Sub gShowLastEntry()  '## 0719
        ' Scrolls to the target gSeek left in m_LastEntry: 8 scrolls to and selects row 7, -5 only
        ' scrolls row 4 to the top, and 0 does nothing.
        Dim Index As Integer
        If m_LastEntry <> 0 Then
            Index = uiGlsWindow.SelectedIndex '## 1232
            If Index <> -1 Then uiGlsWindow.SelectedIndex = Index
            If m_LastEntry < 0 Then         '## 1215 '## 1207 0717
                uiGlsWindow.TopIndex = (m_LastEntry * -1) - 1
            Else                            '0717
                uiGlsWindow.TopIndex = m_LastEntry - 1
                uiGlsWindow.SelectedIndex = m_LastEntry - 1
            End If
        End If
        '*********** SetDisplayPositionと切り分け********** 0719
    End Sub

    '* FindTop
    Public Function gFindTop(ByVal txt As String) As Integer
        ' Binary search on lower-cased Ewords without hyphens, then a walk to the first entry that
        ' does not sort before txt. With entries "ant", "bee", "cat" and txt "bat": md 1 is "bee",
        ' which sorts after, so hi becomes 0; md 0 is "ant", so lo becomes 1; the forward walk
        ' stops at "bee" and returns 1. When txt sorts after every entry the result is the last
        ' index; an empty list returns 0.
        Dim StrA As String = cCutOut(LCase(txt), "-")
        Dim StrB As String
        Dim result As Integer
        Dim lo, hi, md As Integer

        lo = 0
        hi = nEntry - 1

        Do While lo <= hi
            ' CInt rounds halves to even, so (0 + 1) / 2 gives 0 and (1 + 2) / 2 gives 2.
            md = CInt((lo + hi) / 2)
            StrB = cCutOut(LCase(gReffByIndex(md, 0).Eword), "-")
            result = StrComp(StrA, StrB, vbTextCompare)
            Select Case result
                Case Is = 0
                    Exit Do
                Case Is = -1
                    hi = md - 1
                Case Else
                    lo = md + 1
            End Select
        Loop
        Select Case result

            ' txt sorts before md: walk back while the previous entry does not sort before txt.
            Case Is = -1
                Do While md > 0
                    StrB = cCutOut(LCase(gReffByIndex(md - 1, 0).Eword), "-")
                    If StrComp(StrA, StrB, vbTextCompare) > 0 Then Exit Do
                    md = md - 1
                Loop
            ' Exact hit: walk back to the first of the equal entries.
            Case Is = 0
                Do While md > 0
                    StrB = cCutOut(LCase(gReffByIndex(md - 1, 0).Eword), "-")
                    If StrComp(StrA, StrB, vbTextCompare) <> 0 Then Exit Do
                    md = md - 1
                Loop
            ' txt sorts after md: walk forward to the first entry that sorts after it, stopping at
            ' the last index.
            Case Is = 1
                Do Until (md >= nEntry - 1)
                    md = md + 1
                    StrB = cCutOut(LCase(gReffByIndex(md, 0).Eword), "-")
                    If StrComp(StrA, StrB, vbTextCompare) < 0 Then Exit Do
                Loop
        End Select

        Return (md)

    End Function

    Public Function gListPosition(ByVal wd As String, ByVal st As Integer, ByVal ed As Integer) As Integer
        ' Binary search in positions st to ed - 1 for an entry whose lower-cased, hyphen-free
        ' Eword starts with wd; returns the offset of the first such entry from st, or -1. A first
        ' match at 13 with st at 10 gives 3. Comparisons use the < and > operators rather than
        ' StrComp.
        Dim lo, hi, md, WL As Integer
        Dim StrA, StrB As String
        Dim etFound As Boolean
        Dim ent As xTerminology.TerminologyItem_A '114
        StrA = cCutOut(LCase(wd), "-")                   '## 0711 '## 1215   'Word ID or Keycodeの文字列。
        WL = StrA.Length

        lo = st
        hi = ed - 1
        etFound = False
        Do While lo <= hi
            md = CInt((lo + hi) / 2)

            ent = gReffByIndex(md, 0)
            StrB = Left(cCutOut(LCase(ent.Eword), "-"), WL) '## 0113   '## 0711 '## 1215   '## 0302  '## 0207+

            If StrA < StrB Then
                hi = md - 1             '## 1015

            ElseIf StrA > StrB Then      '## 1021
                lo = md + 1

            Else
                ' Walks back through earlier entries with the same prefix to reach the first of
                ' them.
                Do Until (md <= 0)              'ArrayIndex Equal to ZERO

                    ent = gReffByIndex(md - 1, 0)
                    If StrA <> Left(cCutOut(LCase(ent.Eword), "-"), WL) Then Exit Do '## 1215     '## 0711 '## 0302

                    md -= 1
                Loop
                etFound = True
                Exit Do

            End If
        Loop        '1015
        If etFound Then
            gListPosition = md - st
        Else
            gListPosition = -1
        End If

    End Function

    Public Sub gGenAlphabetIndex()
        ' Groups the list by the first character of each Eword: bucket 0 for characters before
        ' "A", 1 to 26 for A to Z, and 27 for characters after "Z". The list must be sorted so
        ' that each bucket is one run whose start AlphabetIndex holds. The arrays have 29 slots;
        ' slot 28 is never filled here.
        Dim c, ci As Integer
        ReDim AlphabetIndex(28)
        ReDim AlphabetTotal(28)

        For c = 0 To AlphabetIndex.Length - 1
            AlphabetIndex(c) = -1
        Next
        For c = 0 To TerminologyItems.Count - 1        '## 1207
            ' ProperCase upper-cases the first letter, and the appended space keeps Asc from
            ' meeting an empty string: "apple" gives 65, which is bucket 1, while an empty Eword
            ' gives the space, which is bucket 0.
            ci = Asc(StrConv(TerminologyItems.Item(c).eword & " ", VbStrConv.ProperCase))
            If ci < Asc("A") Then
                ci = 0
            ElseIf ci > Asc("Z") Then
                ci = 27
            Else
                ci = ci - Asc("A") + 1
            End If
            If AlphabetIndex(ci) = -1 Then
                AlphabetIndex(ci) = c
            End If
            AlphabetTotal(ci) += 1  '## 0208
        Next

    End Sub

    Public Sub gSelectByIndex(ByRef IDX As Integer, ByRef sel As Integer)
        ' Scrolls IDX to the top row and, when sel is 1, selects it; neither ByRef argument is
        ' changed.
        uiGlsWindow.TopIndex = IDX
        If sel = 1 Then
            uiGlsWindow.SelectedIndex = IDX
        End If

    End Sub

    Public Sub gReadyWarehouse()
        ' Call before a new run of seeks: clearing m_LastEntry lets gSeek record a fresh scroll
        ' target, and the list box loses its selection.
        m_LastEntry = 0     '## 0719
        uiGlsWindow.SelectedIndex = -1      '## 0607
    End Sub

    '## 0128
    Private Function sApartElement(ByVal strg As String, ByVal recfmt As Integer) As Array
        ' Splits one text line into the 27 strings the entry constructor takes, checking fields
        ' and recording problems in LvErr. Columns are read in the file order 0, 2, 1, 12, 11, 3
        ' to 10, and 13 to 20. Invalid part, pattern or priority values become empty, flag strings
        ' are repaired, and slots 21 to 26 are always empty. LvErr must hold at least five
        ' characters.
        Dim t As Integer

        Dim we(26) As String '## 1026
        Dim eno, slen As Integer

        Dim filedat() As String
        Dim flag As Char

        Dim sp As String

        ' Formats 5 and 6 are comma-separated; every other code is tab-separated.
        If recfmt = 5 OrElse recfmt = 6 Then
            sp = ","
        Else            '## 1130 __________Don't change in TSV file.
            sp = vbTab
        End If

        filedat = xtCsvFormatter.gUnpack(strg, sp, """")  '## 1221
        ' Fixes the array at 21 columns. Shorter lines get Nothing for the missing columns, which
        ' Trim and the comparisons below treat as empty, and any extra columns are dropped.
        ReDim Preserve filedat(20) '## 0202

        '## 1021  ______*****BEGIN
        we(0) = Trim(filedat(0)) '## 1129
        ' Flag 1: the source word is empty, though the line is still added.
        If we(0) = "" Then Mid(LvErr, 1, 1) = "1"
        ' Format 7 keeps English part tags, checked by sCheckPart. Other formats take the Japanese
        ' part names checked by sCheckPartJ and convert them with cTransPartJE.
        If recfmt = 7 Then          '01271
            If sCheckPart(filedat(2)) Then
                we(1) = filedat(2)
            Else
                Mid(LvErr, 2, 1) = "1" '## 1219    '## 1214
                we(1) = ""
            End If
        Else
            If sCheckPartJ(filedat(2)) Then '## 3027
                we(1) = cTransPartJE(filedat(2))
            Else
                Mid(LvErr, 2, 1) = "1" '## 1219    '## 1214
                we(1) = ""
            End If
        End If
        we(2) = Trim(filedat(1)) '## 1129
        we(3) = Trim(filedat(12)) '## 1129
        we(4) = filedat(11)
        we(5) = filedat(3)
        we(6) = filedat(4)
        we(7) = filedat(5)
        we(8) = filedat(6)
        we(9) = filedat(7)
        we(10) = filedat(8)
        we(11) = filedat(9)
        we(12) = filedat(10)

        ' A pattern is accepted when it equals the first slash-separated piece of any table row;
        ' when no row matches, t ends equal to nPattern.
        For t = 0 To xtLogovista.nPattern - 1 '## 1129
            Dim CheckStr As String() = Split(xtLogovista.PatternTbl(t), "/")
            If filedat(13) = CheckStr(0) Then
                Exit For
            End If
        Next

        ' Flag 3: a non-empty pattern that is not in the table is dropped.
        If (filedat(13) <> "") And (t = xtLogovista.nPattern) Then
            Mid(LvErr, 3, 1) = "1" '## 1219    '## 1214
            we(13) = ""
        Else
            we(13) = filedat(13)
        End If

        ' Flag 4: the priority must be empty, "P" or "A".
        If (filedat(14) = "") Or (filedat(14) = "P") Or (filedat(14) = "A") Then

            we(14) = filedat(14)
        Else
            Mid(LvErr, 4, 1) = "1" '## 1219    '## 1214
            we(14) = ""
        End If


        we(15) = filedat(15) '## 1129
        we(16) = filedat(16) '## 1129
        we(17) = filedat(17) '## 1129
        ' Flag 5: each of the three flag strings is cut to 27 characters, and any character other
        ' than "x" or "@" is replaced by "x", so "x@q" becomes "x@x".
        If filedat(18) <> "" Then
            slen = Len(filedat(18))
            If slen > 27 Then
                Mid(LvErr, 5, 1) = "1"
                slen = 27
                filedat(18) = Left(filedat(18), slen)
            End If

            For eno = 1 To slen
                flag = Mid(filedat(18), eno, 1)
                If flag <> "x" And flag <> "@" Then
                    Mid(LvErr, 5, 1) = "1"
                    Mid(filedat(18), eno, 1) = "x"
                End If
            Next
        End If

        we(18) = filedat(18)

        If filedat(19) <> "" Then
            slen = Len(filedat(19))
            If slen > 27 Then
                Mid(LvErr, 5, 1) = "1"
                slen = 27
                filedat(19) = Left(filedat(19), slen)
            End If

            For eno = 1 To slen
                flag = Mid(filedat(19), eno, 1)
                If flag <> "x" And flag <> "@" Then
                    Mid(LvErr, 5, 1) = "1"
                    Mid(filedat(19), eno, 1) = "x"
                End If
            Next
        End If

        we(19) = filedat(19)

        If filedat(20) <> "" Then
            slen = Len(filedat(20))
            If slen > 27 Then
                Mid(LvErr, 5, 1) = "1"
                slen = 27
                filedat(20) = Left(filedat(20), slen)
            End If

            For eno = 1 To slen
                flag = Mid(filedat(20), eno, 1)
                If flag <> "x" And flag <> "@" Then
                    Mid(LvErr, 5, 1) = "1"
                    Mid(filedat(20), eno, 1) = "x"
                End If
            Next
        End If

        we(20) = filedat(20)

        we(21) = ""
        we(22) = ""
        we(23) = ""
        we(24) = ""
        we(25) = ""

        ' Turns any slot still holding Nothing, such as slot 26, into an empty string.
        For t = 0 To we.Length - 1
            If we(t) Is Nothing Then we(t) = ""
        Next
        filedat = Nothing       '## 0622

        Return we

    End Function

    '******ｻﾌﾞﾙｰﾁﾝ Sword補正(ZERO,space etc). *****1129*****
    Private Function sSrchWords(ByVal Item As xTerminology.TerminologyItem_A, ByRef out() As String) As Integer
        ' Fills out with the Eword and then each flection that is non-empty and not already
        ' present ignoring case, and returns how many strings it stored, at most 5. An Eword "run"
        ' with flections "Run" and "runs" gives "run" and "runs" and returns 2.
        Dim cnt As Integer = 0
        out(cnt) = Item.Eword
        cnt += 1
        sDupCheck(Item.Flection1, out, cnt)
        sDupCheck(Item.Flection2, out, cnt)
        sDupCheck(Item.Flection3, out, cnt)
        sDupCheck(Item.Flection4, out, cnt)
        Return cnt
    End Function

    Private Function sDupCheck(ByRef strg As String, ByRef dupout As String(), ByRef n As Integer) As Integer
        ' Appends strg at position n and increments n unless strg is empty or equals one of the
        ' first n strings ignoring case; callers read the result through n.
        Dim j As Integer
        For j = 0 To n - 1
            If (strg = "") OrElse (StrComp(strg, dupout(j), vbTextCompare) = 0) Then Exit Function
        Next
        dupout(n) = strg
        n += 1
    End Function

    Private Function sCheckTerm(ByVal pos As Integer, ByVal slen As Integer, ByVal color As Integer, ByVal src As String) As Integer
        ' Returns 1 when the characters just before pos and just after the slen-character span are
        ' both non-alphanumeric, treating the start of src as a space. A span that reaches the end
        ' has an empty string after it, which also counts as non-alphanumeric.
        Dim chb, cha As String
        If pos = 1 Then
            chb = " "
        Else
            chb = Mid(src, pos - 1, 1)
        End If
        cha = Mid(src, pos + slen, 1)
        If (sTestAN(chb) = -1) AndAlso (sTestAN(cha) = -1) Then Return (1) Else Return (0)

    End Function

    Private Function sTestAN(ByVal ch As String) As Integer
        ' Returns 1 for a digit, 2 for a letter and -1 otherwise, by case-insensitive range
        ' comparison against "0" to "9" and "a" to "z".
        Dim rv As Integer = -1
        If (StrComp(ch, "0", vbTextCompare) >= 0) AndAlso (StrComp(ch, "9", vbTextCompare) <= 0) Then
            rv = 1
        ElseIf (StrComp(ch, "a", vbTextCompare) >= 0) AndAlso (StrComp(ch, "z", vbTextCompare) <= 0) Then
            rv = 2
        End If
        Return rv
    End Function

    '## 0127 fname = Export filename.                  '## 1206
    '**********訳語集ファイル出力　(TAB形式)*******
    '******************Format output for XTerm.
    Private Sub sOutFormXterm(ByVal fname As String, _
            ByVal fmt As Integer, ByVal label As Boolean, ByVal lc As Boolean)            '### Filename extension=.txt or .csv or .tab etc  '## 0901
        ' Writes the label lines and then one packed line per entry to fname, replacing any
        ' existing file. When label is True every label line is written; when False only the first
        ' two are, the header and the date, which sGenerateLabelRecord always produces.
        Dim cnt, i As Integer
        Dim putstr As String
        Dim TerminologyItem As xTerminology.TerminologyItem_A
        Dim rec_label() As String = Nothing

        '## 1221  **********BEGIN
        Dim fn As Integer
        fn = FreeFile()
        FileOpen(fn, fname, OpenMode.Output)
        '-------------------------------------------------
        With uiGlsProgress
            .Minimum = 1
            .Maximum = .Minimum + TerminologyItems.Count + 1
            .Visible = True
        End With
        uiGlsProgress.Value = uiGlsProgress.Minimum '## 0610
        Application.DoEvents() '## 0604
        uiForm.Refresh() '## 0604

        '## 0423  **********BEGIN
        sGenerateLabelRecord(rec_label, fmt, lc)

        If label = True Then
            For i = 0 To rec_label.Length - 1
                PrintLine(fn, rec_label(i))
            Next
        Else
            PrintLine(fn, rec_label(0))
            PrintLine(fn, rec_label(1))
        End If
        '-------------------------

        Cursor.Current = Cursors.WaitCursor '## 0605
        For cnt = 0 To TerminologyItems.Count - 1
            TerminologyItem = CType(TerminologyItems.Item(cnt), xTerminology.TerminologyItem_A) '## 1201
            putstr = sPackStdEntry(TerminologyItem, fmt)                            '## 0212 Standard Formatted Pack
            PrintLine(fn, putstr)
            uiGlsProgress.Value = cnt + 1 '## 0610
        Next
        uiGlsProgress.Visible = False '## 0610

        FileClose(fn)

    End Sub

    '##      Standard EntryをCSV/TAB文字列にPackingする関数。
    Private Function sPackStdEntry(ByVal ent As xTerminology.TerminologyItem_A, ByVal fmt As Integer) As String   '1019
        ' Packs 21 entry fields in the column order that sApartElement reads back, with the part
        ' converted by cTransPartEJ; slots 21 to 30 stay unset. Formats 3 and 4 use tabs and all
        ' others commas, matching the label lines from sGenerateLabelRecord.
        Dim Fields(30) As String
        Dim Sep As String
        Fields(0) = ent.Eword
        Fields(1) = ent.Jword
        Fields(2) = cTransPartEJ(ent.part)
        Fields(3) = ent.Letter
        Fields(4) = ent.Flection1
        Fields(5) = ent.Flection2
        Fields(6) = ent.Flection3
        Fields(7) = ent.Flection4
        Fields(8) = ent.Original
        Fields(9) = ent.TermClass
        Fields(10) = ent.Example
        Fields(11) = ent.Level
        Fields(12) = ent.Abbreviation
        Fields(13) = ent.Pattern
        Fields(14) = ent.Priority
        Fields(15) = ent.AnotherForm
        Fields(16) = ent.Particle1
        Fields(17) = ent.Particle2
        Fields(18) = ent.Meaning1
        Fields(19) = ent.Meaning2
        Fields(20) = ent.Meaning3

        'Pack each fields & Return.
        If (fmt = 3) Or (fmt = 4) Then '## 1212
            Sep = vbTab
        Else
            Sep = ","
        End If
        Return xtCsvFormatter.gPack(Fields, Sep, """")          '## 0308-2:"\t"->vbTab

    End Function

    '******ｻﾌﾞﾙｰﾁﾝ Get HIT-Entry in SEEK Processing******

    Private Function sSetProperty(ByVal flg As Integer, req As Integer) As Integer
        ' Moves the hit cursor (req 0 first, 1 last, 2 next, 3 previous), copies that hit into the
        ' public fields and returns 1. It returns -1 without moving when there are no hits, after
        ' clearing the fields, or when next or previous would pass the end, in which case the
        ' fields keep the earlier hit. With a flg other than 0, LastChange serves as the first
        ' hit.
        If sv_Count = 0 Then
            m_Length = 0 '## 0718
            m_Eword = "" '## 0718
            m_Jword = "" '## 0718
            m_Times = 0 '## 0718
            SaveEntry = Nothing                             '## 1201  0718
            Return (-1)
        End If

        If flg = 0 Then
            Select Case req
                Case 0
                    Current = 0
                Case 1
                    Current = sv_Count - 1
                Case 2
                    If Current = sv_Count - 1 Then Return (-1)
                    Current = Current + 1
                Case 3
                    If Current = 0 Then Return (-1)
                    Current = Current - 1

            End Select
        Else        '## 0719
            Select Case req
                Case 0
                    Current = LastChange
                Case 1
                    Current = sv_Count - 1
                Case 2
                    If Current = sv_Count - 1 Then Return (-1)
                    Current = Current + 1
                Case 3
                    If Current = LastChange Then Return (-1)
                    Current = Current - 1

            End Select

        End If

        m_Length = sv_Length(Current) '## 0418
        m_Eword = sv_Eword(Current)
        m_Jword = sv_Jword(Current)
        SaveEntry = sv_Entry(Current)
        m_Index = sv_Index(Current)
        Return (1)

    End Function

    '*******Check Duplicate *************
    Private Function sIsSameEntry(ByVal ent1 As xTerminology.TerminologyItem_A, ByVal ent2 As xTerminology.TerminologyItem_A, ByVal ptn As Integer) As Boolean
        ' Builds a 21-character map with "1" for each field that differs, in the order Eword,
        ' Jword, part, Letter, Flection1 to 4, Original, TermClass, Example, Level, Abbreviation,
        ' Pattern, Priority, AnotherForm, Particle1 and 2, Meaning1 to 3. It then tests the map
        ' against ptn; any ptn not handled below gives False.
        Dim chk As String = "000000000000000000000"

        ' Ewords that are equal ignoring case still differ when either entry has a Letter of "1"
        ' and the case differs: "Apple" and "apple" then count as different.
        If StrComp(ent1.Eword, ent2.Eword, vbTextCompare) = 0 Then
            If ((ent1.Letter = "1") Or (ent2.Letter = "1")) AndAlso ent1.Eword <> ent2.Eword Then
                Mid(chk, 1, 1) = "1"
            End If
        Else
            Mid(chk, 1, 1) = "1"
        End If
        If ent1.Jword <> ent2.Jword Then Mid(chk, 2, 1) = "1"
        If ent1.part <> ent2.part Then Mid(chk, 3, 1) = "1"
        If ent1.Letter <> ent2.Letter Then Mid(chk, 4, 1) = "1"
        If ent1.Flection1 <> ent2.Flection1 Then Mid(chk, 5, 1) = "1"
        If ent1.Flection2 <> ent2.Flection2 Then Mid(chk, 6, 1) = "1"
        If ent1.Flection3 <> ent2.Flection3 Then Mid(chk, 7, 1) = "1"
        If ent1.Flection4 <> ent2.Flection4 Then Mid(chk, 8, 1) = "1"
        If ent1.Original <> ent2.Original Then Mid(chk, 9, 1) = "1"
        If ent1.TermClass <> ent2.TermClass Then Mid(chk, 10, 1) = "1"
        If ent1.Example <> ent2.Example Then Mid(chk, 11, 1) = "1"
        If ent1.Level <> ent2.Level Then Mid(chk, 12, 1) = "1"
        If ent1.Abbreviation <> ent2.Abbreviation Then Mid(chk, 13, 1) = "1"
        If ent1.Pattern <> ent2.Pattern Then Mid(chk, 14, 1) = "1"
        If ent1.Priority <> ent2.Priority Then Mid(chk, 15, 1) = "1"
        If ent1.AnotherForm <> ent2.AnotherForm Then Mid(chk, 16, 1) = "1"
        If ent1.Particle1 <> ent2.Particle1 Then Mid(chk, 17, 1) = "1"
        If ent1.Particle2 <> ent2.Particle2 Then Mid(chk, 18, 1) = "1"
        If ent1.Meaning1 <> ent2.Meaning1 Then Mid(chk, 19, 1) = "1"
        If ent1.Meaning2 <> ent2.Meaning2 Then Mid(chk, 20, 1) = "1"
        If ent1.Meaning3 <> ent2.Meaning3 Then Mid(chk, 21, 1) = "1"

        sIsSameEntry = False

        ' Pattern 1: all fields are equal. Pattern 2: Eword and fields 3 to 21 are equal, so only
        ' Jword may differ. Pattern 3: Eword, Jword, part and Pattern are equal. Pattern 4: Eword
        ' and part are equal.
        Select Case ptn
            Case 1
                If (chk.IndexOf("1") = -1) Then sIsSameEntry = True

            Case 2
                If Left(chk, 1) = "0" And Right(chk, 19) = "0000000000000000000" Then sIsSameEntry = True

            Case 3
                If Left(chk, 3) = "000" And Mid(chk, 14, 1) = "0" Then sIsSameEntry = True

            Case 4
                If Left(chk, 1) = "0" And Mid(chk, 3, 1) = "0" Then sIsSameEntry = True

        End Select

    End Function

    'Create LabelRecord for ALL FORMS of XTerm."                           '## 1221
    Private Sub sSaveLabel(ByVal lc As Boolean)     '1020                                   #--0106
        ' Turns each label line from sGenerateLabelRecord into an entry and inserts it at its
        ' sorted position without touching the list box. The first field is split at "/" and the
        ' remaining tab fields are appended: the header gives ";;xTerminology", "TWH", the program
        ' and version, and the entry type. sRestoreLabel reads these pieces back through part,
        ' jword and Abbreviation.
        Dim labels() As String = Nothing
        sGenerateLabelRecord(labels, 0, lc)                                   '#--0106

        Dim itm, sublabel As String()
        Dim l, ubd As Integer
        Dim labelRecord As String
        ' Label records are no entries: the entry limit of gInsert does not hold for them.
        Dim lim As Integer = m_Limit
        m_Limit = -1

        For Each labelRecord In labels                                                 '#--0106
            itm = Split(labelRecord, vbTab)
            sublabel = Split(itm(0), "/")
            ubd = UBound(sublabel)
            For l = 1 To itm.Length - 1
                ReDim Preserve sublabel(ubd + l)                             '#--0106
                sublabel(ubd + l) = itm(l)

            Next l
            Dim labelEntry As New xTerminology.TerminologyItem_A(0, sublabel)                                      '1129,0608

            gInsert(labelEntry, False) '1203

        Next labelRecord
        ' Restores the limit saved before the inserts.
        m_Limit = lim

    End Sub '########################

    ''' <summary>
    ''' Finds each label entry by binary search on the key Eword ";;xTerminology" and removes it
    ''' from tbl; when store is True, it also copies the label's value into the matching metadata
    ''' field. tbl must be sorted, as gSiriarize leaves it. Returns -1 when there is no label at all
    ''' or the type fails the final check, otherwise 0. Unknown tags are counted and reported.
    ''' </summary>
    Private Function sRestoreLabel(ByVal tbl As ArrayList, ByVal store As Boolean) As Integer
        Dim labelKey As xTerminology.TerminologyItem_A, ditm() As String
        Dim labelIndex, unknown As Integer
        labelKey = New xTerminology.TerminologyItem_A(";;xTerminology", New String() {}) '## 1201

        labelIndex = tbl.BinarySearch(labelKey) '## 1207
        If labelIndex < 0 Then
            MsgBox("このファイルはxTerminology標準訳語集ではありません。")
            Return (-1) '## 0129
        End If

        ' Searches again after each removal because RemoveAt shifts the later indices; the loop
        ' ends when no label entry is left.
        Do While (labelIndex >= 0)
            ' The value is the first tab-separated piece of jword.
            ditm = xtCsvFormatter.gUnpack(tbl.Item(labelIndex).jword, vbTab, ControlChars.Quote)        '## 1201
            If store Then
                Select Case CStr(tbl.Item(labelIndex).part) '## 1201
                    Case "<訳語集名>" '## 1207
                        m_GlossaryName = ditm(0)
                    Case "<文書名>" '## 1207
                        m_OriginalDocument = ditm(0)
                    Case "<分類>" '## 1207
                        m_ApplicationField = ditm(0)
                    Case "<内容>" '## 1207
                        m_GlossaryComment = ditm(0)
                    Case "<編集>" '## 1207
                        m_Editors = ditm(0)
                    Case "<発行>" '## 1207
                        m_Publisher = ditm(0)
                    Case "<編集履歴>" '## 1207
                        m_History = ditm(0)
                    Case "<編集メモ>" '## 1207
                        m_EditorsMemo = ditm(0)
                    Case "<作成日>" '## 1207
                        m_FileUpdated = ditm(0)
                    ' The header label holds the program and version in jword and the entry type
                    ' in Abbreviation.
                    Case "TWH" '## 0217
                        m_TwhVersion = ditm(0)
                        m_TwhType = tbl.Item(labelIndex).Abbreviation '## 1201
                    Case Else
                        unknown += 1          '## 0119

                End Select
            End If
            tbl.RemoveAt(labelIndex)          '## 1203
            labelIndex = tbl.BinarySearch(labelKey) '## 1207  '## 0206
        Loop                                '## 0301

        If unknown > 0 Then
            MsgBox(unknown & "個の未知のラベル項目がありました。") '## 1023
        End If

        ' When store is False, m_TwhType was not read from this file, so the check runs on the
        ' warehouse's own type.
        If InStr(1, "a", m_TwhType, CompareMethod.Binary) <= 0 Then '## 1127
            MsgBox("入力された訳語集の形式は　" & m_TwhType & "　です。当プログラム" _
                & "はこの形式の訳語集をサポートしていません。")
            Return (-1)
        End If

        Return (0)

    End Function

    Private Sub sRemoveLabelEnt()
        ' Removes every label entry after a save. When no entries are left, the list is replaced
        ' by a new empty ArrayList.
        Dim labelKey As xTerminology.TerminologyItem_A, labelIndex As Integer
        labelKey = New xTerminology.TerminologyItem_A(";;xTerminology", New String() {})

        labelIndex = TerminologyItems.BinarySearch(labelKey) '1203        '#Release All Lable-Entries from Array
        Do Until (labelIndex < 0)
            TerminologyItems.RemoveAt(labelIndex)

            labelIndex = TerminologyItems.BinarySearch(labelKey)

        Loop


        If TerminologyItems.Count = 0 Then
            TerminologyItems = Nothing  '        #Grenerage ArrayList
            TerminologyItems = New ArrayList

        End If

    End Sub


    Private Sub sGenerateLabelRecord(ByRef MyLabel() As String, ByVal fmt As Integer, ByVal lc As Boolean)
        ' Builds the label lines: a header of the form ";;xTerminology", kind, program and
        ' version, entry type, followed by a date line and then one line for each non-empty
        ' metadata field in a fixed order. With only the glossary name set, there are three lines.
        ' A fmt of 0 gives the kind TWH, 3 and 4 give TAB, and any other value gives CSV with
        ' comma separation.
        Dim PrecomStr As String                                       '#--0106
        Dim SubLabel() As String
        Dim u As Integer
        Dim Sp, Jo As String
        '######################################################################################

        u = 0
        ReDim MyLabel(u)
        If lc Then
            PrecomStr = m_ProgramName & " " & m_ProgramVersion & "/" & m_EntryType
        Else
            PrecomStr = m_ProgramName & " " & m_ProgramVersion & "【試用版】/" & m_EntryType
        End If
        If fmt = 0 Then
            Sp = vbTab
            MyLabel(u) = ";;xTerminology/TWH/" & PrecomStr
        ElseIf (fmt = 3) OrElse (fmt = 4) Then
            Sp = vbTab
            MyLabel(u) = ";;xTerminology/TAB/" & PrecomStr
        Else
            Sp = ","
            MyLabel(u) = ";;xTerminology/CSV/" & PrecomStr
        End If
        Jo = ControlChars.Quote

        'Update Date.
        '                    **********************

        ReDim SubLabel(1)
        SubLabel(0) = ";;xTerminology/" & "<作成日>" '## 1221
        ' Year, month and day are joined by slashes without zero padding.
        SubLabel(1) = Year(Today) & "/" & Month(Today) & "/" & Microsoft.VisualBasic.DateAndTime.Day(Today)
        u += 1
        ReDim Preserve MyLabel(u)
        MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        '**************************************************************
        If m_GlossaryName <> "" Then
            ReDim SubLabel(1) '0206
            SubLabel(0) = ";;xTerminology/" & "<訳語集名>"                  '## 0528
            SubLabel(1) = m_GlossaryName
            u += 1
            ReDim Preserve MyLabel(u)
            MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        End If
        If m_OriginalDocument <> "" Then
            ReDim SubLabel(1) '0206
            SubLabel(0) = ";;xTerminology/" & "<文書名>"                  '## 0528
            SubLabel(1) = m_OriginalDocument
            u += 1
            ReDim Preserve MyLabel(u)
            MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        End If
        If m_ApplicationField <> "" Then
            ReDim SubLabel(1) '0206
            SubLabel(0) = ";;xTerminology/" & "<分類>"                  '## 0528
            SubLabel(1) = m_ApplicationField
            u += 1
            ReDim Preserve MyLabel(u)
            MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        End If
        If m_GlossaryComment <> "" Then
            ReDim SubLabel(1) '0206
            SubLabel(0) = ";;xTerminology/" & "<内容>"    '## 0528
            SubLabel(1) = m_GlossaryComment
            u += 1
            ReDim Preserve MyLabel(u)
            MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        End If
        If m_Editors <> "" Then
            ReDim SubLabel(1) '0206
            SubLabel(0) = ";;xTerminology/" & "<編集>"                  '## 0528
            SubLabel(1) = m_Editors
            u += 1
            ReDim Preserve MyLabel(u)
            MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        End If
        If m_Publisher <> "" Then
            ReDim SubLabel(1) '0206
            SubLabel(0) = ";;xTerminology/" & "<発行>"                  '## 0528
            SubLabel(1) = m_Publisher
            u += 1
            ReDim Preserve MyLabel(u)
            MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        End If
        If m_History <> "" Then
            ReDim SubLabel(1) '0206
            SubLabel(0) = ";;xTerminology/" & "<編集履歴>"                  '## 0528
            SubLabel(1) = m_History
            u += 1
            ReDim Preserve MyLabel(u)
            MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        End If
        If m_EditorsMemo <> "" Then
            ReDim SubLabel(1) '0206
            SubLabel(0) = ";;xTerminology/" & "<編集メモ>"                  '## 0528
            SubLabel(1) = m_EditorsMemo
            u += 1
            ReDim Preserve MyLabel(u)
            MyLabel(u) = xtCsvFormatter.gPack(SubLabel, Sp, Jo) '## 1221
        End If
        '******************************

    End Sub

    '## 0224 +
    Private Sub sGenNoun(ByRef ent As xTerminology.TerminologyItem_A) '## 1201
        ' Marks the entry as a noun, puts the form built by cAppend_S into Flection1, and clears
        ' the other flections.
        ent.part = "NOUN"
        ent.Flection1 = cAppend_S(ent.Eword, ent.part)
        ent.Flection2 = ""
        ent.Flection3 = ""
        ent.Flection4 = ""

    End Sub

    Private Sub sAbbreviateOriginal(ByRef ent As xTerminology.TerminologyItem_A) '## 1201
        ' When m_OriginalDocument starts with "%<" and has a later ">%", the text between them is
        ' a prefix, and an Original starting with that prefix (ignoring case) has it replaced by
        ' "### ". With "%<AB>%", the prefix is "AB" and the Original "ABcd" becomes "### cd".
        Dim OrStr1, OrStr2 As String
        Dim CharPosi As Integer     '## 0615

        If Left(m_OriginalDocument, Len("%<")) = "%<" Then                                  '## 0207 '## 1011
            CharPosi = InStr(Len("%<") + 1, m_OriginalDocument, ">%", CompareMethod.Binary)
            If CharPosi > 0 Then
                OrStr1 = Mid(m_OriginalDocument, Len("%<") + 1, CharPosi - Len("%<") - 1)
                Dim size As Integer
                size = OrStr1.Length
                OrStr2 = Left(ent.Original, size)         '## 0524
                If StrComp(OrStr1, OrStr2, vbTextCompare) = 0 Then      '## 0114
                    ent.Original = "### " & Mid(ent.Original, size + 1, Len(ent.Original) - size)
                End If
            End If
        End If '## 1128 += if

    End Sub
    Private Function sReplaceCR(ByRef ins As String) As String           '          **** Words in the sections of Japanese Word and Source Text.
        ' Replaces every line feed and carriage return with a space, one character at a time,
        ' keeping the length: "a", CR, LF, "b" becomes "a", two spaces, "b".
        Dim llen As Integer
        Dim slen As Integer
        Dim result As String = ""
        Dim ch As Char

        llen = ins.Length    '1019
        For slen = 0 To llen - 1
            ch = ins.Chars(slen)
            If ch = ControlChars.Lf OrElse ch = ControlChars.Cr Then
                ch = " "
            End If
            result = result & ch
        Next

        Return result

    End Function

    Private Sub sConvertFormatA(ByRef NewGlossaryEntry As xTerminology.TerminologyItem_A) '## 1219
        ' Moves an entry's fields into new slots, derives Pattern and Priority, and clears the
        ' fields that were moved out. The parameter shadows the class field of the same name, so
        ' only the entry passed in changes. Every old value is read before any write, so the moves
        ' can't overwrite each other.
        Dim oldLetter As String = NewGlossaryEntry.Letter
        Dim oldFlection1 As String = NewGlossaryEntry.Flection1
        Dim oldFlection2 As String = NewGlossaryEntry.Flection2
        Dim oldFlection3 As String = NewGlossaryEntry.Flection3
        Dim oldFlection4 As String = NewGlossaryEntry.Flection4
        Dim oldOriginal As String = NewGlossaryEntry.Original
        Dim oldTermClass As String = NewGlossaryEntry.TermClass
        Dim oldExample As String = NewGlossaryEntry.Example
        Dim oldLevel As String = NewGlossaryEntry.Level
        Dim oldPattern As String = NewGlossaryEntry.Pattern
        Dim oldPriority As String = NewGlossaryEntry.Priority
        Dim oldAnotherForm As String = NewGlossaryEntry.AnotherForm
        Dim oldParticle1 As String = NewGlossaryEntry.Particle1
        Dim oldParticle2 As String = NewGlossaryEntry.Particle2
        Dim oldMeaning1 As String = NewGlossaryEntry.Meaning1
        Dim oldMeaning2 As String = NewGlossaryEntry.Meaning2
        Dim oldMeaning3 As String = NewGlossaryEntry.Meaning3
        Dim oldStat1 As String = NewGlossaryEntry.Stat1
        Dim oldStat2 As String = NewGlossaryEntry.Stat2
        Dim oldStat3 As String = NewGlossaryEntry.Stat3
        Dim oldStat4 As String = NewGlossaryEntry.Stat4
        Dim oldStat5 As String = NewGlossaryEntry.Stat5

        ' Letter and Flection1 to 4 shift one slot right into Flection1 to 4 and Particle1;
        ' Original moves to Level and TermClass to AnotherForm.
        NewGlossaryEntry.Flection1 = oldLetter  '#1Slide Flection words to Right.
        NewGlossaryEntry.Flection2 = oldFlection1  '#1Slide Flection words to Right.
        NewGlossaryEntry.Flection3 = oldFlection2  '#1Slide Flection words to Right.
        NewGlossaryEntry.Flection4 = oldFlection3  '#1Slide Flection words to Right.
        NewGlossaryEntry.Particle1 = oldFlection4  '#1Slide Flection words to Right.
        NewGlossaryEntry.Level = oldOriginal
        NewGlossaryEntry.AnotherForm = oldTermClass
        ' Example, Level, Pattern, Priority and AnotherForm go to Stat1 to 5.
        NewGlossaryEntry.Stat1 = oldExample
        NewGlossaryEntry.Stat2 = oldLevel
        NewGlossaryEntry.Stat3 = oldPattern
        NewGlossaryEntry.Stat4 = oldPriority    '0321
        NewGlossaryEntry.Stat5 = oldAnotherForm    '0321

        ' Particle1, Particle2, Meaning1 and Meaning2 move into Letter, Original, TermClass and
        ' Example.
        NewGlossaryEntry.Letter = oldParticle1
        NewGlossaryEntry.Original = oldParticle2
        NewGlossaryEntry.TermClass = oldMeaning1
        NewGlossaryEntry.Example = oldMeaning2

        '#3Regarding to Particle Editing.
        Select Case NewGlossaryEntry.part
            ' A VERB becomes VT when the new Particle1, which is the old Flection4, is non-empty.
            ' VT, VI, PREPA and PREPV become their base part with the old tag kept as Pattern, and
            ' any other part clears Pattern.
            Case "VERB"
                If NewGlossaryEntry.Particle1 = "" Then
                    NewGlossaryEntry.Pattern = "VI"
                Else
                    NewGlossaryEntry.Pattern = "VT"
                End If
            Case "VT"
                NewGlossaryEntry.part = "VERB"
                NewGlossaryEntry.Pattern = "VT"
            Case "VI"
                NewGlossaryEntry.part = "VERB"
                NewGlossaryEntry.Pattern = "VI"
            Case "ADJ" '*##
                NewGlossaryEntry.Pattern = "ADJ"
            Case "PREPA"
                NewGlossaryEntry.part = "PREP"
                NewGlossaryEntry.Pattern = "PREPA"
            Case "PREPV"
                NewGlossaryEntry.part = "PREP"
                NewGlossaryEntry.Pattern = "PREPV"
            Case Else
                NewGlossaryEntry.Pattern = ""
        End Select

        ' Priority comes from the new Level, which is the old Original, unless that is empty or
        ' "N".
        If (NewGlossaryEntry.Level = "") Or (NewGlossaryEntry.Level = "N") Then
            NewGlossaryEntry.Priority = ""
        Else
            NewGlossaryEntry.Priority = NewGlossaryEntry.Level
        End If
        NewGlossaryEntry.Level = ""
        NewGlossaryEntry.Particle2 = ""
        NewGlossaryEntry.Meaning1 = ""
        NewGlossaryEntry.Meaning2 = ""
        NewGlossaryEntry.Meaning3 = ""

        Return

    End Sub
    Private Function sCheckPart(ByVal p As String) As Boolean
        ' Accepts an empty part or one of the seven English tags listed, compared exactly.
        If (p = "") OrElse (p = "NOUN") OrElse (p = "VERB") OrElse _
            (p = "ADJ") OrElse (p = "ADV") OrElse (p = "PREP") OrElse _
            (p = "CONJ") OrElse (p = "PP") Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    Private Function sCheckPartJ(ByVal p As String) As Boolean
        ' Does the same check for the Japanese part names that tab and comma files carry.
        If (p = "") OrElse (p = "名詞") OrElse (p = "動詞") OrElse _
            (p = "形容詞") OrElse (p = "副詞") OrElse (p = "前置詞") OrElse _
            (p = "接続詞") OrElse (p = "前置詞句") Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    Private Function sReadLabel(ByVal recfmt As Integer, ByVal hd As Boolean) As Integer
        ' Reads the label lines at the top of m_TxtFilePath and returns how many there are, which
        ' gImport then skips. Lines starting with ";;xTerminology" are labels, format 7 also
        ' accepts one ";;LVEJ" line, and the first other line ends the scan. The metadata fields
        ' are cleared first and filled only when hd is True. Returns -1 for a record format other
        ' than 3, 5 or 7, or when the user declines an entry-type mismatch.
        Dim labelCount As Integer
        Dim label() As String, divstr As String
        Dim unknown As Integer

        m_GlossaryName = ""
        m_OriginalDocument = ""
        m_ApplicationField = ""
        m_GlossaryComment = ""
        m_Editors = ""
        m_Publisher = ""
        m_History = ""
        m_EditorsMemo = ""
        If (recfmt = 3) Or (recfmt = 7) Then
            divstr = vbTab
        ElseIf recfmt = 5 Then
            divstr = ","
        Else
            MsgBox("不正なレコード形式です。")
            Return (-1)
        End If
        Dim inputstr As String
        Dim ubd As Integer
        Dim ud As String() = Nothing

        Dim fn As Integer
        fn = FreeFile()
        '## 1218  **********BEGIN

        FileOpen(fn, m_TxtFilePath, OpenMode.Input)
        labelCount = 0
        Do Until EOF(fn)
            inputstr = LineInput(fn)

            If Left(inputstr, Len(";;xTerminology")) = ";;xTerminology" Then
                label = xtCsvFormatter.gUnpack(inputstr, divstr, """")
                ud = Split(label(0), "/")
                If labelCount = 0 Then
                    ' The first label line is kept as the only header comment line.
                    ReDim m_XmlComment(0) '## 1221
                    m_XmlComment(0) = inputstr '## 1219
                End If
            ElseIf recfmt = 7 And Left(inputstr, Len(";;LVEJ")) = ";;LVEJ" Then
                ReDim m_XmlComment(0)
                m_XmlComment(0) = inputstr
                labelCount = 1
                Exit Do                                    '## 0117
            Else
                Exit Do
            End If

            ubd = UBound(ud)
            ' A label whose first field has no "/" can't carry a tag, so it stops the scan and is
            ' reported as unknown.
            If ubd < Len("Z") Then
                unknown = 1
                Exit Do
            End If
            If hd Then
                ' The TAB or CSV header gives the version in its third piece and the entry type in
                ' its fourth. A type other than m_EntryType asks the user whether to continue,
                ' with No as the default answer.
                If ud(1) = "TAB" Or ud(1) = "CSV" Then  '## 1224
                    If ubd >= 2 Then '## 1224
                        m_TwhVersion = ud(2) '## 1224
                    End If
                    If ubd >= 3 Then '## 1224
                        m_TwhType = ud(3) '## 1224
                        If m_TwhType <> m_EntryType Then '## 1231
                            '### Do you continouse to READ?
                            Dim dkstr As String = "指定された訳語集ファイルに含まれる訳語エントリの形" _
                                & "式（" & m_TwhType & "）はこのプログラムではサポートされていないため、情" _
                                & "報が失われる可能性があります。" & vbCr _
                                & "読み込みを継続しますか。"
                            Dim dt As String = "訳語エントリの形式"
                            Dim dom As MsgBoxStyle = CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, MsgBoxStyle)
                            If MsgBox(dkstr, dom, dt) = MsgBoxResult.No Then '## 1231
                                ' Closes the file here because this Return skips the FileClose
                                ' below.
                                FileClose(fn)
                                Return (-1) '## 1220
                            End If
                        End If
                    End If
                ElseIf label.Length > 1 Then '## 1220
                    Select Case ud(1) '## 1129

                        Case "<訳語集名>" '## 1207
                            m_GlossaryName = label(1)
                        Case "<文書名>" '## 1207
                            m_OriginalDocument = label(1)
                        Case "<分類>" '## 1207
                            m_ApplicationField = label(1)
                        Case "<内容>" '## 1207
                            m_GlossaryComment = label(1)
                        Case "<編集>" '## 1207
                            m_Editors = label(1)
                        Case "<発行>" '## 1207
                            m_Publisher = label(1)
                        Case "<編集履歴>" '## 1207
                            m_History = label(1)
                        Case "<編集メモ>" '## 1207
                            m_EditorsMemo = label(1)
                        Case "<作成日>" '## 1207
                            m_FileUpdated = label(1)
                            ' Appends the date line to the header comment lines.
                            ReDim Preserve m_XmlComment(m_XmlComment.Length)
                            m_XmlComment(m_XmlComment.Length - 1) = inputstr
                        Case Else
                            unknown += 1          '## 0119


                    End Select
                End If
            End If
            ' Counts every label line, including unknown ones, so that gImport skips them all.
            labelCount += 1
        Loop
        If unknown > 0 Then '## 1023
            MsgBox("未知のラベル項目がありました。") '1022
        End If
        FileClose(fn)
        '## 0103  **********END
        Return labelCount

    End Function

    ' gDesiriarize reads back only what gSiriarize writes: the list of entries. The formatter
    ' builds no other type that a file names.
    Private Class EntryListBinder
        Inherits System.Runtime.Serialization.SerializationBinder
        ''' <summary>
        ''' Matches on the full type name only and ignores the assembly name; any other name throws
        ''' a SerializationException that carries the name.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            If typeName = GetType(ArrayList).FullName Then Return GetType(ArrayList)
            If typeName = GetType(xTerminology.TerminologyItem_A).FullName Then Return GetType(xTerminology.TerminologyItem_A)
            Throw New System.Runtime.Serialization.SerializationException(typeName)
        End Function
    End Class

    Private Sub ArrayListContents()
        ' Writes each entry's index and Eword to the console for inspection.
        Dim i As Integer
        Console.WriteLine("****List Start")
        For i = 0 To TerminologyItems.Count - 1     '1207
            Console.WriteLine(i & "/" & TerminologyItems(i).eword)
        Next
    End Sub

End Class
