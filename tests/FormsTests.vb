Public Class FormsTests
    Private Shared Function Opened(ByVal Name As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = Name AndAlso f.Visible)
    End Function

    <Fact>
    Public Sub EachMenuOpensItsForm()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Dim Menus As New Dictionary(Of ToolStripItem, String) From {
                {Main.BarcodesToolStripMenuItem, "FrmDia"}, {Main.OtherLABToolStripMenuItem, "OtherLab"},
                {Main.TestGroupEditer, "TestGroup"}, {Main.TestEdit, "FrmTestEdit"}, {Main.TlsOutLabs, "frmOutLabs"},
                {Main.tlsSigns, "frmSigns"}, {Main.tlsLocks, "frmTestLocks"}, {Main.Printer_Settings, "FrmPrinterSetting"},
                {Main.UserAdmin, "FrmUsers"}, {Main.Settings, "FrmSettings"}, {Main.EditLabinfo, "FrmLabSettings"},
                {Main.DoctorsList, "FrmDrList"}, {Main.PendingUploads, "frmStatus"}, {Main.OutSourcingToolStripMenuItem, "FrmOutStt"},
                {Main.tlsOutSource, "FrmOutSource"}, {Main.processPDF, "frmPDFProcess"}, {Main.AdvanceRequestToolStripMenuItem, "AdvanceRequest"},
                {Main.tlsOverTime, "FrmCOvertime"}, {Main.ConsultingDoctorsToolStripMenuItem, "CDoctors"}, {Main.ToolStripMenuItem1, "frmDrBooking"}}
            For Each Menu In Menus
                Menu.Key.Enabled = True
                Menu.Key.PerformClick()
                Dim Form = Opened(Menu.Value)
                Assert.True(Form IsNot Nothing, Menu.Value & " did not open")
                Lab.Close(Form)
            Next
        End Sub)
    End Sub
End Class
