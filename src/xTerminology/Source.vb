Namespace Global.xTerminology
    ''' <summary>
    ''' Reader of the source text. Positions are 1-based characters of the text as loaded, which is
    ''' the SourceText RichTextBox's Text kept as it is, so they are the box's positions + 1 (a line
    ''' break is vbLf on Windows; Mono keeps vbCrLf, two characters).
    ''' A word starts at a letter or digit and runs up to a blank, a line break, punctuation
    ''' (. , ; : ! ? ( ) [ ] { } &lt; &gt; / ") or a possessive "'s"; "-" and other apostrophes stay
    ''' in the word. NextPos always points at the start of the next word (or length + 1).
    '''
    ''' gGetString(start, size, cr, ByRef n, ignore): collects size characters from the 1-based
    ''' position start, leaving out every character listed in ignore; with cr = 1 a line break
    ''' (vbLf, vbCr or vbCrLf) is returned as one " ", with cr = 0 as it is (so no phrase matches
    ''' across it, and gGetString(1, length, 0, n, "") gives the text back unchanged).
    ''' n is the number of source characters the piece spans, ignored characters included (the
    ''' match length from start, i.e. Elength), or 0 when fewer than size characters were left or
    ''' the piece ends inside a word (the next character is a letter, a digit or an ignore
    ''' character): n = 0 means "no match".
    ''' Example: "data-base is" from 1, size 8, ignore "-" gives "database" with n = 9.
    ''' </summary>
    Public Class Source
        Private Const Punctuation As String = ".,;:!?()[]{}<>/"""

        Private buf As String = ""
        Private m_cr As Short
        Private m_Start As Integer = 1
        Private m_Nchar As Integer
        Private m_Next As Integer = 1
        Private m_Term As String = ""

        Public ReadOnly Property length() As Integer
            Get
                Return buf.Length
            End Get
        End Property
        ''' <summary>What ended the last word: " " (also a line break when cr = 1), vbLf (a line
        ''' break when cr = 0), a punctuation character, "'s", or "" at the end of the text;
        ''' Nothing once no word is left.</summary>
        Public ReadOnly Property Terminator() As String
            Get
                Return m_Term
            End Get
        End Property
        Public ReadOnly Property StartPos() As Integer
            Get
                Return m_Start
            End Get
        End Property
        Public ReadOnly Property Nchar() As Integer
            Get
                Return m_Nchar
            End Get
        End Property
        Public ReadOnly Property NextPos() As Integer
            Get
                Return m_Next
            End Get
        End Property

        ' Loads the text and rewinds; cr = 1 makes a line break a blank in Terminator.
        Public Sub gLoadBuffer(ByVal text As String, ByVal cr As Short)
            buf = text
            m_cr = cr
            gReset()
        End Sub

        Public Sub gReset()
            m_Start = 1
            m_Nchar = 0
            m_Term = ""
            m_Next = 1
            sSkip()
        End Sub

        ' Returns the next word, or "" with Terminator Nothing when the text is used up.
        Public Function gGetNextWord() As String
            Dim i As Integer
            Dim c As Char

            m_Start = m_Next
            If m_Next > buf.Length Then
                m_Nchar = 0
                m_Term = Nothing
                Return ""
            End If
            i = m_Next
            Do While i <= buf.Length
                c = buf.Chars(i - 1)
                If c = " "c OrElse c = vbTab OrElse c = vbLf OrElse c = vbCr OrElse Punctuation.IndexOf(c) >= 0 Then Exit Do
                ' An apostrophe stays in the word only when a letter follows ("don't"), except "'s" at
                ' the end of a word.
                If c = "'"c AndAlso Not (sIsLetter(i + 1) AndAlso Not sIsPossessive(i)) Then Exit Do
                i += 1
            Loop
            m_Nchar = i - m_Start
            m_Next = i + 1
            If i > buf.Length Then
                m_Term = ""
            ElseIf sIsPossessive(i) Then
                m_Term = "'s"
                m_Next = i + 2
            ElseIf buf.Chars(i - 1) = vbLf OrElse buf.Chars(i - 1) = vbCr Then
                m_Term = If(m_cr = 1, " ", vbLf)
            Else
                m_Term = buf.Chars(i - 1)
            End If
            sSkip()
            Return buf.Substring(m_Start - 1, m_Nchar)
        End Function

        ' Skips n characters more (the rest of a multi-word match), then on to the next word.
        Public Sub gAdvance(ByVal n As Integer)
            m_Next += n
            sSkip()
        End Sub

        Public Function gGetString(ByVal start As Integer, ByVal size As Integer, ByVal cr As Short, ByRef n As Integer, ByVal ignore As String) As String
            Dim s As New System.Text.StringBuilder
            Dim i As Integer = start
            Dim c As Char

            Do While s.Length < size AndAlso i <= buf.Length
                c = buf.Chars(i - 1)
                If cr = 1 AndAlso c = vbCr AndAlso i < buf.Length AndAlso buf.Chars(i) = vbLf Then
                    ' the CR of a CR LF pair: its LF gives the blank
                ElseIf ignore.IndexOf(c) < 0 Then
                    If cr = 1 AndAlso (c = vbLf OrElse c = vbCr) Then c = " "c
                    s.Append(c)
                End If
                i += 1
            Loop
            n = i - start
            If s.Length < size Then
                n = 0
            ElseIf i <= buf.Length Then
                c = buf.Chars(i - 1)
                If Char.IsLetterOrDigit(c) OrElse ignore.IndexOf(c) >= 0 Then n = 0
            End If
            Return s.ToString
        End Function

        ' The word under a 0-based RichTextBox position, read from the current position (the
        ' caller rewinds first); "" when the position is not on a word.
        Public Function gGetWordFromPosition(ByVal pos As Integer) As String
            Dim w As String
            Do
                w = gGetNextWord()
                If m_Term Is Nothing OrElse m_Start > pos + 1 Then Return ""
                If pos + 1 < m_Start + m_Nchar Then Return w
            Loop
        End Function

        ' Moves NextPos on to the next letter or digit.
        Private Sub sSkip()
            Do While m_Next <= buf.Length AndAlso Not Char.IsLetterOrDigit(buf.Chars(m_Next - 1))
                m_Next += 1
            Loop
        End Sub

        Private Function sIsLetter(ByVal i As Integer) As Boolean
            Return i <= buf.Length AndAlso Char.IsLetter(buf.Chars(i - 1))
        End Function

        ' "'s" at position i, not followed by a letter or digit.
        Private Function sIsPossessive(ByVal i As Integer) As Boolean
            Return i + 1 <= buf.Length AndAlso buf.Chars(i - 1) = "'"c AndAlso _
                (buf.Chars(i) = "s"c OrElse buf.Chars(i) = "S"c) AndAlso _
                Not (i + 2 <= buf.Length AndAlso Char.IsLetterOrDigit(buf.Chars(i + 1)))
        End Function
    End Class
End Namespace
