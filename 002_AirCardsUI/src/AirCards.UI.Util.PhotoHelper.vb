' Resizes images onto new bitmaps and turns a question's explanation text into display text by
' replacing {{ImageN}} placeholders. RefreshExlaination finds each referenced image in
' StateManager.TestState.ImageList through GetImageFromList, writes its bytes into
' Config.ImageFolder once, adds it to the caller's list, and either links the file with an HTML
' img tag or removes the placeholder.
Imports AirCards.CommonData
Imports System.IO

Public Class PhotoHelper
    ''' <summary>
    ''' Scales both sides by percent / 100, converted to Integer, e.g. 250x100 at 50 percent gives
    ''' 125x50; the Graphics is disposed in Finally, and the returned bitmap belongs to the caller.
    ''' </summary>
    Public Shared Function ScaleImage(ByVal img As System.Drawing.Image, ByVal percent As Integer) As System.Drawing.Image
        Dim gr As Graphics = Nothing
        Dim p As Double = percent * 1.0 / 100

        Try
            Dim srcWidth As Integer = img.Width
            Dim srcHeight As Integer = img.Height

            Dim W As Integer = CType(srcWidth * p, Integer)
            Dim H As Integer = CType(srcHeight * p, Integer)
            Dim b As New Bitmap(W, H)
            gr = Graphics.FromImage(b)
            gr.DrawImage(img, New Rectangle(0, 0, W, H), New Rectangle(0, 0, srcWidth, srcHeight), GraphicsUnit.Pixel)

            ScaleImage = b
        Catch ex As System.Exception
            Throw ex
        Finally
            If gr IsNot Nothing Then gr.Dispose()

        End Try
    End Function

    ''' <summary>
    ''' Stretches the whole source to exactly width by height, so the aspect ratio is not kept.
    ''' </summary>
    Public Shared Function ScaleImage(ByVal img As System.Drawing.Image, ByVal width As Integer, ByVal height As Integer) As System.Drawing.Image
        Dim gr As Graphics = Nothing

        Try
            Dim srcWidth As Integer = img.Width
            Dim srcHeight As Integer = img.Height

            Dim b As New Bitmap(width, height)
            gr = Graphics.FromImage(b)
            gr.DrawImage(img, New Rectangle(0, 0, width, height), New Rectangle(0, 0, srcWidth, srcHeight), GraphicsUnit.Pixel)

            ScaleImage = b
        Catch ex As System.Exception
            Throw ex
        Finally
            If gr IsNot Nothing Then gr.Dispose()

        End Try
    End Function

    Public Shared Function RefreshExlaination(ByVal q As Question, ByVal showHTMLImage As Boolean, ByVal imgList As List(Of Image)) As String
        Dim explaination As String = q.Explaination
        ' Cleared first so the list holds only the images of this question.
        imgList.Clear()
        If q.ExplainImgs IsNot Nothing AndAlso q.ExplainImgs.Count > 0 Then
            For Each id As Integer In q.ExplainImgs
                ' An ID with no matching image is skipped, so its placeholder stays in the text.
                Dim img As Image = GetImageFromList(id)
                If img IsNot Nothing Then
                    imgList.Add(img)
                    Dim filename As String = Config.ImageFolder + "\" + img.FileName
                    ' The file name is reused across calls, so the bytes are written only when the
                    ' file does not exist yet.
                    If (Not System.IO.File.Exists(filename)) Then
                        Using fs As Stream = System.IO.File.OpenWrite(filename)
                            fs.Write(img.BinImage, 0, img.BinImage.Length)
                            fs.Close()
                        End Using
                    End If
                    If showHTMLImage Then
                        ' For ImageID 7 the placeholder {{Image7}} becomes an img tag pointing at
                        ' the file written above.
                        explaination = explaination.Replace("{{Image" + img.ImageID.ToString + "}}", String.Format("<img src=""file://{0}""/>", filename))
                    Else
                        explaination = explaination.Replace("{{Image" + img.ImageID.ToString + "}}", "")
                    End If
                End If
            Next
        End If
        Return explaination
    End Function
    ''' <summary>
    ''' Linear search that returns the first image with a matching ImageID, or Nothing if there is
    ''' none.
    ''' </summary>
    Public Shared Function GetImageFromList(ByVal imgID As Integer) As Image
        For Each img As Image In StateManager.TestState.ImageList
            If img.ImageID = imgID Then
                Return img
            End If
        Next
        Return Nothing
    End Function
End Class
