-- Views of the TALDEDOR schema. Those that Koneksi.RunStartupSchemaMigrations creates again at
-- every start carry the same text here, because other views are built on them.

-- vwbarang
CREATE OR REPLACE VIEW vwbarang AS
SELECT b.kodebarang, b.namabarang, b.barcode, b.satuan, b.satuandefault, b.jenis, b.aktif, b.ppn,
       b.HB AS hb, b.HJ AS hj, b.hpp, b.persen, b.bertanda, b.keterangan, b.stockminimum, b.tanggalcreated,
       b.kodekategori, k.kategori, b.kodemerk, m.merk, b.kodesupplier, s.namasupplier,
       b.kodeakunpersediaan, b.kodeakunpenjualan, b.kodeakunhpp,
       IFNULL((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = b.kodebarang AND l.qty_sisa > 0), 0) AS sisastock
FROM msbarang b
LEFT JOIN mskategori k ON k.kodekategori = b.kodekategori
LEFT JOIN msmerk m ON m.kodemerk = b.kodemerk
LEFT JOIN mssupplier s ON s.kodesupplier = b.kodesupplier
WHERE IFNULL(b.DLT,'0') = '0';

-- vwtotalsi (same text as Koneksi.EnsureViewVwtotalsi, which replaces it at start)
CREATE OR REPLACE VIEW vwtotalsi AS SELECT d.kodesi AS kodesi, SUM(CASE     WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN IFNULL(d.hargatotal,0)     WHEN UPPER(IFNULL(h.metodeppn,'INCLUSIVE'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y')) <> 'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0)     ELSE IFNULL(d.hargatotal,0) END) AS subtotal, SUM(CASE     WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN 0     WHEN UPPER(IFNULL(d.PPN,'Y')) = 'N' THEN 0     ELSE IFNULL(d.pajakdetail,0) END) AS pajak, SUM(CASE WHEN UPPER(IFNULL(d.PPN,'Y'))='N' THEN IFNULL(d.hargatotal,0) ELSE 0 END) AS nondpp, SUM(CASE     WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN 0     WHEN UPPER(IFNULL(d.PPN,'Y'))='Y' AND UPPER(IFNULL(h.metodeppn,'INCLUSIVE'))='INCLUSIVE' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0)     WHEN UPPER(IFNULL(d.PPN,'Y'))='Y' THEN IFNULL(d.hargatotal,0)     ELSE 0 END) AS dpp FROM trsiheader h JOIN trsidetail d ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodesi;


