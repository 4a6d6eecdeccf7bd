Namespace Global.xTerminology
    ''' <summary>
    ''' Logovista user-dictionary text (WarehouseKeeper fmt 7): a first line ";;LVEJ", then one
    ''' entry a line, TAB separated (quote "), in the 21 columns of the warehouse's TAB export
    ''' with the part as its English code: Eword, Jword, part, Letter, Flection1..4, Original,
    ''' TermClass, Example, Level, Abbreviation, Pattern, Priority, AnotherForm, Particle1..2,
    ''' Meaning1..3. Lines starting with ";" are labels and are passed over when reading.
    ''' </summary>
    Public Class Logovista

        ' Verb-pattern codes the Pattern column takes (WarehouseKeeper.sConvertFormatA).
        Private Shared ReadOnly Patterns As String() = { _
            "VT/他動詞", "VI/自動詞", "ADJ/形容詞", "PREPA/形容詞句を作る前置詞", "PREPV/副詞句を作る前置詞"}
        Private Csv As New CsvFormatter

        Public ReadOnly Property nPattern() As Integer
            Get
                Return Patterns.Length
            End Get
        End Property
        Public ReadOnly Property PatternTbl(ByVal i As Integer) As String
            Get
                Return Patterns(i)
            End Get
        End Property

        ''' <summary>Adds the file's entries to the warehouse and returns their number.</summary>
        Public Function gReadFile(ByVal warehouse As Global.TermView.WarehouseKeeper, ByVal fname As String, ByVal progressBar As ToolStripProgressBar) As Integer
            Dim lines As String() = System.IO.File.ReadAllLines(fname, System.Text.Encoding.Default)
            Dim n As Integer
            progressBar.Minimum = 0 : progressBar.Value = 0 : progressBar.Maximum = lines.Length : progressBar.Visible = True
            For Each line As String In lines
                progressBar.Value += 1
                If line.StartsWith(";") Then Continue For
                Dim f As String() = Csv.gUnpack(line, vbTab, """")
                ReDim Preserve f(20)
                ' Reordered into the layout of TerminologyItem_A.New(fmt, rd).
                Dim ent As New TerminologyItem_A(0, New String() {f(0), f(2), f(1), f(12), f(11), f(3), f(4), f(5), f(6), f(7), _
                    f(8), f(9), f(10), f(13), f(14), f(15), f(16), f(17), f(18), f(19), f(20)})
                If warehouse.gAdd(ent) = -1 Then Exit For
                n += 1
            Next
            progressBar.Visible = False
            warehouse.gCreateEntryIndex(True)
            Return n
        End Function

        ''' <summary>Writes the entries. flag: gExport, its only caller, passes False; it selects nothing.</summary>
        Public Sub gWriteFile(ByVal items As ArrayList, ByVal fname As String, ByVal progressBar As ToolStripProgressBar, ByVal flag As Boolean)
            Dim lines As New List(Of String) From {";;LVEJ"}
            progressBar.Minimum = 0 : progressBar.Value = 0 : progressBar.Maximum = items.Count : progressBar.Visible = True
            For Each e As TerminologyItem_A In items
                lines.Add(Csv.gPack(New String() {e.Eword, e.Jword, e.part, e.Letter, e.Flection1, e.Flection2, e.Flection3, e.Flection4, _
                    e.Original, e.TermClass, e.Example, e.Level, e.Abbreviation, e.Pattern, e.Priority, e.AnotherForm, _
                    e.Particle1, e.Particle2, e.Meaning1, e.Meaning2, e.Meaning3}, vbTab, """"))
                progressBar.Value += 1
            Next
            System.IO.File.WriteAllLines(fname, lines, System.Text.Encoding.Default)
            progressBar.Visible = False
        End Sub

    End Class
End Namespace
