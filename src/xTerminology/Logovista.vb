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
                If warehouse.gAdd(TobFileManager.sEntry(f, f(2))) = -1 Then Exit For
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
                lines.Add(Csv.gPack(TobFileManager.sColumns(e, e.part), vbTab, """"))
                progressBar.Value += 1
            Next
            System.IO.File.WriteAllLines(fname, lines, System.Text.Encoding.Default)
            progressBar.Visible = False
        End Sub

    End Class
End Namespace
