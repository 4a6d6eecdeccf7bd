Namespace Global.xTerminology
    ''' <summary>
    ''' One glossary entry. Entries sort by Eword, case-insensitively, and compare with a plain
    ''' String key the same way.
    ''' </summary>
    <Serializable()> Public Class TerminologyItem_A
        Implements ICloneable, IComparable

        Public Eword As String = ""
        Public Jword As String = ""
        Public part As String = ""
        Public Letter As String = ""
        Public Flection1 As String = ""
        Public Flection2 As String = ""
        Public Flection3 As String = ""
        Public Flection4 As String = ""
        Public Original As String = ""
        Public TermClass As String = ""
        Public Example As String = ""
        Public Level As String = ""
        Public Abbreviation As String = ""
        Public Pattern As String = ""
        Public Priority As String = ""
        Public AnotherForm As String = ""
        Public Particle1 As String = ""
        Public Particle2 As String = ""
        Public Meaning1 As String = ""
        Public Meaning2 As String = ""
        Public Meaning3 As String = ""
        Public Stat1 As String = ""
        Public Stat2 As String = ""
        Public Stat3 As String = ""
        Public Stat4 As String = ""
        Public Stat5 As String = ""
        Public ID As Integer

        Public Sub New()
        End Sub

        ''' <summary>
        ''' An entry from the fields of a record as WarehouseKeeper.sApartElement lays them out:
        ''' Eword, part, Jword, Abbreviation, Level, Letter, Flection1..4, Original, TermClass,
        ''' Example, Pattern, Priority, AnotherForm, Particle1..2, Meaning1..3, Stat1..5.
        ''' </summary>
        Public Sub New(ByVal fmt As Integer, ByVal rd() As String)
            Dim f(25) As String
            For i As Integer = 0 To f.Length - 1
                If rd IsNot Nothing AndAlso i < rd.Length AndAlso rd(i) IsNot Nothing Then f(i) = rd(i) Else f(i) = ""
            Next
            Eword = f(0) : part = f(1) : Jword = f(2) : Abbreviation = f(3) : Level = f(4)
            Letter = f(5) : Flection1 = f(6) : Flection2 = f(7) : Flection3 = f(8) : Flection4 = f(9)
            Original = f(10) : TermClass = f(11) : Example = f(12) : Pattern = f(13) : Priority = f(14)
            AnotherForm = f(15) : Particle1 = f(16) : Particle2 = f(17)
            Meaning1 = f(18) : Meaning2 = f(19) : Meaning3 = f(20)
            Stat1 = f(21) : Stat2 = f(22) : Stat3 = f(23) : Stat4 = f(24) : Stat5 = f(25)
        End Sub

        ''' <summary>A probe for a search by Eword; rd, when given, fills the rest as above.</summary>
        Public Sub New(ByVal eword As String, ByVal rd() As String)
            Me.New(0, rd)
            Me.Eword = eword
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function

        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Dim key As String
            If TypeOf obj Is TerminologyItem_A Then
                key = DirectCast(obj, TerminologyItem_A).Eword
            Else
                key = CStr(obj)
            End If
            Return String.Compare(Eword, key, StringComparison.OrdinalIgnoreCase)
        End Function

    End Class
End Namespace