-- vw_total_sr
CREATE OR REPLACE VIEW vw_total_sr AS
SELECT d.kodesr AS kodesr,
  SUM(CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN IFNULL(d.hargatotal,0)
           WHEN UPPER(IFNULL(h.metodeppn,'INCLUSIVE'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y')) <> 'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0)
           ELSE IFNULL(d.hargatotal,0) END) AS subtotal,
  SUM(CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN 0
           WHEN UPPER(IFNULL(d.PPN,'Y')) = 'N' THEN 0 ELSE IFNULL(d.pajakdetail,0) END) AS pajak
FROM trsrheader h JOIN trsrdetail d ON h.kodesr = d.kodesr
WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0'
GROUP BY d.kodesr;

-- vwsiheader
CREATE OR REPLACE VIEW vwsiheader AS
SELECT h.kodesi, h.tanggalfaktur AS TanggalFaktur, h.tanggaljatuhtempo AS TanggalJatuhTempo, h.tanggaledit AS TanggalEdit,
       h.tanggalcreated, h.kodepelanggan, p.namapelanggan AS NamaPelanggan, p.alamat, p.jalursales,
       h.kodesales, s.namasales AS NamaSales, h.kodedivisi, h.koderute, h.status AS Status, h.keterangan,
       h.ekspedisi, h.tanggalekspedisi, CAST(NULL AS CHAR(50)) AS kodeperjalanan, IFNULL(h.jumlahcoli,0) AS jumlahcoli,
       h.metodeppn, h.kodeakuntotal, h.tutup,
       IFNULL(t.subtotal,0) AS subtotal, IFNULL(t.pajak,0) AS pajak, IFNULL(h.biaya,0) AS biaya,
       IFNULL(t.subtotal,0) + IFNULL(t.pajak,0) + IFNULL(h.biaya,0) - IFNULL(h.potongan,0) AS total
FROM trsiheader h
LEFT JOIN vwtotalsi t ON t.kodesi = h.kodesi
LEFT JOIN mspelanggan p ON p.kodepelanggan = h.kodepelanggan
LEFT JOIN mssales s ON s.kodesales = h.kodesales
WHERE IFNULL(h.DLT,'0') = '0';

-- vwpiheader (biaya is the header cut net of other costs, as the purchase editor saves it: Total = netto)
CREATE OR REPLACE VIEW vwpiheader AS
SELECT h.kodepi AS KodePi, h.kodeasli AS KodeAsli, h.kodesupplier, s.namasupplier AS NamaSupplier,
       h.tanggalfaktur AS TanggalFaktur, h.tanggaljatuhtempo AS TanggalJatuhTempo, h.tanggaledit AS TanggalEdit,
       h.tanggalmasuk, h.status AS Status, h.kodedivisi, h.kodeakuntotal, h.keterangan, h.metodeppn,
       IFNULL(t.subtotal,0) AS Subtotal, IFNULL(t.pajak,0) AS Pajak, IFNULL(h.biaya,0) AS biaya,
       IFNULL(t.subtotal,0) + IFNULL(t.pajak,0) - IFNULL(h.biaya,0) AS Total
FROM trpiheader h
LEFT JOIN (
  SELECT d.kodepi,
    SUM(CASE WHEN UPPER(IFNULL(x.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN IFNULL(d.hargatotal,0)
             WHEN UPPER(IFNULL(x.metodeppn,'INCLUSIVE'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y')) <> 'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0)
             ELSE IFNULL(d.hargatotal,0) END) AS subtotal,
    SUM(CASE WHEN UPPER(IFNULL(x.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') THEN 0
             WHEN UPPER(IFNULL(d.PPN,'Y')) = 'N' THEN 0 ELSE IFNULL(d.pajakdetail,0) END) AS pajak
  FROM trpidetail d JOIN trpiheader x ON x.kodepi = d.kodepi
  WHERE IFNULL(d.DLT,'0') = '0'
  GROUP BY d.kodepi) t ON t.kodepi = h.kodepi
LEFT JOIN mssupplier s ON s.kodesupplier = h.kodesupplier
WHERE IFNULL(h.DLT,'0') = '0';

-- vwsrheader
CREATE OR REPLACE VIEW vwsrheader AS
SELECT h.kodesr, h.kodesi, h.kodepelanggan, p.namapelanggan, h.kodesales, s.namasales,
       h.tanggalfaktur, h.tanggaledit, h.potongfaktur, h.statuspotongfaktur, h.kodeakuntotal, h.kodedivisi,
       IFNULL(t.subtotal,0) AS subtotal, IFNULL(t.pajak,0) AS pajak, IFNULL(h.biaya,0) AS biaya,
       IFNULL(t.subtotal,0) + IFNULL(t.pajak,0) + IFNULL(h.biaya,0) AS total
FROM trsrheader h
LEFT JOIN vw_total_sr t ON t.kodesr = h.kodesr
LEFT JOIN mspelanggan p ON p.kodepelanggan = h.kodepelanggan
LEFT JOIN mssales s ON s.kodesales = h.kodesales
WHERE IFNULL(h.DLT,'0') = '0';

-- vwprheader (same text as Koneksi.EnsureViewVwprheader, which replaces it at start)
CREATE OR REPLACE VIEW vwprheader AS SELECT h.kodepr AS kodepr, h.kodepi AS kodepi, h.nomorfaktur AS nomorfaktur, h.tanggalfaktur AS tanggalfaktur, h.kodesupplier AS kodesupplier, s.namasupplier AS namasupplier, h.biaya AS biaya, h.subtotal AS subtotal, h.pajak AS pajak, h.total AS total, h.tanggaledit AS tanggaledit, h.kodeakuntotal AS kodeakuntotal FROM trprheader h JOIN mssupplier s ON h.kodesupplier = s.kodesupplier WHERE h.DLT = '0';


-- vwkonsinyasiheader
CREATE OR REPLACE VIEW vwkonsinyasiheader AS
SELECT h.kodekonsinyasi, h.kodepenitip, p.namapenitip, h.status, h.tanggalcreated AS TanggalCreated,
       h.tanggaledit AS TanggalEdit, h.total
FROM trkonsinyasiheader h LEFT JOIN mspenitip p ON p.kodepenitip = h.kodepenitip
WHERE IFNULL(h.dlt,'0') = '0';

-- vwdsrakuntansipihaeder (same text as Koneksi.EnsureViewVwdsrakuntansipihaeder, which replaces it at start)
CREATE OR REPLACE VIEW vwdsrakuntansipihaeder AS SELECT h.kodepi AS kodepi, h.kodeakunbiaya AS kodeakunbiaya, CASE WHEN UPPER(TRIM(IFNULL(h.keterangan,'')))='HUTANG AWAL' THEN IFNULL(v.total,0) ELSE 0 END AS D, CASE WHEN UPPER(TRIM(IFNULL(h.keterangan,'')))='HUTANG AWAL' THEN 0 ELSE IFNULL(h.biaya,0) END AS K, h.kodedivisi AS kodedivisi FROM trpiheader h LEFT JOIN vwpiheader v ON h.kodepi=v.kodepi WHERE IFNULL(h.DLT,'0')='0' AND (IFNULL(h.biaya,0)<>0 OR UPPER(TRIM(IFNULL(h.keterangan,'')))='HUTANG AWAL') UNION ALL SELECT h.kodepi AS kodepi, h.kodeakunpajak AS kodeakunbiaya, IFNULL(v.pajak,0) AS D, 0 AS K, h.kodedivisi AS kodedivisi FROM trpiheader h JOIN vwpiheader v ON h.kodepi=v.kodepi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(v.pajak,0)<>0 UNION ALL SELECT h.kodepi AS kodepi, h.kodeakuntotal AS kodeakunbiaya, 0 AS D, IFNULL(v.total,0) AS K, h.kodedivisi AS kodedivisi FROM trpiheader h JOIN vwpiheader v ON h.kodepi=v.kodepi WHERE IFNULL(h.DLT,'0')='0' UNION ALL SELECT d.kodepi AS kodepi, d.kodeakunpersediaan AS kodeakunbiaya, SUM(CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.hargatotal,0) - IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END) AS D, 0 AS K, '' AS kodedivisi FROM trpidetail d JOIN trpiheader h ON h.kodepi=d.kodepi WHERE IFNULL(h.DLT,'0')='0' AND UPPER(TRIM(IFNULL(h.keterangan,'')))<>'HUTANG AWAL' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodepi,d.kodeakunpersediaan UNION ALL SELECT d.kodepi AS kodepi, d.kodeakunpotongan AS kodeakunbiaya, 0 AS D, SUM(IFNULL(d.hargatotal,0) - IFNULL(d.hargatotal,0)) AS K, '' AS kodedivisi FROM trpidetail d JOIN trpiheader h ON h.kodepi=d.kodepi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodepi,d.kodeakunpotongan;

-- vwdsrakuntansisihaeder (same text as Koneksi.EnsureViewVwdsrakuntansisihaeder, which replaces it at start)
CREATE OR REPLACE VIEW vwdsrakuntansisihaeder AS SELECT h.kodesi AS kodesi, h.kodeakunbiaya AS kodeakunbiaya, 0 AS D, CASE WHEN UPPER(TRIM(IFNULL(h.keterangan,'')))='PIUTANG AWAL' THEN IFNULL(v.total,0) ELSE IFNULL(h.biaya,0) END AS K, h.kodedivisi AS kodedivisi FROM trsiheader h LEFT JOIN vwsiheader v ON h.kodesi=v.kodesi WHERE IFNULL(h.DLT,'0')='0' AND (IFNULL(h.biaya,0)<>0 OR UPPER(TRIM(IFNULL(h.keterangan,'')))='PIUTANG AWAL') UNION ALL SELECT h.kodesi AS kodesi, h.kodeakunpajak AS kodeakunbiaya, 0 AS D, v.pajak AS K, h.kodedivisi AS kodedivisi FROM trsiheader h JOIN vwsiheader v ON h.kodesi=v.kodesi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(v.pajak,0)<>0 AND UPPER(IFNULL(h.metodeppn,'TANPA PPN')) NOT IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') UNION ALL SELECT h.kodesi AS kodesi, h.kodeakuntotal AS kodeakunbiaya, IFNULL(v.total,0) AS D, 0 AS K, h.kodedivisi AS kodedivisi FROM trsiheader h JOIN vwsiheader v ON h.kodesi=v.kodesi WHERE IFNULL(h.DLT,'0')='0' UNION ALL SELECT d.kodesi AS kodesi, d.kodeakunpersediaan AS kodeakunbiaya, 0 AS D, SUM(IFNULL(d.hbkonversi,0)*IFNULL(d.qty,0)) AS K, '' AS kodedivisi FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodesi,d.kodeakunpersediaan UNION ALL SELECT d.kodesi AS kodesi, d.kodeakunpenjualan AS kodeakunbiaya, 0 AS D, SUM(CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.qty,0)*IFNULL(d.hargasatuan,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.qty,0)*IFNULL(d.hargasatuan,0) END) AS K, '' AS kodedivisi FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0' AND UPPER(TRIM(IFNULL(h.keterangan,'')))<>'PIUTANG AWAL' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodesi,d.kodeakunpenjualan UNION ALL SELECT d.kodesi AS kodesi, d.kodeakunpotongan AS kodeakunbiaya, SUM(IFNULL(d.qty,0)*IFNULL(d.hargasatuan,0)-IFNULL(d.hargatotal,0)) AS D, 0 AS K, '' AS kodedivisi FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodesi,d.kodeakunpotongan UNION ALL SELECT h.kodesi AS kodesi, (SELECT MAX(d.kodeakunpotongan) FROM trsidetail d WHERE d.kodesi=h.kodesi) AS kodeakunbiaya, IFNULL(h.potongan,0) AS D, 0 AS K, h.kodedivisi AS kodedivisi FROM trsiheader h WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(h.potongan,0)<>0 UNION ALL SELECT d.kodesi AS kodesi, d.kodeakunhpp AS kodeakunbiaya, SUM(IFNULL(d.hbkonversi,0)*IFNULL(d.qty,0)) AS D, 0 AS K, '' AS kodedivisi FROM trsidetail d JOIN trsiheader h ON h.kodesi=d.kodesi WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodesi,d.kodeakunhpp;

-- vwdsrakuntansisrheader (same text as Koneksi.EnsureViewVwdsrakuntansisrheader, which replaces it at start)
CREATE OR REPLACE VIEW vwdsrakuntansisrheader AS SELECT a.kodesr AS kodesr, a.kodeakunretur AS kodeakunbiaya, SUM(CASE WHEN UPPER(IFNULL(a.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(b.PPN,'Y'))<>'N' THEN IFNULL(b.hargatotal,0)-IFNULL(b.pajakdetail,0) ELSE IFNULL(b.hargatotal,0) END) AS D, 0 AS K, a.kodedivisi AS kodedivisi FROM trsrheader a JOIN trsrdetail b ON a.kodesr=b.kodesr WHERE 1=1 AND IFNULL(a.DLT,'0')='0' AND IFNULL(b.DLT,'0')='0' GROUP BY a.kodesr, a.kodeakunretur, a.kodedivisi UNION ALL SELECT a.kodesr AS kodesr, a.kodeakunpajak AS kodeakun, SUM(CASE WHEN UPPER(IFNULL(a.metodeppn,'TANPA PPN')) IN ('TANPA PPN','TANPA_PPN','NON PPN','NON-PPN','NO PPN') OR UPPER(IFNULL(b.PPN,'Y'))='N' THEN 0 ELSE IFNULL(b.pajakdetail,0) END) AS D, 0 AS K, a.kodedivisi AS kodedivisi FROM trsrheader a JOIN trsrdetail b ON a.kodesr=b.kodesr WHERE 1=1 AND IFNULL(a.DLT,'0')='0' AND IFNULL(b.DLT,'0')='0' GROUP BY a.kodesr, a.kodeakunpajak, a.kodedivisi UNION ALL SELECT a.kodesr AS kodesr, a.kodeakunbiaya AS kodeakun, IFNULL(a.biaya,0) AS D, 0 AS K, a.kodedivisi AS kodedivisi FROM trsrheader a WHERE IFNULL(a.biaya,0)<>0 AND IFNULL(a.DLT,'0')='0' UNION ALL SELECT a.kodesr AS kodesr, a.kodeakuntotal AS kodeakun, 0 AS D, IFNULL(b.total,0) AS K, a.kodedivisi AS kodedivisi FROM trsrheader a JOIN vwsrheader b ON a.kodesr=b.kodesr WHERE 1=1 AND IFNULL(a.DLT,'0')='0' UNION ALL SELECT b.kodesr AS kodesr, b.kodeakunpersediaan AS kodeakunpersediaan, SUM(IFNULL(b.hbkonversi,0)*IFNULL(b.qty,0)) AS D, 0 AS K, a.kodedivisi AS kodedivisi FROM trsrdetail b JOIN trsrheader a ON a.kodesr=b.kodesr WHERE 1=1 AND IFNULL(a.DLT,'0')='0' AND IFNULL(b.DLT,'0')='0' GROUP BY b.kodesr, b.kodeakunpersediaan, a.kodedivisi UNION ALL SELECT b.kodesr AS kodesr, b.kodeakunhpp AS kodeakunhpp, 0 AS D, SUM(IFNULL(b.hbkonversi,0)*IFNULL(b.qty,0)) AS K, a.kodedivisi AS kodedivisi FROM trsrdetail b JOIN trsrheader a ON a.kodesr=b.kodesr WHERE 1=1 AND IFNULL(a.DLT,'0')='0' AND IFNULL(b.DLT,'0')='0' GROUP BY b.kodesr, b.kodeakunhpp, a.kodedivisi;

-- vwdsrakuntansiph (same text as Koneksi.EnsureViewVwdsrakuntansiph, which replaces it at start)
CREATE OR REPLACE VIEW vwdsrakuntansiph AS SELECT d.kodeph AS kodeph, d.kodeakun AS kodeakun, SUM(IFNULL(d.bayar,0)) AS d, 0 AS k, '' AS divisi, CONCAT('PEMBAYARAN HUTANG ', MAX(d.namasupplier)) AS keterangan FROM trphheader h JOIN trphdetail d ON h.kodeph = d.kodeph WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodeph, d.kodeakun UNION ALL SELECT d.kodeph AS kodeph, h.kodeakunpotongan AS kodeakun, 0 AS d, SUM(IFNULL(d.potongan,0)) AS k, '' AS divisi, CONCAT('POTONGAN PEMBAYARAN HUTANG ', MAX(d.namasupplier)) AS keterangan FROM trphheader h JOIN trphdetail d ON h.kodeph = d.kodeph WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodeph, h.kodeakunpotongan UNION ALL SELECT d.kodeph AS kodeph, IFNULL(d.kodeakunbayar,d.kodeakun) AS kodeakun, 0 AS d, SUM(IFNULL(d.bayar,0) + (CASE WHEN IFNULL(t.total_bayar,0)=0 THEN 0 ELSE (IFNULL(h.potongan,0) * IFNULL(d.bayar,0) / t.total_bayar) END) - IFNULL(d.potongan,0)) AS k, '' AS divisi, CONCAT('PEMBAYARAN HUTANG ', MAX(d.namasupplier)) AS keterangan FROM trphheader h JOIN trphdetail d ON h.kodeph = d.kodeph JOIN (SELECT kodeph, SUM(IFNULL(bayar,0)) AS total_bayar FROM trphdetail WHERE IFNULL(DLT,'0')='0' GROUP BY kodeph) t ON t.kodeph = d.kodeph WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodeph, IFNULL(d.kodeakunbayar,d.kodeakun) UNION ALL SELECT h.kodeph AS kodeph, h.kodeakun AS kodeakun, IFNULL(h.potongan,0) AS d, 0 AS k, '' AS divisi, 'BIAYA PEMBAYARAN HUTANG' AS keterangan FROM trphheader h WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(h.potongan,0) <> 0;

-- vwdsrakuntansishn (same text as Koneksi.EnsureViewVwdsrakuntansishn, which replaces it at start)
CREATE OR REPLACE VIEW vwdsrakuntansishn AS SELECT x.kodesh, x.kodeakun, CASE WHEN x.net_bayar > 0 THEN x.net_bayar ELSE 0 END AS D, CASE WHEN x.net_bayar < 0 THEN ABS(x.net_bayar) ELSE 0 END AS k, '' AS divisi, x.keterangan FROM (SELECT d.kodesh AS kodesh, d.kodeakunbayar AS kodeakun, SUM(IFNULL(d.bayar,0)) - CASE WHEN IFNULL(tp.total_positif,0)=0 THEN 0 ELSE ((IFNULL(h.biaya,0)+IFNULL(h.potongan,0)) * SUM(CASE WHEN IFNULL(d.bayar,0)>0 THEN IFNULL(d.bayar,0) ELSE 0 END) / tp.total_positif) END AS net_bayar, CONCAT('PEMBAYARAN PIUTANG ', MAX(d.namapelanggan)) AS keterangan FROM trshheader h JOIN trshdetail d ON h.kodesh = d.kodesh LEFT JOIN (SELECT kodesh, SUM(CASE WHEN IFNULL(bayar,0)>0 THEN IFNULL(bayar,0) ELSE 0 END) AS total_positif FROM trshdetail WHERE IFNULL(DLT,'0')='0' GROUP BY kodesh) tp ON tp.kodesh=d.kodesh WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodesh, d.kodeakunbayar, h.biaya, h.potongan, tp.total_positif) x WHERE ABS(x.net_bayar) > 0.01 UNION ALL SELECT h.kodesh AS kodesh, h.kodeakunpotongan AS kodeakun, IFNULL(h.potongan,0) AS D, 0 AS k, '' AS divisi, 'POTONGAN PEMBAYARAN NOTA' AS keterangan FROM trshheader h WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(h.potongan,0) <> 0 UNION ALL SELECT d.kodesh AS kodesh, d.kodeakun AS kodeakun, CASE WHEN SUM(IFNULL(d.bayar,0)) < 0 THEN ABS(SUM(IFNULL(d.bayar,0))) ELSE 0 END AS D, CASE WHEN SUM(IFNULL(d.bayar,0)) > 0 THEN SUM(IFNULL(d.bayar,0)) ELSE 0 END AS k, '' AS divisi, CONCAT('PEMBAYARAN PIUTANG ', MAX(d.namapelanggan)) AS keterangan FROM trshheader h JOIN trshdetail d ON h.kodesh = d.kodesh WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodesh, d.kodeakun UNION ALL SELECT h.kodesh AS kodesh, h.kodeakun AS kodeakun, IFNULL(h.biaya,0) AS D, 0 AS k, '' AS divisi, 'BIAYA PEMBAYARAN PIUTANG' AS keterangan FROM trshheader h WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(h.biaya,0) <> 0;

-- vwtglexportjurnal (same text as Koneksi.EnsureViewVwtglexportjurnal, which replaces it at start)
CREATE OR REPLACE VIEW vwtglexportjurnal AS SELECT kodepi AS kodepi, tanggalfaktur AS tanggalfaktur, namasupplier AS objek FROM vwpiheader UNION ALL SELECT kodesi AS kodepi, tanggalfaktur AS tanggalfaktur, namapelanggan AS objek FROM vwsiheader UNION ALL SELECT kodepr AS kodepi, tanggalfaktur AS tanggalfaktur, namasupplier AS objek FROM vwprheader UNION ALL SELECT kodesr AS kodepi, tanggalfaktur AS tanggalfaktur, namapelanggan AS objek FROM vwsrheader UNION ALL SELECT kodeopname AS kodepi, tanggal AS tanggalfaktur, '' AS objek FROM tropnameheader WHERE DLT = '0' UNION ALL SELECT koderakitan AS kodepi, tanggal AS tanggalfaktur, subjek AS objek FROM trrakitanheader WHERE DLT = '0' UNION ALL SELECT kodekonsinyasi AS kodepi, tanggalcreated AS tanggalfaktur, namapenitip AS objek FROM vwkonsinyasiheader UNION ALL SELECT kodeph AS kodepi, tanggal AS tanggalfaktur, '' AS objek FROM trphheader WHERE DLT = '0' UNION ALL SELECT kodesh AS kodepi, tanggal AS tanggalfaktur, '' AS objek FROM trshheader WHERE DLT = '0' UNION ALL SELECT a.kodehf AS kodepi, a.tanggal AS tanggalfaktur, '' AS objek FROM trhitungfisikheader a WHERE a.DLT = '0' UNION ALL SELECT a.kode AS kodepi, a.tanggalbayar AS tanggalfaktur, a.dari AS objek FROM trpelunasanbgmasuk a;


-- vwdsrakuntansigabungan (a purchase return's biaya is its Potongan less Biaya Lain, taken off its total: debited)
CREATE OR REPLACE VIEW vwdsrakuntansigabungan AS
SELECT kodepi AS kodeph, kodeakunbiaya AS kodeakun, D, K, kodedivisi AS divisi, 'PEMBELIAN' AS keterangan FROM vwdsrakuntansipihaeder
UNION ALL SELECT kodesi, kodeakunbiaya, D, K, kodedivisi, 'PENJUALAN' FROM vwdsrakuntansisihaeder
UNION ALL SELECT kodesr, kodeakunbiaya, D, K, kodedivisi, 'RETUR PENJUALAN' FROM vwdsrakuntansisrheader
UNION ALL SELECT kodepr, kodeakuntotal, IFNULL(total,0), 0, kodedivisi, 'RETUR PEMBELIAN' FROM trprheader WHERE IFNULL(DLT,'0')='0'
UNION ALL SELECT d.kodepr, d.kodeakunpersediaan, 0, SUM(IFNULL(d.hargatotal,0)), h.kodedivisi, 'RETUR PEMBELIAN' FROM trprdetail d JOIN trprheader h ON h.kodepr = d.kodepr
  WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodepr, d.kodeakunpersediaan, h.kodedivisi
UNION ALL SELECT kodepr, kodeakunpajak, 0, IFNULL(pajak,0), kodedivisi, 'PAJAK RETUR PEMBELIAN' FROM trprheader WHERE IFNULL(DLT,'0')='0' AND IFNULL(pajak,0)<>0
UNION ALL SELECT kodepr, kodeakunbiaya, IFNULL(biaya,0), 0, kodedivisi, 'BIAYA RETUR PEMBELIAN' FROM trprheader WHERE IFNULL(DLT,'0')='0' AND IFNULL(biaya,0)<>0
UNION ALL SELECT kodeph, kodeakun, d, k, divisi, keterangan FROM vwdsrakuntansiph
UNION ALL SELECT kodesh, kodeakun, D, k, divisi, keterangan FROM vwdsrakuntansishn
UNION ALL SELECT d.kodejurnal, d.kodeakun, IFNULL(d.D,0), IFNULL(d.K,0), d.kodedivisi, h.keterangan
  FROM trjurnaldetail d JOIN trjurnalheader h ON h.kodejurnal = d.kodejurnal
  WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0'
UNION ALL SELECT d.kodeopname, d.kodeakun,
    SUM(CASE WHEN UPPER(IFNULL(h.stock,'')) LIKE '%TAMBAH%' OR h.stock='+' THEN IFNULL(d.totalharga,0) ELSE 0 END),
    SUM(CASE WHEN UPPER(IFNULL(h.stock,'')) LIKE '%TAMBAH%' OR h.stock='+' THEN 0 ELSE IFNULL(d.totalharga,0) END), '', 'OPNAME'
  FROM tropnamedetail d JOIN tropnameheader h ON h.kodeopname = d.kodeopname
  WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodeopname, d.kodeakun
UNION ALL SELECT h.kodeopname, h.kodeakun,
    SUM(CASE WHEN UPPER(IFNULL(h.stock,'')) LIKE '%TAMBAH%' OR h.stock='+' THEN 0 ELSE IFNULL(d.totalharga,0) END),
    SUM(CASE WHEN UPPER(IFNULL(h.stock,'')) LIKE '%TAMBAH%' OR h.stock='+' THEN IFNULL(d.totalharga,0) ELSE 0 END), '', 'OPNAME'
  FROM tropnamedetail d JOIN tropnameheader h ON h.kodeopname = d.kodeopname
  WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY h.kodeopname, h.kodeakun
UNION ALL SELECT d.kodehf, b.kodeakunpersediaan,
    SUM(GREATEST(IFNULL(d.selisih,0)*IFNULL(d.harga,0),0)), SUM(GREATEST(-IFNULL(d.selisih,0)*IFNULL(d.harga,0),0)), '', 'HITUNG FISIK'
  FROM trhitungfisikdetail d JOIN trhitungfisikheader h ON h.kodehf = d.kodehf LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang
  WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY d.kodehf, b.kodeakunpersediaan
UNION ALL SELECT h.kodehf, h.kodeakun,
    SUM(GREATEST(-IFNULL(d.selisih,0)*IFNULL(d.harga,0),0)), SUM(GREATEST(IFNULL(d.selisih,0)*IFNULL(d.harga,0),0)), '', 'HITUNG FISIK'
  FROM trhitungfisikdetail d JOIN trhitungfisikheader h ON h.kodehf = d.kodehf
  WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY h.kodehf, h.kodeakun
UNION ALL SELECT p.kode, p.kodeakun, IFNULL(p.nominal,0), 0, '', 'PENCAIRAN BG MASUK' FROM trpelunasanbgmasuk p WHERE IFNULL(p.dlt,'0')='0'
UNION ALL SELECT p.kode, b.kodeakun, 0, IFNULL(p.nominal,0), '', 'PENCAIRAN BG MASUK' FROM trpelunasanbgmasuk p JOIN trbgmasuk b ON b.kodebg = p.kodebg WHERE IFNULL(p.dlt,'0')='0'
UNION ALL SELECT p.kode, b.kodeakun, IFNULL(p.nominal,0), 0, '', 'PENCAIRAN BG KELUAR' FROM trpelunasanbgkeluar p JOIN trbgkeluar b ON b.kodebg = p.kodebg WHERE IFNULL(p.dlt,'0')='0'
UNION ALL SELECT p.kode, p.kodeakun, 0, IFNULL(p.nominal,0), '', 'PENCAIRAN BG KELUAR' FROM trpelunasanbgkeluar p WHERE IFNULL(p.dlt,'0')='0';

-- vwakunjurnalbfexport
CREATE OR REPLACE VIEW vwakunjurnalbfexport AS
SELECT g.kodeph, g.kodeakun, a.namaakun, a.judul, a.subjudul, a.normal,
       IFNULL(g.D,0) AS SALDOD, IFNULL(g.K,0) AS SALDOK
FROM vwdsrakuntansigabungan g LEFT JOIN msakun a ON a.kodeakun = g.kodeakun;

-- vwprabukubesar
CREATE OR REPLACE VIEW vwprabukubesar AS
SELECT g.kodeph, COALESCE(t.tanggalfaktur, j.tanggal) AS tanggal, g.kodeakun, IFNULL(g.D,0) AS D, IFNULL(g.K,0) AS K,
       g.keterangan, COALESCE(t.objek, j.subjek, '') AS objek, g.divisi
FROM vwdsrakuntansigabungan g
LEFT JOIN (SELECT kodepi, MAX(tanggalfaktur) AS tanggalfaktur, MAX(objek) AS objek FROM vwtglexportjurnal GROUP BY kodepi) t ON t.kodepi = g.kodeph
LEFT JOIN trjurnalheader j ON j.kodejurnal = g.kodeph;

-- vwmsakun
CREATE OR REPLACE VIEW vwmsakun AS
SELECT a.kodeakun AS KodeAkun, a.namaakun AS NamaAkun, a.normal AS Normal, a.kodejudul, a.judul, a.kodesubjudul, a.subjudul,
       a.kodegrup, a.grup, IFNULL(a.D,0) AS D, IFNULL(a.K,0) AS K
FROM msakun a WHERE IFNULL(a.dlt,'0') = '0'
UNION ALL
SELECT a.kodeakun, a.namaakun, a.normal, a.kodejudul, a.judul, a.kodesubjudul, a.subjudul, a.kodegrup, a.grup,
       IFNULL(g.D,0), IFNULL(g.K,0)
FROM vwdsrakuntansigabungan g JOIN msakun a ON a.kodeakun = g.kodeakun WHERE IFNULL(a.dlt,'0') = '0';

-- vwneraca
CREATE OR REPLACE VIEW vwneraca AS
SELECT KodeAkun AS kodeakun, SUM(IFNULL(D,0) - IFNULL(K,0)) AS Saldo FROM vwmsakun GROUP BY KodeAkun;

-- vw_hitung_hpp
CREATE OR REPLACE VIEW vw_hitung_hpp AS
SELECT m.kodebarang, m.kodelokasi, m.transaksi_no AS KodeTransaksi, m.transaksi_type AS Keterangan,
       COALESCE(t.tanggalfaktur, m.tanggal) AS tanggalfaktur,
       IFNULL(m.qty_in,0) - IFNULL(m.qty_out,0) AS Qty,
       CASE WHEN IFNULL(m.qty_in,0) - IFNULL(m.qty_out,0) = 0 THEN 0
            ELSE (IFNULL(m.nilai_in,0) - IFNULL(m.nilai_out,0)) / (IFNULL(m.qty_in,0) - IFNULL(m.qty_out,0)) END AS hargasatuan,
       IFNULL(m.nilai_in,0) - IFNULL(m.nilai_out,0) AS total, m.ref_detail_id AS id, 0 AS tutuphpp
FROM trstock_movement m
LEFT JOIN (SELECT kodepi, MAX(tanggalfaktur) AS tanggalfaktur FROM vwtglexportjurnal GROUP BY kodepi) t ON t.kodepi = m.transaksi_no;

-- vwlabarugihpppsak (same text as Koneksi.EnsureViewVwlabarugiHppPsak, which replaces it at start)
CREATE OR REPLACE VIEW vw_labarugi_hpp_psak AS SELECT     tb.tahun,     tb.bulan,     tb.periode_mulai,     tb.periode_akhir,     IFNULL((SELECT SUM(IFNULL(h.qty,0) * IFNULL(h.hargasatuan,0))           FROM vw_hitung_hpp h           WHERE DATE(h.tanggalfaktur) < tb.periode_mulai), 0) AS persediaan_awal,   IFNULL((SELECT SUM(IFNULL(pi.subtotal,0))           FROM trpiheader pi           WHERE IFNULL(pi.DLT,'0') = '0'             AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) AS pembelian_barang_dagang,   IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) > 0 THEN IFNULL(pi.biaya,0) ELSE 0 END)           FROM trpiheader pi           WHERE IFNULL(pi.DLT,'0') = '0'             AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) AS biaya_angkut_pembelian,   IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) < 0 THEN ABS(IFNULL(pi.biaya,0)) ELSE 0 END)           FROM trpiheader pi           WHERE IFNULL(pi.DLT,'0') = '0'             AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) AS potongan_pembelian,   IFNULL((SELECT SUM(IFNULL(pr.subtotal,0))           FROM trprheader pr           WHERE DATE(pr.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0) AS retur_pembelian,   IFNULL((SELECT SUM(IFNULL(h.qty,0) * IFNULL(h.hargasatuan,0))           FROM vw_hitung_hpp h           WHERE DATE(h.tanggalfaktur) <= tb.periode_akhir), 0) AS persediaan_akhir,   (     IFNULL((SELECT SUM(IFNULL(pi.subtotal,0))             FROM trpiheader pi             WHERE IFNULL(pi.DLT,'0') = '0'               AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0)     + IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) > 0 THEN IFNULL(pi.biaya,0) ELSE 0 END)               FROM trpiheader pi               WHERE IFNULL(pi.DLT,'0') = '0'                 AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0)     - IFNULL((SELECT SUM(IFNULL(pr.subtotal,0))               FROM trprheader pr               WHERE DATE(pr.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0)     - IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) < 0 THEN ABS(IFNULL(pi.biaya,0)) ELSE 0 END)               FROM trpiheader pi               WHERE IFNULL(pi.DLT,'0') = '0'                 AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0)   ) AS pembelian_bersih,   (     IFNULL((SELECT SUM(IFNULL(h.qty,0) * IFNULL(h.hargasatuan,0))             FROM vw_hitung_hpp h             WHERE DATE(h.tanggalfaktur) < tb.periode_mulai), 0)     + (         IFNULL((SELECT SUM(IFNULL(pi.subtotal,0))                 FROM trpiheader pi                 WHERE IFNULL(pi.DLT,'0') = '0'                   AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0)         + IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) > 0 THEN IFNULL(pi.biaya,0) ELSE 0 END)                   FROM trpiheader pi                   WHERE IFNULL(pi.DLT,'0') = '0'                     AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0)         - IFNULL((SELECT SUM(IFNULL(pr.subtotal,0))                   FROM trprheader pr                   WHERE DATE(pr.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0)         - IFNULL((SELECT SUM(CASE WHEN IFNULL(pi.biaya,0) < 0 THEN ABS(IFNULL(pi.biaya,0)) ELSE 0 END)                   FROM trpiheader pi                   WHERE IFNULL(pi.DLT,'0') = '0'                     AND DATE(pi.tanggalfaktur) BETWEEN tb.periode_mulai AND tb.periode_akhir), 0)       )     - IFNULL((SELECT SUM(IFNULL(h.qty,0) * IFNULL(h.hargasatuan,0))               FROM vw_hitung_hpp h               WHERE DATE(h.tanggalfaktur) <= tb.periode_akhir), 0)   ) AS hpp_periodik FROM (   SELECT     t.tahun,     t.bulan,     COALESCE(t.tanggalmulai, DATE_ADD(MAKEDATE(t.tahun,1), INTERVAL (t.bulan - 1) MONTH)) AS periode_mulai,     COALESCE(t.tanggalakhir, LAST_DAY(DATE_ADD(MAKEDATE(t.tahun,1), INTERVAL (t.bulan - 1) MONTH))) AS periode_akhir   FROM mstutupbuku t   WHERE IFNULL(t.DLT,'0') = '0' ) tb;

-- vwpembeliandetail (same text as Koneksi.EnsureViewVwpembeliandetail, which replaces it at start)
CREATE OR REPLACE VIEW vwpembeliandetail AS SELECT h.kodepi AS kodepi, h.kodesupplier AS kodesupplier, h.status AS status, h.biaya AS biaya, vph.subtotal AS subtotal, vph.pajak AS pajak, vph.total AS total, h.tanggalfaktur AS tanggalfaktur, h.tanggaljatuhtempo AS tanggaljatuhtempo, h.kodedivisi AS kodedivisi, d.id AS id, COALESCE(d.urutan, d.id) AS urutan, d.kodebarang AS kodebarang, d.qty AS qty, d.satuan AS satuan, d.hargasatuan AS hargasatuan, d.konversi AS konversi, d.diskon1 AS diskon1, d.diskon2 AS diskon2, d.diskon3 AS diskon3, d.potongan AS potongan, d.hargatotal AS hargatotal, d.PPN AS PPN, d.pajakdetail AS pajakdetail, vb.barcode AS barcode, vb.namabarang AS namabarang, vb.kategori AS kategori, vb.merk AS merk, s.namasupplier AS namasupplier FROM trpiheader h JOIN trpidetail d ON CONVERT(h.kodepi USING utf8mb3) = d.kodepi JOIN vwbarang vb ON d.kodebarang = vb.kodebarang JOIN mssupplier s ON h.kodesupplier = s.kodesupplier JOIN vwpiheader vph ON h.kodepi = vph.kodepi;

-- vwpenjualandetail (same text as Koneksi.EnsureViewVwpenjualandetail, which replaces it at start)
CREATE OR REPLACE VIEW vwpenjualandetail AS SELECT h.kodesi AS kodesi, h.tanggalfaktur AS tanggalfaktur, h.tanggaljatuhtempo AS tanggaljatuhtempo, h.kodesales AS kodesales, h.status AS status, h.kodepelanggan AS kodepelanggan, h.biaya AS biaya, d.kodebarang AS kodebarang, b.namabarang AS namabarang, b.kategori AS kategori, b.merk AS merk, d.qty AS qty, d.satuan AS satuan, d.diskon1 AS diskon1, d.diskon2 AS diskon2, d.diskon3 AS diskon3, d.potongan AS potongan, d.hargasatuan AS hargasatuan, d.hargatotal AS hargatotal, d.pajakdetail AS pajakdetail, CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END AS penjualanbersih, d.hbkonversi AS hpp, d.konversi AS konversi, IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0) AS hbkonversi, p.namapelanggan AS namapelanggan, s.namasales AS namasales, CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END - (IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0)) AS Laba, CASE WHEN (IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0))=0 THEN 0 ELSE (CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END - (IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0))) / (IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0)) * 100 END AS PERSEN, d.PPN AS PPN, d.ID AS id, d.kodelokasi AS kodelokasi, h.kb AS kb FROM trsiheader h JOIN trsidetail d ON h.kodesi=d.kodesi JOIN vwbarang b ON d.kodebarang=b.kodebarang LEFT JOIN mssales s ON h.kodesales=s.kodesales LEFT JOIN mspelanggan p ON h.kodepelanggan=p.kodepelanggan WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0';


