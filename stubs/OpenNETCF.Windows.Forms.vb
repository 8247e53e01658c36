' Stand-in for OpenNETCF.Windows.Forms.PictureBox2, which no registry here serves: a picture box.
Namespace OpenNETCF.Windows.Forms

    Public Class PictureBox2
        Inherits System.Windows.Forms.PictureBox
    End Class

End Namespace
