Partial Class FOrderPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SidePanel1 As DevExpress.XtraEditors.SidePanel
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CLBarcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLNamaBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLQty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLSatuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHargaSatuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLDisk1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLDisk2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLDisk3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLPotongan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHargaTotal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHapus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents CLKonversi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLPPN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLPajakDetail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLKodeAkunPersediaan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLKodeAkunHPP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLKodeAkunPenjualan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLLokasi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents Label9 As Label
    Friend WithEvents txtnoasli As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents txtkodepo As TextBox
    Friend WithEvents lookupsupplier As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblalamat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtjatuhtempo As DateTimePicker
    Friend WithEvents dttanggal As DateTimePicker
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents txtketerangan As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label1 As Label
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupInfoBarang As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblStockSaatIni As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblJumlahTerjual As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblHargaJual As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupInfoSupplier As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridInfoSupplier As DevExpress.XtraGrid.GridControl
    Friend WithEvents ViewInfoSupplier As DevExpress.XtraGrid.Views.Grid.GridView

End Class
