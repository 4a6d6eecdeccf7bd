Namespace Global.xTerminology
    ''' <summary>One line of the abbreviation list (略語検索); sorts by entrykey.</summary>
    Public Class AbbreviationListEntry
        Implements IComparable

        Public entrykey As String
        Public tob As Integer
        Public seq As Integer
        ''' <summary>
        ''' The constructor leaves total at 0.
        ''' </summary>
        Public total As Integer
        Public entry As TerminologyItem_A

        Public Sub New(ByVal entrykey As String, ByVal tob As Integer, ByVal seq As Integer, ByVal entry As TerminologyItem_A)
            Me.entrykey = entrykey
            Me.tob = tob
            Me.seq = seq
            Me.entry = entry
        End Sub

        ''' <summary>
        ''' The ordinal comparison ignores case, so "abc" and "ABC" compare equal, and "abc" comes
        ''' before "ABD". DirectCast throws InvalidCastException when obj is not an
        ''' AbbreviationListEntry.
        ''' </summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Return String.Compare(entrykey, DirectCast(obj, AbbreviationListEntry).entrykey, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    ''' <summary>One line of the warehouse's list box: shown as its key.</summary>
    Public Class ListEntry
        Public entrykey As String
        Public entryid As Integer

        Public Sub New(ByVal entrykey As String, ByVal entryid As Integer)
            Me.entrykey = entrykey
            Me.entryid = entryid
        End Sub

        ''' <summary>
        ''' A list box calls ToString for each item's text, so only entrykey is shown. The entryid
        ''' travels with the item unseen.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return entrykey
        End Function
    End Class
End Namespace
