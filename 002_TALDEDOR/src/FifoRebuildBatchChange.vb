Imports MySql.Data.MySqlClient

' The change list of a FIFO rebuild batch (trfifo_rebuild_batch_change), read by FFifoRebuildHistoryViewer: one row per
' header, detail, layer, consumption or movement row a rebuild changed, with its before and after values.
Public Module FifoRebuildBatchChange

    ''' <summary>
    ''' Creates trfifo_rebuild_batch_change only when it is missing, so the call can be repeated
    ''' before any read or write of the change list. A table that already exists is left exactly as
    ''' it is, so columns added to this statement later do not appear in it.
    ''' </summary>
    Public Sub EnsureFifoRebuildBatchChangeTable(conn As MySqlConnection, tx As MySqlTransaction)
        ' Each changed field has a before_ and an after_ column, and a row fills only those that
        ' apply to its item_type. The key on (batch_id, urutan) serves reading one batch's rows in
        ' order, with urutan defaulting to 0. The string pieces split names mid-word, so "VARCH" &
        ' "AR(30)" joins into VARCHAR(30). An edit must keep each joined piece exact, with no
        ' added space.
        Using cmd As New MySqlCommand("CREATE TABLE IF NOT EXISTS trfifo_rebuild_batch_change (id BIGINT NOT NULL AUTO_INCREMENT,batch_id VARCHAR(60) NOT NULL,urutan INT NOT NULL DEFAULT 0," &
            "item_type VARCHAR(30) NOT NULL,change_status VARCHAR(30) NULL,changed_columns VARCHAR(500) NULL,related_doc_type VARCHAR(30) NULL,related_doc_no VARCH" &
            "AR(30) NULL,related_detail_id VARCHAR(100) NULL,kodebarang VARCHAR(50) NULL,kodelokasi VARCHAR(50) NULL,before_kodebarang VARCHAR(50) NULL,after_kodeb" &
            "arang VARCHAR(50) NULL,before_kodelokasi VARCHAR(50) NULL,after_kodelokasi VARCHAR(50) NULL,before_supplier_code VARCHAR(50) NULL,after_supplier_code " &
            "VARCHAR(50) NULL,before_tanggal_faktur DATETIME NULL,after_tanggal_faktur DATETIME NULL,before_tanggal_jatuh_tempo DATETIME NULL,after_tanggal_jatuh_t" &
            "empo DATETIME NULL,before_keterangan VARCHAR(500) NULL,after_keterangan VARCHAR(500) NULL,before_kode_asli VARCHAR(50) NULL,after_kode_asli VARCHAR(50" &
            ") NULL,before_metode_ppn VARCHAR(30) NULL,after_metode_ppn VARCHAR(30) NULL,before_persen_ppn DECIMAL(18,4) NULL,after_persen_ppn DECIMAL(18,4) NULL,b" &
            "efore_biaya DECIMAL(18,2) NULL,after_biaya DECIMAL(18,2) NULL,before_tanggal_masuk DATETIME NULL,after_tanggal_masuk DATETIME NULL,before_qty DECIMAL(" &
            "18,4) NULL,after_qty DECIMAL(18,4) NULL,before_satuan VARCHAR(150) NULL,after_satuan VARCHAR(150) NULL,before_konversi DECIMAL(18,4) NULL,after_konver" &
            "si DECIMAL(18,4) NULL,before_harga_satuan DECIMAL(18,4) NULL,after_harga_satuan DECIMAL(18,4) NULL,before_harga_total DECIMAL(18,4) NULL,after_harga_t" &
            "otal DECIMAL(18,4) NULL,before_hpp DECIMAL(18,4) NULL,after_hpp DECIMAL(18,4) NULL,before_ppn DECIMAL(18,4) NULL,after_ppn DECIMAL(18,4) NULL,before_p" &
            "ajak_detail DECIMAL(18,4) NULL,after_pajak_detail DECIMAL(18,4) NULL,before_tanggal_row DATETIME NULL,after_tanggal_row DATETIME NULL,before_status_te" &
            "xt VARCHAR(100) NULL,after_status_text VARCHAR(100) NULL,before_ref_type VARCHAR(30) NULL,after_ref_type VARCHAR(30) NULL,before_qty_secondary DECIMAL" &
            "(18,4) NULL,after_qty_secondary DECIMAL(18,4) NULL,before_nilai_primary DECIMAL(18,4) NULL,after_nilai_primary DECIMAL(18,4) NULL,before_nilai_seconda" &
            "ry DECIMAL(18,4) NULL,after_nilai_secondary DECIMAL(18,4) NULL,created_at DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,PRIMARY KEY (id),KEY IX_trfifo_r" &
            "ebuild_batch_change_1 (batch_id, urutan)) ENGINE=InnoDB", conn)
            ' The command joins the caller's transaction only when one is given. Otherwise it runs
            ' on conn alone. The caller owns both, so conn must already be open, and neither is
            ' closed or committed here.
            If tx IsNot Nothing Then cmd.Transaction = tx
            ' There is no Catch here, so a failure to create the table reaches the caller, which
            ' decides whether to roll back.
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