-- vwlaporankartustock
CREATE OR REPLACE VIEW vwlaporankartustock AS
SELECT h.kodebarang, b.namabarang, b.kategori, b.merk, b.satuan, h.kodelokasi, h.KodeTransaksi AS kodetransaksi,
       h.Keterangan AS keterangan, h.tanggalfaktur,
       CASE WHEN h.Qty > 0 THEN h.Qty ELSE 0 END AS QtyIn,
       CASE WHEN h.Qty < 0 THEN -h.Qty ELSE 0 END AS QtyOut,
       h.Qty AS saldo
FROM vw_hitung_hpp h LEFT JOIN vwbarang b ON b.kodebarang = h.kodebarang;

-- vwbarangjual2
CREATE OR REPLACE VIEW vwbarangjual2 AS
SELECT b.kodebarang AS KodeBarang, b.namabarang AS NamaBarang, b.barcode AS Barcode, b.satuan AS Satuan, b.satuandefault,
       b.kategori AS Kategori, b.merk AS Merk, b.namasupplier AS NamaSupplier, b.hj AS HJ, b.hpp AS HPP, b.ppn AS PPN,
       b.aktif AS Aktif, lk.kodelokasi AS KodeLokasi,
       IFNULL((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = b.kodebarang AND l.kodelokasi = lk.kodelokasi AND l.qty_sisa > 0), 0) AS QtyK
