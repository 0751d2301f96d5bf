

Public Class StartTests
    <Fact>
    Public Sub MainFormsOpenBehindTheLicenceCheck()
        Lab.Open()
        Assert.Equal("DL", Frm.mdiform.LabCode)
        Assert.Equal(Format(Now, "dd-MM-yyyy"), Frm.mdiform.DayStartDate)
        For Each Form As Form In {CType(Frm.customer1, Form), Frm.FrmBill, Frm.tech}
            Form.Show()
            Assert.Same(Frm.mdiform, Form.MdiParent)
            Form.Close()
        Next
    End Sub

    <Fact>
    Public Sub LicenceKeyMustFitThisMachine()
        Dim Code As String = torreBex.dlgLicense.ThisCpu()
        Dim Hash As String = torreBex.Licensing.GenerateHash(Code)
        Assert.True(torreBex.dlgLicense.KeyFits("3" & Mid(Hash, 3, 6)))
        Assert.False(torreBex.dlgLicense.KeyFits("4" & Mid(Hash, 3, 6)))
        Assert.False(torreBex.dlgLicense.KeyFits("8WNZMB6"))
        Assert.False(torreBex.dlgLicense.KeyFits(""))
    End Sub
End Class
