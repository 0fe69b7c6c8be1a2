-- Tables of the TALDEDOR schema (MariaDB 10.11), written from what 002_TALDEDOR/src reads and writes.
-- Load in file order into an empty database with db/server.cnf settings (lower_case_table_names=1,
-- non-strict sql_mode, utf8mb4). Flags are plain TINYINT/INT; DLT is the soft-delete mark '0'/'1'.
-- Left to the code: msperusahaan, msppn, trjurnal_staging_*, trfifo_rebuild_batch* (created when missing).

CREATE TABLE mspengguna (
  kodepengguna VARCHAR(50) NOT NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  hakakses VARCHAR(100) NULL,
  kodedivisi VARCHAR(50) NULL,
  namapengguna VARCHAR(150) NULL,
  password VARCHAR(100) NULL,
  PRIMARY KEY (kodepengguna)
);

CREATE TABLE mslogin (
  id BIGINT NOT NULL AUTO_INCREMENT,
  kodepengguna VARCHAR(50) NULL,
  logintime DATETIME NULL,
  namahost VARCHAR(150) NULL,
  PRIMARY KEY (id)
);

CREATE TABLE tr_form_akses (
  kodepengguna VARCHAR(50) NULL,
  MODUL VARCHAR(150) NULL,
  FORM VARCHAR(150) NULL,
  EDIT TINYINT NULL DEFAULT 0,
  HAPUS TINYINT NULL DEFAULT 0,
  LIHAT TINYINT NULL DEFAULT 0,
  REPORT TINYINT NULL DEFAULT 0,
  SUBMODUL VARCHAR(150) NULL,
  TAMBAH TINYINT NULL DEFAULT 0,
  URUT INT NULL DEFAULT 0,
  KEY (kodepengguna, MODUL, FORM)
);

CREATE TABLE form_akses (
  MODUL VARCHAR(150) NULL,
  FORM VARCHAR(150) NULL,
  EDIT TINYINT NULL DEFAULT 0,
  HAPUS TINYINT NULL DEFAULT 0,
  LIHAT TINYINT NULL DEFAULT 0,
  REPORT TINYINT NULL DEFAULT 0,
  SUBMODUL VARCHAR(150) NULL,
  TAMBAH TINYINT NULL DEFAULT 0,
  URUT INT NULL DEFAULT 0,
  KEY (MODUL, FORM)
);

CREATE TABLE modul_akses (
  kodepengguna VARCHAR(50) NULL,
  MODUL VARCHAR(150) NULL,
  LIHAT TINYINT NULL DEFAULT 0,
  KEY (kodepengguna, MODUL)
);

CREATE TABLE trbuttonakses (
  kodepengguna VARCHAR(50) NULL,
  namaform VARCHAR(150) NULL,
  button VARCHAR(100) NULL,
  aktif TINYINT NULL DEFAULT 0,
  KEY (kodepengguna, namaform, button)
);

CREATE TABLE xyz (
  id BIGINT NOT NULL AUTO_INCREMENT,
  jumlahedit INT NULL DEFAULT 0,
  kodepengguna VARCHAR(50) NULL,
  kodetransaksi VARCHAR(50) NULL,
  namapengguna VARCHAR(150) NULL,
  status VARCHAR(100) NULL,
  tanggal DATETIME NULL,
  PRIMARY KEY (id)
);

CREATE TABLE mssettingstock (
  id INT NULL DEFAULT 0,
  status VARCHAR(5) NULL,
  KEY (id)
);

CREATE TABLE mssetupakun (
  FORM VARCHAR(150) NULL,
  deskripsi VARCHAR(150) NULL,
  kodeakun VARCHAR(50) NULL,
  tanggaledit DATETIME NULL,
  KEY (FORM, deskripsi)
);

CREATE TABLE mssupport (
  id BIGINT NOT NULL AUTO_INCREMENT,
  support INT NULL DEFAULT 0,
  tanggal DATETIME NULL,
  PRIMARY KEY (id)
);

CREATE TABLE mssetupwa (
  id BIGINT NOT NULL AUTO_INCREMENT,
  footerwa VARCHAR(500) NULL,
  headerwa VARCHAR(500) NULL,
  PRIMARY KEY (id)
);

CREATE TABLE mstutupbuku (
  tahun INT NULL DEFAULT 0,
  bulan INT NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  tanggalakhir DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalmulai DATETIME NULL,
  KEY (tahun, bulan)
);

CREATE TABLE mslaporanharian_bukubesar (
  kodeakun VARCHAR(50) NOT NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  urut INT NULL DEFAULT 0,
  PRIMARY KEY (kodeakun)
);

CREATE TABLE msdivisi (
  kodedivisi VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  dlt CHAR(1) NULL DEFAULT '0',
  namadivisi VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodedivisi)
);

CREATE TABLE mslokasi (
  kodelokasi VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  kodedivisi VARCHAR(50) NULL,
  lokasi VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodelokasi)
);

CREATE TABLE msgudangpenampung (
  kodegudang VARCHAR(50) NOT NULL,
  namagudang VARCHAR(150) NULL,
  PRIMARY KEY (kodegudang)
);

CREATE TABLE msbarang (
  kodebarang VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  barcode VARCHAR(50) NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  HB DECIMAL(18,2) NULL DEFAULT 0,
  HJ DECIMAL(18,2) NULL DEFAULT 0,
  hpp DECIMAL(18,2) NULL DEFAULT 0,
  jenis VARCHAR(100) NULL,
  kodeakunhpp VARCHAR(50) NULL,
  kodeakunpenjualan VARCHAR(50) NULL,
  kodeakunpersediaan VARCHAR(50) NULL,
  kodekategori VARCHAR(50) NULL,
  kodemerk VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  namabarang VARCHAR(150) NULL,
  ppn VARCHAR(5) NULL,
  satuan VARCHAR(150) NULL,
  satuandefault VARCHAR(150) NULL,
  stockminimum DECIMAL(18,3) NULL DEFAULT 0,
  persen DECIMAL(18,2) NULL DEFAULT 0,
  bertanda VARCHAR(100) NULL,
  keterangan VARCHAR(500) NULL,
  tanggalcreated DATETIME NULL,
  PRIMARY KEY (kodebarang)
);

