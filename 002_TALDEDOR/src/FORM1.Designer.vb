Partial Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BRPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRRETURPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPEMBAYARANPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem24 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLISTJURNAL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRJURNAL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKASMASUK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKASKELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRTUTUPJURNAL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup18 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BRSETUPAKUN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETUPPERUSAHAAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETUPDATABASE As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BROPNAME As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem34 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRRAKITAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage8 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup19 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup21 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BRLPRPEMBELIAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRAKUNTANSI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRSTOCK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRSIMPANPINJAM As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRHUTANG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRPIUTANG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKASIR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem44 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETUPOPNAME As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRBARCODE As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPENGGUNA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem48 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRVOUCHER As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKONSINYASI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPEMBAYARANKONSINYASI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPENITIP As DevExpress.XtraBars.BarButtonItem
End Class
