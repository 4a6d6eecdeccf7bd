''' <summary>
''' Holds shared instances that any code in the project can reach through these public module
''' fields.
''' </summary>
Module TermViewMainModule
    ''' <summary>
    ''' These four fields stay Nothing until assigned, so using one earlier throws a
    ''' NullReferenceException.
    ''' </summary>
    Public clsTobController As TobController
    Public clsViewManager As ViewManager
    Public clsTermListManager As TermListManager
    Public clsAbbrevManager As AbbrevManager

    ''' <summary>
    ''' These four are created when the module is initialized, so they already exist before first
    ''' use.
    ''' </summary>
    Public clsProjectManager As New ProjectManager
    Public clsCsvFormatter As New xTerminology.CsvFormatter
    Public clsXmlDocument As New xTerminology.XmlDocument
    Public clsTermViewOption As New xTerminology.TermViewOption

End Module
