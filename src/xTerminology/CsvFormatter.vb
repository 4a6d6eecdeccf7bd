Namespace Global.xTerminology
    ''' <summary>
    ''' Packs fields into one separated line and unpacks them again. A field holding the separator,
    ''' the quote or a line break is quoted, and a quote inside it doubled. An empty quote packs
    ''' and unpacks the fields as they stand.
    ''' </summary>
    Public Class CsvFormatter

        Public Function gPack(ByVal fields() As String, ByVal sep As String, ByVal quote As String) As String
            Dim sb As New System.Text.StringBuilder
            For i As Integer = 0 To fields.Length - 1
                Dim f As String = If(fields(i), "")
                If i > 0 Then sb.Append(sep)
                If quote <> "" AndAlso (f.Contains(sep) OrElse f.Contains(quote) OrElse f.Contains(vbCr) OrElse f.Contains(vbLf)) Then
                    f = quote & f.Replace(quote, quote & quote) & quote
                End If
                sb.Append(f)
            Next
            Return sb.ToString
        End Function

        Public Function gUnpack(ByVal line As String, ByVal sep As String, ByVal quote As String) As String()
            Dim fields As New List(Of String)
            Dim sb As New System.Text.StringBuilder
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            line = If(line, "")
            Do While i < line.Length
                If quote <> "" AndAlso String.CompareOrdinal(line, i, quote, 0, quote.Length) = 0 Then
                    If quoted AndAlso String.CompareOrdinal(line, i + quote.Length, quote, 0, quote.Length) = 0 Then
                        sb.Append(quote)
                        i += quote.Length
                    Else
                        quoted = Not quoted
                    End If
                    i += quote.Length
                ElseIf Not quoted AndAlso String.CompareOrdinal(line, i, sep, 0, sep.Length) = 0 Then
                    fields.Add(sb.ToString)
                    sb.Length = 0
                    i += sep.Length
                Else
                    sb.Append(line(i))
                    i += 1
                End If
            Loop
            fields.Add(sb.ToString)
            Return fields.ToArray
        End Function

    End Class
End Namespace
