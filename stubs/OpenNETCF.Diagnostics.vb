' Stand-in for OpenNETCF.Diagnostics (EventLog, Stopwatch and their enums), which no registry
' here serves. Only the members that AirCards calls are here.
Imports System.IO
Imports System.Xml

Namespace OpenNETCF.Diagnostics

    Public Enum EventLogEntryType
        Information
        Warning
    End Enum

    Public Enum EventLogWriterType
        XML
    End Enum

    ''' <summary>
    ''' Writes each entry to the XML file "{logName}.xml" beside the program.
    ''' </summary>
    Public Class EventLog
        Private ReadOnly fileName As String
        Private ReadOnly doc As New XmlDocument

        Public Sub New(ByVal logName As String, ByVal source As String, ByVal writerType As EventLogWriterType)
            fileName = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, logName & ".xml")
            Dim root As XmlElement = doc.CreateElement("Log")
            root.SetAttribute("Name", logName)
            root.SetAttribute("Source", source)
            doc.AppendChild(root)
            doc.Save(fileName)
        End Sub

        Public Sub WriteEntry(ByVal message As String, ByVal category As String)
            WriteEntry(message, category, EventLogEntryType.Information)
        End Sub

        Public Sub WriteEntry(ByVal message As String, ByVal category As String, ByVal type As EventLogEntryType)
            Dim entry As XmlElement = doc.CreateElement("Entry")
            entry.SetAttribute("Time", Date.Now.ToString("o"))
            entry.SetAttribute("Type", type.ToString())
            entry.SetAttribute("Category", category)
            entry.InnerText = message
            doc.DocumentElement.AppendChild(entry)
            doc.Save(fileName)
        End Sub
    End Class

    ''' <summary>
    ''' Hands on to System.Diagnostics.Stopwatch.
    ''' </summary>
    Public Class Stopwatch
        Private ReadOnly watch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

        Public Shared Function StartNew() As Stopwatch
            Return New Stopwatch
        End Function

        Public ReadOnly Property ElapsedTicks() As Long
            Get
                Return watch.ElapsedTicks
            End Get
        End Property
    End Class

End Namespace
