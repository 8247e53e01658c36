Imports System.IO

''' <summary>Jobs 4 and 13: help and unlocking, from the main window.</summary>
Public Class MainWindowTests

    <Fact>
    Public Sub HelpOpensFromTheMainWindowAndItsButtonClosesIt()
        ' The sample bank is opened without running the window's loop. The help click below opens
        ' the help form, which the Dialogs timer hands to the handler.
        Dim main As MainForm = Fresh.OpenSample()
        Dim help As frmHelp = Nothing
        Using d As New Dialogs(Sub(f)
                                   help = DirectCast(f, frmHelp)
                                   Dialogs.Click(help.b3_mainMenu)
                               End Sub)
            Dialogs.Click(main.b3_help)
            d.Check()
        End Using
        ' Help takes the bank's title, and leaving by its button leaves DialogResult as OK.
        Assert.Equal("AirCards Sample Trainer", help.Text)
        Assert.Equal(DialogResult.OK, help.DialogResult)
    End Sub

    <Fact>
    Public Sub UnlockShowsTheDeviceIDAndRefusesEmptyAndWrongCodes()
        ' With a single bank, the main window opens that bank itself and no chooser appears.
        Fresh.Start("Sample")
        Dim licence As String = Path.Combine(Fresh.BinFolder, "license.info")
        Dim deviceID As String = Nothing
        ' The main window's handler comes first: it pumps messages for 200 ms, clicks the unlock
        ' picture, then closes the window, which ends Application.Run. The unlock form's handler
        ' taps Unlock with no code and then with a wrong one, so the two refusals land in
        ' Messages.
        Using d As New Dialogs(Sub(f)
                                   If TypeOf f Is MainForm Then
                                       Dim main As MainForm = DirectCast(f, MainForm)
                                       Dialogs.Pump(200)
                                       Dialogs.Click(main.picUnlock)
                                       main.Close()
                                   Else
                                       Dim unlock As UnlockForm = DirectCast(f, UnlockForm)
                                       deviceID = unlock.txtDeviceID.Text
                                       Dialogs.Click(unlock.cmdUnlock)
                                       unlock.txtCode.Text = "WRONG"
                                       Dialogs.Click(unlock.cmdUnlock)
                                       unlock.Close()
                                   End If
                               End Sub)
            Application.Run(New MainForm)
            d.Check()
            Assert.Equal({"Please enter the unlock code.", "The unlock code is not valid for this device."}, d.Messages)
        End Using
        ' The form shows LicenseManager.MachineID, which here begins with ACP. Refused codes write
        ' no license.info and leave the program unregistered.
        Assert.Equal(LicenseManager.MachineID, deviceID)
        Assert.StartsWith("ACP", deviceID)
        Assert.False(File.Exists(licence))
        Assert.Equal(LicenseManager.RegisteredMode.Unregistered, LicenseManager.Registered)
    End Sub

End Class
