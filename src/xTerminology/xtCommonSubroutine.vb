Namespace Global.xTerminology
    ''' <summary>
    ''' The small routines every part shares: paths, part-of-speech names, the lines the lists
    ''' show, word forms and the wait of the splash. A line break is one character, so a
    ''' position counted in the string is the position in the RichTextBox that shows it: the
    ''' lists end their lines with vbLf (a RichTextBox under Mono breaks lines at vbLf only), and
    ''' cChangeConcatenation breaks with vbCr, where the term list splits its lines.
    ''' </summary>
    Public Module xtCommonSubroutine

        ' Part-of-speech codes; the index is the code cGetPartCode gives ("" is 0, unknown 8).
        Private ReadOnly PartE As String() = {"", "NOUN", "VERB", "ADJ", "ADV", "PREP", "CONJ", "PP"}
        Private ReadOnly PartJ As String() = {"", "名詞", "動詞", "形容詞", "副詞", "前置詞", "接続詞", "前置詞句"}
        Private ReadOnly PartAbbr As String() = {"", "n", "v", "adj", "adv", "prep", "conj", "phr"}

        ' Irregular forms, base form first (cIsSpecifiedWord).
        Private ReadOnly SpecifiedWords As String()() = { _
            New String() {"be", "am", "is", "are", "was", "were", "been", "being"}, _
            New String() {"have", "has", "had", "having"}, _
            New String() {"do", "does", "did", "done", "doing"}}

        ' Words that never inflect (cIsNoFlectionWord).
        Private ReadOnly NoFlectionWords As String() = {"a", "an", "the", "of", "in", "on", "at", "to", "for", _
            "from", "by", "with", "into", "onto", "about", "over", "under", "and", "or", "but", "nor", "if", _
            "as", "than", "that", "this", "these", "those", "it", "its", "not", "no", "so", "very"}

#Region " Strings and paths "

        ''' <summary>s without any occurrence of c.</summary>
        Public Function cCutOut(ByVal s As String, ByVal c As String) As String
            Return s.Replace(c, "")
        End Function

        ''' <summary>s with every occurrence of a replaced by b.</summary>
        Public Function cReplaceChr(ByVal s As String, ByVal a As String, ByVal b As String) As String
            Return s.Replace(a, b)
        End Function

        ''' <summary>The folder of a path, without its last "\" or "/"; "" when there is none.</summary>
        Public Function cExtractPath(ByVal path As String) As String
            Dim i As Integer = path.LastIndexOfAny(New Char() {"\"c, "/"c})
            If i < 0 Then Return ""
            Return path.Substring(0, i)
        End Function

        ''' <summary>The file name of a path: what follows its last "\" or "/".</summary>
        Public Function cExtractFileName(ByVal path As String) As String
            Return path.Substring(path.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
        End Function

        ''' <summary>The extension of a file name without its dot; "" when it has none.</summary>
        Public Function cFileExpander(ByVal path As String) As String
            Dim f As String = cExtractFileName(path)
            Dim i As Integer = f.LastIndexOf("."c)
            If i < 0 Then Return ""
            Return f.Substring(i + 1)
        End Function

        ''' <summary>The text shown for an error code of TobFileManager.gOpenOld (tobStatus).</summary>
        Public Function cTobErrorMessage(ByVal code As Integer) As String
            Select Case code
                Case 1 : Return "TOBファイルが見つかりません。"
                Case 2 : Return "TOBファイルを読み込めません。"
                Case 3 : Return "TOB形式のファイルではありません。"
                Case 4 : Return "TOBファイルに壊れた行があります。"
                Case Else : Return "TOBファイルにエラーがあります（コード " & code & "）。"
            End Select
        End Function

        ''' <summary>True for a character that may stand in a URL.</summary>
        Public Function cCharsInURL(ByVal ch As Char) As Boolean
            Return (ch >= "a"c AndAlso ch <= "z"c) OrElse (ch >= "A"c AndAlso ch <= "Z"c) OrElse _
                (ch >= "0"c AndAlso ch <= "9"c) OrElse "-._~:/?#[]@!$&'()*+,;=%".IndexOf(ch) >= 0
        End Function

        ''' <summary>
        ''' Every line break of s made one character (vbCrLf becomes vbLf) and followed by n
        ''' spaces, so the following lines stand indented.
        ''' </summary>
        Public Function cPadSpace(ByVal s As String, ByVal n As Integer) As String
            Dim sp As New String(" "c, n)
            Return s.Replace(vbCrLf, vbLf).Replace(vbLf, vbLf & sp).Replace(vbCr, vbCr & sp)
        End Function

        ''' <summary>
        ''' The translations of Jword ("a|b"): one is given trimmed; several are numbered ①②…
        ''' each on its own line (vbCr), the following ones indented by n spaces.
        ''' </summary>
        Public Function cChangeConcatenation(ByVal jword As String, ByVal n As Integer) As String
            Dim sv() As String = jword.Split("|"c)
            If sv.Length = 1 Then Return jword.Trim
            For i As Integer = 0 To sv.Length - 1
                sv(i) = If(i < 20, ChrW(&H2460 + i), "(" & (i + 1) & ")") & sv(i).Trim
            Next
            Return String.Join(vbCr & New String(" "c, n), sv)
        End Function

        ''' <summary>True when s matches the pattern, ignoring case; a bad pattern sets err and gives False.</summary>
        Public Function cEvaluateRegExp(ByVal s As String, ByVal pattern As String, ByRef err As Boolean) As Boolean
            Try
                Return System.Text.RegularExpressions.Regex.IsMatch(s, pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Catch ex As ArgumentException
                err = True
                Return False
            End Try
        End Function

        ''' <summary>Waits sec seconds while the open forms (the splash) keep painting.</summary>
        Public Sub cWait(ByVal sec As Integer)
            Dim t As Date = Now.AddSeconds(sec)
            Do While Now < t
                Application.DoEvents()
                System.Threading.Thread.Sleep(20)
            Loop
        End Sub

#End Region

#Region " Part of speech "

        ''' <summary>The Japanese name of a part code (NOUN → 名詞); an unknown code as it is.</summary>
        Public Function cTransPartEJ(ByVal p As String) As String
            Dim i As Integer = Array.IndexOf(PartE, p)
            Return If(i < 0, p, PartJ(i))
        End Function

        ''' <summary>The part code of a Japanese name (名詞 → NOUN); an unknown name as it is.</summary>
        Public Function cTransPartJE(ByVal p As String) As String
            Dim i As Integer = Array.IndexOf(PartJ, p)
            Return If(i < 0, p, PartE(i))
        End Function

        ''' <summary>The name the 品詞 search matches the typed key with: the Japanese name.</summary>
        Public Function cGetPartName(ByVal p As String) As String
            Return cTransPartEJ(p)
        End Function

        ''' <summary>The English abbreviation the term lists show (NOUN → n); "" for no part.</summary>
        Public Function cGetPartName_E(ByVal p As String) As String
            Dim i As Integer = Array.IndexOf(PartE, p)
            Return If(i < 0, p, PartAbbr(i))
        End Function

        ''' <summary>A one-digit sort code: "" 0, NOUN 1 … PP 7, anything else 8.</summary>
        Public Function cGetPartCode(ByVal p As String) As Integer
            Dim i As Integer = Array.IndexOf(PartE, p)
            Return If(i < 0, 8, i)
        End Function

#End Region

#Region " Word forms "

        ''' <summary>True for a word that has no other forms (articles, prepositions, numbers …).</summary>
        Public Function cIsNoFlectionWord(ByVal w As String) As Boolean
            Return Array.IndexOf(NoFlectionWords, w.ToLower) >= 0 OrElse IsNumeric(w)
        End Function

        ''' <summary>The fixed forms of an irregular word (base form first); Nothing for any other word.</summary>
        Public Function cIsSpecifiedWord(ByVal w As String) As String()
            For Each forms As String() In SpecifiedWords
                If Array.IndexOf(forms, w.ToLower) >= 0 Then Return CType(forms.Clone, String())
            Next
            Return Nothing
        End Function

        ''' <summary>Adds w to the list (Nothing is an empty list) unless it is empty or already there.</summary>
        Public Sub cSaveWord(ByVal w As String, ByRef list() As String)
            If w = "" Then Exit Sub
            If list IsNot Nothing Then
                For Each s As String In list
                    If StrComp(s, w, CompareMethod.Text) = 0 Then Exit Sub
                Next
                ReDim Preserve list(list.Length)
            Else
                ReDim list(0)
            End If
            list(list.Length - 1) = w
        End Sub

        ''' <summary>
        ''' The -s form of a word (plural of a noun, third person of a verb); of a phrase, its
        ''' last word: box → boxes, city → cities, bank → banks.
        ''' </summary>
        Public Function cAppend_S(ByVal eword As String, ByVal part As String) As String
            Dim w As String = eword.ToLower
            If w.EndsWith("y") AndAlso w.Length > 1 AndAlso "aeiou".IndexOf(w(w.Length - 2)) < 0 Then
                Return eword.Substring(0, eword.Length - 1) & "ies"
            End If
            For Each t As String In New String() {"s", "x", "z", "ch", "sh"}
                If w.EndsWith(t) Then Return eword & "es"
            Next
            Return eword & "s"
        End Function

        ''' <summary>
        ''' Cuts the inflection ending (-s, -es, -ies, -ed, -ied, -ing, and a doubled last
        ''' consonant) off str when cutEnding is set, so a search from it starts at or before the base
        ''' form; endstr gets the same key. Returns its length.
        ''' </summary>
        Public Function cTail(ByRef str As String, ByRef endstr As String, ByVal cutEnding As Boolean) As Integer
            If cutEnding Then
                For Each t As String In New String() {"ies", "ied", "ing", "es", "ed", "s"}
                    If str.Length > t.Length + 1 AndAlso str.EndsWith(t, StringComparison.OrdinalIgnoreCase) Then
                        str = str.Substring(0, str.Length - t.Length)
                        If str.Length > 2 AndAlso Char.ToLower(str(str.Length - 1)) = Char.ToLower(str(str.Length - 2)) _
                            AndAlso "aeiou".IndexOf(Char.ToLower(str(str.Length - 1))) < 0 Then str = str.Substring(0, str.Length - 1)
                        Exit For
                    End If
                Next
            End If
            endstr = str
            Return str.Length
        End Function

        ''' <summary>
        ''' Entry a with the translations of b added ("|", none twice) and its empty items filled
        ''' from b: two entries of the same word and part become one. Returns a copy.
        ''' </summary>
        Public Function cMerge(ByVal a As TerminologyItem_A, ByVal b As TerminologyItem_A) As TerminologyItem_A
            Dim m As TerminologyItem_A = CType(a.Clone, TerminologyItem_A)
            For Each f As System.Reflection.FieldInfo In GetType(TerminologyItem_A).GetFields
                If f.FieldType Is GetType(String) AndAlso CStr(f.GetValue(m)) = "" Then f.SetValue(m, f.GetValue(b))
            Next
            Dim jw() As String = If(a.Jword = "", Nothing, a.Jword.Split("|"c))
            For Each j As String In b.Jword.Split("|"c)
                cSaveWord(j, jw)
            Next
            If jw IsNot Nothing Then m.Jword = String.Join("|", jw)
            Return m
        End Function

#End Region

#Region " List lines "

        ''' <summary>
        ''' One line of the item search list (項目別検索): the word, its abbreviation, and the items
        ''' the options ask for (all of them when ItemsIncluded is 0), ended by vbLf.
        ''' </summary>
        Public Function cEditLineSingle(ByVal ent As TerminologyItem_A, ByVal opt As TermViewOption) As String
            If ent Is Nothing Then Return ""
            Dim all As Boolean = (opt.ItemsIncluded = 0)
            Dim s As String = ent.Eword
            If ent.Abbreviation <> "" Then s &= " (" & ent.Abbreviation & ")"
            If (all OrElse opt.ListingPart = 1) AndAlso ent.part <> "" Then s &= "  [" & cGetPartName_E(ent.part) & "]"
            If all OrElse opt.ListingJword = 1 Then s &= "  " & cChangeConcatenation(ent.Jword, 1).Replace(vbCr, "")
            If (all OrElse opt.Listinglevel = 1) AndAlso ent.Level <> "" Then s &= "  ＜レベル＞" & ent.Level
            If (all OrElse opt.ListingLetter = 1) AndAlso ent.Letter = "1" Then s &= "  ◎大小文字を区別"
            If all OrElse opt.ListingKatuyou = 1 Then s &= sItem("語尾変化", sFlections(ent))
            If all OrElse opt.ListingOriginal = 1 Then s &= sItem("出典", ent.Original)
            If all OrElse opt.ListingClass = 1 Then s &= sItem("分類", ent.TermClass)
            If all OrElse opt.ListingExample = 1 Then s &= sItem("用例・解説", ent.Example)
            Return s.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ") & vbLf
        End Function

        ''' <summary>The whole entry, an item a line, as the warehouse shows the chosen entry.</summary>
        Public Function cEditListEntryFull(ByVal ent As TerminologyItem_A) As String
            If ent Is Nothing Then Return ""
            Dim s As String = ent.Eword
            If ent.Abbreviation <> "" Then s &= " (" & ent.Abbreviation & ")"
            If ent.part <> "" Then s &= "  [" & cTransPartEJ(ent.part) & "]"
            s &= vbLf & "      " & cChangeConcatenation(ent.Jword, 6).Replace(vbCr, vbLf)
            Dim items(,) As String = {{"レベル", ent.Level}, {"語尾変化", sFlections(ent)}, {"出典", ent.Original}, _
                {"分類", ent.TermClass}, {"用例・解説", ent.Example}, {"パターン", ent.Pattern}, _
                {"優先度", ent.Priority}, {"別形", ent.AnotherForm}, {"助詞", Trim(ent.Particle1 & " " & ent.Particle2)}, _
                {"意味", Trim(ent.Meaning1 & " " & ent.Meaning2 & " " & ent.Meaning3)}}
            For i As Integer = 0 To items.GetLength(0) - 1
                If items(i, 1) <> "" Then s &= vbLf & "【" & items(i, 0) & "】 " & cPadSpace(items(i, 1), 6)
            Next
            If ent.Letter = "1" Then s &= vbLf & "◎大小文字を区別"
            Return s
        End Function

        ''' <summary>One entry of the sample list (用例): the word and its translations, ended by vbLf.</summary>
        Public Function cEditSampleEntry(ByVal ent As TerminologyItem_A) As String
            Return ent.Eword & "  " & ent.Jword & vbLf
        End Function

        ''' <summary>
        ''' One line of the abbreviation list. The first entry of an abbreviation with several
        ''' (total > 1) puts the abbreviation on a line of its own and numbers its entries.
        ''' </summary>
        Public Function cEditAbbrevEntry(ByVal seq As Integer, ByVal total As Integer, ByVal ent As TerminologyItem_A) As String
            Dim s As String
            If seq = 1 AndAlso total <= 1 Then
                s = ent.Abbreviation & "  "
            Else
                s = If(seq = 1, ent.Abbreviation & vbLf, "") & "    " & seq & ". "
            End If
            s &= ent.Eword
            If ent.part <> "" Then s &= "  [" & cGetPartName_E(ent.part) & "]"
            Return s & "  " & cChangeConcatenation(ent.Jword, 1).Replace(vbCr, "") & vbLf
        End Function

        ' "  【name】 value" when value is not empty.
        Private Function sItem(ByVal name As String, ByVal value As String) As String
            Return If(value = "", "", "  【" & name & "】 " & value)
        End Function

        ' The inflected forms Flection1..4, separated by blanks.
        Private Function sFlections(ByVal ent As TerminologyItem_A) As String
            Return Trim(String.Join(" ", New String() {ent.Flection1, ent.Flection2, ent.Flection3, ent.Flection4}.Where(Function(f) f <> "").ToArray))
        End Function

#End Region

    End Module
End Namespace
