Imports Registration

Public Class RegistrationDataTests
    <Fact>
    Public Sub GetPID_ReadsTheProductCode()
        Dim frm As New frmReg
        ' The same code begins the product ID that the activation form shows.
        Assert.Equal("CCNA125-0001", frm.GetPID())
    End Sub
End Class
