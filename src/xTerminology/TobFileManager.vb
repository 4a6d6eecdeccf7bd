Namespace Global.xTerminology
    ''' <summary>
    ''' One TOB glossary file (README, "The TOB glossary file"): UTF-8 text, the line "TOB&lt;TAB&gt;1",
    ''' header lines "key&lt;TAB&gt;value", one empty line, then one entry a line in the 21 columns of
    ''' the warehouse's TAB export (CsvFormatter, TAB, quote """"). The reader keeps the entries sorted
    ''' by Eword as TerminologyItem_A compares them and hands out copies only.
    ''' Error codes of gOpenOld (tobStatus): 0 ok, 1 file not found, 2 cannot be read, 3 not a TOB
    ''' file, 4 a damaged line (an entry without Eword or without a Jword column).
    ''' Capitals: 0 = Eword starting before "a" (symbols, digits), 1-26 = a-z, 27 = after "z".
    ''' </summary>
    Public Class TobFileManager

        Private Structure SeekHit
            Public Index As Integer
            Public Length As Integer
            Public Abb As Boolean
        End Structure

        Private Const IC As StringComparison = StringComparison.OrdinalIgnoreCase

        ' Runtime state set by TobController
        Public GlossaryPath As String = ""
        Public tobStatus As Integer
        Public tobOpen As Boolean
        Public Transparent As Boolean
        Public FlectionSource As Boolean
        Public tobOrder As Integer

        ' Header
        Public Version As String = ""
        Public TobType As String = "テキスト"
        Public TermType As String = "21項目"
        Public DateWritten As String = ""
        Public ProductType As Boolean
        Public PermitExtract As Boolean
        Public PermitList As Boolean
        Public Abbreviation As Boolean
        Public GlossaryName As String = ""
        Public OriginalDocument As String = ""
        Public ApplicationField As String = ""
        Public GlossaryComment As String = ""
        Public Editors As String = ""
        Public Publisher As String = ""
        Public History As String = ""
        Public EditorsMemoHD2 As String = ""
        Public FileSize As Long

        Private Items As New List(Of TerminologyItem_A)
        Private Ewords() As String = {}                 ' Eword of Items(i)
        Private Keys() As String = {}                   ' Eword and Flection1..4, sorted
        Private KeyIdx() As Integer = {}                ' their entry
        Private Abbs() As String = {}                   ' abbreviations, sorted case-sensitively
        Private AbbIdx() As Integer = {}
        Private ListStart(55) As Integer                ' (2c) first, (2c + 1) last entry of capital c
        Private CapCount(27) As Integer

        Private Hits As New List(Of SeekHit)
        Private Current As Integer
        Private SeekPos As Integer
        Private Samples As New List(Of Integer)
        Private SamplePtr As Integer
        Private Writer As IO.StreamWriter

        Public Sub New()
            sIndex()
        End Sub

#Region " File "
        ''' <summary>Reads the file; returns 0 or an error code (also in tobStatus).</summary>
        Public Function gOpenOld(ByVal path As String) As Integer
            GlossaryPath = path
            gRelease()
            tobStatus = sRead(path)
            If tobStatus <> 0 Then gRelease()
            Return tobStatus
        End Function

        Public Sub gRelease()
            Items.Clear()
            Hits.Clear()
            Samples.Clear()
            sIndex()
        End Sub

        ''' <summary>Starts writing a new file; -1 when it cannot be created.</summary>
        Public Function gOpenNew(ByVal path As String, ByVal n As Integer) As Integer
            gRelease()
            GlossaryPath = path
            Try
                Writer = New IO.StreamWriter(sLocalPath(path), False, New System.Text.UTF8Encoding(False))
                Return 0
            Catch
                Return -1
            End Try
        End Function

        Public Sub gAdd(ByVal ent As TerminologyItem_A)
            Items.Add(CType(ent.Clone, TerminologyItem_A))
        End Sub

        ''' <summary>Writes the header and the added entries, and closes the file.</summary>
        Public Sub gClose()
            Dim csv As New CsvFormatter
            DateWritten = Now.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
            Dim hd() As String = {"Version", Version, "TobType", TobType, "TermType", TermType,
                "DateWritten", DateWritten, "ProductType", sBit(ProductType), "PermitExtract", sBit(PermitExtract),
                "PermitList", sBit(PermitList), "Abbreviation", sBit(Abbreviation), "GlossaryName", GlossaryName,
                "OriginalDocument", OriginalDocument, "ApplicationField", ApplicationField,
                "GlossaryComment", GlossaryComment, "Editors", Editors, "Publisher", Publisher,
                "History", History, "EditorsMemo", EditorsMemoHD2}
            Writer.WriteLine("TOB" & vbTab & "1")
            For i As Integer = 0 To hd.Length - 1 Step 2
                Writer.WriteLine(csv.gPack(New String() {hd(i), hd(i + 1)}, vbTab, """"))
            Next
            Writer.WriteLine()
            For Each ent As TerminologyItem_A In Items
                Writer.WriteLine(csv.gPack(sColumns(ent, cTransPartEJ(ent.part)), vbTab, """"))
            Next
            Writer.Close()
            Writer = Nothing
        End Sub

        Private Function sRead(ByVal path As String) As Integer
            Dim file As String = sLocalPath(path)
            Dim text As String
            If Not IO.File.Exists(file) Then Return 1
            Try
                text = IO.File.ReadAllText(file, System.Text.Encoding.UTF8)
            Catch
                Return 2
            End Try
            Dim recs As List(Of String) = sSplitRecords(text)
            If recs.Count = 0 OrElse recs(0) <> "TOB" & vbTab & "1" Then Return 3

            Dim csv As New CsvFormatter
            Dim r As Integer = 1
            Do While r < recs.Count AndAlso recs(r) <> ""
                Dim kv() As String = csv.gUnpack(recs(r), vbTab, """")
                sSetHeader(kv(0), If(kv.Length > 1, kv(1), ""))
                r += 1
            Loop
            For r = r + 1 To recs.Count - 1
                If recs(r) <> "" Then
                    Dim f() As String = csv.gUnpack(recs(r), vbTab, """")
                    If f.Length < 2 OrElse f(0) = "" Then Return 4
                    ReDim Preserve f(20)
                    Items.Add(sEntry(f, cTransPartJE(f(2))))
                End If
            Next
            FileSize = New IO.FileInfo(file).Length
            ' Stable sort, so entries with the same Eword keep the file's order.
            Items = Items.OrderBy(Function(e) e.Eword, StringComparer.OrdinalIgnoreCase).ToList()
            sIndex()
            Return 0
        End Function

        ' Records end at a line break outside quotes (a quoted field may hold line breaks).
        Private Function sSplitRecords(ByVal text As String) As List(Of String)
            Dim recs As New List(Of String)
            Dim start As Integer = 0
            Dim quoted As Boolean = False
            For i As Integer = 0 To text.Length - 1
                If text(i) = """"c Then
                    quoted = Not quoted
                ElseIf text(i) = ControlChars.Lf AndAlso Not quoted Then
                    recs.Add(text.Substring(start, i - start).TrimEnd(ControlChars.Cr))
                    start = i + 1
                End If
            Next
            If start < text.Length Then recs.Add(text.Substring(start).TrimEnd(ControlChars.Cr))
            Return recs
        End Function

        Private Sub sSetHeader(ByVal key As String, ByVal v As String)
            Select Case key
                Case "Version" : Version = v
                Case "TobType" : TobType = v
                Case "TermType" : TermType = v
                Case "DateWritten" : DateWritten = v
                Case "ProductType" : ProductType = (v = "1")
                Case "PermitExtract" : PermitExtract = (v = "1")
                Case "PermitList" : PermitList = (v = "1")
                Case "Abbreviation" : Abbreviation = (v = "1")
                Case "GlossaryName" : GlossaryName = v
                Case "OriginalDocument" : OriginalDocument = v
                Case "ApplicationField" : ApplicationField = v
                Case "GlossaryComment" : GlossaryComment = v
                Case "Editors" : Editors = v
                Case "Publisher" : Publisher = v
                Case "History" : History = v
                Case "EditorsMemo" : EditorsMemoHD2 = v
            End Select
        End Sub

        ' Builds the look-up tables from Items.
        Private Sub sIndex()
            Dim k As New List(Of String), ki As New List(Of Integer)
            Dim a As New List(Of String), ai As New List(Of Integer)
            Ewords = Items.Select(Function(e) e.Eword).ToArray()
            For c As Integer = 0 To ListStart.Length - 1
                ListStart(c) = -1
            Next
            Array.Clear(CapCount, 0, CapCount.Length)
            For i As Integer = 0 To Items.Count - 1
                For Each s As String In sForms(Items(i))
                    k.Add(s) : ki.Add(i)
                Next
                If Items(i).Abbreviation <> "" Then a.Add(Items(i).Abbreviation) : ai.Add(i)
                Dim cap As Integer = sCapital(Ewords(i))
                If ListStart(cap * 2) = -1 Then ListStart(cap * 2) = i
                ListStart(cap * 2 + 1) = i
                CapCount(cap) += 1
            Next
            Keys = k.ToArray : KeyIdx = ki.ToArray
            Abbs = a.ToArray : AbbIdx = ai.ToArray
            Array.Sort(Keys, KeyIdx, StringComparer.OrdinalIgnoreCase)
            Array.Sort(Abbs, AbbIdx, StringComparer.Ordinal)
        End Sub

        ''' <summary>The 21 columns of an entry line (the warehouse's TAB export), with part as given.</summary>
        Friend Shared Function sColumns(ByVal e As TerminologyItem_A, ByVal part As String) As String()
            Return New String() {e.Eword, e.Jword, part, e.Letter, e.Flection1, e.Flection2, e.Flection3, e.Flection4,
                e.Original, e.TermClass, e.Example, e.Level, e.Abbreviation, e.Pattern, e.Priority, e.AnotherForm,
                e.Particle1, e.Particle2, e.Meaning1, e.Meaning2, e.Meaning3}
        End Function

        ''' <summary>The entry of those 21 columns (f holds at least 21 items), with part as given.</summary>
        Friend Shared Function sEntry(ByVal f() As String, ByVal part As String) As TerminologyItem_A
            Return New TerminologyItem_A(0, New String() {f(0), part, f(1), f(12), f(11), f(3), f(4), f(5), f(6), f(7),
                f(8), f(9), f(10), f(13), f(14), f(15), f(16), f(17), f(18), f(19), f(20)})
        End Function
#End Region

#Region " Lists "
        Public ReadOnly Property nEntry() As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>(2c) the first, (2c + 1) the last index of capital c; -1 when it has none.</summary>
        Public ReadOnly Property tobListStart(ByVal n As Integer) As Integer
            Get
                Return ListStart(n)
            End Get
        End Property

        Public ReadOnly Property tobCapital(ByVal n As Integer) As Integer
            Get
                Return CapCount(n)
            End Get
        End Property

        ''' <summary>A copy of entry i, Nothing outside the list.</summary>
        Public Function gItem(ByVal i As Integer) As TerminologyItem_A
            If i < 0 OrElse i >= Items.Count Then Return Nothing
            Return CType(Items(i).Clone, TerminologyItem_A)
        End Function

        Public Function gReffByIndex(ByVal i As Integer) As TerminologyItem_A
            Return gItem(i)
        End Function

        ''' <summary>The first entry at or after txt (the last one when txt is past the end).</summary>
        Public Function gFindTop(ByVal txt As String) As Integer
            Return Math.Max(0, Math.Min(sLower(Ewords, txt, StringComparer.OrdinalIgnoreCase), Items.Count - 1))
        End Function

        ''' <summary>The index of the first entry equal to txt, or minus the index where it would be.</summary>
        Public Function gSearchStart(ByVal txt As String, ByVal flg As Integer) As Integer
            Dim i As Integer = sLower(Ewords, txt, StringComparer.OrdinalIgnoreCase)
            If i < Items.Count AndAlso String.Equals(Ewords(i), txt, IC) Then Return i
            Return -i
        End Function

        ''' <summary>The first entry from top (below bottom) starting with txt, counted from top; -1 when none.</summary>
        Public Function gListPosition(ByVal txt As String, ByVal top As Integer, ByVal bottom As Integer) As Integer
            Dim i As Integer = Math.Max(top, sLower(Ewords, txt, StringComparer.OrdinalIgnoreCase))
            If i < bottom AndAlso i < Items.Count AndAlso Ewords(i).StartsWith(txt, IC) Then Return i - top
            Return -1
        End Function

        ''' <summary>The entries whose Eword starts with txt.</summary>
        Public Function gGetKeyRange(ByVal txt As String) As xtDefinition.Range
            Dim r As xtDefinition.Range
            r.Top = sLower(Ewords, txt, StringComparer.OrdinalIgnoreCase)
            r.Bottom = r.Top - 1
            Do While r.Bottom + 1 < Items.Count AndAlso Ewords(r.Bottom + 1).StartsWith(txt, IC)
                r.Bottom += 1
            Loop
            Return r
        End Function

        ''' <summary>The entries of one capital letter; Chr(0) gives those starting with a symbol or digit.</summary>
        Public Function gGetRangeAlphabet(ByVal capital As Char) As xtDefinition.Range
            Dim c As Integer = sCapital(capital)
            Dim r As xtDefinition.Range
            r.Top = ListStart(c * 2)
            r.Bottom = ListStart(c * 2 + 1)
            If r.Top = -1 Then r.Top = 0
            Return r
        End Function
#End Region

#Region " Look-up "
        Public ReadOnly Property EOE() As Integer
            Get
                Return If(Current < Hits.Count, 0, -1)
            End Get
        End Property

        Public ReadOnly Property SeekedEntry() As TerminologyItem_A
            Get
                If EOE = -1 Then Return Nothing
                Return gItem(Hits(Current).Index)
            End Get
        End Property

        Public ReadOnly Property SeekedEntryIndex() As Integer
            Get
                Return If(EOE = -1, -1, Hits(Current).Index)
            End Get
        End Property

        ''' <summary>Source characters the current hit covers.</summary>
        Public ReadOnly Property Elength() As Integer
            Get
                Return If(EOE = -1, 0, Hits(Current).Length)
            End Get
        End Property

        Public ReadOnly Property Eword() As String
            Get
                Return If(EOE = -1, "", Items(Hits(Current).Index).Eword)
            End Get
        End Property

        ''' <summary>1-based source position of the hits.</summary>
        Public ReadOnly Property SourcePosition() As Integer
            Get
                Return SeekPos
            End Get
        End Property

        Public ReadOnly Property HitAbbreviation() As Boolean
            Get
                Return EOE <> -1 AndAlso Hits(Current).Abb
            End Get
        End Property

        ''' <summary>
        ''' Finds the entries whose Eword (or Abbreviation, case-sensitively) is the source text at
        ''' the word just read; the hits are listed longest first. Returns their number.
        ''' </summary>
        Public Function gSeek(ByVal word As String, ByVal src As Source, ByVal cr As Short) As Integer
            Hits.Clear()
            SeekPos = src.StartPos
            Dim i As Integer = sLower(Ewords, word, StringComparer.OrdinalIgnoreCase)
            Do While i < Ewords.Length AndAlso Ewords(i).StartsWith(word, IC)
                If sWordEnds(Ewords(i), word.Length) Then sTryText(i, Ewords(i), src, cr)
                i += 1
            Loop
            sSeekAbbreviation(word, src, cr)
            Return sEndSeek()
        End Function

        ''' <summary>
        ''' gSeek for a transparent glossary: Eword or Flection1..4 match the source text, or match
        ''' word by word one of the forms of wt(n), wt(n + 1)... (the source words joined by blanks).
        ''' </summary>
        Public Function gSeekTransparent(ByVal src As Source, ByVal wt() As xtDefinition.WordTableEntry, ByVal n As Integer, ByVal cr As Short) As Integer
            Hits.Clear()
            SeekPos = src.StartPos
            If wt Is Nothing OrElse n >= wt.Length Then Return 0
            Dim forms As New List(Of String)
            If wt(n).Flection IsNot Nothing Then forms.AddRange(wt(n).Flection)
            forms.Add(sPlain(wt(n)))
            For Each f As String In forms.Distinct(StringComparer.OrdinalIgnoreCase)
                Dim i As Integer = sLower(Keys, f, StringComparer.OrdinalIgnoreCase)
                Do While f <> "" AndAlso i < Keys.Length AndAlso Keys(i).StartsWith(f, IC)
                    If sWordEnds(Keys(i), f.Length) AndAlso Not sTryText(KeyIdx(i), Keys(i), src, cr) Then
                        sTryWords(KeyIdx(i), Keys(i), wt, n)
                    End If
                    i += 1
                Loop
            Next
            sSeekAbbreviation(sPlain(wt(n)), src, cr)
            Return sEndSeek()
        End Function

        Public Sub gMoveFirst(ByVal flg As Integer)
            Current = 0
        End Sub

        Public Sub gMoveNext(ByVal flg As Integer)
            If Current < Hits.Count Then Current += 1
        End Sub

        ' Entry idx is a hit when key is the source text at SeekPos.
        Private Function sTryText(ByVal idx As Integer, ByVal key As String, ByVal src As Source, ByVal cr As Short) As Boolean
            Dim n As Integer
            Dim s As String = src.gGetString(SeekPos, key.Length, cr, n, "")
            If n = 0 OrElse Not sSame(s, key, Items(idx).Letter = "1") Then Return False
            sAddHit(idx, n, False)
            Return True
        End Function

        ' Entry idx is a hit when each word of key is a form of the source words from wt(n) on.
        Private Sub sTryWords(ByVal idx As Integer, ByVal key As String, ByVal wt() As xtDefinition.WordTableEntry, ByVal n As Integer)
            Dim ws() As String = key.Split(" "c)
            If n + ws.Length > wt.Length Then Exit Sub
            For k As Integer = 0 To ws.Length - 1
                If Not sIsForm(wt(n + k), ws(k), Items(idx).Letter = "1") Then Exit Sub
                If k < ws.Length - 1 AndAlso wt(n + k).TermChr <> " " Then Exit Sub
            Next
            Dim last As xtDefinition.WordTableEntry = wt(n + ws.Length - 1)
            sAddHit(idx, last.WordPos + last.WordLen - wt(n).WordPos, False)
        End Sub

        Private Function sIsForm(ByVal w As xtDefinition.WordTableEntry, ByVal kw As String, ByVal cs As Boolean) As Boolean
            If sSame(sPlain(w), kw, cs) Then Return True
            If cs OrElse w.Flection Is Nothing Then Return False
            Return w.Flection.Contains(kw, StringComparer.OrdinalIgnoreCase)
        End Function

        ' The word of a word table entry without its terminator.
        Private Function sPlain(ByVal w As xtDefinition.WordTableEntry) As String
            Dim t As String = If(w.TermChr, "")
            If t <> "" AndAlso w.OriginalString.EndsWith(t) Then Return w.OriginalString.Substring(0, w.OriginalString.Length - t.Length)
            Return w.OriginalString
        End Function

        Private Sub sSeekAbbreviation(ByVal word As String, ByVal src As Source, ByVal cr As Short)
            Dim n As Integer
            Dim i As Integer = sLower(Abbs, word, StringComparer.Ordinal)
            Do While word <> "" AndAlso i < Abbs.Length AndAlso Abbs(i).StartsWith(word, StringComparison.Ordinal)
                If src.gGetString(SeekPos, Abbs(i).Length, cr, n, "") = Abbs(i) AndAlso n > 0 Then sAddHit(AbbIdx(i), n, True)
                i += 1
            Loop
        End Sub

        ' One hit an entry, the longest.
        Private Sub sAddHit(ByVal idx As Integer, ByVal n As Integer, ByVal abb As Boolean)
            Dim h As New SeekHit With {.Index = idx, .Length = n, .Abb = abb}
            Dim j As Integer = Hits.FindIndex(Function(x) x.Index = idx)
            If j < 0 Then
                Hits.Add(h)
            ElseIf n > Hits(j).Length Then
                Hits(j) = h
            End If
        End Sub

        Private Function sEndSeek() As Integer
            Hits = Hits.OrderByDescending(Function(h) h.Length).ToList()
            Current = 0
            Return Hits.Count
        End Function
#End Region

#Region " Inflections and samples "
        ''' <summary>
        ''' The forms of word from the entries that have it as Eword or Flection1..4 and have
        ''' inflections: the first such entry's Eword (the base form) first. Nothing when unknown.
        ''' </summary>
        Public Function gGetFlection(ByVal word As String) As String()
            Dim forms As New List(Of String)
            Dim found As New List(Of Integer)
            Dim i As Integer = sLower(Keys, word, StringComparer.OrdinalIgnoreCase)
            Do While i < Keys.Length AndAlso String.Equals(Keys(i), word, IC)
                found.Add(KeyIdx(i))
                i += 1
            Loop
            found.Sort()
            For Each idx As Integer In found
                Dim fs() As String = sForms(Items(idx))
                If fs.Length > 1 Then
                    For Each f As String In fs
                        If Not forms.Contains(f, StringComparer.OrdinalIgnoreCase) Then forms.Add(f)
                    Next
                End If
            Next
            If forms.Count = 0 Then Return Nothing
            Return forms.ToArray
        End Function

        ''' <summary>Entries whose Eword starts with one of the forms (as a whole word).</summary>
        Public Sub gSeekSampleNormal(ByVal forms() As String)
            sSeekSample(forms, False)
        End Sub

        ''' <summary>Entries whose Eword holds one of the forms as a word anywhere.</summary>
        Public Sub gSeekSampleExtended(ByVal forms() As String)
            sSeekSample(forms, True)
        End Sub

        ''' <summary>The next sample in Eword order (a copy), Nothing after the last.</summary>
        Public Function gGetNextSample() As TerminologyItem_A
            If SamplePtr >= Samples.Count Then Return Nothing
            SamplePtr += 1
            Return gItem(Samples(SamplePtr - 1))
        End Function

        Private Sub sSeekSample(ByVal forms() As String, ByVal anywhere As Boolean)
            Samples.Clear()
            SamplePtr = 0
            For i As Integer = 0 To Items.Count - 1
                For Each f As String In forms
                    If f <> "" AndAlso sHasWord(Ewords(i), f, anywhere) Then Samples.Add(i) : Exit For
                Next
            Next
        End Sub

        Private Function sHasWord(ByVal e As String, ByVal f As String, ByVal anywhere As Boolean) As Boolean
            Dim p As Integer = e.IndexOf(f, IC)
            Do While p >= 0
                If (p = 0 OrElse anywhere AndAlso Not Char.IsLetterOrDigit(e(p - 1))) AndAlso sWordEnds(e, p + f.Length) Then Return True
                If Not anywhere Then Exit Do
                p = e.IndexOf(f, p + 1, IC)
            Loop
            Return False
        End Function
#End Region

#Region " Helpers "
        ' Eword and the non-empty Flection1..4 of an entry.
        Private Function sForms(ByVal e As TerminologyItem_A) As String()
            Return New String() {e.Eword, e.Flection1, e.Flection2, e.Flection3, e.Flection4}.Where(Function(s) s <> "").ToArray()
        End Function

        ' The first index whose key is not below key.
        Private Function sLower(ByVal list() As String, ByVal key As String, ByVal cmp As StringComparer) As Integer
            Dim lo As Integer = 0, hi As Integer = list.Length
            Do While lo < hi
                Dim md As Integer = (lo + hi) \ 2
                If cmp.Compare(list(md), key) < 0 Then lo = md + 1 Else hi = md
            Loop
            Return lo
        End Function

        ' True when s ends at position p or a word ends there.
        Private Function sWordEnds(ByVal s As String, ByVal p As Integer) As Boolean
            Return p >= s.Length OrElse Not Char.IsLetterOrDigit(s(p))
        End Function

        Private Function sSame(ByVal a As String, ByVal b As String, ByVal caseSensitive As Boolean) As Boolean
            Return String.Equals(a, b, If(caseSensitive, StringComparison.Ordinal, IC))
        End Function

        Private Function sCapital(ByVal s As String) As Integer
            If s = "" Then Return 0
            Dim c As Char = Char.ToUpperInvariant(s(0))
            If c < "A"c Then Return 0
            If c > "Z"c Then Return 27
            Return AscW(c) - AscW("A"c) + 1
        End Function

        Private Function sBit(ByVal b As Boolean) As String
            Return If(b, "1", "0")
        End Function

        ' Windows paths ("\") also work where the separator is "/".
        Private Function sLocalPath(ByVal path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
#End Region

    End Class
End Namespace
