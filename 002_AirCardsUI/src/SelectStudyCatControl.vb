' Lets the user pick study chapters for a test and keeps that choice in
' StateManager.PrepareState.TestOpt.SelectChapters. On construction it shows one checkbox per
' chapter from DataManager.DataHeader.ChapterList and re-checks the chapters chosen earlier.
' Validate writes the checked ones back to that list. Each checkbox's Name holds the chapter ID,
' which is the only link between a box and its chapter in both directions. A picture box shows the
' registration status from the parent form's image list and opens the unlock dialog when clicked.
Imports OpenNETCF.Windows.Forms
Imports AirCards.DAL

Public Class SelectStudyCatControl
    Implements IPrepareUserControl
    Dim parentForm As PrepareTestForm

    Public Function Validate() As Boolean Implements IPrepareUserControl.Validate
        Try

            ' A new list replaces any earlier selection, so the result reflects only the boxes
            ' checked at this moment.
            StateManager.PrepareState.TestOpt.SelectChapters = New List(Of Chapter)()

            For Each chBox As CheckBox In panelCatList.Controls
                If chBox.Checked Then
                    ' Init set the box Name to the chapter ID, so parsing it recovers the ID used
                    ' for the lookup.
                    StateManager.PrepareState.TestOpt.SelectChapters.Add(DataManager.DataHeader.GetChapter(Integer.Parse(chBox.Name)))
                End If
            Next

            If (StateManager.PrepareState.TestOpt.SelectChapters.Count = 0) Then
                MessageBox.Show("Please select at least one study category to proceed.")
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any failure, such as a Name that does not parse, is shown to the user and treated as
            ' an invalid step instead of being passed on.
            MessageBox.Show("Error : " + ex.Message)
            Return False
        End Try
    End Function

    Private Sub Init()
        Me.SuspendLayout()
        Try
            ' Image 0 of the parent's ilRegStatus marks a registered copy, and image 1 marks an
            ' unregistered one.
            If LicenseManager.Registered = LicenseManager.RegisteredMode.Registered Then
                picUnlock.Image = parentForm.ilRegStatus.Images(0)
            Else
                picUnlock.Image = parentForm.ilRegStatus.Images(1)
            End If

            Dim ctgList As List(Of Chapter) = DataManager.DataHeader.ChapterList
            Dim ctg As Chapter
            Dim i As Integer = 0, chBox As CheckBox
            Dim gr As System.Drawing.Graphics
            panelCatList.Controls.Clear()
            While i < ctgList.Count
                ctg = ctgList.Item(i)

                chBox = New CheckBox()
                chBox.Name = ctg.ID.ToString
                chBox.Text = ctg.Name.ToString
                panelCatList.Controls.Add(chBox)
                chBox.Left = 5
                ' Boxes stack 20 pixels apart below a 5-pixel margin, so the fourth chapter (i =
                ' 3) sits at Top 65.
                chBox.Top = 5 + i * 20
                gr = Me.CreateGraphics
                ' The width is the measured caption plus 30 pixels of extra room, so the text is
                ' not clipped.
                chBox.Width = CInt(gr.MeasureString(chBox.Text, chBox.Font).Width) + 30
                gr.Dispose()
                i += 1
            End While
        Catch ex As Exception
            Throw ex
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    Private Sub LoadOldConfig()
        If (StateManager.PrepareState.TestOpt.SelectChapters Is Nothing OrElse StateManager.PrepareState.TestOpt.SelectChapters.Count <= 0) Then
            Return
        End If

        ' This must run after Init, because it only checks boxes already in the panel whose Name
        ' equals a stored chapter ID.
        For Each chBox As CheckBox In Me.panelCatList.Controls
            For Each chapter As Chapter In StateManager.PrepareState.TestOpt.SelectChapters
                If (chapter.ID.ToString() = chBox.Name) Then
                    chBox.Checked = True
                End If
            Next
        Next
    End Sub

    Sub New(ByVal parentForm As PrepareTestForm)
        InitializeComponent()
        Me.parentForm = parentForm
        Init()
        LoadOldConfig()
    End Sub

    Private Sub picUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picUnlock.Click
        ' The dialog may change the registration state, so the icon is refreshed afterwards.
        UnlockForm.ShowUnlockForm()
        If LicenseManager.Registered = LicenseManager.RegisteredMode.Registered Then
            picUnlock.Image = parentForm.ilRegStatus.Images(0)
        Else
            picUnlock.Image = parentForm.ilRegStatus.Images(1)
        End If
    End Sub

End Class
