Namespace Global.TermView.Tests
    ''' <summary>
    ''' Source read the way the look-up reads it: the word loop of ViewManager.sMakeWordTable and
    ''' TobController.gGetSeekedEntries, with entries compared by gGetString as WarehouseKeeper.gSeek
    ''' does and the rest of a match skipped by gAdvance(Elength - length).
    ''' </summary>
    Public Class SourceTests

        ' Reads the text to its end; each word is logged as "word@StartPos+Nchar|Terminator". The
        ' longest entry matching at a word (n <> 0) is logged as "=entry@StartPos+n" and skipped.
        Private Shared Function Scan(ByVal text As String, ByVal cr As Short, ParamArray entries() As String) As System.Collections.Generic.List(Of String)
            Dim src As New xTerminology.Source
            Dim log As New System.Collections.Generic.List(Of String)
            Dim pos, length, n, best As Integer
            Dim hit As String
            src.gLoadBuffer(text, cr)
            Do While Not IsNothing(src.Terminator)
                pos = src.NextPos
                Dim word As String = src.gGetNextWord()
                length = src.NextPos - pos
                If word <> "" Then
                    log.Add(word & "@" & src.StartPos & "+" & src.Nchar & "|" & src.Terminator)
                    best = 0 : hit = ""
                    For Each e As String In entries
                        Dim s As String = src.gGetString(src.StartPos, e.Replace("-", "").Length, cr, n, "-")
                        If StrComp(s, e.Replace("-", ""), CompareMethod.Text) = 0 AndAlso n > best Then best = n : hit = e
                    Next
                    If best > 0 Then
                        log.Add("=" & hit & "@" & src.StartPos & "+" & best)
                        If best - length > 0 Then src.gAdvance(best - length)
                    End If
                End If
            Loop
            Return log
        End Function

        <Fact>
        Public Sub WordsEndAtBlanksPunctuationAndPossessive()
            Assert.Equal({"The@3+3| ", "user@7+4|'s", "guide@14+5|,", "don't@21+5| ", "re-use@27+6|.", "it@36+2|"},
                         Scan("""(The user's guide, don't re-use.) it", 1).ToArray())
        End Sub

        <Fact>
        Public Sub MultiWordMatchIsSkippedAndNeedsWholeWords()
            ' "data base" must not match inside "basement", so "data" alone wins there; "database
            ' system" matches across the hyphen and the rest of it is skipped.
            Dim log As System.Collections.Generic.List(Of String) = Scan("the data-base system is data basement", 1, "data", "database system", "data base")
            Assert.Equal({"the@1+3| ", "data-base@5+9| ", "=database system@5+16", "is@22+2| ",
                          "data@25+4| ", "=data@25+4", "basement@30+8|"}, log.ToArray())
        End Sub

        <Theory>
        <InlineData(1S, "data" & vbLf & "base next", "data@1+4| ,=data base@1+9,next@11+4|")>
        <InlineData(1S, "data" & vbCrLf & "base next", "data@1+4| ,=data base@1+10,next@12+4|")>
        <InlineData(0S, "data" & vbCrLf & "base next", "data@1+4|" & vbLf & ",base@7+4| ,next@12+4|")>
        Public Sub LineBreakIsBlankOnlyWithOptionCR(ByVal cr As Short, ByVal text As String, ByVal expected As String)
            Assert.Equal(expected, String.Join(",", Scan(text, cr, "data base")))
        End Sub

        <Fact>
        Public Sub DisplayReadBackAndClickedWord()
            ' sDisplaySource puts gGetString(1, length, 0, n, "") back into the box, and a click
            ' gives gReset then gGetWordFromPosition(0-based index).
            Dim text As String = "One, two" & vbCrLf & "three"
            Dim src As New xTerminology.Source
            Dim n As Integer
            src.gLoadBuffer(text, 1)
            Do While Not IsNothing(src.Terminator) : src.gGetNextWord() : Loop
            Assert.Equal(text, src.gGetString(1, src.length, 0, n, ""))
            src.gReset()
            Assert.Equal("three", src.gGetWordFromPosition(text.IndexOf("three") + 2))
            src.gReset()
            Assert.Equal("", src.gGetWordFromPosition(3))
        End Sub
    End Class
End Namespace
