''' <summary>
''' Question data holder; Answers starts as an empty list, but Figs, Refs and ExplainImgs are
''' Nothing until assigned.
''' </summary>
Public Class Question

    Public QuestionID As Int32

    Public QuestionText As String

    Public Explaination As String

    Public Answers As List(Of Answer) = New List(Of Answer)

    Public Figs As List(Of Int32)

    Public Refs As List(Of String)

    Public ExplainImgs As List(Of Int32)

End Class