FROM vwbarang b CROSS JOIN mslokasi lk WHERE IFNULL(lk.dlt,'0') = '0';

-- vwpersediaanbaranghargabeli
CREATE OR REPLACE VIEW vwpersediaanbaranghargabeli AS
SELECT b.kodebarang AS KodeBarang, lk.kodelokasi AS KodeLokasi, b.hb AS HB, b.aktif,
       IFNULL((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = b.kodebarang AND l.kodelokasi = lk.kodelokasi AND l.qty_sisa > 0), 0) AS QtyK
FROM vwbarang b CROSS JOIN mslokasi lk WHERE IFNULL(lk.dlt,'0') = '0';

-- vwpersediaanbaranghargajual
CREATE OR REPLACE VIEW vwpersediaanbaranghargajual AS
SELECT b.kodebarang AS KodeBarang, b.namabarang AS NamaBarang, b.barcode AS Barcode, b.satuan AS Satuan, b.jenis AS Jenis,
       b.kategori AS Kategori, b.merk AS Merk, b.namasupplier AS NamaSupplier, b.hj AS HJ, b.ppn AS PPN, b.aktif AS Aktif,
       b.stockminimum, b.sisastock AS Qtyk,
       CASE WHEN IFNULL(b.stockminimum,0) > 0 THEN b.sisastock / b.stockminimum ELSE NULL END AS rasio
