' Declares the controls and shared fields of a DevExpress XtraForm as a partial class, together
' with its constructor and disposal. The WithEvents controls are filled in by InitializeComponent,
' and the plain fields hold sale, account-code, company and bonus values that the class's methods
' share. Dispose frees the designer's component container before handing off to the base form.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FKASIR
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses follow whichever control is assigned to the field, so
    ''' assigning a new control moves its event handlers to it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cboKategoriKasirTouch As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents txtnmbarang As System.Windows.Forms.TextBox
    Friend WithEvents txtdiskon3 As System.Windows.Forms.TextBox
    Friend WithEvents txtdiskon2 As System.Windows.Forms.TextBox
    Friend WithEvents txtdiskon1 As System.Windows.Forms.TextBox
    Friend WithEvents cbosatuan As System.Windows.Forms.ComboBox
    Friend WithEvents txtqty As System.Windows.Forms.TextBox
    Friend WithEvents txtharga As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtkodesebelumnya As System.Windows.Forms.TextBox
    Friend WithEvents LBLTELP As System.Windows.Forms.Label
    Friend WithEvents LBLALAMAT As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LBLSUBTOTAL As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents LBLNAMBARANG As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents txttotal As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBayarKasirTouch As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblBayarKasirTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBayarKasir As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblKembalianKasirTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblKembalianKasir As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelKeranjangKasir As System.Windows.Forms.Panel
    Friend WithEvents lblKeranjangTitle As System.Windows.Forms.Label
    Friend WithEvents flowKeranjangStruk As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblKeranjangCountBadge As System.Windows.Forms.Label
    Friend WithEvents flowProdukKasir As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblProdukTitle As System.Windows.Forms.Label
    Friend WithEvents lblKategoriKasir As System.Windows.Forms.Label

    ''' <summary>
    ''' These account-code fields are Public, so code outside the form can set or read them
    ''' directly. They start as Nothing until something assigns them.
    ''' </summary>
    Public kodeakunbiaya As String
    Public kodeakunppn As String
    Public kodeakuntotal As String
    ''' <summary>
    ''' Money values are Decimal, which avoids binary rounding in amounts such as 0.1 + 0.2.
    ''' </summary>
    Dim pajak_detail As Decimal
    Dim totalbayar As Decimal
    ''' <summary>
    ''' Only totalvoucher among these totals is given an explicit start value of 0. The other
    ''' Decimal fields still start at 0 by default.
    ''' </summary>
    Public totalvoucher As Decimal = 0
    Public kodeakunpenjualan As String
    Public kodeakunhpp As String
    Public kodeakunpersediaan As String
    Public kodeakunpotongan As String
    Dim konversi As Decimal
    Dim hjkonversi As Decimal
    Dim hbkonversi As Decimal
    Public kodeso As String
    Private simpanKeOrderSaatStokKurang As Boolean = False ' Default adalah TIDAK AKTIF (bisa jual stok minus)
    Dim dttable As DataTable
    Dim namaperusahaan As String
    Dim alamatperusahaan As String
    Dim telp As String
    Dim email As String
    ''' <summary>
    ''' Besides cboKategoriKasirTouch, the form also holds a second, Private ComboBoxEdit field. It
    ''' is Nothing until some code assigns it.
    ''' </summary>
    Private cboKategoriKasir As DevExpress.XtraEditors.ComboBoxEdit
    Private isLoadingKategoriKasir As Boolean = False
    ''' <summary>
    ''' Keys compare without regard to case, so "Food" and "FOOD" find the same entry. Adding a key
    ''' that differs only in case throws an exception.
    ''' </summary>
    Private kategoriMapKasir As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private _hamburgerPanel As FKasirHamburgerPanel
    Private _btnHamburger As System.Windows.Forms.Button
    Private _picKeranjangIcon As System.Windows.Forms.PictureBox
    Private isCloseConfirmed As Boolean = False
    ''' <summary>
    ''' VB sizes arrays by upper bound, so itemcool(100) holds 101 slots, indexed 0 through 100.
    ''' </summary>
    Dim itemcool(100) As String
    ''' <summary>
    ''' These bonus and quantity fields are Integer, so a fractional value assigned to them is
    ''' rounded to a whole number.
    ''' </summary>
    Dim potonganbonus As Integer
    Dim qtybonus As Integer
    Dim qty As Integer
    Dim kodebarangbonus As String
    Dim barangbonus As String

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed parts are released only on an explicit dispose. A finalizer call passes False
        ' and skips them, while MyBase.Dispose runs in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
