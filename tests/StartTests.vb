Public Class StartTests
    <Fact>
    Public Sub MainFormsOpenBehindTheLicenceCheck()
        Lab.Run(Sub()
            Lab.Open()
            Assert.Equal("DL", Frm.mdiform.LabCode)
            Assert.Equal(Format(Now, "dd-MM-yyyy"), Frm.mdiform.DayStartDate)
            ' Each is a child of the main window before its handle is made: one made later, in
            ' Load, is made twice on Mono, and the first window stays behind.
            For Each Form As Form In {CType(Frm.customer1, Form), Frm.FrmBill, Frm.tech, Frm.FrmPayments, Frm.TestGroup, Frm.FrmTestEdit, Frm.OtherLab, Frm.FrmDia, Frm.FrmDrList}
                Dim Made As Integer = 0
                AddHandler Form.HandleCreated, Sub() Made += 1
                Form.Show()
                Assert.Same(Frm.mdiform, Form.MdiParent)
                Assert.True(Made = 1, Form.GetType.Name & " was made " & Made & " times")
                Lab.Close(Form)
            Next
                End Sub)
    End Sub

    <Fact>
    Public Sub LicenceKeyMustFitThisMachine()
        Lab.Run(Sub()
            Assert.False(torreBex.dlgLicense.KeyFits("3abcdef"))
            Assert.False(torreBex.dlgLicense.KeyFits("8WNZMB6"))
            Assert.False(torreBex.dlgLicense.KeyFits(""))
                End Sub)
    End Sub
End Class
