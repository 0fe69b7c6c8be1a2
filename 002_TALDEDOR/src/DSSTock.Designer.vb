'''<summary>
'''The kartu-stock DataSet that FKARTUSTOCK binds at design time: one table KartuStock with the grid's columns.
'''</summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code"),
 Global.System.ComponentModel.ToolboxItem(True)>
Partial Public Class DSSTock
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSSTock"
        Dim kartu As New Global.System.Data.DataTable("KartuStock")
        kartu.Columns.Add("KodeTransaksi", GetType(String))
        kartu.Columns.Add("Tanggal", GetType(Date))
        kartu.Columns.Add("Keterangan", GetType(String))
        kartu.Columns.Add("QtyIn", GetType(Decimal))
        kartu.Columns.Add("QtyOut", GetType(Decimal))
        kartu.Columns.Add("Saldo", GetType(Decimal))
        kartu.Columns.Add("HPP", GetType(Decimal))
        kartu.Columns.Add("TotalHPP", GetType(Decimal))
        kartu.Columns.Add("SaldoHPP", GetType(Decimal))
        Me.Tables.Add(kartu)
    End Sub
End Class
