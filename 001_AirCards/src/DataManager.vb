' Reads the app's data from a password-protected zip archive at Config.DataFile, using
' SharpZipLib. Each entry holds one XML document; LoadData loads it and DeSerializeObject turns it
' into an object. The archive opens on first use of Zip and stays open until Close, and the header
' object is cached after its first read. LoadTestData reads a list of question entries, then the
' image entries those questions refer to.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports ICSharpCode.SharpZipLib.Zip

Public Class DataManager

    Private Const ZipPwd As String = "ZIP_PASSWORD_PLACEHOLDER"

    ''' <summary>
    ''' Entry name patterns filled by String.Format: chapter 2, question 15 gives "c2q15"; image 7
    ''' gives "i7".
    ''' </summary>
    Public Const ChapterQuestionTableName As String = "c{0}q{1}"
    Public Const ImgTableName As String = "i{0}"
    Public Const DataInfoTableName As String = "DataInfo"

    Private Shared m_DataHeader As DAL.DataInfo = Nothing
    Private Shared m_zipfile As ZipFile = Nothing
    Private Shared ReadOnly Property Zip() As ZipFile
        Get
            ' Config.DataFile must be set before the first access. The password is applied before
            ' any entry is read.
            If m_zipfile Is Nothing Then
                m_zipfile = New ZipFile(Config.DataFile)
                m_zipfile.Password = ZipPwd
            End If
            Return m_zipfile
        End Get
    End Property

    Public Shared ReadOnly Property DataHeader() As DAL.DataInfo
        Get
            If m_DataHeader Is Nothing Then
                ' Deserialized from the "DataInfo" entry on first access; later reads return the
                ' same object.
                m_DataHeader = DeSerializeObject(LoadData(DataInfoTableName), GetType(DAL.DataInfo))
            End If
            Return m_DataHeader
        End Get
    End Property

    ''' <summary>
    ''' A question entry that fails to load or deserialize is skipped silently, but a missing or bad
    ''' image entry throws to the caller. With loadFig False, questions that have figures are left
    ''' out of qList, yet their explanation image IDs are still collected.
    ''' </summary>
    Public Shared Sub LoadTestData(ByVal qNameList As List(Of String), ByVal loadFig As Boolean, ByRef qList As List(Of CommonData.Question), ByRef imgList As List(Of CommonData.Image))
        Dim imgIDs As New List(Of Integer)
        Dim q As CommonData.Question
        Dim img As CommonData.Image
        Dim doc As XmlDocument
        Try
            qList = New List(Of CommonData.Question)
            For Each qTableName As String In qNameList
                Try
                    doc = LoadData(qTableName)
                    q = DeSerializeObject(doc, GetType(CommonData.Question))
                    If loadFig OrElse q.Figs Is Nothing OrElse q.Figs.Count = 0 Then
                        qList.Add(q)
                    End If

                    ' Figure IDs are gathered only when loadFig is True. IDs are kept unique in
                    ' first-seen order, so each image entry is loaded once.
                    If loadFig AndAlso q.Figs IsNot Nothing Then
                        AddList2List(imgIDs, q.Figs)
                    End If
                    If q.ExplainImgs IsNot Nothing Then
                        AddList2List(imgIDs, q.ExplainImgs)
                    End If
                Catch e As Exception
                End Try
            Next

            imgList = New List(Of CommonData.Image)

            For Each imgID As Integer In imgIDs
                doc = LoadData(String.Format(ImgTableName, imgID))
                img = DeSerializeObject(doc, GetType(CommonData.Image))
                imgList.Add(img)
            Next
        Catch ex As Exception
            'cannot load test data from db
            Throw ex
        Finally
        End Try
    End Sub

    Private Shared Function PopStringFromList(ByVal lst As List(Of String), ByVal name As String) As Boolean
        ' Removes only the first matching entry and reports whether one was found.
        For i As Integer = 0 To lst.Count - 1
            If lst(i) = name Then
                lst.RemoveAt(i)
                Return True
            End If
        Next
        Return False

    End Function

    Private Shared Sub AddList2List(ByVal lstMain As List(Of Integer), ByVal lst2Add As List(Of Integer))
        For Each item As Integer In lst2Add
            ' Keeps lstMain free of duplicates; each check scans the whole list.
            If Not IntExsitInList(lstMain, item) Then
                lstMain.Add(item)
            End If
        Next
    End Sub

    Private Shared Function IntExsitInList(ByVal lst As List(Of Integer), ByVal val As Integer) As Boolean
        For Each _nr As Integer In lst
            If _nr = val Then Return True
        Next
        Return False
    End Function

    Private Shared Function LoadData(ByVal name As String) As XmlDocument
        Dim s As Stream = Nothing
        Try
            Dim ze As ZipEntry = Zip.GetEntry(name)
            ' A missing entry raises an exception naming it.
            If ze Is Nothing Then Throw New Exception(String.Format("Invalid data file. {0} not found.", name))
            s = Zip.GetInputStream(ze)
            Dim doc As New XmlDocument
            doc.Load(s)
            Return doc
        Catch ex As Exception
            Throw ex
        Finally
            ' The entry stream is closed once doc.Load has read it, and also on error.
            If s IsNot Nothing Then
                s.Close()
            End If
        End Try
    End Function

    Private Shared Function DeSerializeObject(ByVal doc As XmlDocument, ByVal objType As Type) As Object
        Dim ser As New XmlSerializer(objType)
        ' The document goes to the serializer as its OuterXml text.
        Dim StrReader As New StringReader(doc.OuterXml())
        Return ser.Deserialize(StrReader)
    End Function

    Public Shared Sub Close()
        ' Errors raised while closing are ignored.
        Try
            If Not m_zipfile Is Nothing Then
                m_zipfile.Close()
            End If
        Catch
        End Try
    End Sub

End Class
