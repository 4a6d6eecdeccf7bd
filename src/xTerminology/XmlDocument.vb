Namespace Global.xTerminology
    ''' <summary>
    ''' The project-file half: the project file (.prj) is XML, a Project root holding one Member
    ''' element a glossary, in priority order, whose text is the line
    ''' file&lt;TAB&gt;folder&lt;TAB&gt;open&lt;TAB&gt;transparent&lt;TAB&gt;flection ("" = ON, "OFF" = off;
    ''' an empty folder is the project's own folder).
    ''' </summary>
    Partial Public Class XmlDocument

        Public Sub gWriteProjectFile(ByVal path As String, ByVal lines() As String)
            Dim doc As New Global.System.Xml.XmlDocument
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Dim root As Global.System.Xml.XmlNode = doc.AppendChild(doc.CreateElement("Project"))
            For Each line As String In lines
                root.AppendChild(doc.CreateElement("Member")).InnerText = line
            Next
            doc.Save(prjLocalPath(path))
        End Sub

        ''' <summary>The member lines; throws when the file is not such a project file.</summary>
        Public Function gReadProjectFile(ByVal path As String) As String()
            Dim doc As New Global.System.Xml.XmlDocument
            doc.Load(prjLocalPath(path))
            If doc.DocumentElement.Name <> "Project" Then Throw New FormatException(path)
            Dim lines As New List(Of String)
            For Each m As Global.System.Xml.XmlNode In doc.DocumentElement.SelectNodes("Member")
                ' TobController.gOpenProject reads five fields a line.
                If m.InnerText.Split(ControlChars.Tab).Length < 5 Then Throw New FormatException(path)
                lines.Add(m.InnerText)
            Next
            Return lines.ToArray
        End Function

        ' Windows paths ("\") also work where the separator is "/".
        Private Function prjLocalPath(ByVal path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

    End Class
End Namespace