CREATE TABLE msbarangkonversi (
  ID VARCHAR(100) NULL,
  barcode VARCHAR(50) NULL,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  hbkonversi DECIMAL(18,2) NULL DEFAULT 0,
  hjkonversi DECIMAL(18,2) NULL DEFAULT 0,
  kodebarang VARCHAR(50) NULL,
  kodetingkat VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  KEY (ID)
);

CREATE TABLE mskategori (
  kodekategori VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  diskonpartai11 DECIMAL(18,2) NULL DEFAULT 0,
  diskonpartai12 DECIMAL(18,2) NULL DEFAULT 0,
  diskonpartai13 DECIMAL(18,2) NULL DEFAULT 0,
  diskonpartai21 DECIMAL(18,2) NULL DEFAULT 0,
  diskonpartai22 DECIMAL(18,2) NULL DEFAULT 0,
  diskonpartai23 DECIMAL(18,2) NULL DEFAULT 0,
  kategori VARCHAR(150) NULL,
  program VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodekategori)
);

CREATE TABLE msmerk (
  kodemerk VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  merk VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodemerk)
);

CREATE TABLE mstingkatharga (
  kodetingkat VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  persen DECIMAL(18,2) NULL DEFAULT 0,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tingkatharga VARCHAR(150) NULL,
  PRIMARY KEY (kodetingkat)
);

CREATE TABLE msbarangtitip (
  kodebarang VARCHAR(50) NOT NULL,
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  kodeakunpenghasilan VARCHAR(50) NULL,
  namabarang VARCHAR(150) NULL,
  satuan VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodebarang)
);

CREATE TABLE mscetakbarcode (
  kode VARCHAR(50) NULL,
  barcode VARCHAR(50) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  hargajual DECIMAL(18,2) NULL DEFAULT 0,
  namabarang VARCHAR(150) NULL,
  KEY (kode)
);

CREATE TABLE mssupplier (
  kodesupplier VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  alamat VARCHAR(500) NULL,
  block VARCHAR(150) NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  hutang DECIMAL(18,2) NULL DEFAULT 0,
  jalan VARCHAR(150) NULL,
  kabupaten VARCHAR(150) NULL,
  kecamatan VARCHAR(150) NULL,
  kelurahan VARCHAR(150) NULL,
  kodepos VARCHAR(50) NULL,
  namasupplier VARCHAR(150) NULL,
  namawajibpajak VARCHAR(150) NULL,
  nomor VARCHAR(150) NULL,
  NPWP VARCHAR(150) NULL,
  propinsi VARCHAR(150) NULL,
  rt VARCHAR(150) NULL,
  rw VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  telp VARCHAR(150) NULL,
  PRIMARY KEY (kodesupplier)
);

CREATE TABLE mspelanggan (
  kodepelanggan VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  alamat VARCHAR(500) NULL,
  avgomset DECIMAL(18,2) NULL DEFAULT 0,
  avgpelunasan DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  jalursales VARCHAR(50) NULL,
  kodeoutlet VARCHAR(50) NULL,
  kodetingkat VARCHAR(50) NULL,
  limithari INT NULL DEFAULT 0,
  limitpiutang DECIMAL(18,2) NULL DEFAULT 0,
  namapelanggan VARCHAR(150) NULL,
  piutang DECIMAL(18,2) NULL DEFAULT 0,
  salescreated VARCHAR(50) NULL,
  telp VARCHAR(150) NULL,
  wa VARCHAR(150) NULL,
  PRIMARY KEY (kodepelanggan)
);

CREATE TABLE msjenisoutlet (
  kodeoutlet VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  jenisoutlet VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  PRIMARY KEY (kodeoutlet)
);

CREATE TABLE mssales (
  kodesales VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  alamat VARCHAR(500) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  namasales VARCHAR(150) NULL,
  status VARCHAR(100) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalkerja DATETIME NULL,
  telp VARCHAR(150) NULL,
  PRIMARY KEY (kodesales)
);

CREATE TABLE mssalesdetail (
  ID VARCHAR(100) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  kodejalur VARCHAR(50) NULL,
  kodesales VARCHAR(50) NULL,
  tanggalcreated DATETIME NULL,
  KEY (ID)
);

CREATE TABLE msjalur (
  kodejalur VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  koderute VARCHAR(50) NULL,
  namajalur VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodejalur)
);

CREATE TABLE msrutesales (
  koderute VARCHAR(50) NOT NULL,
  rute VARCHAR(150) NULL,
  PRIMARY KEY (koderute)
);

CREATE TABLE msjasa (
  kodejasa VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  kodeakunhutang VARCHAR(50) NULL,
  kodeakunpendapatan VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  namajasa VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tarifdasar DECIMAL(18,2) NULL DEFAULT 0,
  tarifpengenaan DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodejasa)
);

CREATE TABLE mspenitip (
  kodepenitip VARCHAR(50) NOT NULL,
  alamat VARCHAR(500) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  namapenitip VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodepenitip)
);

CREATE TABLE mspeminjam (
  kodepeminjam VARCHAR(50) NOT NULL,
  alamat VARCHAR(500) NULL,
  kodeanggota VARCHAR(50) NULL,
  namapeminjam VARCHAR(150) NULL,
  platform VARCHAR(100) NULL,
  tanggaledit DATETIME NULL,
  telp VARCHAR(150) NULL,
  PRIMARY KEY (kodepeminjam)
);

CREATE TABLE msanggota (
  kodeanggota VARCHAR(50) NOT NULL,
  alamat VARCHAR(500) NULL,
  namaanggota VARCHAR(150) NULL,
  unitkerja VARCHAR(150) NULL,
  PRIMARY KEY (kodeanggota)
);

CREATE TABLE mspekerja (
  idpekerja VARCHAR(50) NOT NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  alamatpekerja VARCHAR(500) NULL,
  namapekerja VARCHAR(150) NULL,
  status VARCHAR(100) NULL,
  tanggalbekerja DATETIME NULL,
  telppekerja VARCHAR(150) NULL,
  PRIMARY KEY (idpekerja)
);

CREATE TABLE msupahpekerja (
  idpekerja VARCHAR(50) NULL,
  jenisupah VARCHAR(100) NULL,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  kodeakun VARCHAR(50) NULL,
  KEY (idpekerja, jenisupah)
);