FROM vwbarang b;

-- vwbarangbeli
CREATE OR REPLACE VIEW vwbarangbeli AS
SELECT b.kodebarang AS KodeBarang, b.namabarang AS NamaBarang, b.barcode AS Barcode, b.kategori AS Kategori, b.merk AS Merk,
       h.kodesupplier, s.namasupplier AS NamaSupplier, d.satuan AS Satuan, d.qty AS Qty, d.hargasatuan,
       d.diskon1 AS Diskon1, d.diskon2 AS Diskon2, d.diskon3 AS Diskon3, d.potongan AS Potongan, d.PPN
FROM trpidetail d
JOIN trpiheader h ON h.kodepi = d.kodepi
JOIN vwbarang b ON b.kodebarang = d.kodebarang
LEFT JOIN mssupplier s ON s.kodesupplier = h.kodesupplier
WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0'
  AND d.ID = (SELECT MAX(d2.ID) FROM trpidetail d2 JOIN trpiheader h2 ON h2.kodepi = d2.kodepi
              WHERE d2.kodebarang = d.kodebarang AND h2.kodesupplier = h.kodesupplier
                AND IFNULL(h2.DLT,'0') = '0' AND IFNULL(d2.DLT,'0') = '0');

-- vwsoheader
CREATE OR REPLACE VIEW vwsoheader AS
SELECT h.kodeso AS KodeSo, h.kodesi, h.kodepelanggan, p.namapelanggan AS NamaPelanggan, h.kodesales, h.tanggalfaktur,
       h.tanggalcreated AS TanggalCreated, h.tanggaledit AS TanggalEdit, h.status AS Status, h.catatan,
       IFNULL(h.biaya,0) AS Biaya, IFNULL(h.subtotal,0) AS Subtotal, IFNULL(h.pajak,0) AS Pajak, IFNULL(h.total,0) AS Total
