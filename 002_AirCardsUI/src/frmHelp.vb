Public Class frmHelp

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = formText

        ' Set text for webpage
        Dim sb As New System.Text.StringBuilder
        ' begin table, row and cell
        sb.Append("<table width=240 border=0 cellpadding=0 cellspacing=0><tr><td>")
        ' begin content

        Try
            ' Any exception while reading the help constant falls back to the notice below, so the
            ' page always renders.
            sb.Append(DataManager.DataHeader.GetConstantByName("GSPPCHELP").ConstValue)
        Catch ex As Exception
            sb.Append("<center>&copy; Copyright 2006<br><b>Blue Harbor Flight School</b></center>")
        End Try

        ' end content, cell, row and table
        sb.Append("</td></tr></table>")

        ' The wrapping table is 240 wide, matching the browser control's width.
        Me.wb_Content.DocumentText = sb.ToString

    End Sub

End Class
