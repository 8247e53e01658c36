''' <summary>
''' Holds the options that drive a test session, a wrapper that treats an integer list as a set of
''' on/off flags, and the enums those options use. TriggerList's indexer reports whether an ID is in
''' the list and adds or removes it on assignment. TestOption is a plain field holder that
''' StateManager reads when loading cards.
''' </summary>
Public Class TriggerList

    Private _list As List(Of Integer)

    Public Sub New(ByRef srcList As List(Of Integer))
        ' The caller's list itself is kept, so changes through the indexer show in it; if srcList
        ' is Nothing, a list the setter creates later is held only here.
        _list = srcList
    End Sub

    Default Public Property Item(ByVal itemID As Integer) As Boolean
        Get
            If _list Is Nothing Then Return False

            Dim i As Integer = _list.IndexOf(itemID)
            If i > -1 Then Return True
            Return False
        End Get
        Set(ByVal Value As Boolean)

            If _list Is Nothing AndAlso Value = True Then
                _list = New List(Of Integer)
                _list.Add(itemID)
                Return
            End If

            If _list Is Nothing Then Return

            Dim i As Integer = _list.IndexOf(itemID)
            If i > -1 Then
                ' Adding an ID already present or removing one that is absent does nothing, so
                ' this setter never adds a duplicate.
                If Not Value Then _list.RemoveAt(i)
            Else
                If Value Then _list.Add(itemID)
            End If
        End Set
    End Property
End Class

Public Class TestOption
    Public IsShuffle As Boolean
    Public SelectChapters As List(Of DAL.Chapter)
    Public StopShow As StopShowOptions
    Public ShowFlipSide As ShowFlipSideOptions
    Public ShowFlipSideTime As Integer
    Public CardFilter As FilterMode
    Public isUpturned As Boolean
    Public SuppressedMessagesList As New List(Of Integer)

    ''' <summary>
    ''' Question IDs that pass when CardFilter is Tagged.
    ''' </summary>
    Public FavoriteQuestionsList As New List(Of Integer)

End Class

#Region "Enums"

Public Enum StopShowOptions As Byte
    Cycle = 0
    ShowOnce
End Enum

Public Enum ShowFlipSideOptions As Byte
    ByClick = 0
    Instantly
    AfterTime
End Enum

Public Enum TestMode As Integer
    Learning = 0
    StudyAll
    StudyCont
    Quiz
End Enum

Public Enum Messages As Integer
    TooMuchQuestions = 1
    ShowingZeroCardsAfterDeckReset
End Enum

''' <summary>
''' Each value is a separate bit; StateManager compares CardFilter only with = Tagged.
''' </summary>
Public Enum FilterMode As Byte
    None = &H0
    Tagged = &H1
    Hard = &H2
    Medium = &H4
    Easy = &H8
End Enum

#End Region ' Enums