FROM trsoheader h LEFT JOIN mspelanggan p ON p.kodepelanggan = h.kodepelanggan;

-- vwpoheader
CREATE OR REPLACE VIEW vwpoheader AS
SELECT h.kodepo, h.kodepi, h.kodesupplier, s.namasupplier, h.tanggalfaktur, h.tanggalcreated AS TanggalCreated,
       h.tanggaledit, h.status, IFNULL(h.biaya,0) AS biaya, IFNULL(h.subtotal,0) AS subtotal, IFNULL(h.pajak,0) AS pajak,
       IFNULL(h.total,0) AS total
FROM trpoheader h LEFT JOIN mssupplier s ON s.kodesupplier = h.kodesupplier;

-- vwomsetheader
CREATE OR REPLACE VIEW vwomsetheader AS
SELECT kodesi, TanggalFaktur AS tanggalfaktur, kodepelanggan, NamaPelanggan AS namapelanggan, kodesales,
       NamaSales AS namasales, kodedivisi, Status AS status, subtotal, pajak, total
FROM vwsiheader;

-- vwpembayarankonsinyasiheader
CREATE OR REPLACE VIEW vwpembayarankonsinyasiheader AS
SELECT h.kodepembayarankonsi, h.kodekonsinyasi, h.kodepenitip, p.namapenitip, h.kodeakunbayar,
       h.tanggalcreated AS TanggalCreated, h.tanggalcreated AS TanggalEdit, h.total
FROM trpembayarankonsinyasi h LEFT JOIN mspenitip p ON p.kodepenitip = h.kodepenitip
WHERE IFNULL(h.dlt,'0') = '0';

-- vwjurnalheader
CREATE OR REPLACE VIEW vwjurnalheader AS
SELECT h.kodejurnal AS KodeJurnal, h.tanggal AS Tanggal, h.jurnal AS Jurnal, h.tipe AS Tipe, h.subjek AS Subjek,
       h.keterangan AS Keterangan, h.kodedivisi, h.tutup, h.kodepengguna, u.namapengguna AS NamaPengguna,
       IFNULL((SELECT SUM(d.D) FROM trjurnaldetail d WHERE d.kodejurnal = h.kodejurnal AND IFNULL(d.DLT,'0') = '0'),0) AS Debet,
       IFNULL((SELECT SUM(d.K) FROM trjurnaldetail d WHERE d.kodejurnal = h.kodejurnal AND IFNULL(d.DLT,'0') = '0'),0) AS Kredit
FROM trjurnalheader h LEFT JOIN mspengguna u ON u.kodepengguna = h.kodepengguna
WHERE IFNULL(h.DLT,'0') = '0';

-- vwrtp
CREATE OR REPLACE VIEW vwrtp AS
SELECT h.kodertp, h.tanggal, h.sampaitanggal, h.tanggalcreated, h.tanggaledit, h.jalursales, h.kodesales, h.kodedivisi,
       h.kodepelanggan, d.namapelanggan, h.total, d.kodesi, v.TanggalFaktur AS tanggalfaktur, d.totalfaktur, d.returan,
       d.bayar, d.totalbayar
FROM trrtpheader h JOIN trrtpdetail d ON d.kodertp = h.kodertp
LEFT JOIN vwsiheader v ON v.kodesi = d.kodesi
WHERE IFNULL(d.dlt,'0') = '0';

-- vwinvoices
CREATE OR REPLACE VIEW vwinvoices AS
SELECT h.kodesi AS KODESI, h.TanggalFaktur AS tanggalfaktur, h.TanggalJatuhTempo AS tanggaljatuhtempo, h.kodepelanggan,
       h.NamaPelanggan AS namapelanggan, h.alamat, p.telp, p.kodeoutlet, h.jalursales, h.kodesales, h.NamaSales AS namasales,
       d.ID AS id, d.kodebarang, b.namabarang, b.kategori, b.namasupplier, d.qty, d.satuan, d.hargasatuan,
       d.diskon1, d.diskon2, d.diskon3, d.potongan, d.hargatotal, d.PPN AS ppn, d.pajakdetail, d.konversi, d.kodelokasi,
       IFNULL(d.hbkonversi,0) AS hpp, IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0) AS hpptotal,
       h.biaya, h.subtotal, h.pajak, h.total, h.Status AS status
FROM vwsiheader h
JOIN trsidetail d ON d.kodesi = h.kodesi AND IFNULL(d.DLT,'0') = '0'
LEFT JOIN vwbarang b ON b.kodebarang = d.kodebarang
LEFT JOIN mspelanggan p ON p.kodepelanggan = h.kodepelanggan;

-- vwinvoices3
CREATE OR REPLACE VIEW vwinvoices3 AS SELECT * FROM vwinvoices;

-- vwbuktiorderpembelian
CREATE OR REPLACE VIEW vwbuktiorderpembelian AS
SELECT d.id AS ID, h.kodepo, h.tanggalfaktur AS tanggal, h.kodesupplier, s.namasupplier, d.kodebarang, b.namabarang,
       d.qty, d.satuan, d.hargasatuan, d.diskon1, d.diskon2, d.diskon3, d.potongan, d.hargatotal, d.ppn AS PPN,
       d.pajakdetail, d.konversi, d.kodelokasi, d.hbterakhir, d.hpp, d.sisastock,
       d.kodeakunhpp, d.kodeakunpenjualan, d.kodeakunpersediaan, d.kodeakunpotongan
FROM trpoheader h JOIN trpodetail d ON d.kodepo = h.kodepo
LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang
LEFT JOIN mssupplier s ON s.kodesupplier = h.kodesupplier
WHERE IFNULL(d.dlt,'0') = '0';

-- vwdatarecordprdetail
CREATE OR REPLACE VIEW vwdatarecordprdetail AS
SELECT d.ID, d.kodepr, h.tanggalfaktur, d.kodebarang, b.namabarang, b.kategori, b.merk, s.namasupplier,
       d.qty, d.satuan, d.hargasatuan, d.diskon1, d.diskon2, d.diskon3, d.potongan, d.hargatotal, d.PPN, d.pajakdetail,
       d.konversi, d.kodelokasi, d.kodeakunhpp, d.kodeakunpenjualan, d.kodeakunpersediaan, d.urutan
FROM trprdetail d JOIN trprheader h ON h.kodepr = d.kodepr
LEFT JOIN vwbarang b ON b.kodebarang = d.kodebarang
LEFT JOIN mssupplier s ON s.kodesupplier = h.kodesupplier
WHERE IFNULL(d.DLT,'0') = '0';

