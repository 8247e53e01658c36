' Maps the test-option radio buttons, checkboxes and flip-time box to and from
' StateManager.PrepareState.TestOpt. The constructor restores the controls from an existing
' TestOpt. Validate writes the controls back, creates TestOpt if it is missing, and always returns
' True. When the zero-cards message is suppressed in Config and the copy is registered, Validate
' also calls StateManager.LoadTestData under a wait cursor. The flip-time box holds only digits,
' because its TextChanged handler strips everything else.
Imports OpenNETCF.Windows.Forms
Imports System.Text.RegularExpressions

Public Class SelectTestOptionControl
    Implements IPrepareUserControl

    Public Function Validate() As Boolean Implements IPrepareUserControl.Validate
        If StateManager.PrepareState.TestOpt Is Nothing Then
            StateManager.PrepareState.TestOpt = New TestOption()
        End If

        ' Anything other than the cycle button being checked, including no button at all, stores
        ' ShowOnce.
        If Me.rbSC_cycle.Checked Then
            StateManager.PrepareState.TestOpt.StopShow = StopShowOptions.Cycle
        Else
            StateManager.PrepareState.TestOpt.StopShow = StopShowOptions.ShowOnce
        End If

        ' The flip time is copied only for AfterTime, and ddlFS_time_TextChanged has already
        ' reduced it to digits.
        If Me.rbFS_byTime.Checked Then
            StateManager.PrepareState.TestOpt.ShowFlipSide = ShowFlipSideOptions.AfterTime
            StateManager.PrepareState.TestOpt.ShowFlipSideTime = Me.ddlFS_time.Text
        ElseIf Me.rbFS_click.Checked Then
            StateManager.PrepareState.TestOpt.ShowFlipSide = ShowFlipSideOptions.ByClick
        Else
            StateManager.PrepareState.TestOpt.ShowFlipSide = ShowFlipSideOptions.Instantly
        End If

        StateManager.PrepareState.TestOpt.CardFilter = IIf(Me.cbFlaggedOnly.Checked, FilterMode.Tagged, FilterMode.None)
        StateManager.PrepareState.TestOpt.IsShuffle = Me.cbSC_shuffle.Checked

        If Config.SuppressedMessages(Messages.ShowingZeroCardsAfterDeckReset) AndAlso LicenseManager.Registered = LicenseManager.RegisteredMode.Registered Then
            Try
                ' The Finally block restores the default cursor even when LoadTestData throws, and
                ' the exception still reaches the caller.
                Cursor.Current = Cursors.WaitCursor
                Call StateManager.LoadTestData()
            Catch ex As Exception
                Throw ex
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If

        Return True
    End Function

    Private Sub LoadOldConfig()
        If Not StateManager.PrepareState.TestOpt Is Nothing Then
            Select Case StateManager.PrepareState.TestOpt.ShowFlipSide
                Case ShowFlipSideOptions.AfterTime
                    Me.rbFS_byTime.Checked = True
                    ' The time box is enabled here because it is only usable for the after-time
                    ' option.
                    Me.ddlFS_time.Enabled = True
                Case ShowFlipSideOptions.ByClick
                    Me.rbFS_click.Checked = True
                Case ShowFlipSideOptions.Instantly
                    Me.rbFS_instant.Checked = True
            End Select

            Select Case StateManager.PrepareState.TestOpt.StopShow
                Case StopShowOptions.Cycle
                    Me.rbSC_cycle.Checked = True
                Case StopShowOptions.ShowOnce
                    Me.rbSC_once.Checked = True
            End Select

            ' Only Tagged is handled, so any other filter leaves the checkbox in its designer
            ' state.
            Select Case StateManager.PrepareState.TestOpt.CardFilter
                Case FilterMode.Tagged
                    Me.cbFlaggedOnly.Checked = True
            End Select

            Me.cbSC_shuffle.Checked = StateManager.PrepareState.TestOpt.IsShuffle
            Me.ddlFS_time.Text = StateManager.PrepareState.TestOpt.ShowFlipSideTime.ToString()
        End If
    End Sub

    Sub New()
        InitializeComponent()
        LoadOldConfig()
    End Sub

    Private Sub rbFS_byTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFS_byTime.CheckedChanged
        ' This keeps the time box usable only while the after-time option is selected.
        Me.ddlFS_time.Enabled = rbFS_byTime.Checked
    End Sub

    Private Sub ddlFS_time_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlFS_time.TextChanged
        ' Every run of non-digits is removed, so "3 s" becomes "3". A box left empty falls back to
        ' 2.
        Me.ddlFS_time.Text = Regex.Replace(Me.ddlFS_time.Text, "[^\d]+", "")
        If (Me.ddlFS_time.Text.Trim() = String.Empty) Then
            Me.ddlFS_time.Text = 2
        End If
    End Sub
End Class
