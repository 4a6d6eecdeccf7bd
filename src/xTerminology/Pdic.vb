Namespace Global.xTerminology
    ''' <summary>
    ''' PDIC one-line text (WarehouseKeeper fmt 8): one entry a line, "Eword /// Jword", followed
    ''' by the parts the three flags select, each as " \ 【label】value" (empty ones left out):
    ''' withPart the part of speech (【品詞】, its Japanese name), withExample the example (【用例】),
    ''' withClass the class (【分類】). Both callers pass all three True. On reading, a part not selected or
    ''' not labelled stays in Jword; lines without " /// " are passed over.
    ''' </summary>
    Public Class Pdic

        ''' <summary>Adds the file's entries to the warehouse and returns their number.</summary>
        Public Function gReadFile(ByVal warehouse As Global.TermView.WarehouseKeeper, ByVal fname As String, ByVal progressBar As ToolStripProgressBar, _
                                  ByVal withPart As Boolean, ByVal withExample As Boolean, ByVal withClass As Boolean) As Integer
            Dim lines As String() = System.IO.File.ReadAllLines(fname, System.Text.Encoding.Default)
            Dim n As Integer
            progressBar.Minimum = 0 : progressBar.Value = 0 : progressBar.Maximum = lines.Length : progressBar.Visible = True
            For Each line As String In lines
                progressBar.Value += 1
                Dim i As Integer = line.IndexOf(" /// ")
                If i < 0 Then Continue For
                Dim parts As String() = Split(line.Substring(i + 5), " \ ")
                Dim ent As New TerminologyItem_A With {.Eword = line.Substring(0, i), .Jword = parts(0)}
                For Each p As String In parts.Skip(1)
                    If withPart AndAlso p.StartsWith("【品詞】") Then
                        ent.part = cTransPartJE(p.Substring(4))
                    ElseIf withExample AndAlso p.StartsWith("【用例】") Then
                        ent.Example = p.Substring(4)
                    ElseIf withClass AndAlso p.StartsWith("【分類】") Then
                        ent.TermClass = p.Substring(4)
                    Else
                        ent.Jword &= " \ " & p
                    End If
                Next
                If warehouse.gAdd(ent) = -1 Then Exit For
                n += 1
            Next
            progressBar.Visible = False
            warehouse.gCreateEntryIndex(True)
            Return n
        End Function

        Public Sub gWriteFile(ByVal items As ArrayList, ByVal fname As String, ByVal progressBar As ToolStripProgressBar, _
                              ByVal withPart As Boolean, ByVal withExample As Boolean, ByVal withClass As Boolean)
            Dim lines As New List(Of String)
            progressBar.Minimum = 0 : progressBar.Value = 0 : progressBar.Maximum = items.Count : progressBar.Visible = True
            For Each e As TerminologyItem_A In items
                Dim s As String = e.Eword & " /// " & e.Jword
                If withPart AndAlso e.part <> "" Then s &= " \ 【品詞】" & cTransPartEJ(e.part)
                If withExample AndAlso e.Example <> "" Then s &= " \ 【用例】" & e.Example
                If withClass AndAlso e.TermClass <> "" Then s &= " \ 【分類】" & e.TermClass
                lines.Add(s)
                progressBar.Value += 1
            Next
            System.IO.File.WriteAllLines(fname, lines, System.Text.Encoding.Default)
            progressBar.Visible = False
        End Sub

    End Class
End Namespace