-- vwdatarecordsodetail
CREATE OR REPLACE VIEW vwdatarecordsodetail AS
SELECT d.ID, d.kodeso, d.kodebarang, b.namabarang, d.qty, d.satuan, d.hargasatuan, d.diskon1, d.diskon2, d.diskon3,
       d.potongan, d.hargatotal, d.PPN, d.pajakdetail AS PajakDetail, d.konversi, d.hbkonversi, d.kodelokasi, d.urutan,
       d.kodeakunhpp, d.kodeakunpenjualan, d.kodeakunpersediaan, d.kodeakunpotongan
FROM trsodetail d LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang;

-- vwdatarecordsrdetail
CREATE OR REPLACE VIEW vwdatarecordsrdetail AS
SELECT d.ID, d.kodesr, h.tanggalfaktur, d.kodebarang, b.namabarang, d.qty, d.satuan, d.hargasatuan, d.diskon1, d.diskon2,
       d.diskon3, d.potongan, d.hargatotal, d.PPN AS ppn, d.pajakdetail, d.konversi, d.hbkonversi, d.kodelokasi,
       COALESCE(d.urutan, 0) AS urut
FROM trsrdetail d JOIN trsrheader h ON h.kodesr = d.kodesr
LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang
WHERE IFNULL(d.DLT,'0') = '0';

-- vwbarangkeluardetail
CREATE OR REPLACE VIEW vwbarangkeluardetail AS
SELECT d.ID AS id, d.kodekeluar, d.kodemasuk, d.kodebarang, COALESCE(t.namabarang, b.namabarang) AS namabarang, d.qty, d.satuan,
       d.harga, d.totalharga, d.konversi, d.kodelokasi, d.kodeakun
FROM trkeluarbarang d LEFT JOIN msbarangtitip t ON t.kodebarang = d.kodebarang LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang;

-- vwbarangmasukdetail
CREATE OR REPLACE VIEW vwbarangmasukdetail AS
SELECT d.ID AS id, d.kodemasuk, d.kodebarang, COALESCE(t.namabarang, b.namabarang) AS namabarang, d.qty, d.satuan,
       d.harga, d.totalharga, d.konversi, d.kodelokasi, d.kodeakun
FROM trmasukbarang d LEFT JOIN msbarangtitip t ON t.kodebarang = d.kodebarang LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang;

-- vwindetail
CREATE OR REPLACE VIEW vwindetail AS
SELECT d.ID AS id, d.kodeinvoices, d.kodebarang, COALESCE(t.namabarang, b.namabarang) AS namabarang, d.qty, d.satuan,
       d.harga, d.totalharga, d.konversi, d.kodelokasi, d.kodeakun
FROM trindetail d LEFT JOIN msbarangtitip t ON t.kodebarang = d.kodebarang LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang;

-- vwkonsinyasidetail
CREATE OR REPLACE VIEW vwkonsinyasidetail AS
SELECT d.kodekonsinyasi, d.kodebarang, b.namabarang, d.qty, d.satuan, d.konversi, d.hargasatuan, d.hargatotal, d.kodelokasi
FROM trkonsinyasidetail d LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang
WHERE IFNULL(d.dlt,'0') = '0';

-- vwrakitandetail
CREATE OR REPLACE VIEW vwrakitandetail AS
SELECT d.ID AS id, d.koderakitan, d.kodebarang, b.namabarang, d.qty, d.qtyk, d.satuan, d.konversi, d.harga, d.total, d.kodelokasi
FROM trrakitandetail d LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang;

-- vwloaddatapembayarankonsinyasi
CREATE OR REPLACE VIEW vwloaddatapembayarankonsinyasi AS
SELECT x.kodekonsinyasi, x.kodebarang, x.namabarang, x.qty, x.satuan, x.konversi, x.hargasatuan, x.kodeakunpersediaan,
       LEAST(x.jual, x.qty) AS jual, x.qty - LEAST(x.jual, x.qty) AS sisa, LEAST(x.jual, x.qty) * x.hargasatuan AS penjualan
FROM (
  SELECT d.kodekonsinyasi, d.kodebarang, b.namabarang, IFNULL(d.qty,0) AS qty, d.satuan, IFNULL(NULLIF(d.konversi,0),1) AS konversi,
         IFNULL(d.hargasatuan,0) AS hargasatuan, b.kodeakunpersediaan,
         IFNULL((SELECT SUM(IFNULL(sd.qty,0) * IFNULL(NULLIF(sd.konversi,0),1)) FROM trsidetail sd
                 JOIN trsiheader sh ON sh.kodesi = sd.kodesi
                 WHERE sd.kodebarang = d.kodebarang AND IFNULL(sh.DLT,'0') = '0' AND IFNULL(sd.DLT,'0') = '0'
                   AND sh.tanggalfaktur >= h.tanggalcreated), 0) / IFNULL(NULLIF(d.konversi,0),1) AS jual
  FROM trkonsinyasidetail d JOIN trkonsinyasiheader h ON h.kodekonsinyasi = d.kodekonsinyasi
  LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang
  WHERE IFNULL(d.dlt,'0') = '0' AND IFNULL(h.dlt,'0') = '0') x;

-- vwlistbarcodesesuaipembelian
CREATE OR REPLACE VIEW vwlistbarcodesesuaipembelian AS
SELECT h.kodepi, h.tanggalfaktur, d.kodebarang, b.namabarang, b.barcode, b.HJ AS hj, d.qty
FROM trpidetail d JOIN trpiheader h ON h.kodepi = d.kodepi
JOIN msbarang b ON b.kodebarang = d.kodebarang
WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0';

-- vwpiutang2
CREATE OR REPLACE VIEW vwpiutang2 AS
SELECT x.kodesi, SUM(x.bayar) AS bayar, SUM(x.returan) AS returan
FROM (
  SELECT d.kodesi, IFNULL(d.bayar,0) AS bayar, 0 AS returan
  FROM trshdetail d JOIN trshheader h ON h.kodesh = d.kodesh
  WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0'
  UNION ALL
  SELECT r.kodesi, r.total, r.total FROM vwsrheader r WHERE UPPER(IFNULL(r.potongfaktur,'N')) = 'Y'
) x GROUP BY x.kodesi;

-- vwlistpiutang
CREATE OR REPLACE VIEW vwlistpiutang AS
SELECT y.* FROM (
  SELECT v.kodesi AS KodeSi, v.kodepelanggan, v.NamaPelanggan, v.TanggalFaktur, v.TanggalJatuhTempo, v.total AS Total,
         IFNULL(p.bayar,0) - IFNULL(p.returan,0) AS Bayar, IFNULL(p.returan,0) AS Returan,
         v.total - IFNULL(p.bayar,0) AS Sisa, v.kodeakuntotal, v.kodesales, v.kodedivisi, v.jalursales
  FROM vwsiheader v LEFT JOIN vwpiutang2 p ON p.kodesi = v.kodesi) y
WHERE ROUND(y.Sisa, 2) > 0;

-- vwhutang2
CREATE OR REPLACE VIEW vwhutang2 AS
SELECT d.kodepi, SUM(IFNULL(d.bayar,0)) AS bayar, SUM(IFNULL(d.returan,0)) AS returan
FROM trphdetail d JOIN trphheader h ON h.kodeph = d.kodeph
WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0'
GROUP BY d.kodepi;

-- vwlisthutang
CREATE OR REPLACE VIEW vwlisthutang AS
SELECT y.* FROM (
  SELECT v.KodePi AS Kodepi, v.KodeAsli AS kodeasli, v.kodesupplier, v.NamaSupplier AS namasupplier, v.TanggalFaktur,
         v.TanggalJatuhTempo AS tanggaljatuhtempo, v.Total AS total, IFNULL(p.bayar,0) AS bayar, IFNULL(p.returan,0) AS returan,
         v.Total - IFNULL(p.bayar,0) AS sisa, v.kodeakuntotal, v.kodedivisi
  FROM vwpiheader v LEFT JOIN vwhutang2 p ON p.kodepi = v.KodePi) y
WHERE ROUND(y.sisa, 2) > 0;

-- vwlaporanhutang
CREATE OR REPLACE VIEW vwlaporanhutang AS
SELECT Kodepi AS kodepi, kodesupplier, namasupplier, TanggalFaktur AS tanggalfaktur, tanggaljatuhtempo, total, bayar, sisa
FROM vwlisthutang;

-- vwpembayaranpiutang
CREATE OR REPLACE VIEW vwpembayaranpiutang AS
SELECT h.kodesh, h.tanggal, d.kodesi, v.TanggalFaktur AS tanggalfaktur, d.namapelanggan, v.kodepelanggan, v.kodesales,
       v.NamaSales AS namasales, d.totalfaktur, d.returan, d.totalbayar, d.bayar AS bayardetail, d.potongan, d.status,
       d.kodeakun, d.kodeakunbayar
FROM trshheader h JOIN trshdetail d ON d.kodesh = h.kodesh
LEFT JOIN vwsiheader v ON v.kodesi = d.kodesi
WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0';

