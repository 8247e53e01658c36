' Lists the data files found in the application folder in a combo box and, once the user picks
' one, has the main form load that file and prepare itself. The constructor fills the list.
' Selection runs either from the Select button or when the form closes, and a flag keeps the load
' from running twice.
Imports AirCards.Config
Imports System.IO

Partial Public Class SelectDataFileForm

    Private mainForm As MainForm
    Private fileSelected As Boolean = False

    Public Sub New(ByVal mainForm As MainForm)
        debugLog.Add2Log("start load", "SelectDataFileForm")
        Me.InitializeComponent()

        Me.mainForm = mainForm

        Me.Text = formText

        Dim allFiles() As String
        allFiles = Directory.GetFiles(AppFolder, "*." + datFileExtension)
        cbFileList.Items.Clear()
        For Each filename As String In allFiles
            cbFileList.Items.Add(Path.GetFileNameWithoutExtension(filename))
        Next
        ' Requires at least one matching file, since LoadConfig stops startup when none exists.
        cbFileList.SelectedIndex = 0

        debugLog.Add2Log("finish load", "SelectDataFileForm")
    End Sub

    Private Sub SelectDataFileForm_Closed(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles MyBase.Closed
    End Sub

    Public Sub processDatSelection()
        Cursor.Current = Cursors.WaitCursor
        If (mainForm.LoadDataFile(Path.Combine(AppFolder, cbFileList.Text + "." + datFileExtension))) Then
            mainForm.formPrepare()
            debugLog.Add2Log("main form prepared", "SelectDataFileForm")
        Else
            ' Leaves the failure for the caller to see through the form's DialogResult.
            Me.DialogResult = DialogResult.Abort
        End If
        Cursor.Current = Cursors.Default
        fileSelected = True
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        processDatSelection()
    End Sub

    Private Sub SelectDataFileForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If fileSelected = False Then
            ' Closing without pressing Select still loads the highlighted file.
            processDatSelection()
        End If
    End Sub
End Class
