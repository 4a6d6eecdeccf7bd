Namespace Global.xTerminology
    ''' <summary>
    ''' The look-up and display options (検索オプション). 1 is on, 0 is off, as in My.Settings.
    ''' </summary>
    Public Class TermViewOption
        Public CR As Short
        Public Mark As Short
        Public IncludeDicName As Short
        Public EditItems As Short
        Public EntrySelect As Short
        Public MergeItem As Short
        Public ListingJword As Short
        Public ListingPart As Short
        Public ListingKatuyou As Short
        Public ListingExample As Short
        Public Listinglevel As Short
        Public ListingLetter As Short
        Public ListingOriginal As Short
        Public ListingClass As Short
        Public ItemsIncluded As Short
        Public OtherFrame As Short
        ''' <summary>0 lists the terms in the order of the source text, else alphabetically.</summary>
        Public ListingOrder As Short

        ''' <summary>Sets the defaults that My.Settings gives (標準に戻す).</summary>
        Public Sub gReset()
            CR = 1 : Mark = 0 : IncludeDicName = 0 : EditItems = 0 : EntrySelect = 1 : MergeItem = 0
            ListingJword = 1 : ListingPart = 1 : ListingExample = 1 : ListingKatuyou = 0
            Listinglevel = 0 : ListingLetter = 0 : ListingOriginal = 0 : ListingClass = 0
            ItemsIncluded = 1 : OtherFrame = 1 : ListingOrder = 0
        End Sub
    End Class
End Namespace