-- vwpembayaranhutang
CREATE OR REPLACE VIEW vwpembayaranhutang AS
SELECT h.kodeph, h.tanggal, d.kodepi, v.TanggalFaktur AS tanggalfaktur, COALESCE(d.namasupplier, v.NamaSupplier) AS namasupplier,
       v.kodesupplier, v.Total AS totalfaktur, d.returan, d.totalbayar, d.bayar AS bayardetail, d.potongan, d.status, d.kodeakun
FROM trphheader h JOIN trphdetail d ON d.kodeph = h.kodeph
LEFT JOIN vwpiheader v ON v.KodePi = d.kodepi
WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0';

-- vwpembayaranpiutangpersupplier
CREATE OR REPLACE VIEW vwpembayaranpiutangpersupplier AS
SELECT h.kodesh, h.tanggal, h.tanggal AS tanggalbayar, d.kodesi, d.namapelanggan, v.kodesales, v.NamaSales AS namasales,
       d.status, sd.kodebarang, sd.hargatotal, b.kodesupplier, b.namasupplier
FROM trshheader h JOIN trshdetail d ON d.kodesh = h.kodesh
JOIN trsidetail sd ON sd.kodesi = d.kodesi AND IFNULL(sd.DLT,'0') = '0'
LEFT JOIN vwsiheader v ON v.kodesi = d.kodesi
LEFT JOIN vwbarang b ON b.kodebarang = sd.kodebarang
WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0';

-- vwavgomset
CREATE OR REPLACE VIEW vwavgomset AS
SELECT kodepelanggan, SUM(total) / COUNT(DISTINCT DATE_FORMAT(TanggalFaktur, '%Y%m')) AS avgomset
FROM vwsiheader GROUP BY kodepelanggan;

-- vwavgpelunasan
CREATE OR REPLACE VIEW vwavgpelunasan AS
SELECT v.kodepelanggan, AVG(DATEDIFF(h.tanggal, v.TanggalFaktur)) AS avgpelunasan
FROM trshdetail d JOIN trshheader h ON h.kodesh = d.kodesh JOIN vwsiheader v ON v.kodesi = d.kodesi
WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0'
GROUP BY v.kodepelanggan;

-- vwpelanggan
CREATE OR REPLACE VIEW vwpelanggan AS
SELECT p.kodepelanggan AS KodePelanggan, p.namapelanggan AS NamaPelanggan, p.alamat AS Alamat, p.telp AS Telp, p.wa,
       p.kodeoutlet, o.jenisoutlet AS JenisOutlet, p.jalursales, j.namajalur AS NamaJalur, p.salescreated,
       s.namasales AS NamaSales, p.kodetingkat, t.tingkatharga AS TingkatHarga, p.limithari AS LimitHari,
       p.limitpiutang AS LimitPiutang,
       IFNULL((SELECT SUM(l.Sisa) FROM vwlistpiutang l WHERE l.kodepelanggan = p.kodepelanggan), 0) AS piutang,
       p.avgomset, p.avgpelunasan, p.aktif
FROM mspelanggan p
LEFT JOIN msjenisoutlet o ON o.kodeoutlet = p.kodeoutlet
LEFT JOIN msjalur j ON j.kodejalur = p.jalursales
LEFT JOIN mssales s ON s.kodesales = p.salescreated
LEFT JOIN mstingkatharga t ON t.kodetingkat = p.kodetingkat
WHERE IFNULL(p.DLT,'0') = '0';

-- vwjalursales
CREATE OR REPLACE VIEW vwjalursales AS
SELECT d.ID AS id, d.kodesales, d.kodejalur, j.namajalur
FROM mssalesdetail d LEFT JOIN msjalur j ON j.kodejalur = d.kodejalur
WHERE IFNULL(d.dlt,'0') = '0';

-- vwjasa
CREATE OR REPLACE VIEW vwjasa AS
SELECT j.kodejasa, j.namajasa, j.kodesupplier, s.namasupplier, j.tarifdasar, j.tarifpengenaan, j.kodeakunhutang,
       j.kodeakunpendapatan, j.aktif, j.tanggaledit
FROM msjasa j LEFT JOIN mssupplier s ON s.kodesupplier = j.kodesupplier;

-- vwjabarkando
CREATE OR REPLACE VIEW vwjabarkando AS
SELECT h.kodesi, h.tanggalfaktur, h.kodepelanggan, d.kodebarang, d.kodelokasi,
       IFNULL(d.qty,0) AS qtyin, 0 AS qtyout, IFNULL(d.qty,0) AS saldo
FROM trsiheader h JOIN trsidetail d ON d.kodesi = h.kodesi
WHERE IFNULL(h.DLT,'0') = '0' AND IFNULL(d.DLT,'0') = '0' AND IFNULL(h.kb,'') <> ''
UNION ALL SELECT kodesi, tanggal, kodepelanggan, kodebarang, kodelokasi, 0, IFNULL(qty,0), -IFNULL(qty,0)
FROM trdodetail WHERE IFNULL(DLT,'0') = '0';

-- vwtransaksido
CREATE OR REPLACE VIEW vwtransaksido AS
SELECT j.kodepelanggan, p.namapelanggan, j.kodebarang, b.namabarang, b.satuan, j.kodelokasi, j.saldo AS qty
FROM vwjabarkando j LEFT JOIN mspelanggan p ON p.kodepelanggan = j.kodepelanggan
LEFT JOIN msbarang b ON b.kodebarang = j.kodebarang;

-- vwbarangsisagudang1
CREATE OR REPLACE VIEW vwbarangsisagudang1 AS
SELECT x.kodepelanggan, x.kodebarang, t.namabarang, t.satuan, t.hargasatuan, t.kodeakunpenghasilan,
       x.kodegudang, SUM(x.qty) AS qty
FROM (
  SELECT h.kodepelanggan, d.kodebarang, d.kodelokasi AS kodegudang, IFNULL(d.qty,0) AS qty
  FROM trmasukbarang d JOIN trmasukbarangheader h ON h.kodemasuk = d.kodemasuk
  UNION ALL
  SELECT h.kodepelanggan, d.kodebarang, d.kodelokasi, -IFNULL(d.qty,0)
  FROM trkeluarbarang d JOIN trkeluarbarangheader h ON h.kodekeluar = d.kodekeluar
) x LEFT JOIN msbarangtitip t ON t.kodebarang = x.kodebarang
GROUP BY x.kodepelanggan, x.kodebarang, x.kodegudang, t.namabarang, t.satuan, t.hargasatuan, t.kodeakunpenghasilan
HAVING SUM(x.qty) > 0;

-- vwruteinv
CREATE OR REPLACE VIEW vwruteinv AS
SELECT kodepelanggan, koderute AS kodeperjalanan, tanggalfaktur AS tanggal
FROM trsiheader WHERE IFNULL(DLT,'0') = '0' AND IFNULL(koderute,'') <> '';

-- vwbuktiperjalanan
CREATE OR REPLACE VIEW vwbuktiperjalanan AS
SELECT r.kodeperjalanan, r.tanggal, s.kodesales AS kodesalesman, j.namajalur AS rute, p.KodePelanggan AS kodepelanggan,
       p.NamaPelanggan AS namapelanggan, p.Alamat AS alamat, p.wa, p.piutang, p.avgomset, p.avgpelunasan,
       p.avgomset AS perkiraanomset, p.avgpelunasan AS perkiraanpelunasan, 1 AS jumlahtoko
FROM vwruteinv r JOIN vwpelanggan p ON p.KodePelanggan = r.kodepelanggan
LEFT JOIN msjalur j ON j.kodejalur = p.jalursales
LEFT JOIN mssalesdetail s ON s.kodejalur = p.jalursales AND IFNULL(s.dlt,'0') = '0';

-- vwdatafakturbelumkirim
CREATE OR REPLACE VIEW vwdatafakturbelumkirim AS
SELECT v.kodesi, v.TanggalFaktur AS tanggalfaktur, v.kodepelanggan, v.NamaPelanggan AS namapelanggan, v.alamat,
       j.namajalur, v.NamaSales AS namasales, v.subtotal, v.total
FROM vwsiheader v LEFT JOIN msjalur j ON j.kodejalur = v.jalursales
WHERE NOT EXISTS (SELECT 1 FROM trkirimdetail k WHERE k.kodesi = v.kodesi AND IFNULL(k.dlt,'0') = '0');

-- vwdatarecordkirim
CREATE OR REPLACE VIEW vwdatarecordkirim AS
SELECT k.kodekirim, k.kodesi, v.TanggalFaktur AS tanggalfaktur, v.NamaPelanggan AS namapelanggan, v.alamat, j.namajalur,
       v.NamaSales AS namasales, k.total
FROM trkirimdetail k LEFT JOIN vwsiheader v ON v.kodesi = k.kodesi
LEFT JOIN msjalur j ON j.kodejalur = v.jalursales
WHERE IFNULL(k.dlt,'0') = '0';