CREATE TABLE msakun (
  kodeakun VARCHAR(50) NOT NULL,
  D DECIMAL(18,2) NULL DEFAULT 0,
  dlt CHAR(1) NULL DEFAULT '0',
  grup VARCHAR(150) NULL,
  judul VARCHAR(150) NULL,
  K DECIMAL(18,2) NULL DEFAULT 0,
  kodegrup VARCHAR(50) NULL,
  kodejudul VARCHAR(50) NULL,
  kodesubjudul VARCHAR(50) NULL,
  kunci TINYINT NULL DEFAULT 0,
  namaakun VARCHAR(150) NULL,
  normal VARCHAR(100) NULL,
  subjudul VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodeakun)
);

CREATE TABLE msjudulakun (
  kodejudul VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  namajudul VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodejudul)
);

CREATE TABLE mssubjudul (
  kodesubjudul VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  kodejudul VARCHAR(50) NULL,
  namajudul VARCHAR(150) NULL,
  subjudul VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodesubjudul)
);

CREATE TABLE msgrupakun (
  kodegrup VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  grup VARCHAR(150) NULL,
  kodejudul VARCHAR(50) NULL,
  kodesubjudul VARCHAR(50) NULL,
  namajudul VARCHAR(150) NULL,
  subjudul VARCHAR(150) NULL,
  PRIMARY KEY (kodegrup)
);

CREATE TABLE trjurnalheader (
  kodejurnal VARCHAR(50) NOT NULL,
  D DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  jurnal VARCHAR(100) NULL,
  K DECIMAL(18,2) NULL DEFAULT 0,
  keterangan VARCHAR(500) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodepengguna VARCHAR(50) NULL,
  subjek VARCHAR(500) NULL,
  tanggal DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tipe VARCHAR(100) NULL,
  tutup TINYINT NULL DEFAULT 0,
  PRIMARY KEY (kodejurnal)
);

CREATE TABLE trjurnaldetail (
  ID VARCHAR(100) NULL,
  D DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  K DECIMAL(18,2) NULL DEFAULT 0,
  kodeakun VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodejurnal VARCHAR(50) NULL,
  KEY (ID),
  KEY (kodejurnal)
);

CREATE TABLE trjurnaldetail_history (
  debet DECIMAL(18,2) NULL DEFAULT 0,
  id VARCHAR(100) NULL,
  iddetail VARCHAR(100) NULL,
  jurnal VARCHAR(100) NULL,
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodejurnal VARCHAR(50) NULL,
  kodepengguna VARCHAR(50) NULL,
  kredit DECIMAL(18,2) NULL DEFAULT 0,
  namapengguna VARCHAR(150) NULL,
  posisi VARCHAR(100) NULL,
  revisi INT NULL DEFAULT 0,
  subjek VARCHAR(500) NULL,
  tanggal DATETIME NULL,
  tanggalhistory DATETIME NULL,
  tipe VARCHAR(100) NULL,
  urutan INT NULL DEFAULT 0
);

CREATE TABLE trtipejurnalheader (
  kodetipe VARCHAR(50) NOT NULL,
  jurnal VARCHAR(100) NULL,
  keterangan VARCHAR(500) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tipe VARCHAR(100) NULL,
  PRIMARY KEY (kodetipe)
);

CREATE TABLE trtipejurnaldetail (
  ID VARCHAR(100) NULL,
  kodeakun VARCHAR(50) NULL,
  kodetipe VARCHAR(50) NULL,
  posisi VARCHAR(100) NULL,
  KEY (ID)
);

CREATE TABLE trbukubesar (
  id BIGINT NOT NULL AUTO_INCREMENT,
  d DECIMAL(18,2) NULL DEFAULT 0,
  daritanggal DATETIME NULL,
  divisi VARCHAR(50) NULL,
  k DECIMAL(18,2) NULL DEFAULT 0,
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodetransaksi VARCHAR(50) NULL,
  namaakun VARCHAR(150) NULL,
  objek VARCHAR(500) NULL,
  saldo DECIMAL(18,2) NULL DEFAULT 0,
  sampaitanggal DATETIME NULL,
  tanggaltransaksi DATETIME NULL,
  PRIMARY KEY (id)
);

CREATE TABLE trpoheader (
  kodepo VARCHAR(50) NOT NULL,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  dpp DECIMAL(18,2) NULL DEFAULT 0,
  keterangan VARCHAR(500) NULL,
  kodeasli VARCHAR(50) NULL,
  kodepi VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  netto DECIMAL(18,2) NULL DEFAULT 0,
  pajak DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalfaktur DATETIME NULL,
  tanggaljatuhtempo DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodepo)
);

CREATE TABLE trpodetail (
  id VARCHAR(100) NULL,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  dlt CHAR(1) NULL DEFAULT '0',
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  hbterakhir DECIMAL(18,2) NULL DEFAULT 0,
  hpp DECIMAL(18,2) NULL DEFAULT 0,
  kodeakunhpp VARCHAR(50) NULL,
  kodeakunpenjualan VARCHAR(50) NULL,
  kodeakunpersediaan VARCHAR(50) NULL,
  kodeakunpotongan VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodepo VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  pajakdetail DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  ppn VARCHAR(5) NULL,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  qtymasuk DECIMAL(18,3) NULL DEFAULT 0,
  qtyterjual DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  sisa DECIMAL(18,3) NULL DEFAULT 0,
  sisastock DECIMAL(18,3) NULL DEFAULT 0,
  urutan INT NULL DEFAULT 0,
  KEY (id)
);

CREATE TABLE trpiheader (
  kodepi VARCHAR(50) NOT NULL,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  dpp DECIMAL(18,2) NULL DEFAULT 0,
  keterangan VARCHAR(500) NULL,
  kodeakunbiaya VARCHAR(50) NULL,
  kodeakunpajak VARCHAR(50) NULL,
  kodeakuntotal VARCHAR(50) NULL,
  kodeasli VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  metodeppn VARCHAR(100) NULL,
  netto DECIMAL(18,2) NULL DEFAULT 0,
  pajak DECIMAL(18,2) NULL DEFAULT 0,
  persenppn DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalfaktur DATETIME NULL,
  tanggaljatuhtempo DATETIME NULL,
  tanggalmasuk DATETIME NULL,
  PRIMARY KEY (kodepi)
);

