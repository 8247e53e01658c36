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
    ''' Appends each entry, as one XML element a line, to the file "{logName}.xml" beside the
    ''' program.
    ''' </summary>
    Public Class EventLog
        Private ReadOnly fileName As String
        Private ReadOnly source As String

        Public Sub New(ByVal logName As String, ByVal source As String, ByVal writerType As EventLogWriterType)
            fileName = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, logName & ".xml")
            Me.source = source
        End Sub

        Public Sub WriteEntry(ByVal message As String, ByVal category As String)
            WriteEntry(message, category, EventLogEntryType.Information)
        End Sub

        Public Sub WriteEntry(ByVal message As String, ByVal category As String, ByVal type As EventLogEntryType)
            Dim settings As New XmlWriterSettings With {.ConformanceLevel = ConformanceLevel.Fragment}
            Using file As New StreamWriter(fileName, True), writer As XmlWriter = XmlWriter.Create(file, settings)
                writer.WriteStartElement("Entry")
                writer.WriteAttributeString("Time", Date.Now.ToString("o"))
                writer.WriteAttributeString("Source", source)
                writer.WriteAttributeString("Type", type.ToString())
                writer.WriteAttributeString("Category", category)
                writer.WriteString(message)
                writer.WriteEndElement()
                writer.Flush()
                file.WriteLine()
            End Using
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
