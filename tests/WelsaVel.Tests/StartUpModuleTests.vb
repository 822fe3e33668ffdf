Imports Xunit

' menuload's choice of the top menus by the opened company's type (StartUpModule.IsMenuForCompanyType).
Public Class StartUpModuleTests

    <Fact>
    Public Sub Business_menus_show_only_for_their_company_type()
        Assert.True(WelsaVel.StartUpModule.IsMenuForCompanyType("menuStudents", "SCHOOL"))
        Assert.False(WelsaVel.StartUpModule.IsMenuForCompanyType("menuStudents", "PETROL PUMP"))
        Assert.True(WelsaVel.StartUpModule.IsMenuForCompanyType("menuLoanDetails", "FINANCE COMPANY"))
        Assert.True(WelsaVel.StartUpModule.IsMenuForCompanyType("menuDiagnosis", "LABORATORY"))
        Assert.False(WelsaVel.StartUpModule.IsMenuForCompanyType("menuOPD", "LABORATORY"))
        Assert.True(WelsaVel.StartUpModule.IsMenuForCompanyType("accounts", ""))
    End Sub

    ' The device check's fingerprint (ProcessForm.CheckOtpStatus) leaves out each part WMI cannot
    ' give; under Mono none can, and the check must still get an answer.
    <Fact>
    Public Sub Device_fingerprint_leaves_out_what_WMI_cannot_read()
        Assert.NotNull(WelsaVel.Module1.GetDriveSerialNumber())
    End Sub
End Class