CREATE TABLE trpidetail (
  ID BIGINT NOT NULL AUTO_INCREMENT,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  harga_beli DECIMAL(18,2) NULL DEFAULT 0,
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  hbterakhir DECIMAL(18,2) NULL DEFAULT 0,
  hpp DECIMAL(18,2) NULL DEFAULT 0,
  kodeakunhpp VARCHAR(50) NULL,
  kodeakunpenjualan VARCHAR(50) NULL,
  kodeakunpersediaan VARCHAR(50) NULL,
  kodeakunpotongan VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodepi VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  pajakdetail DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  PPN VARCHAR(5) NULL,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  sisastock DECIMAL(18,3) NULL DEFAULT 0,
  urutan INT NULL DEFAULT 0,
  PRIMARY KEY (ID),
  KEY (kodepi)
);

CREATE TABLE trprheader (
  kodepr VARCHAR(50) NOT NULL,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodeakunbiaya VARCHAR(50) NULL,
  kodeakunpajak VARCHAR(50) NULL,
  kodeakunretur VARCHAR(50) NULL,
  kodeakuntotal VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodeph VARCHAR(50) NULL,
  kodepi VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  nomorfaktur VARCHAR(150) NULL,
  pajak DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalfaktur DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodepr)
);

CREATE TABLE trprdetail (
  ID VARCHAR(100) NULL,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  kodeakunhpp VARCHAR(50) NULL,
  kodeakunpenjualan VARCHAR(50) NULL,
  kodeakunpersediaan VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodepr VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  pajakdetail DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  PPN VARCHAR(5) NULL,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  urutan INT NULL DEFAULT 0,
  KEY (ID),
  KEY (kodepr)
);

CREATE TABLE trphheader (
  kodeph VARCHAR(50) NOT NULL,
  bayar DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodeakunpotongan VARCHAR(50) NULL,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  Subtotal DECIMAL(18,2) NULL DEFAULT 0,
  sumber VARCHAR(100) NULL,
  tanggal DATETIME NULL,
  TanggalCreated DATETIME NULL,
  TanggalEdit DATETIME NULL,
  PRIMARY KEY (kodeph)
);

CREATE TABLE trphdetail (
  totalfaktur DECIMAL(18,2) NULL DEFAULT 0,
  id BIGINT NOT NULL AUTO_INCREMENT,
  bayar DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  kodeakun VARCHAR(50) NULL,
  kodeakunbayar VARCHAR(50) NULL,
  kodeph VARCHAR(50) NULL,
  kodepi VARCHAR(50) NULL,
  namasupplier VARCHAR(150) NULL,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  returan DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  tanggal DATETIME NULL,
  totalbayar DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (id),
  KEY (kodeph)
);

CREATE TABLE trdebitnoteheader (
  kodedebitnote VARCHAR(50) NOT NULL,
  keterangan VARCHAR(500) NULL,
  kodepengguna VARCHAR(50) NULL,
  kodepi VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  ppnbaru DECIMAL(18,2) NULL DEFAULT 0,
  ppnlama DECIMAL(18,2) NULL DEFAULT 0,
  selisihppn DECIMAL(18,2) NULL DEFAULT 0,
  selisihsubtotal DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  subtotalbaru DECIMAL(18,2) NULL DEFAULT 0,
  subtotallama DECIMAL(18,2) NULL DEFAULT 0,
  tanggalcreated DATETIME NULL,
  tanggaldebitnote DATETIME NULL,
  tanggaledit DATETIME NULL,
  totaldampakhutang DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodedebitnote)
);

CREATE TABLE trdebitnotedetail (
  id BIGINT NOT NULL AUTO_INCREMENT,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  hargabaru DECIMAL(18,2) NULL DEFAULT 0,
  hargalama DECIMAL(18,2) NULL DEFAULT 0,
  jenisperubahan VARCHAR(100) NULL,
  kodebarang VARCHAR(50) NULL,
  kodedebitnote VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  ppnbaru DECIMAL(18,2) NULL DEFAULT 0,
  ppnflag VARCHAR(5) NULL,
  ppnlama DECIMAL(18,2) NULL DEFAULT 0,
  qtybaru DECIMAL(18,3) NULL DEFAULT 0,
  qtylama DECIMAL(18,3) NULL DEFAULT 0,
  remainingratio DECIMAL(18,2) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  selisihharga DECIMAL(18,2) NULL DEFAULT 0,
  selisihnilai DECIMAL(18,2) NULL DEFAULT 0,
  selisihqty DECIMAL(18,3) NULL DEFAULT 0,
  tanggalcreated DATETIME NULL,
  totalbaru DECIMAL(18,2) NULL DEFAULT 0,
  totallama DECIMAL(18,2) NULL DEFAULT 0,
  trpidetailid BIGINT NULL,
  urutan INT NULL DEFAULT 0,
  PRIMARY KEY (id)
);

CREATE TABLE trdebitnote_history (
  id BIGINT NOT NULL AUTO_INCREMENT,
  aksi VARCHAR(100) NULL,
  changedcolumns VARCHAR(500) NULL,
  detailid BIGINT NULL,
  detailppnbaru DECIMAL(18,2) NULL DEFAULT 0,
  detailppnlama DECIMAL(18,2) NULL DEFAULT 0,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  hargabaru DECIMAL(18,2) NULL DEFAULT 0,
  hargalama DECIMAL(18,2) NULL DEFAULT 0,
  jenisperubahan VARCHAR(100) NULL,
  keterangan VARCHAR(500) NULL,
  kodebarang VARCHAR(50) NULL,
  kodedebitnote VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodepengguna VARCHAR(50) NULL,
  kodepi VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  namapengguna VARCHAR(150) NULL,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  ppnbaru DECIMAL(18,2) NULL DEFAULT 0,
  ppnflag VARCHAR(5) NULL,
  ppnlama DECIMAL(18,2) NULL DEFAULT 0,
  qtybaru DECIMAL(18,3) NULL DEFAULT 0,
  qtylama DECIMAL(18,3) NULL DEFAULT 0,
  remainingratio DECIMAL(18,2) NULL DEFAULT 0,
  revisi INT NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  selisihharga DECIMAL(18,2) NULL DEFAULT 0,
  selisihnilai DECIMAL(18,2) NULL DEFAULT 0,
  selisihppn DECIMAL(18,2) NULL DEFAULT 0,
  selisihqty DECIMAL(18,3) NULL DEFAULT 0,
  selisihsubtotal DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  subtotalbaru DECIMAL(18,2) NULL DEFAULT 0,
  subtotallama DECIMAL(18,2) NULL DEFAULT 0,
  tanggaldebitnote DATETIME NULL,
  tanggalhistory DATETIME NULL,
  totalbaru DECIMAL(18,2) NULL DEFAULT 0,
  totaldampakhutang DECIMAL(18,2) NULL DEFAULT 0,
  totallama DECIMAL(18,2) NULL DEFAULT 0,
  trpidetailid BIGINT NULL,
  urutan INT NULL DEFAULT 0,
  PRIMARY KEY (id)
);

