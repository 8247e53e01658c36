Public Class SmokeTests
    <Fact>
    Public Sub Header()
        Config.DataFile = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Sample.ACD")
        Assert.Equal("Sample Trainer", DataManager.DataHeader.GetConstantByName("AircraftName").ConstValue)
        Console.WriteLine(LicenseManager.MachineID)
    End Sub
End Class
