-- FIFO stored procedures and fx_qtyterjual, written from their callers and the program's own VB
-- fallbacks (FPembelianEdit.SaveFifoAndDebitNote PostFifoPembelianTanpaDlt, FPenjualanEdit.FifoPosting PostFifoPenjualanFlexible /
-- RollbackFifoPenjualan, FReturPembelianEdit.FifoPostingAndReset, FReturPenjualanEdit.FifoRepostAndReset, FLISTOPNAME / FLISTHITUNGFISIK
-- delete fallbacks). Quantities in the FIFO tables are base units (qty * konversi).
-- The post procedures run inside the caller's transaction when it has one, so they start none;
-- the delete procedures are called on their own and run in one transaction.

DELIMITER //

-- Recomputes msstok_saldo_fifo for every location of the items that the document moved.
CREATE PROCEDURE sp_fifo_refresh_saldo(IN p_type VARCHAR(30), IN p_no VARCHAR(50))
BEGIN
  INSERT INTO msstok_saldo_fifo (kodebarang, kodelokasi, qty_saldo, nilai_saldo, hpp_rata, updated_at)
  SELECT p.kodebarang, p.kodelokasi,
         COALESCE(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0),
         COALESCE(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa * l.hpp_unit ELSE 0 END), 0),
         CASE WHEN COALESCE(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) = 0 THEN 0
              ELSE SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa * l.hpp_unit ELSE 0 END)
                   / SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END) END,
         NOW()
  FROM (SELECT DISTINCT m.kodebarang, COALESCE(m.kodelokasi,'') AS kodelokasi FROM trstock_movement m
        WHERE m.kodebarang IN (SELECT x.kodebarang FROM trstock_movement x WHERE x.transaksi_type = p_type AND x.transaksi_no = p_no)
        UNION
        SELECT DISTINCT l2.kodebarang, COALESCE(l2.kodelokasi,'') FROM trfifo_layer l2
        WHERE l2.kodebarang IN (SELECT x.kodebarang FROM trstock_movement x WHERE x.transaksi_type = p_type AND x.transaksi_no = p_no)) p
  LEFT JOIN trfifo_layer l ON l.kodebarang = p.kodebarang AND COALESCE(l.kodelokasi,'') = p.kodelokasi
  GROUP BY p.kodebarang, p.kodelokasi
  ON DUPLICATE KEY UPDATE qty_saldo = VALUES(qty_saldo), nilai_saldo = VALUES(nilai_saldo),
                          hpp_rata = VALUES(hpp_rata), updated_at = VALUES(updated_at);
END //

-- Purchase: one layer and one IN movement per detail row (base qty, unit cost net of inclusive PPN).
CREATE PROCEDURE sp_fifo_post_pembelian(IN p_kodepi VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  IF NOT EXISTS (SELECT 1 FROM trpiheader WHERE kodepi = p_kodepi AND IFNULL(DLT,'0') = '0') THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen pembelian tidak ditemukan / sudah dihapus';
  END IF;
  IF EXISTS (SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id
             WHERE l.source_type = 'PEMBELIAN' AND l.source_no = p_kodepi) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Layer pembelian sudah terpakai, tidak bisa repost otomatis';
  END IF;

  DELETE FROM trstock_movement WHERE transaksi_type = 'PEMBELIAN' AND transaksi_no = p_kodepi;
  DELETE FROM trfifo_layer WHERE source_type = 'PEMBELIAN' AND source_no = p_kodepi;

  INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id,
                            qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by)
  SELECT NOW(), d.kodebarang, COALESCE(d.kodelokasi,''), 'PEMBELIAN', p_kodepi, CAST(d.ID AS CHAR),
         d.qty * d.konversi, d.qty * d.konversi,
         (IFNULL(d.hargatotal,0) - CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN')) = 'INCLUSIVE' AND IFNULL(d.PPN,'N') <> 'N'
                                        THEN IFNULL(d.pajakdetail,0) ELSE 0 END) / (d.qty * d.konversi),
         'OPEN', NOW(), p_user
  FROM trpidetail d JOIN trpiheader h ON h.kodepi = d.kodepi
  WHERE d.kodepi = p_kodepi AND IFNULL(d.DLT,'0') = '0' AND IFNULL(d.konversi,0) > 0 AND IFNULL(d.qty,0) * d.konversi > 0
  ORDER BY d.ID;

  INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi,
                                qty_in, qty_out, nilai_in, nilai_out, created_at, created_by)
  SELECT NOW(), 'PEMBELIAN', p_kodepi, l.source_detail_id, l.kodebarang, l.kodelokasi, l.qty_awal, 0,
         l.qty_awal * l.hpp_unit, 0, NOW(), p_user
  FROM trfifo_layer l WHERE l.source_type = 'PEMBELIAN' AND l.source_no = p_kodepi ORDER BY l.layer_id;

  CALL sp_fifo_refresh_saldo('PEMBELIAN', p_kodepi);
