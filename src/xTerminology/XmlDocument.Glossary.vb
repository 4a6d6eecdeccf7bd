Namespace Global.xTerminology
    ''' <summary>
    ''' The glossary half: the XML glossary file that the term warehouse writes (訳語集出力,
    ''' WarehouseKeeper.gWriteXmlSource) and reads back (WarehouseKeeper.gOpenXMLSource).
    ''' Layout: a Glossary root holding one Header (ProgramName, TermFormat, GlossaryName,
    ''' OriginalDocument, ApplicationField, GlossaryComment, Editors, Publisher, History,
    ''' EditorsMemo) and then one Entry a term, whose children are the entry's non-empty String
    ''' fields named as in TerminologyItem_A.
    ''' </summary>
    Partial Public Class XmlDocument

        ''' <summary>
        ''' Set only through the write-only ProgramName and TermFormat properties, these two values
        ''' go into the Header of the next file written; reading a file never changes them and
        ''' leaves the values it finds in XmlComment instead.
        ''' </summary>
        Private glsProgramName As String = ""
        Private glsTermFormat As String = ""
        ''' <summary>
        ''' Nothing until gReadSourceFile_II runs; from then on it holds two items, ProgramName then
        ''' TermFormat, each "" when the file's Header lacks that element.
        ''' </summary>
        Private glsXmlComment As String()

        Public WriteOnly Property ProgramName() As String
            Set(ByVal value As String)
                glsProgramName = value
            End Set
        End Property
        Public WriteOnly Property TermFormat() As String
            Set(ByVal value As String)
                glsTermFormat = value
            End Set
        End Property
        ''' <summary>
        ''' Each read sets these eight header properties again, to "" wherever the file has no
        ''' matching Header element, so values from an earlier file never carry over.
        ''' </summary>
        Public Property GlossaryName() As String = ""
        Public Property OriginalDocument() As String = ""
        Public Property ApplicationField() As String = ""
        Public Property GlossaryComment() As String = ""
        Public Property Editors() As String = ""
        Public Property Publisher() As String = ""
        Public Property History() As String = ""
        Public Property EditorsMemo() As String = ""

        ''' <summary>The provenance of the file last read: its ProgramName and TermFormat.</summary>
        Public ReadOnly Property XmlComment() As String()
            Get
                Return glsXmlComment
            End Get
        End Property

        ''' <summary>
        ''' Builds the whole document in memory and saves it only at the end, so an exception part
        ''' way writes no file; every item of items must be a TerminologyItem_A or the loop's cast
        ''' fails.
        ''' </summary>
        Public Sub gWriteSourceFile(ByVal items As ArrayList, ByVal fname As String, ByVal progressBar As ToolStripProgressBar)
            Dim doc As New Global.System.Xml.XmlDocument
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Dim root As Global.System.Xml.XmlNode = doc.AppendChild(doc.CreateElement("Glossary"))
            Dim hd As Global.System.Xml.XmlNode = root.AppendChild(doc.CreateElement("Header"))
            glsAdd(hd, "ProgramName", glsProgramName)
            glsAdd(hd, "TermFormat", glsTermFormat)
            glsAdd(hd, "GlossaryName", GlossaryName)
            glsAdd(hd, "OriginalDocument", OriginalDocument)
            glsAdd(hd, "ApplicationField", ApplicationField)
            glsAdd(hd, "GlossaryComment", GlossaryComment)
            glsAdd(hd, "Editors", Editors)
            glsAdd(hd, "Publisher", Publisher)
            glsAdd(hd, "History", History)
            glsAdd(hd, "EditorsMemo", EditorsMemo)
            ' Maximum is the item count and Value rises by one an entry, so the bar is full just
            ' before the save.
            progressBar.Minimum = 0 : progressBar.Value = 0 : progressBar.Maximum = items.Count : progressBar.Visible = True
            For Each ent As TerminologyItem_A In items
                Dim el As Global.System.Xml.XmlNode = root.AppendChild(doc.CreateElement("Entry"))
                ' GetFields returns public fields only, so properties of TerminologyItem_A are
                ' never written, and only fields of type String are kept.
                For Each f As Reflection.FieldInfo In GetType(TerminologyItem_A).GetFields()
                    ' In Visual Basic a field holding Nothing also equals "", so such fields are
                    ' left out like empty ones; a read-back entry keeps TerminologyItem_A's
                    ' default for any field not written.
                    If f.FieldType Is GetType(String) AndAlso CStr(f.GetValue(ent)) <> "" Then glsAdd(el, f.Name, CStr(f.GetValue(ent)))
                Next
                progressBar.Value += 1
            Next
            doc.Save(fname)
            progressBar.Visible = False
        End Sub

        ''' <summary>
        ''' Reads an XML glossary into the warehouse through its gAdd, then sorts and lists it.
        ''' Throws when the file is not XML or not such a glossary.
        ''' </summary>
        Public Function gReadSourceFile_II(ByVal warehouse As Global.TermView.WarehouseKeeper, ByVal fname As String, ByVal progressBar As ToolStripProgressBar) As Integer
            Dim doc As New Global.System.Xml.XmlDocument
            doc.Load(fname)
            Dim root As Global.System.Xml.XmlElement = doc.DocumentElement
            If root.Name <> "Glossary" Then
                Throw New FormatException(fname & " は XML 訳語集ではありません。")
            End If
            Dim hd As Global.System.Xml.XmlElement = root("Header")
            glsXmlComment = New String() {glsText(hd, "ProgramName"), glsText(hd, "TermFormat")}
            GlossaryName = glsText(hd, "GlossaryName")
            OriginalDocument = glsText(hd, "OriginalDocument")
            ApplicationField = glsText(hd, "ApplicationField")
            GlossaryComment = glsText(hd, "GlossaryComment")
            Editors = glsText(hd, "Editors")
            Publisher = glsText(hd, "Publisher")
            History = glsText(hd, "History")
            EditorsMemo = glsText(hd, "EditorsMemo")

            ' The XPath "Entry" selects only direct Entry children of the root, in document order,
            ' so the Header and deeper elements are not taken as entries.
            Dim entries As Global.System.Xml.XmlNodeList = root.SelectNodes("Entry")
            Dim n As Integer
            progressBar.Minimum = 0 : progressBar.Value = 0 : progressBar.Maximum = entries.Count : progressBar.Visible = True
            For Each el As Global.System.Xml.XmlElement In entries
                Dim ent As New TerminologyItem_A
                For Each c As Global.System.Xml.XmlElement In el.ChildNodes
                    ' Each child element's name must be a public field of TerminologyItem_A, which
                    ' holds for files written by gWriteSourceFile; the text is stored as a string
                    ' whatever the field.
                    GetType(TerminologyItem_A).GetField(c.Name).SetValue(ent, c.InnerText)
                Next
                ' A -1 from the warehouse's gAdd ends the reading, so the returned n counts only
                ' accepted entries and those after the refusal are dropped.
                If warehouse.gAdd(ent) = -1 Then Exit For
                n += 1
                progressBar.Value = n
            Next
            progressBar.Visible = False
            ' Runs once after the loop, including when it stopped early, so the index is built
            ' from every entry the warehouse accepted.
            warehouse.gCreateEntryIndex(True)
            Return n
        End Function

        Private Sub glsAdd(ByVal parent As Global.System.Xml.XmlNode, ByVal name As String, ByVal value As String)
            ' AppendChild returns the new child, so InnerText is set on that element; setting
            ' InnerText escapes markup characters rather than parsing them.
            parent.AppendChild(parent.OwnerDocument.CreateElement(name)).InnerText = value
        End Sub

        Private Function glsText(ByVal parent As Global.System.Xml.XmlElement, ByVal name As String) As String
            ' A missing element gives "" rather than Nothing, so callers can store the result
            ' directly.
            If parent(name) Is Nothing Then Return ""
            Return parent(name).InnerText
        End Function

    End Class
End Namespace
