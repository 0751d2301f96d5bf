'The typed data set that the main window's designer binds to: one customerdetail table, which
'nothing fills.
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New("DataSet1")
        Tables.Add("customerdetail")
    End Sub
End Class

Namespace DataSet1TableAdapters
    <Global.System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class customerdetailTableAdapter
        Inherits Global.System.ComponentModel.Component

        Public Property ClearBeforeFill As Boolean
    End Class
End Namespace
