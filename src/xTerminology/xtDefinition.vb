Namespace Global.xTerminology
    ''' <summary>
    ''' The records that the look-up, the term list and the web look-ups pass between them.
    ''' </summary>
    Public Class xtDefinition

        ''' <summary>A marked stretch of a RichTextBox: where it starts, how long it is and how it looks.</summary>
        Public Structure MarkElement
            Public StartPos As Integer
            Public TagLength As Integer
            Public tag As String
            Public text As String
            Public MarkColor As Color
            Public FixedColor As Boolean
            Public MarkFont As String
            Public MarkFontSizeInc As Integer
            Public MarkFontStyle As FontStyle
        End Structure

        ''' <summary>The marks of one text, kept to be laid on again.</summary>
        Public Structure MarkingInfo
            Public Marks() As MarkElement
        End Structure

        ''' <summary>One entry found by the look-up, with what the term list makes of it.</summary>
        Public Structure TermsListEntry
            Public OriginalEntry As TerminologyItem_A
            Public OriginalDic As String
            Public TOB As Integer
            Public Index As Integer
            Public AbbPattern As Boolean
            Public SourceMarking As MarkElement
            Public Title_1 As MarkElement
            Public Title_2 As MarkElement
            Public PartMarking As MarkElement
            Public ExampleTagMark As MarkElement
            Public ExampleLink() As MarkElement
            Public ExampleText As String
            Public TitleSeq As Integer
            Public PartSeq As Integer
            Public SortKey1 As String
            Public SortKey2 As String
            Public SortKey3 As String
            Public Lines() As String
            Public LineTopPosition As Integer
        End Structure

        ''' <summary>One word of the source text and the forms it is looked up under.</summary>
        Public Structure WordTableEntry
            Public OriginalString As String
            Public Flection() As String
            Public WordPos As Integer
            Public WordLen As Integer
            Public TermChr As String
        End Structure

        ''' <summary>A web dictionary: its name, its search address (??? stands for the word) and its top page.</summary>
        Public Structure WebPage
            Public Name As String
            Public BaseURL As String
            Public TopPage As String
        End Structure

        ''' <summary>Indexes Top to Bottom, both included; empty when Bottom is below Top.</summary>
        Public Structure Range
            Public Top As Integer
            Public Bottom As Integer
        End Structure

    End Class
End Namespace