CREATE TABLE trdebitnote_apallocation (
  id BIGINT NOT NULL AUTO_INCREMENT,
  kodeakunhutang VARCHAR(50) NULL,
  kodedebitnote VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  nominal DECIMAL(18,2) NULL DEFAULT 0,
  tanggal DATETIME NULL,
  PRIMARY KEY (id)
);

CREATE TABLE trhutangpihakketiga (
  kodehutang VARCHAR(50) NOT NULL,
  carapembayaran VARCHAR(100) NULL,
  divisi VARCHAR(50) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodeakunhutang VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  pajak DECIMAL(18,2) NULL DEFAULT 0,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggal DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalJT DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodehutang)
);

CREATE TABLE trbgkeluar (
  id BIGINT NOT NULL AUTO_INCREMENT,
  kodebg VARCHAR(50) NULL,
  kepada VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  nominal DECIMAL(18,2) NULL DEFAULT 0,
  tanggaljatuhtempo DATETIME NULL,
  kodeakun VARCHAR(50) NULL,
  kodeph VARCHAR(50) NULL,
  status VARCHAR(100) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  PRIMARY KEY (id),
  KEY (kodebg),
  KEY (kodeph)
);

CREATE TABLE trpelunasanbgkeluar (
  kode VARCHAR(50) NOT NULL,
  kodebg VARCHAR(50) NULL,
  kepada VARCHAR(150) NULL,
  tanggalbayar DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaljatuhtempo DATETIME NULL,
  nominal DECIMAL(18,2) NULL DEFAULT 0,
  kodeakun VARCHAR(50) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  PRIMARY KEY (kode)
);

CREATE TABLE traudit_sumber_error_beli (
  id BIGINT NOT NULL AUTO_INCREMENT,
  catatan VARCHAR(500) NULL,
  detail_id VARCHAR(100) NULL,
  flagged_at DATETIME NULL,
  flagged_by VARCHAR(50) NULL,
  is_active TINYINT NULL DEFAULT 0,
  issue_code VARCHAR(100) NULL,
  issue_desc VARCHAR(500) NULL,
  kodebarang VARCHAR(50) NULL,
  kodepi VARCHAR(50) NULL,
  resolved_at DATETIME NULL,
  resolved_by VARCHAR(50) NULL,
  PRIMARY KEY (id)
);

CREATE TABLE trsoheader (
  kodeso VARCHAR(50) NOT NULL,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  catatan VARCHAR(500) NULL,
  keterangan VARCHAR(500) NULL,
  kodeakunbiaya VARCHAR(50) NULL,
  kodeakunpajak VARCHAR(50) NULL,
  kodeakuntotal VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  koderute VARCHAR(50) NULL,
  kodesales VARCHAR(50) NULL,
  kodesi VARCHAR(50) NULL,
  metodeppn VARCHAR(100) NULL,
  pajak DECIMAL(18,2) NULL DEFAULT 0,
  persenppn DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalfaktur DATETIME NULL,
  tanggaljatuhtempo DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodeso)
);

CREATE TABLE trsodetail (
  ID VARCHAR(100) NULL,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  hbkonversi DECIMAL(18,2) NULL DEFAULT 0,
  kodeakunhpp VARCHAR(50) NULL,
  kodeakunpenjualan VARCHAR(50) NULL,
  kodeakunpersediaan VARCHAR(50) NULL,
  kodeakunpotongan VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodeso VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  pajakdetail DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  PPN VARCHAR(5) NULL,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  urutan INT NULL DEFAULT 0,
  KEY (ID)
);

CREATE TABLE trsiheader (
  kodesi VARCHAR(50) NOT NULL,
  jumlahcoli INT NULL DEFAULT 0,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  ekspedisi VARCHAR(150) NULL,
  kb VARCHAR(50) NULL,
  keterangan VARCHAR(500) NULL,
  kodeakunbiaya VARCHAR(50) NULL,
  kodeakunpajak VARCHAR(50) NULL,
  kodeakuntotal VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  koderute VARCHAR(50) NULL,
  kodesales VARCHAR(50) NULL,
  metodeppn VARCHAR(100) NULL,
  persenppn DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalekspedisi DATETIME NULL,
  tanggalfaktur DATETIME NULL,
  tanggaljatuhtempo DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  tutup TINYINT NULL DEFAULT 0,
  PRIMARY KEY (kodesi)
);

CREATE TABLE trsidetail (
  ID VARCHAR(100) NULL,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  hbkonversi DECIMAL(18,2) NULL DEFAULT 0,
  kodeakunhpp VARCHAR(50) NULL,
  kodeakunpenjualan VARCHAR(50) NULL,
  kodeakunpersediaan VARCHAR(50) NULL,
  kodeakunpotongan VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodesi VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  pajakdetail DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  PPN VARCHAR(5) NULL,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  tutuphpp TINYINT NULL DEFAULT 0,
  urutan INT NULL DEFAULT 0,
  KEY (ID),
  KEY (kodesi)
);

CREATE TABLE trsidetail_history (
  id BIGINT NOT NULL AUTO_INCREMENT,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  `key` INT NULL,
  kodebarang VARCHAR(50) NULL,
  kodesi VARCHAR(50) NULL,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  PRIMARY KEY (id)
);