END //

-- Sale: undo the earlier posting, then consume open layers oldest first (the row's own location
-- first, then any location). A shortage raises "Stok FIFO tidak cukup untuk penjualan"; the callers
-- then fall back to their VB poster, which undoes whatever this call wrote. A line with no item
-- (PIUTANG AWAL) moves no stock and is passed by.
CREATE PROCEDURE sp_fifo_post_penjualan(IN p_kodesi VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE v_done INT DEFAULT 0;
  DECLARE v_id VARCHAR(100);
  DECLARE v_barang VARCHAR(50);
  DECLARE v_lokasi VARCHAR(50);
  DECLARE v_need DECIMAL(18,6);
  DECLARE v_layer BIGINT;
  DECLARE v_layer_lokasi VARCHAR(50);
  DECLARE v_sisa DECIMAL(18,6);
  DECLARE v_hpp DECIMAL(18,6);
  DECLARE v_pakai DECIMAL(18,6);
  DECLARE cur CURSOR FOR
    SELECT CAST(ID AS CHAR), kodebarang, COALESCE(kodelokasi,''), IFNULL(qty,0) * COALESCE(NULLIF(konversi,0),1)
    FROM trsidetail WHERE kodesi = p_kodesi AND IFNULL(DLT,'0') = '0' AND IFNULL(kodebarang,'') <> '' ORDER BY ID;
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_done = 1;

  IF NOT EXISTS (SELECT 1 FROM trsiheader WHERE kodesi = p_kodesi AND IFNULL(DLT,'0') = '0') THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen penjualan tidak ditemukan / sudah dihapus';
  END IF;

  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_type = 'PENJUALAN' AND out_no = p_kodesi GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE 'CLOSED' END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_type = 'PENJUALAN' AND out_no = p_kodesi;
  DELETE FROM trfifo_layer WHERE source_type = 'PENJUALAN-DEV' AND source_no = p_kodesi;
  DELETE FROM trstock_movement WHERE transaksi_type = 'PENJUALAN' AND transaksi_no = p_kodesi;

  OPEN cur;
  detail_loop: LOOP
    SET v_done = 0;
    FETCH cur INTO v_id, v_barang, v_lokasi, v_need;
    IF v_done = 1 THEN LEAVE detail_loop; END IF;
    WHILE v_need > 0 DO
      SET v_layer = NULL;
      SELECT layer_id, COALESCE(kodelokasi,''), qty_sisa, hpp_unit INTO v_layer, v_layer_lokasi, v_sisa, v_hpp
      FROM trfifo_layer
      WHERE kodebarang = v_barang AND qty_sisa > 0
      ORDER BY CASE WHEN v_lokasi <> '' AND COALESCE(kodelokasi,'') = v_lokasi THEN 0 ELSE 1 END, tanggal_masuk, layer_id
      LIMIT 1 FOR UPDATE;
      SET v_done = 0;
      IF v_layer IS NULL THEN
        CLOSE cur;
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Stok FIFO tidak cukup untuk penjualan';
      END IF;
      SET v_pakai = LEAST(v_need, v_sisa);
      INSERT INTO trfifo_consumption (tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id,
                                      qty_pakai, hpp_unit, nilai_hpp, created_at, created_by)
      VALUES (NOW(), 'PENJUALAN', p_kodesi, v_id, v_barang, v_layer_lokasi, v_layer, v_pakai, v_hpp, v_pakai * v_hpp, NOW(), p_user);
      UPDATE trfifo_layer
      SET qty_sisa = qty_sisa - v_pakai,
          status_layer = CASE WHEN qty_sisa <= 0 THEN 'CLOSED' ELSE 'OPEN' END,
          updated_at = NOW(), updated_by = p_user
      WHERE layer_id = v_layer;
      INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi,
                                    qty_in, qty_out, nilai_in, nilai_out, created_at, created_by)
      VALUES (NOW(), 'PENJUALAN', p_kodesi, v_id, v_barang, v_layer_lokasi, 0, v_pakai, 0, v_pakai * v_hpp, NOW(), p_user);
      SET v_need = v_need - v_pakai;
    END WHILE;
  END LOOP;
  CLOSE cur;

  UPDATE trsidetail d
  LEFT JOIN (SELECT out_detail_id, SUM(IFNULL(nilai_hpp,0)) AS nilai_hpp FROM trfifo_consumption
             WHERE out_type = 'PENJUALAN' AND out_no = p_kodesi GROUP BY out_detail_id) c ON c.out_detail_id = CAST(d.ID AS CHAR)
  SET d.hbkonversi = CASE WHEN IFNULL(d.qty,0) <= 0 THEN 0 ELSE ROUND(IFNULL(c.nilai_hpp,0) / d.qty, 2) END
  WHERE d.kodesi = p_kodesi AND IFNULL(d.DLT,'0') = '0';

  CALL sp_fifo_refresh_saldo('PENJUALAN', p_kodesi);
