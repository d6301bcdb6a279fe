''' <summary>
''' The licence flow through the licensing stand-in, which always refuses: the program stays in its
''' limited mode.
''' </summary>
Public Class LicenceTests

    <Fact>
    Public Sub LicenseReadFindsNoLicence()
        Assert.False(BribeLor.SecuritySoftware.LicenseRead())
    End Sub

    <Fact>
    Public Sub OnlineActivationAndDeactivationAreRefused()
        Dim Licence As New BribeLor.UnmanagedLicense.UnmanagedLicense()
        Assert.False(Licence.ActivateOnline(1, "not-a-password"))
        Assert.NotNull(Licence.LastError)
        Assert.False(Licence.DeactivateOnline())
        Assert.False(Licence.IsValid())
    End Sub
End Class