CREATE TABLE trsrheader (
  kodesr VARCHAR(50) NOT NULL,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodeakunbiaya VARCHAR(50) NULL,
  kodeakunpajak VARCHAR(50) NULL,
  kodeakunretur VARCHAR(50) NULL,
  kodeakuntotal VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  kodesales VARCHAR(50) NULL,
  kodesh VARCHAR(50) NULL,
  kodesi VARCHAR(50) NULL,
  kodesupplier VARCHAR(50) NULL,
  metodeppn VARCHAR(100) NULL,
  pajak DECIMAL(18,2) NULL DEFAULT 0,
  persenppn DECIMAL(18,2) NULL DEFAULT 0,
  potongfaktur VARCHAR(5) NULL,
  statuspotongfaktur VARCHAR(100) NULL,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggalfaktur DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodesr)
);

CREATE TABLE trsrdetail (
  ID VARCHAR(100) NULL,
  diskon1 DECIMAL(18,2) NULL DEFAULT 0,
  diskon2 DECIMAL(18,2) NULL DEFAULT 0,
  diskon3 DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  hbkonversi DECIMAL(18,2) NULL DEFAULT 0,
  kodeakunhpp VARCHAR(50) NULL,
  kodeakunpenjualan VARCHAR(50) NULL,
  kodeakunpersediaan VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodesr VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  pajakdetail DECIMAL(18,2) NULL DEFAULT 0,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  PPN VARCHAR(5) NULL,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  urutan INT NULL DEFAULT 0,
  KEY (ID),
  KEY (kodesr)
);

CREATE TABLE trshheader (
  kodesh VARCHAR(50) NOT NULL,
  bayar DECIMAL(18,2) NULL DEFAULT 0,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  collector VARCHAR(50) NULL,
  denganbg VARCHAR(5) NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodeakunpotongan VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  koderute VARCHAR(50) NULL,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggal DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodesh)
);

CREATE TABLE trshdetail (
  ID VARCHAR(100) NULL,
  bayar DECIMAL(18,2) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  kodeakun VARCHAR(50) NULL,
  kodeakunbayar VARCHAR(50) NULL,
  kodesh VARCHAR(50) NULL,
  kodesi VARCHAR(50) NULL,
  namapelanggan VARCHAR(150) NULL,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  returan DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  tanggal DATETIME NULL,
  totalbayar DECIMAL(18,2) NULL DEFAULT 0,
  totalfaktur DECIMAL(18,2) NULL DEFAULT 0,
  KEY (ID),
  KEY (kodesh),
  KEY (kodesi)
);

CREATE TABLE trshdetail_history (
  bayar DECIMAL(18,2) NULL DEFAULT 0,
  id VARCHAR(100) NULL,
  kodeakun VARCHAR(50) NULL,
  kodeakunbayar VARCHAR(50) NULL,
  kodepengguna VARCHAR(50) NULL,
  kodesh VARCHAR(50) NULL,
  kodesi VARCHAR(50) NULL,
  namapelanggan VARCHAR(150) NULL,
  namapengguna VARCHAR(150) NULL,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  returan DECIMAL(18,2) NULL DEFAULT 0,
  revisi INT NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  tanggal DATETIME NULL,
  tanggalhistory DATETIME NULL,
  totalbayar DECIMAL(18,2) NULL DEFAULT 0,
  totalfaktur DECIMAL(18,2) NULL DEFAULT 0
);

CREATE TABLE trrtpheader (
  kodertp VARCHAR(50) NOT NULL,
  jalursales VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  kodesales VARCHAR(50) NULL,
  sampaitanggal DATETIME NULL,
  tanggal DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodertp)
);

CREATE TABLE trrtpdetail (
  ID VARCHAR(100) NULL,
  bayar DECIMAL(18,2) NULL DEFAULT 0,
  dlt CHAR(1) NULL DEFAULT '0',
  kodeakun VARCHAR(50) NULL,
  kodertp VARCHAR(50) NULL,
  kodesi VARCHAR(50) NULL,
  namapelanggan VARCHAR(150) NULL,
  returan DECIMAL(18,2) NULL DEFAULT 0,
  status VARCHAR(100) NULL,
  tanggal DATETIME NULL,
  totalbayar DECIMAL(18,2) NULL DEFAULT 0,
  totalfaktur DECIMAL(18,2) NULL DEFAULT 0,
  KEY (ID)
);

CREATE TABLE trpiutangpihakketiga (
  kodepiutang VARCHAR(50) NOT NULL,
  carapembayaran VARCHAR(100) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodeakunpiutang VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  pajak DECIMAL(18,2) NULL DEFAULT 0,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggal DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  tanggaljt DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodepiutang)
);

CREATE TABLE trbgmasuk (
  kodebg VARCHAR(50) NOT NULL,
  dari VARCHAR(150) NULL,
  tanggalcreated DATETIME NULL,
  nominal DECIMAL(18,2) NULL DEFAULT 0,
  tanggaljatuhtempo DATETIME NULL,
  kodeakun VARCHAR(50) NULL,
  kodesh VARCHAR(50) NULL,
  status VARCHAR(100) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  PRIMARY KEY (kodebg),
  KEY (kodesh)
);

CREATE TABLE trpelunasanbgmasuk (
  kode VARCHAR(50) NOT NULL,
  dari VARCHAR(150) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  kodeakun VARCHAR(50) NULL,
  kodebg VARCHAR(50) NULL,
  nominal DECIMAL(18,2) NULL DEFAULT 0,
  tanggalbayar DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaljatuhtempo DATETIME NULL,
  PRIMARY KEY (kode)
);

CREATE TABLE trkirimheader (
  kodekirim VARCHAR(50) NOT NULL,
  daritanggal DATETIME NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  jalursales VARCHAR(50) NULL,
  keterangan VARCHAR(500) NULL,
  notruk VARCHAR(150) NULL,
  salesman VARCHAR(50) NULL,
  sampaitanggal DATETIME NULL,
  sopir VARCHAR(150) NULL,
  tanggal DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  PRIMARY KEY (kodekirim)
);

CREATE TABLE trkirimdetail (
  id BIGINT NOT NULL AUTO_INCREMENT,
  dlt CHAR(1) NULL DEFAULT '0',
  kodekirim VARCHAR(50) NULL,
  kodesi VARCHAR(50) NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (id)
);