END //

-- Purchase return: undo the earlier posting, then consume open layers of the row's item and
-- location oldest first (out_type / transaksi_type RETUR_BELI).
CREATE PROCEDURE sp_fifo_post_retur_pembelian(IN p_kodepr VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE v_done INT DEFAULT 0;
  DECLARE v_id VARCHAR(100);
  DECLARE v_barang VARCHAR(50);
  DECLARE v_lokasi VARCHAR(50);
  DECLARE v_need DECIMAL(18,6);
  DECLARE v_layer BIGINT;
  DECLARE v_sisa DECIMAL(18,6);
  DECLARE v_hpp DECIMAL(18,6);
  DECLARE v_pakai DECIMAL(18,6);
  DECLARE cur CURSOR FOR
    SELECT CAST(ID AS CHAR), kodebarang, COALESCE(kodelokasi,''), IFNULL(qty,0) * konversi
    FROM trprdetail WHERE kodepr = p_kodepr AND IFNULL(DLT,'0') = '0' AND IFNULL(konversi,0) > 0 ORDER BY ID;
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_done = 1;

  IF NOT EXISTS (SELECT 1 FROM trprheader WHERE kodepr = p_kodepr AND IFNULL(DLT,'0') = '0') THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen retur pembelian tidak ditemukan / sudah dihapus';
  END IF;

  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_type = 'RETUR_BELI' AND out_no = p_kodepr GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_BELI' AND out_no = p_kodepr;
  DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_BELI' AND transaksi_no = p_kodepr;

  OPEN cur;
  detail_loop: LOOP
    SET v_done = 0;
    FETCH cur INTO v_id, v_barang, v_lokasi, v_need;
    IF v_done = 1 THEN LEAVE detail_loop; END IF;
    WHILE v_need > 0 DO
      SET v_layer = NULL;
      SELECT layer_id, qty_sisa, hpp_unit INTO v_layer, v_sisa, v_hpp
      FROM trfifo_layer
      WHERE kodebarang = v_barang AND COALESCE(kodelokasi,'') = v_lokasi AND qty_sisa > 0
      ORDER BY tanggal_masuk, layer_id LIMIT 1 FOR UPDATE;
      SET v_done = 0;
      IF v_layer IS NULL THEN
        CLOSE cur;
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Stok FIFO tidak cukup untuk retur pembelian';
      END IF;
      SET v_pakai = LEAST(v_need, v_sisa);
      INSERT INTO trfifo_consumption (tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id,
                                      qty_pakai, hpp_unit, nilai_hpp, created_at, created_by)
      VALUES (NOW(), 'RETUR_BELI', p_kodepr, v_id, v_barang, v_lokasi, v_layer, v_pakai, v_hpp, v_pakai * v_hpp, NOW(), p_user);
      UPDATE trfifo_layer
      SET qty_sisa = qty_sisa - v_pakai,
          status_layer = CASE WHEN qty_sisa <= 0 THEN 'CLOSED' ELSE 'OPEN' END,
          updated_at = NOW(), updated_by = p_user
      WHERE layer_id = v_layer;
      INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi,
                                    qty_in, qty_out, nilai_in, nilai_out, created_at, created_by)
      VALUES (NOW(), 'RETUR_BELI', p_kodepr, v_id, v_barang, v_lokasi, 0, v_pakai, 0, v_pakai * v_hpp, NOW(), p_user);
      SET v_need = v_need - v_pakai;
    END WHILE;
  END LOOP;
  CLOSE cur;

  CALL sp_fifo_refresh_saldo('RETUR_BELI', p_kodepr);
