Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors

Partial Public Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    Partial Private Class OpnameSaveRequest
        Public Property KodeAkun As String
        Public Property Total As Decimal
        Public Property Rows As List(Of OpnameSaveRow)
    End Class

    ''' <summary>
    ''' KodeOpname is the new count code the rows were saved under.
    ''' </summary>
    Private Class OpnameSaveResult
        Public Property KodeOpname As String
        Public Property SavedCount As Integer
    End Class

    ''' <summary>
    ''' Holds what one imported barcode was matched to: stock code, unit, conversion, price and
    ''' inventory account.
    ''' </summary>
    Private Class ResolvedBarangImportInfo
        Public Property Barcode As String
        Public Property KodeBarang As String
        Public Property NamaBarang As String
        Public Property Satuan As String
        Public Property Konversi As Decimal
        Public Property Harga As Decimal
        Public Property KodeAkunPersediaan As String
    End Class

    ''' <summary>
    ''' None is zero, so an unassigned field of this enum reads as None.
    ''' </summary>
    Private Enum OpnameBackgroundMode
        None = 0
        ImportData = 1
        SaveData = 2
    End Enum

End Class
