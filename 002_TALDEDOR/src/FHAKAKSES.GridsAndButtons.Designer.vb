Partial Class FHAKAKSES
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents GRIDVIEWMASTER As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GRIDPEMBELIAN As DevExpress.XtraGrid.GridControl
    Friend WithEvents GRIDVIEWPEMBELIAN As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GRIDPENJUALAN As DevExpress.XtraGrid.GridControl
    Friend WithEvents GRIDVIEWPENJUALAN As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GRIDMANAJEMEN As DevExpress.XtraGrid.GridControl
    Friend WithEvents GRIDVIEWMANAJEMEN As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GRIDKEUANGAN As DevExpress.XtraGrid.GridControl
    Friend WithEvents GRIDVIEWKEUANGAN As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GRIDLAPORAN As DevExpress.XtraGrid.GridControl
    Friend WithEvents GRIDVIEWLAPORAN As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GRIDSETUP As DevExpress.XtraGrid.GridControl
    Friend WithEvents GRIDVIEWSETUP As DevExpress.XtraGrid.Views.Grid.GridView
End Class