END //

-- Sales return: the returned goods come back as one IN movement and one layer per row, valued at
-- the row's hbkonversi, or else at the cost of the customer's earlier sale of the item. A row
-- whose cost cannot be found is left out; the caller's balance check then reposts it in VB.
CREATE PROCEDURE sp_fifo_post_retur_penjualan(IN p_kodesr VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE v_done INT DEFAULT 0;
  DECLARE v_id VARCHAR(100);
  DECLARE v_barang VARCHAR(50);
  DECLARE v_lokasi VARCHAR(50);
  DECLARE v_satuan VARCHAR(150);
  DECLARE v_harga DECIMAL(18,6);
  DECLARE v_qty DECIMAL(18,6);
  DECLARE v_qtyk DECIMAL(18,6);
  DECLARE v_hb DECIMAL(18,6);
  DECLARE v_pelanggan VARCHAR(50);
  DECLARE cur CURSOR FOR
    SELECT CAST(ID AS CHAR), kodebarang, COALESCE(kodelokasi,''), COALESCE(satuan,''), IFNULL(hargasatuan,0),
           IFNULL(qty,0), IFNULL(qty,0) * IFNULL(konversi,0), IFNULL(hbkonversi,0)
    FROM trsrdetail WHERE kodesr = p_kodesr AND IFNULL(DLT,'0') = '0' ORDER BY ID;
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_done = 1;

  IF NOT EXISTS (SELECT 1 FROM trsrheader WHERE kodesr = p_kodesr AND IFNULL(DLT,'0') = '0') THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen retur penjualan tidak ditemukan / sudah dihapus';
  END IF;
  IF EXISTS (SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id
             WHERE l.source_type = 'RETUR_JUAL' AND l.source_no = p_kodesr) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Layer FIFO retur penjualan sudah terpakai transaksi lain, retur tidak dapat diposting ulang';
  END IF;
  SELECT COALESCE(kodepelanggan,'') INTO v_pelanggan FROM trsrheader WHERE kodesr = p_kodesr LIMIT 1;

  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_type = 'RETUR_JUAL' AND out_no = p_kodesr GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_JUAL' AND out_no = p_kodesr;
  DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_JUAL' AND transaksi_no = p_kodesr;
  DELETE FROM trfifo_layer WHERE source_type = 'RETUR_JUAL' AND source_no = p_kodesr;

  OPEN cur;
  detail_loop: LOOP
    SET v_done = 0;
    FETCH cur INTO v_id, v_barang, v_lokasi, v_satuan, v_harga, v_qty, v_qtyk, v_hb;
    IF v_done = 1 THEN LEAVE detail_loop; END IF;
    IF v_qtyk > 0 THEN
      IF v_hb <= 0 AND v_pelanggan <> '' THEN
        SELECT CASE WHEN IFNULL(sd.qty,0) <= 0 THEN 0
                    WHEN IFNULL(fc.qty_fifo,0) > 0 THEN ROUND(IFNULL(fc.nilai_hpp,0) / sd.qty, 2)
                    ELSE IFNULL(sd.hbkonversi,0) END INTO v_hb
        FROM trsidetail sd JOIN trsiheader sh ON sh.kodesi = sd.kodesi
        LEFT JOIN (SELECT out_no, out_detail_id, SUM(IFNULL(qty_pakai,0)) AS qty_fifo, SUM(IFNULL(nilai_hpp,0)) AS nilai_hpp
                   FROM trfifo_consumption WHERE out_type = 'PENJUALAN' GROUP BY out_no, out_detail_id) fc
               ON fc.out_no = sd.kodesi AND fc.out_detail_id = CAST(sd.ID AS CHAR)
        WHERE sh.kodepelanggan = v_pelanggan AND sd.kodebarang = v_barang
          AND (IFNULL(sd.hbkonversi,0) > 0 OR IFNULL(fc.nilai_hpp,0) > 0)
          AND IFNULL(sh.DLT,'0') = '0' AND IFNULL(sd.DLT,'0') = '0'
        ORDER BY CASE WHEN COALESCE(sd.kodelokasi,'') = v_lokasi THEN 0 ELSE 1 END,
                 CASE WHEN COALESCE(sd.satuan,'') = v_satuan THEN 0 ELSE 1 END,
                 CASE WHEN ABS(IFNULL(sd.hargasatuan,0) - v_harga) < 0.0001 THEN 0 ELSE 1 END,
                 sh.tanggalfaktur DESC, sd.ID DESC
        LIMIT 1;
        SET v_done = 0;
      END IF;
      IF v_hb > 0 THEN
        UPDATE trsrdetail SET hbkonversi = v_hb WHERE kodesr = p_kodesr AND CAST(ID AS CHAR) = v_id;
        INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi,
                                      qty_in, qty_out, nilai_in, nilai_out, created_at, created_by)
        VALUES (NOW(), 'RETUR_JUAL', p_kodesr, v_id, v_barang, v_lokasi, v_qtyk, 0, v_qty * v_hb, 0, NOW(), p_user);
        INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id,
                                  qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by)
        VALUES (NOW(), v_barang, v_lokasi, 'RETUR_JUAL', p_kodesr, v_id, v_qtyk, v_qtyk, (v_qty * v_hb) / v_qtyk, 'OPEN', NOW(), p_user);
      END IF;
    END IF;
  END LOOP;
  CLOSE cur;

  CALL sp_fifo_refresh_saldo('RETUR_JUAL', p_kodesr);