CREATE TABLE trinheader (
  kodeinvoices VARCHAR(50) NOT NULL,
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodeakunppn VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  ppn DECIMAL(18,2) NULL DEFAULT 0,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggal DATETIME NULL,
  tanggaledit DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodeinvoices)
);

CREATE TABLE trindetail (
  ID VARCHAR(100) NULL,
  harga DECIMAL(18,2) NULL DEFAULT 0,
  kodeakun VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodeinvoices VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  totalharga DECIMAL(18,2) NULL DEFAULT 0,
  KEY (ID)
);

CREATE TABLE trpromodetail (
  id BIGINT NOT NULL AUTO_INCREMENT,
  kodebarang VARCHAR(50) NULL,
  kodebarangbonus VARCHAR(50) NULL,
  potongan DECIMAL(18,2) NULL DEFAULT 0,
  qtybonus DECIMAL(18,3) NULL DEFAULT 0,
  qtylebih DECIMAL(18,3) NULL DEFAULT 0,
  PRIMARY KEY (id)
);

CREATE TABLE trjabarkando (
  id BIGINT NOT NULL AUTO_INCREMENT,
  daritanggal DATETIME NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  kodetransaksi VARCHAR(50) NULL,
  lokasi VARCHAR(150) NULL,
  namabarang VARCHAR(150) NULL,
  namapelanggan VARCHAR(150) NULL,
  qtyin DECIMAL(18,3) NULL DEFAULT 0,
  qtyout DECIMAL(18,3) NULL DEFAULT 0,
  saldo DECIMAL(18,2) NULL DEFAULT 0,
  sampaitanggal DATETIME NULL,
  tanggaltransaksi DATETIME NULL,
  PRIMARY KEY (id)
);

CREATE TABLE tropnameheader (
  kodeopname VARCHAR(50) NOT NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  stock VARCHAR(100) NULL,
  tanggal DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodeopname)
);

CREATE TABLE tropnamedetail (
  ID VARCHAR(100) NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  harga DECIMAL(18,2) NULL DEFAULT 0,
  kodeakun VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodeopname VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  totalharga DECIMAL(18,2) NULL DEFAULT 0,
  urut INT NULL DEFAULT 0,
  KEY (ID)
);

CREATE TABLE trhitungfisikheader (
  kodehf VARCHAR(50) NOT NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  tanggal DATETIME NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodehf)
);

CREATE TABLE trhitungfisikdetail (
  ID VARCHAR(100) NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  harga DECIMAL(18,2) NULL DEFAULT 0,
  kodebarang VARCHAR(50) NULL,
  kodehf VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  selisih DECIMAL(18,3) NULL DEFAULT 0,
  KEY (ID)
);

CREATE TABLE trrakitanheader (
  koderakitan VARCHAR(50) NOT NULL,
  DLT CHAR(1) NULL DEFAULT '0',
  keterangan VARCHAR(500) NULL,
  kodedivisi VARCHAR(50) NULL,
  subjek VARCHAR(500) NULL,
  tanggal DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (koderakitan)
);

CREATE TABLE trrakitandetail (
  ID VARCHAR(100) NULL,
  harga DECIMAL(18,2) NULL DEFAULT 0,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  koderakitan VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  qtyk DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  KEY (ID)
);

CREATE TABLE trtransferstockheader (
  kodetransfer VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  grandtotal DECIMAL(18,2) NULL DEFAULT 0,
  keterangan VARCHAR(500) NULL,
  kodelokasi VARCHAR(50) NULL,
  subtotal DECIMAL(18,2) NULL DEFAULT 0,
  tanggal DATETIME NULL,
  tanggaledit DATETIME NULL,
  totalharga DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodetransfer)
);

CREATE TABLE trtransferstockdetail (
  id VARCHAR(100) NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  harga DECIMAL(18,2) NULL DEFAULT 0,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodetransfer VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  totalharga DECIMAL(18,2) NULL DEFAULT 0,
  KEY (id)
);

CREATE TABLE trmasukbarangheader (
  kodemasuk VARCHAR(50) NOT NULL,
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  tanggaledit DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodemasuk)
);

CREATE TABLE trmasukbarang (
  ID VARCHAR(100) NULL,
  harga DECIMAL(18,2) NULL DEFAULT 0,
  kodeakun VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodemasuk VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  totalharga DECIMAL(18,2) NULL DEFAULT 0,
  KEY (ID)
);

CREATE TABLE trkeluarbarangheader (
  kodekeluar VARCHAR(50) NOT NULL,
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodepelanggan VARCHAR(50) NULL,
  tanggaledit DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodekeluar)
);

CREATE TABLE trkeluarbarang (
  ID VARCHAR(100) NULL,
  harga DECIMAL(18,2) NULL DEFAULT 0,
  kodeakun VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodekeluar VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  kodemasuk VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  totalharga DECIMAL(18,2) NULL DEFAULT 0,
  KEY (ID)
);

CREATE TABLE trrequestheader (
  kodero VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  tanggal DATETIME NULL,
  PRIMARY KEY (kodero)
);

CREATE TABLE trrequestdetail (
  id BIGINT NOT NULL AUTO_INCREMENT,
  kodebarang VARCHAR(50) NULL,
  kodero VARCHAR(50) NULL,
  satuan VARCHAR(150) NULL,
  selisih DECIMAL(18,3) NULL DEFAULT 0,
  PRIMARY KEY (id)
);

CREATE TABLE trkonsinyasiheader (
  kodekonsinyasi VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  kodepenitip VARCHAR(50) NULL,
  status VARCHAR(100) NULL,
  tanggalcreated DATETIME NULL,
  tanggaledit DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodekonsinyasi)
);

CREATE TABLE trkonsinyasidetail (
  id BIGINT NOT NULL AUTO_INCREMENT,
  dlt CHAR(1) NULL DEFAULT '0',
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  kodebarang VARCHAR(50) NULL,
  kodekonsinyasi VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  PRIMARY KEY (id)
);

