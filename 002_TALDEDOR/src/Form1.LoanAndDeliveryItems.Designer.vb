Partial Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BarButtonItem53 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSIMPANAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRCETAKBUKUTABUNGAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSIMPANANANGGOTA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRHITUNGBUNGA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPINJAMAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRCETAKPINJAMAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRANGSURANJATUHTEMPO As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRHITUNGDENDA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRJENISSIMPANAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETUPAKUNSIMPANPINJAM As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRTARIKKAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPEMBAYARANANGSURAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPEMINJAM As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem67 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem68 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem69 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRHITUNGFISIK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem71 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETTINGSTOCK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BRLISTBGKELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLISTPENCAIRANBGKELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup26 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BRHAKAKSES As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLISTBGMASUK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPENCAIRANBGMASUK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup27 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BRPEMBAYARANDENDA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRTIPEJURNAL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRJENISOUTLET As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRTINGKATHARGA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRGUDANG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRTRANSFERSTOCK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETTINGHARGA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSTOCKGUDANG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRPENGIRIMAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup14 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BRPENGIRIMAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage4 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup17 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
End Class
