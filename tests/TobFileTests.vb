Imports System.IO
Imports System.Runtime.CompilerServices
Imports xTerminology

''' <summary>
''' The TOB glossary file (TobFileManager) and the project file (XmlDocument), on the small files
''' in tests/data. Paths are joined with "\" as TobController.gOpenTOB joins them.
''' </summary>
Public Class TobFileTests

    ''' <summary>
    ''' CallerFilePath makes the compiler pass this source file's own path, so the data folder is
    ''' found beside the test source whatever the working directory is.
    ''' </summary>
    Private Shared Function DataDir(<CallerFilePath> Optional ByVal me_ As String = "") As String
        Return Path.Combine(Path.GetDirectoryName(me_), "data")
    End Function

    ''' <summary>
    ''' Every test that starts from the sample glossary fails here, at the open, if gOpenOld does
    ''' not return 0.
    ''' </summary>
    Private Shared Function OpenSample() As TobFileManager
        Dim tf As New TobFileManager
        Assert.Equal(0, tf.gOpenOld(DataDir() & "\sample.tob"))
        Return tf
    End Function

    ''' <summary>
    ''' Lists the Eword of each index from 0 to nEntry-1 in the order gItem hands them out, so two
    ''' managers' orderings can be compared as arrays.
    ''' </summary>
    Private Shared Function Ewords(ByVal tf As TobFileManager) As String()
        Return Enumerable.Range(0, tf.nEntry).Select(Function(i) tf.gItem(i).Eword).ToArray()
    End Function

    <Fact>
    Public Sub OpenReadsHeaderAndListsEntriesInEwordOrder()
        Dim tf As TobFileManager = OpenSample()
        Assert.Equal(0, tf.tobStatus)
        Assert.Equal("テスト訳語集", tf.GlossaryName)
        Assert.Equal("3.0/TermEdit", tf.Version)
        Assert.True(tf.PermitList AndAlso tf.PermitExtract AndAlso tf.ProductType AndAlso tf.Abbreviation)
        ' Symbols and digits first, case-insensitive, shorter before longer.
        Assert.Equal({"3D graphics", "Base", "central processing unit", "Data", "data base", "run", "run into"}, Ewords(tf))
        ' Index nEntry is one past the last entry, and gItem gives Nothing there rather than
        ' throwing.
        Assert.Null(tf.gItem(tf.nEntry))
        ' A quoted field keeps its TAB and line break.
        Assert.Equal("line one|line" & vbTab & "two", tf.gItem(0).Example.Replace(vbCr, "").Replace(vbLf, "|"))
        ' Entries handed out are copies.
        tf.gItem(5).Jword = "changed"
        ' Index 5 is "run"; the Jword set on the returned object is not seen by the next gItem(5).
        Assert.Equal("走る|実行する", tf.gItem(5).Jword)
        ' Capital ranges: Chr(0) = symbols and digits; "d" = Data .. data base.
        Assert.Equal({0, 0}, {tf.gGetRangeAlphabet(Chr(0)).Top, tf.gGetRangeAlphabet(Chr(0)).Bottom})
        ' Lower-case "d" covers both "Data" (index 3) and "data base" (index 4) in the sorted
        ' list.
        Assert.Equal({3, 4}, {tf.gGetRangeAlphabet("d"c).Top, tf.gGetRangeAlphabet("d"c).Bottom})
        ' No Eword starts with x, so the empty range comes back with Bottom below Top.
        Assert.True(tf.gGetRangeAlphabet("x"c).Bottom < tf.gGetRangeAlphabet("x"c).Top)
        ' The upper-case key still lands on index 3, "Data".
        Assert.Equal(3, tf.gFindTop("DATA"))
    End Sub

    ''' <summary>
    ''' Each InlineData row runs the test once, pairing a file with the code gOpenOld must return
    ''' for it.
    ''' </summary>
    <Theory>
    <InlineData("missing.tob", 1)>
    <InlineData("notatob.txt", 3)>
    <InlineData("damaged.tob", 4)>
    Public Sub OpenFailureGivesItsErrorCodeAndNoEntries(ByVal file As String, ByVal code As Integer)
        Dim tf As New TobFileManager
        Dim p As String = DataDir() & "\" & file
        Assert.Equal(code, tf.gOpenOld(p))
        Assert.Equal(code, tf.tobStatus)
        ' GlossaryPath keeps the given path even when the open fails.
        Assert.Equal(p, tf.GlossaryPath)
        Assert.Equal(0, tf.nEntry)
    End Sub

    ''' <summary>Reads the source word by word as TobController.gGetSeekedEntries does.</summary>
    Private Shared Function SeekAt(ByVal tf As TobFileManager, ByVal text As String, ByVal cr As Short, ByVal target As String) As String()
        ' The cr flag is passed on to gLoadBuffer and later to gSeek, so the source and the seek
        ' read line breaks the same way.
        Dim src As New Source
        src.gLoadBuffer(text, cr)
        ' Terminator becomes Nothing once the text is used up, which ends the scan.
        Do While src.Terminator IsNot Nothing
            Dim w As String = src.gGetNextWord()
            If w = target Then
                ' gSeek runs only at the first word equal to target, so the hits are those for
                ' that occurrence.
                tf.gSeek(w, src, cr)
                tf.gMoveFirst(1)
                Dim hits As New List(Of String)
                ' After gMoveFirst and gMoveNext, EOE = -1 marks that the hit list is exhausted.
                Do While tf.EOE <> -1
                    hits.Add(tf.SeekedEntry.Eword & "/" & tf.Elength & "/" & tf.SourcePosition & If(tf.HitAbbreviation, "/abb", ""))
                    tf.gMoveNext(1)
                Loop
                Return hits.ToArray
            End If
        Loop
        ' Nothing means target was never read, which differs from an empty array (seek ran, no
        ' hits).
        Return Nothing
    End Function

    <Fact>
    Public Sub SeekFindsMultiWordTermsLongestFirstAndAbbreviations()
        Dim tf As TobFileManager = OpenSample()
        Dim text As String = "The data base and the" & vbLf & "base of a CPU."
        ' The longer term comes first. 5 is the 1-based offset of "data" in "The data base", and 9
        ' and 4 are the matched lengths.
        Assert.Equal({"data base/9/5", "Data/4/5"}, SeekAt(tf, text, 1, "data"))
        ' Letter = "1": "Base" does not match "base".
        Assert.Empty(SeekAt(tf, text, 1, "base"))
        ' "CPU" starts at 33: 21 characters, the LF at 22, then "base of a " fills 23 to 32. Its
        ' length 3 is the abbreviation's length in the source.
        Assert.Equal({"central processing unit/3/33/abb"}, SeekAt(tf, text, 1, "CPU"))
        ' A line break is a blank only with CR = 1.
        Assert.Equal("data base/9/1", SeekAt(tf, "data" & vbLf & "base", 1, "data")(0))
        Assert.Equal({"Data/4/1"}, SeekAt(tf, "data" & vbLf & "base", 0, "data"))
    End Sub

    <Fact>
    Public Sub TransparentSeekMatchesInflectedFormsAndSamplesUseThem()
        Dim tf As TobFileManager = OpenSample()
        tf.Transparent = True
        ' gGetFlection returns a list that starts with the base form followed by its inflections.
        ' A word without such a list gives Nothing.
        Assert.Equal({"run", "ran", "runs", "running"}, tf.gGetFlection("ran"))
        Assert.Null(tf.gGetFlection("data"))

        ' The word table as ViewManager.sMakeWordTable builds it (the forms as gGetAllFliction gives them).
        Dim text As String = "He ran into the wall."
        Dim wt As New List(Of xtDefinition.WordTableEntry)
        Dim ws As New Source
        ws.gLoadBuffer(text, 1)
        Do While ws.Terminator IsNot Nothing
            Dim w As String = ws.gGetNextWord()
            ' gGetNextWord can return "", and such pieces get no table entry.
            If w <> "" Then
                Dim e As New xtDefinition.WordTableEntry
                e.OriginalString = w & ws.Terminator
                ' Words without inflections carry just themselves as their only form.
                e.Flection = If(tf.gGetFlection(w), {w})
                e.WordPos = ws.StartPos : e.WordLen = ws.Nchar : e.TermChr = ws.Terminator
                wt.Add(e)
            End If
        Loop

        Dim src As New Source
        src.gLoadBuffer(text, 1)
        ' Skips "He", so the next word read, and src.StartPos, are those of "ran".
        src.gGetNextWord()
        Assert.Equal("ran", src.gGetNextWord())
        ' FindIndex picks the table entry of "ran". The 2 returned is the number of hits, "run
        ' into" and "run".
        Assert.Equal(2, tf.gSeekTransparent(src, wt.ToArray, wt.FindIndex(Function(x) x.WordPos >= src.StartPos), 1))
        tf.gMoveFirst(1)
        ' "ran into" spans 8 characters of the text, starting at 4 after "He ".
        Assert.Equal({"run into", "8", "4"}, {tf.Eword, CStr(tf.Elength), CStr(tf.SourcePosition)})
        tf.gMoveNext(1)
        Assert.Equal({"run", "3"}, {tf.Eword, CStr(tf.Elength)})

        ' Samples: Eword starting with a form / holding it anywhere, in Eword order.
        tf.gSeekSampleNormal({"run", "ran"})
        ' The array literal evaluates left to right, so the two calls return the first and second
        ' samples in turn.
        Assert.Equal({"run", "run into"}, {tf.gGetNextSample().Eword, tf.gGetNextSample().Eword})
        Assert.Null(tf.gGetNextSample())
        tf.gSeekSampleExtended({"base"})
        ' "Base" matches "base" here regardless of case, and "data base" holds it after its start.
        Assert.Equal({"Base", "data base"}, {tf.gGetNextSample().Eword, tf.gGetNextSample().Eword})
        Assert.Null(tf.gGetNextSample())
    End Sub

    <Fact>
    Public Sub WriterWritesWhatTheReaderReads()
        Dim tf As TobFileManager = OpenSample()
        ' A GUID name keeps runs from sharing a file, and Finally removes it even when an
        ' assertion fails.
        Dim p As String = Path.Combine(Path.GetTempPath(), "tobtest_" & Guid.NewGuid.ToString("N") & ".tob")
        Try
            ' As WarehouseKeeper.gWriteTOB: header setters, gOpenNew, gAdd, gClose.
            Dim wr As New TobFileManager
            wr.Version = "3.0/TermEdit" : wr.PermitExtract = False : wr.PermitList = True
            wr.GlossaryName = "書き出し" : wr.EditorsMemoHD2 = "memo" & vbCrLf & "two lines"
            Assert.Equal(0, wr.gOpenNew(p, tf.nEntry))
            ' Entries are added in reverse, yet the reader lists them in the sample's order, so
            ' read order does not depend on the gAdd order.
            For i As Integer = tf.nEntry - 1 To 0 Step -1
                wr.gAdd(tf.gItem(i))
            Next
            ' The file is complete only after gClose, which must come before the reader opens it.
            wr.gClose()

            Dim rd As New TobFileManager
            Assert.Equal(0, rd.gOpenOld(p))
            Assert.Equal(Ewords(tf), Ewords(rd))
            Assert.Equal({"書き出し", "memo" & vbCrLf & "two lines"}, {rd.GlossaryName, rd.EditorsMemoHD2})
            Assert.False(rd.PermitExtract)
            Assert.True(rd.PermitList)
            Assert.Equal(tf.gItem(0).Example, rd.gItem(0).Example)
            Assert.Equal(tf.gItem(5).part, rd.gItem(5).part)
            Assert.Equal("ran", rd.gItem(5).Flection1)
        Finally
            File.Delete(p)
        End Try
    End Sub

    <Fact>
    Public Sub ProjectFileGivesBackTheLinesProjectManagerWrote()
        Dim p As String = Path.Combine(Path.GetTempPath(), "tobtest_" & Guid.NewGuid.ToString("N") & ".prj")
        ' As ProjectManager.gUpdateProject: file, folder ("" = the project's), open, transparent, flection.
        Dim lines() As String = {"sample.tob" & vbTab & "" & vbTab & "" & vbTab & "" & vbTab & "OFF",
                                 "other.tob" & vbTab & "C:\glossaries" & vbTab & "OFF" & vbTab & "OFF" & vbTab & ""}
        Try
            Dim xd As New XmlDocument
            xd.gWriteProjectFile(p, lines)
            Dim back() As String = xd.gReadProjectFile(p)
            Assert.Equal(lines, back)
            ' Split keeps empty fields, so each line still has five parts even where folder or
            ' flags are blank.
            Assert.All(back, Sub(l) Assert.Equal(5, Split(l, vbTab).Length))
            ' Not a project file: TobController.gOpenProject catches this.
            Assert.ThrowsAny(Of Exception)(Sub() xd.gReadProjectFile(DataDir() & "\sample.tob"))
        Finally
            File.Delete(p)
        End Try
    End Sub

End Class
