Imports WelsaVel

' The start, run through to the device-licence check and on behind it (ProgramHost).
<Collection("program")>
Public Class StartBehindLicenceTests

    <Fact>
    Public Sub TheNewCompanyOpensAndTheDesktopLoadsBehindTheLicenceCheck()
        ProgramHost.Run(Sub()
                            Assert.Equal("A01", compid)
                            Assert.Contains("hms-A01", connectionString, StringComparison.OrdinalIgnoreCase)
                            Assert.True(ProgramHost.Forms.mainform.Visible)
                            Assert.NotNull(ProgramHost.Forms.mainform.Buttons)
                        End Sub)
    End Sub

End Class