CREATE TABLE trpembayarankonsinyasi (
  kodepembayarankonsi VARCHAR(50) NOT NULL,
  dlt CHAR(1) NULL DEFAULT '0',
  kodeakunbayar VARCHAR(50) NULL,
  kodekonsinyasi VARCHAR(50) NULL,
  kodepenitip VARCHAR(50) NULL,
  tanggalcreated DATETIME NULL,
  total DECIMAL(18,2) NULL DEFAULT 0,
  PRIMARY KEY (kodepembayarankonsi)
);

CREATE TABLE trpembayarankonsinyasidetail (
  id BIGINT NOT NULL AUTO_INCREMENT,
  dlt CHAR(1) NULL DEFAULT '0',
  hargasatuan DECIMAL(18,2) NULL DEFAULT 0,
  hargatotal DECIMAL(18,2) NULL DEFAULT 0,
  kodeakunpersediaan VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodepembayarankonsi VARCHAR(50) NULL,
  konversi DECIMAL(18,3) NULL DEFAULT 0,
  qtymasuk DECIMAL(18,3) NULL DEFAULT 0,
  qtyterjual DECIMAL(18,3) NULL DEFAULT 0,
  satuan VARCHAR(150) NULL,
  sisa DECIMAL(18,3) NULL DEFAULT 0,
  PRIMARY KEY (id)
);

CREATE TABLE trfifo_layer (
  layer_id BIGINT NOT NULL AUTO_INCREMENT,
  created_at DATETIME NULL,
  created_by VARCHAR(50) NULL,
  hpp_unit DECIMAL(18,6) NULL DEFAULT 0,
  id BIGINT NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  qty_awal DECIMAL(18,3) NULL DEFAULT 0,
  qty_sisa DECIMAL(18,3) NULL DEFAULT 0,
  source_detail_id VARCHAR(100) NULL,
  source_no VARCHAR(50) NULL,
  source_type VARCHAR(100) NULL,
  status_layer VARCHAR(100) NULL,
  tanggal_masuk DATETIME NULL,
  updated_at DATETIME NULL,
  updated_by VARCHAR(50) NULL,
  PRIMARY KEY (layer_id),
  KEY (kodebarang, kodelokasi),
  KEY (source_type, source_no)
);

CREATE TABLE trfifo_consumption (
  id BIGINT NOT NULL AUTO_INCREMENT,
  created_at DATETIME NULL,
  created_by VARCHAR(50) NULL,
  hpp_unit DECIMAL(18,6) NULL DEFAULT 0,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  layer_id BIGINT NULL,
  nilai_hpp DECIMAL(18,2) NULL DEFAULT 0,
  out_detail_id VARCHAR(100) NULL,
  out_no VARCHAR(50) NULL,
  out_type VARCHAR(100) NULL,
  qty_pakai DECIMAL(18,3) NULL DEFAULT 0,
  tanggal_keluar DATETIME NULL,
  PRIMARY KEY (id),
  KEY (out_type, out_no),
  KEY (layer_id)
);

CREATE TABLE trstock_movement (
  id BIGINT NOT NULL AUTO_INCREMENT,
  created_at DATETIME NULL,
  created_by VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  kodelokasi VARCHAR(50) NULL,
  nilai_in DECIMAL(18,2) NULL DEFAULT 0,
  nilai_out DECIMAL(18,2) NULL DEFAULT 0,
  qty_in DECIMAL(18,3) NULL DEFAULT 0,
  qty_out DECIMAL(18,3) NULL DEFAULT 0,
  ref_detail_id VARCHAR(100) NULL,
  tanggal DATETIME NULL,
  transaksi_no VARCHAR(50) NULL,
  transaksi_type VARCHAR(100) NULL,
  PRIMARY KEY (id),
  KEY (transaksi_type, transaksi_no),
  KEY (kodebarang, kodelokasi)
);

CREATE TABLE msstok_saldo_fifo (
  kodebarang VARCHAR(50) NOT NULL,
  kodelokasi VARCHAR(50) NOT NULL,
  hpp_rata DECIMAL(18,6) NULL DEFAULT 0,
  nilai_saldo DECIMAL(18,2) NULL DEFAULT 0,
  qty_saldo DECIMAL(18,3) NULL DEFAULT 0,
  updated_at DATETIME NULL,
  PRIMARY KEY (kodebarang, kodelokasi)
);

CREATE TABLE trgajiheader (
  id VARCHAR(100) NULL,
  idpekerja VARCHAR(50) NULL,
  keterangan VARCHAR(500) NULL,
  kodeakun VARCHAR(50) NULL,
  kodedivisi VARCHAR(50) NULL,
  nominal DECIMAL(18,2) NULL DEFAULT 0,
  tanggal DATETIME NULL,
  KEY (id)
);

CREATE TABLE trgajidetail (
  id VARCHAR(100) NULL,
  biaya DECIMAL(18,2) NULL DEFAULT 0,
  idpekerja VARCHAR(50) NULL,
  jenisupah VARCHAR(100) NULL,
  kodeakun VARCHAR(50) NULL,
  KEY (id)
);

CREATE TABLE trangsuran (
  id BIGINT NOT NULL AUTO_INCREMENT,
  kodepeminjam VARCHAR(50) NULL,
  PRIMARY KEY (id)
);

CREATE TABLE msasset (
  kodeasset VARCHAR(50) NOT NULL,
  asset VARCHAR(150) NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  PRIMARY KEY (kodeasset)
);

CREATE TABLE msmatauang (
  kodematauang VARCHAR(50) NOT NULL,
  matauang VARCHAR(150) NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  PRIMARY KEY (kodematauang)
);

CREATE TABLE mspromo (
  kodepromo VARCHAR(50) NOT NULL,
  promo VARCHAR(150) NULL,
  aktif VARCHAR(100) NULL DEFAULT 'AKTIF',
  PRIMARY KEY (kodepromo)
);

-- DO stock taken out (FEDITDO)
CREATE TABLE trdodetail (
  ID BIGINT NOT NULL AUTO_INCREMENT,
  kodesi VARCHAR(50) NULL,
  tanggal DATETIME NULL,
  kodepelanggan VARCHAR(50) NULL,
  kodebarang VARCHAR(50) NULL,
  satuan VARCHAR(150) NULL,
  kodelokasi VARCHAR(50) NULL,
  qty DECIMAL(18,3) NULL DEFAULT 0,
  DLT CHAR(1) NULL DEFAULT '0',
  PRIMARY KEY (ID)
);
