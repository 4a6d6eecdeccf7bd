''' <summary>
''' Checks that a term warehouse written as an XML glossary reads back with the same entries and
''' header, and that files which are not XML glossaries are refused. NewKeeper sets up every keeper
''' the same way, so the writer and the reader share program name, version and entry type. Texts
''' turns an entry into its string fields, so two entries can be compared field by field. One test
''' fills a keeper out of order, writes it to a temp file, opens the file in a fresh keeper and
''' compares each entry and header field. The other calls the reader directly and checks that
''' nothing was added.
''' </summary>
Public Class GlossaryTests

    ' A warehouse as TobController.gOpenWarehouse builds it: the form creates its keeper, whose
    ' Manager is the TobController (TermViewMainModule is not visible here), then the settings.
    Private Shared Function NewKeeper() As WarehouseKeeper
        Dim keeper As WarehouseKeeper = New frmTermWarehouse().WarehouseKeeper
        keeper.Manager = New TobController
        keeper.ProgramName = "TermView"
        keeper.ProgramVersion = "Version 1.0.0"
        keeper.EntryType = "a"
        Return keeper
    End Function

    Private Shared Function Texts(ByVal ent As xTerminology.TerminologyItem_A) As String()
        Dim t As New Collections.Generic.List(Of String)
        ' Only String fields are taken, each as name=value. Both sides come from the same type, so
        ' the arrays line up.
        For Each f As Reflection.FieldInfo In GetType(xTerminology.TerminologyItem_A).GetFields()
            If f.FieldType Is GetType(String) Then t.Add(f.Name & "=" & CStr(f.GetValue(ent)))
        Next
        Return t.ToArray()
    End Function

    <Fact>
    Public Sub WrittenGlossaryReadsBackWithTheSameEntriesAndHeader()
        Dim src As WarehouseKeeper = NewKeeper()
        ' Header values hold <, &, %, quotes and Japanese text, so they test escaping on the write
        ' and the read.
        src.GlossaryName = "機械 <用語>"
        src.OriginalDocument = "%<manual>%"
        src.ApplicationField = "工学"
        src.GlossaryComment = "a & b"
        src.Editors = "山田"
        src.Publisher = "TermView"
        src.History = "2024/1/1 作成"
        src.EditorsMemo = "memo ""quoted"""
        ' Collected as TobController.sPutMatch does (gInsert), out of order.
        src.gInsert(New xTerminology.TerminologyItem_A With {.Eword = "valve", .Jword = "弁|バルブ", .part = "NOUN", .Example = "open the <valve> & close"}, True)
        src.gInsert(New xTerminology.TerminologyItem_A With {.Eword = "Apply", .Jword = "適用する", .part = "VERB", .Letter = "1", .Flection1 = "applies", .Pattern = "VT"}, True)
        src.gInsert(New xTerminology.TerminologyItem_A With {.Eword = "bolt", .Jword = "ボルト", .TermClass = "部品", .Stat1 = "x"}, True)
        ' GetTempFileName creates an empty file, which the writer then replaces.
        Dim file As String = IO.Path.GetTempFileName()

        src.gWriteXmlSource(file, True)     ' 訳語集出力 (frmTermWarehouse.WriteButton_Click)
        Dim dst As WarehouseKeeper = NewKeeper()

        Assert.Equal(3, dst.gOpenXMLSource(file, 1, True))
        Assert.Equal(3, dst.nEntry)
        For i As Integer = 0 To 2
            ' Entries are compared by index, so the read-back order must match the order the
            ' writer put them in.
            Assert.Equal(Texts(src.gReffByIndex(i, 0)), Texts(dst.gReffByIndex(i, 1)))
            Assert.Equal(i, dst.CurrentIndex)   ' the list box shows the entries
        Next
        Assert.Equal({"機械 <用語>", "%<manual>%", "工学", "a & b", "山田", "TermView", "2024/1/1 作成", "memo ""quoted"""},
                     {dst.GlossaryName, dst.OriginalDocument, dst.ApplicationField, dst.GlossaryComment, dst.Editors, dst.Publisher, dst.History, dst.EditorsMemo})
        ' The first value joins ProgramName and ProgramVersion from NewKeeper with a space; the
        ' second is EntryType.
        Assert.Equal({"TermView Version 1.0.0", "a"}, dst.XmlComment)
        Assert.Equal(file, dst.GlossaryPath)
        Assert.False(dst.Changed)
        IO.File.Delete(file)
    End Sub

    ' gOpenXMLSource reports the refusal in a modal MsgBox, so the read it calls
    ' (clsXmlDocument.gReadSourceFile_II) is tested here.
    <Fact>
    Public Sub FileThatIsNotAnXmlGlossaryIsRefused()
        ' A plain text line and a well-formed XML document with a different root must both throw
        ' and leave the keeper empty.
        For Each text As String In {"apple /// りんご", "<?xml version=""1.0""?><Project><File>a.tob</File></Project>"}
            Dim file As String = IO.Path.GetTempFileName()
            IO.File.WriteAllText(file, text)
            Dim keeper As WarehouseKeeper = NewKeeper()
            Assert.ThrowsAny(Of Exception)(Function() New xTerminology.XmlDocument().gReadSourceFile_II(keeper, file, New ToolStripProgressBar))
            Assert.Equal(0, keeper.nEntry)
            IO.File.Delete(file)
        Next
    End Sub

End Class
