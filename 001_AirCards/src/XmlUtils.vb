Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO

Public Class XmlUtils

    ''' <summary>
    ''' Writes obj by its runtime type into fileName as UTF-8 XML, creating or overwriting the file;
    ''' any error is rethrown after the writer and stream are closed.
    ''' </summary>
    Public Shared Sub Serialize2XmlFile(ByVal fileName As String, ByVal obj As Object)
        Dim fs As FileStream = Nothing
        Dim writer As XmlTextWriter = Nothing
        Try
            Dim x As New XmlSerializer(obj.GetType())
            fs = New FileStream(fileName, FileMode.Create)
            writer = New XmlTextWriter(fs, New UTF8Encoding)
            x.Serialize(writer, obj)
        Catch ex As Exception
            Throw
        Finally
            If writer IsNot Nothing Then writer.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads an object of the given type from an existing file and returns it as Object for the
    ''' caller to cast; a missing file makes the open throw.
    ''' </summary>
    Public Shared Function DeSerializeXmlFile(ByVal fileName As String, ByVal type As Type) As Object
        Dim fs As FileStream = Nothing
        Dim _reader As XmlReader = Nothing
        Try
            Dim x As New XmlSerializer(type)
            fs = New FileStream(fileName, FileMode.Open)
            Dim textReader As New XmlTextReader(fs)
            ' With no resolver, the reader does not fetch external resources such as DTDs or
            ' entities.
            textReader.XmlResolver = Nothing
            _reader = textReader
            DeSerializeXmlFile = x.Deserialize(_reader)
        Catch ex As Exception
            Throw
        Finally
            If _reader IsNot Nothing Then _reader.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Function

End Class
