Public Class StartTests
    <Fact>
    Public Sub MainFormsOpenBehindTheLicenceCheck()
        Lab.Run(Sub()
            Lab.Open()
            Assert.Equal("DL", Frm.mdiform.LabCode)
            Assert.Equal(Format(Now, "dd-MM-yyyy"), Frm.mdiform.DayStartDate)
            For Each Form As Form In {CType(Frm.customer1, Form), Frm.FrmBill, Frm.tech}
                Form.Show()
                Assert.Same(Frm.mdiform, Form.MdiParent)
                Lab.Close(Form)
            Next
                End Sub)
    End Sub

    <Fact>
    Public Sub LicenceKeyMustFitThisMachine()
        Lab.Run(Sub()
            Dim Code As String = torreBex.dlgLicense.ThisCpu()
            Dim Hash As String = torreBex.Licensing.GenerateHash(Code)
            Assert.True(torreBex.dlgLicense.KeyFits("3" & Mid(Hash, 3, 6)))
            Assert.False(torreBex.dlgLicense.KeyFits("4" & Mid(Hash, 3, 6)))
            Assert.False(torreBex.dlgLicense.KeyFits("8WNZMB6"))
            Assert.False(torreBex.dlgLicense.KeyFits(""))
                End Sub)
    End Sub
End Class
