' Header data for a test bank, read through XML serialization: chapters with their question ID
' lists, named text constants and export details. Two XmlIgnore dictionaries map a chapter ID or a
' constant name to its list position. scanChapters and scanConstants rebuild them whenever the
' list and dictionary counts differ, so lookups still work after deserialization leaves the
' dictionaries empty.
Imports System.Xml.Serialization
Imports System.Security.Cryptography

Namespace DAL
Public Class Chapter
    Public ID As Integer
    Public Name As String
    Public Questions As List(Of Integer)
End Class
Public Class DataInfo
    Public ChapterList As List(Of Chapter)
    Public TestName As String = String.Empty
    Public GroupName As String
    Public ExportTime As Date
    Public TestNameImg As Byte()
    Public TextConsts As List(Of TextConst)
    <XmlIgnore()> Public TextConstsNames As Dictionary(Of String, Integer)
    <XmlIgnore()> Public ChapterIDs As Dictionary(Of Integer, Integer)

    ''' <summary>
    ''' Both constructors call this so every list and index exists before use; XmlSerializer uses
    ''' the parameterless one.
    ''' </summary>
    Public Sub init()
        ChapterList = New List(Of Chapter)
        TextConsts = New List(Of TextConst)
        TextConstsNames = New Dictionary(Of String, Integer)
        ChapterIDs = New Dictionary(Of Integer, Integer)
    End Sub
    Public Sub New()
        init()
    End Sub

    Public Sub New(ByVal testBankName As String)
        TestName = testBankName
        init()
    End Sub

#Region "Chapters"
    ''' <summary>
    ''' The value is the chapter's position in ChapterList: IDs 5 and 9 give {5→0, 9→1}. A repeated
    ''' ID makes Dictionary.Add throw.
    ''' </summary>
    Public Sub scanChapters()
        Dim i As Integer = 0
        ChapterIDs.Clear()
        For Each chapter As Chapter In ChapterList
            ChapterIDs.Add(chapter.ID, i)
            i += 1
        Next
    End Sub
    Public Function GetChapter(ByVal chapterID As Integer) As Chapter
        If ChapterList.Count > 0 Then
            If ChapterList.Count <> ChapterIDs.Count Then 'buggy. should detect all changes to the list
                scanChapters()
            End If
            ' An ID missing from the index makes the dictionary indexer throw
            ' KeyNotFoundException; only an empty list returns Nothing.
            Return ChapterList(ChapterIDs(chapterID))
        End If
        Return Nothing
    End Function

#End Region

#Region "TextConsts"
    Public Sub scanConstants()
        Dim i As Integer = 0
        TextConstsNames.Clear()
        For Each Const1 As TextConst In TextConsts
            ' A repeated constant name makes Add throw, as in scanChapters.
            TextConstsNames.Add(Const1.ConstName, i)
            i += 1
        Next
    End Sub
    Public Function GetConstantByName(ByVal constantName As String) As TextConst
        If TextConsts.Count > 0 Then
            If TextConsts.Count <> TextConstsNames.Count Then
                scanConstants()
            End If
            ' An unknown name throws KeyNotFoundException; only an empty TextConsts list returns
            ' Nothing.
            Return TextConsts(TextConstsNames(constantName))
        End If
        Return Nothing
    End Function
#End Region
End Class
Public Class TextConst
    Public ConstName As String
    Public ConstValue As String
    Public LastMod As Date
End Class
End Namespace
