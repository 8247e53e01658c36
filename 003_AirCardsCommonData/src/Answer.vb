''' <summary>
''' Data holder for one answer option: its identifier, text and a correctness flag.
''' </summary>
Public Class Answer

    Public AnswerID As Int32

    Public AnswerText As String

    Public IsCorrect As Boolean

End Class
