''' <summary>
''' Holds an image's raw bytes alongside its identifier, file name and name.
''' </summary>
Public Class Image

    Public ImageID As Int32

    Public BinImage() As Byte

    Public FileName As String

    Public ImageName As String

End Class
