''' <summary>
''' The rules the common subroutines give the jobs: CSV records, part-of-speech codes, paths,
''' the warehouse's order and the lines the lists show.
''' </summary>
Public Class CommonTests

    ' A warehouse form as TobController opens one; its keeper reports status to the controller.
    Private Shared Function Warehouse() As TermView.frmTermWarehouse
        Dim f As New TermView.frmTermWarehouse
        f.WarehouseKeeper.Manager = New TermView.TobController
        Return f
    End Function

    Private Shared Function Entry(ByVal eword As String, ByVal jword As String) As xTerminology.TerminologyItem_A
        Dim e As New xTerminology.TerminologyItem_A
        e.Eword = eword : e.Jword = jword : e.part = "NOUN"
        Return e
    End Function

    ''' <summary>Warehouse records (TAB and comma) and the command line (blank, no quote).</summary>
    <Fact>
    Public Sub CsvRoundTripKeepsQuotesSeparatorsAndBreaks()
        Dim csv As New xTerminology.CsvFormatter
        Dim fields() As String = {"bank", "a,b", "say ""hi""", "", "x" & vbTab & "y", "l1" & vbCrLf & "l2"}
        For Each sep As String In New String() {",", vbTab}
            Assert.Equal(fields, csv.gUnpack(csv.gPack(fields, sep, """"), sep, """"))
        Next
        Assert.Equal("""a,b"",""x""""y"",p", csv.gPack(New String() {"a,b", "x""y", "p"}, ",", """"))
        Assert.Equal(New String() {"C:\d\a.tob", "/w/b.tob"}, csv.gUnpack("C:\d\a.tob /w/b.tob", " ", ""))
    End Sub

    ''' <summary>Export/import names, the 品詞 search name, the list abbreviation and the one-digit sort code.</summary>
    <Fact>
    Public Sub PartOfSpeechCodesBothWays()
        Dim codes() As String = {"NOUN", "VERB", "ADJ", "ADV", "PREP", "CONJ", "PP"}
        Dim names() As String = {"名詞", "動詞", "形容詞", "副詞", "前置詞", "接続詞", "前置詞句"}
        For i As Integer = 0 To codes.Length - 1
            Assert.Equal(names(i), xTerminology.cTransPartEJ(codes(i)))
            Assert.Equal(codes(i), xTerminology.cTransPartJE(names(i)))
            Assert.Equal(names(i), xTerminology.cGetPartName(codes(i)))
            Assert.Equal(i + 1, xTerminology.cGetPartCode(codes(i)))
        Next
        Assert.Equal(0, xTerminology.cGetPartCode(""))
        Assert.InRange(xTerminology.cGetPartCode("XYZ"), 0, 9)
        Assert.Equal("n", xTerminology.cGetPartName_E("NOUN"))
        Assert.Equal("", xTerminology.cGetPartName_E(""))
        Assert.Equal("", xTerminology.cTransPartEJ(""))
    End Sub

    ''' <summary>Folder and file as ProjectManager and TobController split them, "\" and "/" alike.</summary>
    <Fact>
    Public Sub PathsSplitOnBothSeparators()
        ' path, folder, file, extension; the third is the form gOpenTOB joins.
        Dim cases(,) As String = {{"C:\TermView\data\proj.prj", "C:\TermView\data", "proj.prj", "prj"}, _
                                  {"/work/x/a.TOB", "/work/x", "a.TOB", "TOB"}, _
                                  {"/work/x\a.tob", "/work/x", "a.tob", "tob"}, _
                                  {"a.tob", "", "a.tob", "tob"}, _
                                  {"/work/v1.2/readme", "/work/v1.2", "readme", ""}}
        For i As Integer = 0 To cases.GetLength(0) - 1
            Assert.Equal(cases(i, 1), xTerminology.cExtractPath(cases(i, 0)))
            Assert.Equal(cases(i, 2), xTerminology.cExtractFileName(cases(i, 0)))
            Assert.Equal(cases(i, 3), xTerminology.cFileExpander(cases(i, 0)))
        Next
    End Sub

    ''' <summary>
    ''' The warehouse keeps its entries sorted case-insensitively, finds one by a String key, and
    ''' starts a search for an inflected word at its base form.
    ''' </summary>
    <Fact>
    Public Sub WarehouseOrderAndStringKeySearch()
        Using f As TermView.frmTermWarehouse = Warehouse()
            Dim wk As TermView.WarehouseKeeper = f.WarehouseKeeper
            For Each w As String In New String() {"bank", "cash flow", "BANKS", "Account", "Bank account"}
                wk.gInsert(Entry(w, "x"), True)
            Next
            Dim list As ListBox = CType(f.Controls.Find("GlossaryWindow", True)(0), ListBox)
            Assert.Equal(New String() {"Account", "bank", "Bank account", "BANKS", "cash flow"}, _
                         list.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
            Assert.Equal("cash flow", wk.gReffByKey("CASH FLOW").Eword)
            Dim endstr As String = ""
            Assert.Equal(1, wk.gSearchStart("Banks", 0, endstr))
            Assert.Equal("Bank", endstr)
            Assert.True(wk.gIsDuplicated(1, Entry("BANKS", "x"), Nothing))
            Assert.False(wk.gIsDuplicated(1, Entry("BANKS", "y"), Nothing))
            Assert.Equal(3, wk.gListPosition("banks", 0, 5))
            Assert.Equal(2, wk.gSearchEntry("cash flow"))
            ' An entry without a word counts with the symbols.
            wk.gInsert(Entry("", "x"), True)
            wk.gGenAlphabetIndex()
            Assert.Equal(1, wk.twhCapital(0))
        End Using
    End Sub

    ''' <summary>
    ''' An entry with two translations in each list: numbered, one line where the list is one
    ''' line an entry, and every line break one character as the RichTextBox counts it.
    ''' </summary>
    <Fact>
    Public Sub LineEditorsOnSeveralTranslations()
        Dim ent As xTerminology.TerminologyItem_A = Entry("bank", "銀行 | 土手")
        ent.Abbreviation = "BK"
        ent.Example = "see" & vbCrLf & "http://x.org/b"
        Assert.Equal("①銀行" & vbCr & "      ②土手", xTerminology.cChangeConcatenation(ent.Jword, 6))
        Assert.Equal("銀行", xTerminology.cChangeConcatenation(" 銀行 ", 6))

        Dim opt As New xTerminology.TermViewOption
        opt.gReset()
        Dim line As String = xTerminology.cEditLineSingle(ent, opt)
        Assert.Equal(line.Length - 1, line.IndexOfAny(New Char() {CChar(vbCr), CChar(vbLf)}))
        Assert.StartsWith("bank (BK)  [n]  ①銀行 ②土手", line)
        Assert.Contains("http://x.org/b", line)
        Assert.Equal("", xTerminology.cEditLineSingle(Nothing, opt))

        Assert.StartsWith("BK" & vbLf & "    1. bank  [n]  ①銀行 ②土手" & vbLf, xTerminology.cEditAbbrevEntry(1, 2, ent))
        Assert.StartsWith("    2. bank", xTerminology.cEditAbbrevEntry(2, 0, ent))
        Assert.Equal("BK  bank  [n]  ①銀行 ②土手" & vbLf, xTerminology.cEditAbbrevEntry(1, 1, ent))

        Dim sample As xTerminology.TerminologyItem_A = CType(ent.Clone, xTerminology.TerminologyItem_A)
        sample.Jword = xTerminology.cChangeConcatenation(sample.Jword, 6)
        Assert.Equal("bank  ①銀行" & vbCr & "      ②土手" & vbLf, xTerminology.cEditSampleEntry(sample))

        ' The warehouse shows the chosen entry whole.
        Using f As TermView.frmTermWarehouse = Warehouse()
            f.WarehouseKeeper.gInsert(ent, True)
            Dim shown As RichTextBox = CType(f.Controls.Find("EntryContent", True)(0), RichTextBox)
            Dim full As String = xTerminology.cEditListEntryFull(ent)
            Assert.Contains("②土手", shown.Text)
            Assert.Contains("【用例・解説】 see" & vbLf & "      http://x.org/b", full)
            ' A RichTextBox keeps vbCrLf as one character, so none may stand in a measured line.
            Assert.DoesNotContain(vbCrLf, line & full)
        End Using
        Assert.Equal("", xTerminology.cEditListEntryFull(Nothing))
    End Sub

    ''' <summary>Forms a look-up and a sample search use: fixed forms, words without forms, the -s form, merging.</summary>
    <Fact>
    Public Sub WordFormsAndMerge()
        Dim tc As New TermView.TobController
        Assert.Equal("be", tc.gGetAllFliction("Was")(0))
        Assert.Equal(New String() {"banks"}, tc.gGetAllFliction("banks"))
        Assert.True(xTerminology.cIsNoFlectionWord("The"))
        Assert.False(xTerminology.cIsNoFlectionWord("bank"))
        Assert.Equal("cities", xTerminology.cAppend_S("city", "NOUN"))
        Assert.Equal("boxes", xTerminology.cAppend_S("box", "NOUN"))
        Assert.Equal("cash flows", xTerminology.cAppend_S("cash flow", "NOUN"))

        Dim a As xTerminology.TerminologyItem_A = Entry("bank", "銀行|土手")
        Dim b As xTerminology.TerminologyItem_A = Entry("bank", "銀行|堤")
        b.Example = "river bank"
        Dim m As xTerminology.TerminologyItem_A = xTerminology.cMerge(a, b)
        Assert.Equal("銀行|土手|堤", m.Jword)
        Assert.Equal("river bank", m.Example)
        Assert.Equal("銀行|土手", a.Jword)

        Dim bad As Boolean
        Assert.True(xTerminology.cEvaluateRegExp("bank account", "^BANK\s", bad))
        Assert.False(xTerminology.cEvaluateRegExp("bank", "(", bad))
        Assert.True(bad)
    End Sub

End Class
