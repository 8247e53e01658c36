''' <summary>
''' Shared app settings: data file and folder paths, an HTML image display flag, a warning limit and
''' two trigger lists.
''' </summary>
Public Class Config
  
    Public Const MaxNumberWarning As Integer = 100
    Public Shared ShowImgInHTMLExplainForm As Boolean = True
    Public Shared DataFile As String
    Public Shared ImageFolder As String
    Public Shared AppFolder As String
    Public Shared FavoriteQuestions As TriggerList
    Public Shared SuppressedMessages As TriggerList
End Class