END //

-- Delete a purchase: refused when another document has used its layers; otherwise its movements,
-- layers, lines and header go.
CREATE PROCEDURE sp_fifo_delete_pembelian(IN p_kodepi VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION BEGIN ROLLBACK; RESIGNAL; END;
  START TRANSACTION;
  IF NOT EXISTS (SELECT 1 FROM trpiheader WHERE kodepi = p_kodepi) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen pembelian tidak ditemukan / sudah dihapus';
  END IF;
  IF EXISTS (SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id
             WHERE l.source_type = 'PEMBELIAN' AND l.source_no = p_kodepi) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Pembelian tidak bisa dihapus karena layer FIFO sudah terpakai transaksi lain';
  END IF;
  DELETE FROM trfifo_layer WHERE source_type = 'PEMBELIAN' AND source_no = p_kodepi;
  CALL sp_fifo_refresh_saldo('PEMBELIAN', p_kodepi);
  DELETE FROM trstock_movement WHERE transaksi_type = 'PEMBELIAN' AND transaksi_no = p_kodepi;
  DELETE FROM trpidetail WHERE kodepi = p_kodepi;
  DELETE FROM trpiheader WHERE kodepi = p_kodepi;
  COMMIT;
END //

-- Delete a sale: the layers it drew from get their qty back, then its consumption, movements,
-- lines and header go.
CREATE PROCEDURE sp_fifo_delete_penjualan(IN p_kodesi VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION BEGIN ROLLBACK; RESIGNAL; END;
  START TRANSACTION;
  IF NOT EXISTS (SELECT 1 FROM trsiheader WHERE kodesi = p_kodesi) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen penjualan tidak ditemukan / sudah dihapus';
  END IF;
  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_type = 'PENJUALAN' AND out_no = p_kodesi GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_type = 'PENJUALAN' AND out_no = p_kodesi;
  DELETE FROM trfifo_layer WHERE source_type = 'PENJUALAN-DEV' AND source_no = p_kodesi;
  CALL sp_fifo_refresh_saldo('PENJUALAN', p_kodesi);
  DELETE FROM trstock_movement WHERE transaksi_type = 'PENJUALAN' AND transaksi_no = p_kodesi;
  DELETE FROM trsidetail WHERE kodesi = p_kodesi;
  DELETE FROM trsiheader WHERE kodesi = p_kodesi;
  COMMIT;
END //

-- Delete a purchase return: the layers it drew from get their qty back.
CREATE PROCEDURE sp_fifo_delete_retur_pembelian(IN p_kodepr VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION BEGIN ROLLBACK; RESIGNAL; END;
  START TRANSACTION;
  IF NOT EXISTS (SELECT 1 FROM trprheader WHERE kodepr = p_kodepr) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen retur pembelian tidak ditemukan / sudah dihapus';
  END IF;
  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_type = 'RETUR_BELI' AND out_no = p_kodepr GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_BELI' AND out_no = p_kodepr;
  CALL sp_fifo_refresh_saldo('RETUR_BELI', p_kodepr);
  DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_BELI' AND transaksi_no = p_kodepr;
  DELETE FROM trprdetail WHERE kodepr = p_kodepr;
  DELETE FROM trprheader WHERE kodepr = p_kodepr;
  COMMIT;
END //

-- Delete a sales return: refused when its layers were used since; otherwise its movements,
-- layers, lines and header go.
CREATE PROCEDURE sp_fifo_delete_retur_penjualan(IN p_kodesr VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION BEGIN ROLLBACK; RESIGNAL; END;
  START TRANSACTION;
  IF NOT EXISTS (SELECT 1 FROM trsrheader WHERE kodesr = p_kodesr) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen retur penjualan tidak ditemukan / sudah dihapus';
  END IF;
  IF EXISTS (SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id
             WHERE l.source_type = 'RETUR_JUAL' AND l.source_no = p_kodesr) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Retur penjualan tidak bisa dihapus karena layer FIFO sudah terpakai transaksi lain';
  END IF;
  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_type = 'RETUR_JUAL' AND out_no = p_kodesr GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_JUAL' AND out_no = p_kodesr;
  DELETE FROM trfifo_layer WHERE source_type = 'RETUR_JUAL' AND source_no = p_kodesr;
  CALL sp_fifo_refresh_saldo('RETUR_JUAL', p_kodesr);
  DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_JUAL' AND transaksi_no = p_kodesr;
  DELETE FROM trsrdetail WHERE kodesr = p_kodesr;
  DELETE FROM trsrheader WHERE kodesr = p_kodesr;
  COMMIT;
END //

-- Delete a stock opname (same steps as FLISTOPNAME.DeleteOpnameDenganFifoFallback).
CREATE PROCEDURE sp_fifo_delete_opname(IN p_kodeopname VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION BEGIN ROLLBACK; RESIGNAL; END;
  START TRANSACTION;
  IF NOT EXISTS (SELECT 1 FROM tropnameheader WHERE kodeopname = p_kodeopname) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen opname tidak ditemukan / sudah dihapus';
  END IF;
  IF EXISTS (SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id
             WHERE l.source_no = p_kodeopname AND l.source_type IN ('OPNAME','OPNAME-INIT')
               AND NOT (c.out_type = 'OPNAME' AND c.out_no = p_kodeopname)) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Opname tidak bisa dihapus karena layer FIFO hasil opname sudah terpakai transaksi lain';
  END IF;
  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_type = 'OPNAME' AND out_no = p_kodeopname GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_type = 'OPNAME' AND out_no = p_kodeopname;
  DELETE FROM trfifo_layer WHERE source_type IN ('OPNAME','OPNAME-INIT') AND source_no = p_kodeopname;
  CALL sp_fifo_refresh_saldo('OPNAME', p_kodeopname);
  DELETE FROM trstock_movement WHERE transaksi_type = 'OPNAME' AND transaksi_no = p_kodeopname;
  DELETE FROM tropnamedetail WHERE kodeopname = p_kodeopname;
  DELETE FROM tropnameheader WHERE kodeopname = p_kodeopname;
  COMMIT;
END //

-- Delete a physical count (same steps as FLISTHITUNGFISIK.DeleteHitungFisikDenganFifoFallback).
CREATE PROCEDURE sp_fifo_delete_hitung_fisik(IN p_kodehf VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION BEGIN ROLLBACK; RESIGNAL; END;
  START TRANSACTION;
  IF NOT EXISTS (SELECT 1 FROM trhitungfisikheader WHERE kodehf = p_kodehf) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen hitung fisik tidak ditemukan / sudah dihapus';
  END IF;
  IF EXISTS (SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id
             WHERE l.source_no = p_kodehf AND l.source_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK','HITUNG_FISIK-INIT')
               AND NOT (c.out_no = p_kodehf AND c.out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK'))) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Hitung fisik tidak bisa dihapus karena layer FIFO hasil hitung fisik sudah terpakai transaksi lain';
  END IF;
  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_no = p_kodehf AND out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK') GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_no = p_kodehf AND out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK');
  DELETE FROM trfifo_layer WHERE source_no = p_kodehf AND source_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK','HITUNG_FISIK-INIT');
  DELETE FROM trstock_movement WHERE transaksi_no = p_kodehf AND transaksi_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK');
  DELETE FROM trhitungfisikdetail WHERE kodehf = p_kodehf;
  DELETE FROM trhitungfisikheader WHERE kodehf = p_kodehf;
  COMMIT;
END //

-- Stock transfer (FTRANSFERSTOCKEDIT): undo the earlier posting, then each outgoing row (qty < 0)
-- consumes open layers of its item at its source location oldest first, and each piece consumed
-- becomes a layer at the header's location with the same unit cost and age (out_type, source_type
-- and transaksi_type TRANSFER_STOCK; movements dated on the transfer). A deleted transfer (dlt '1')
-- is only undone.
CREATE PROCEDURE sp_fifo_post_transfer_stock(IN p_kode VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE v_done INT DEFAULT 0;
  DECLARE v_id VARCHAR(100);
  DECLARE v_barang VARCHAR(50);
  DECLARE v_lokasi VARCHAR(50);
  DECLARE v_need DECIMAL(18,6);
  DECLARE v_layer BIGINT;
  DECLARE v_sisa DECIMAL(18,6);
  DECLARE v_hpp DECIMAL(18,6);
  DECLARE v_masuk DATETIME;
  DECLARE v_pakai DECIMAL(18,6);
  DECLARE v_tujuan VARCHAR(50);
  DECLARE v_tanggal DATETIME;
  DECLARE cur CURSOR FOR
    SELECT d.id, d.kodebarang, COALESCE(d.kodelokasi,''), -IFNULL(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)
    FROM trtransferstockdetail d JOIN trtransferstockheader h ON h.kodetransfer = d.kodetransfer
    WHERE d.kodetransfer = p_kode AND IFNULL(d.qty,0) < 0 AND IFNULL(d.dlt,'0') = '0' AND IFNULL(h.dlt,'0') = '0'
    ORDER BY d.id;
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_done = 1;

  IF EXISTS (SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id
             WHERE l.source_type = 'TRANSFER_STOCK' AND l.source_no = p_kode) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Stok hasil transfer sudah terpakai transaksi lain';
  END IF;
  UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption
                          WHERE out_type = 'TRANSFER_STOCK' AND out_no = p_kode GROUP BY layer_id) c ON c.layer_id = l.layer_id
  SET l.qty_sisa = l.qty_sisa + c.qty_pakai,
      l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,
      l.updated_at = NOW(), l.updated_by = p_user;
  DELETE FROM trfifo_consumption WHERE out_type = 'TRANSFER_STOCK' AND out_no = p_kode;
  DELETE FROM trfifo_layer WHERE source_type = 'TRANSFER_STOCK' AND source_no = p_kode;
  CALL sp_fifo_refresh_saldo('TRANSFER_STOCK', p_kode);
  DELETE FROM trstock_movement WHERE transaksi_type = 'TRANSFER_STOCK' AND transaksi_no = p_kode;

  SELECT COALESCE(kodelokasi,''), COALESCE(tanggal, NOW()) INTO v_tujuan, v_tanggal
  FROM trtransferstockheader WHERE kodetransfer = p_kode;
  SET v_done = 0;

  OPEN cur;
  detail_loop: LOOP
    SET v_done = 0;
    FETCH cur INTO v_id, v_barang, v_lokasi, v_need;
    IF v_done = 1 THEN LEAVE detail_loop; END IF;
    WHILE v_need > 0 DO
      SET v_layer = NULL;
      SELECT layer_id, qty_sisa, hpp_unit, tanggal_masuk INTO v_layer, v_sisa, v_hpp, v_masuk
      FROM trfifo_layer
      WHERE kodebarang = v_barang AND COALESCE(kodelokasi,'') = v_lokasi AND qty_sisa > 0
      ORDER BY tanggal_masuk, layer_id LIMIT 1 FOR UPDATE;
      SET v_done = 0;
      IF v_layer IS NULL THEN
        CLOSE cur;
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Stok FIFO tidak cukup untuk transfer stock';
      END IF;
      SET v_pakai = LEAST(v_need, v_sisa);
      INSERT INTO trfifo_consumption (tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id,
                                      qty_pakai, hpp_unit, nilai_hpp, created_at, created_by)
      VALUES (v_tanggal, 'TRANSFER_STOCK', p_kode, v_id, v_barang, v_lokasi, v_layer, v_pakai, v_hpp, v_pakai * v_hpp, NOW(), p_user);
      UPDATE trfifo_layer
      SET qty_sisa = qty_sisa - v_pakai,
          status_layer = CASE WHEN qty_sisa <= 0 THEN 'CLOSED' ELSE 'OPEN' END,
          updated_at = NOW(), updated_by = p_user
      WHERE layer_id = v_layer;
      INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id,
                                qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by)
      VALUES (v_masuk, v_barang, v_tujuan, 'TRANSFER_STOCK', p_kode, v_id, v_pakai, v_pakai, v_hpp, 'OPEN', NOW(), p_user);
      INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi,
                                    qty_in, qty_out, nilai_in, nilai_out, created_at, created_by)
      VALUES (v_tanggal, 'TRANSFER_STOCK', p_kode, v_id, v_barang, v_lokasi, 0, v_pakai, 0, v_pakai * v_hpp, NOW(), p_user),
             (v_tanggal, 'TRANSFER_STOCK', p_kode, v_id, v_barang, v_tujuan, v_pakai, 0, v_pakai * v_hpp, 0, NOW(), p_user);
      SET v_need = v_need - v_pakai;
    END WHILE;
  END LOOP;
  CLOSE cur;

  CALL sp_fifo_refresh_saldo('TRANSFER_STOCK', p_kode);
END //

-- Delete a stock transfer (FLISTTRANSFERSTOCK through FTRANSFERSTOCKEDIT.HapusTransferStockDokumen):
-- its header and rows are marked deleted and its FIFO posting is undone.
CREATE PROCEDURE sp_fifo_delete_transfer_stock(IN p_kode VARCHAR(50), IN p_user VARCHAR(50))
BEGIN
  DECLARE EXIT HANDLER FOR SQLEXCEPTION BEGIN ROLLBACK; RESIGNAL; END;
  START TRANSACTION;
  IF NOT EXISTS (SELECT 1 FROM trtransferstockheader WHERE kodetransfer = p_kode AND IFNULL(dlt,'0') = '0') THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Dokumen transfer stock tidak ditemukan / sudah dihapus';
  END IF;
  UPDATE trtransferstockheader SET dlt = '1' WHERE kodetransfer = p_kode;
  UPDATE trtransferstockdetail SET dlt = '1' WHERE kodetransfer = p_kode;
  CALL sp_fifo_post_transfer_stock(p_kode, p_user);
  COMMIT;
END //

-- Quantity sold of an item: sales lines less sales-return lines, both not deleted
-- (the formula of the fallback in Koneksi.TampilkanInfoBarang).
CREATE FUNCTION fx_qtyterjual(p_kodebarang VARCHAR(50)) RETURNS DECIMAL(18,3)
READS SQL DATA
BEGIN
  RETURN IFNULL((SELECT SUM(IFNULL(d.qty,0)) FROM trsidetail d JOIN trsiheader h ON h.kodesi = d.kodesi
                 WHERE d.kodebarang = p_kodebarang AND IFNULL(d.DLT,'0') = '0' AND IFNULL(h.DLT,'0') = '0'), 0)
       - IFNULL((SELECT SUM(IFNULL(r.qty,0)) FROM trsrdetail r JOIN trsrheader rh ON rh.kodesr = r.kodesr
                 WHERE r.kodebarang = p_kodebarang AND IFNULL(r.DLT,'0') = '0' AND IFNULL(rh.DLT,'0') = '0'), 0);
END //

DELIMITER ;
