-- onmuhasebe.sql - database schema of stokprogram (Microsoft SQL Server, T-SQL).
-- Creates the tables, views and lookup rows that the program's SQL reads and writes
-- in the database "onmuhasebe", plus the demo user (code 1, password 1, administrator).
-- Run it once in an empty database (the file is UTF-8), e.g.:
--   sqlcmd -S <server> -Q "CREATE DATABASE onmuhasebe"
--   sqlcmd -S <server> -d onmuhasebe -f 65001 -i onmuhasebe.sql
-- A Turkish default collation for the database (e.g. Turkish_CI_AS) keeps the program's
-- non-Unicode texts ("İrs.", search patterns) intact.
--
-- Fixed ids the code compares with literals:
--   every *islemturu table and sbt_hareket: 2 = giriş / alış / tahsilat, 3 = çıkış / satış / ödeme
--   (sipariş: 2 = alınan, 3 = verilen; teklif: 2 = verilen, 3 = alınan; iade: 2 = alıştan, 3 = satıştan)
--   sbt_fisislemturu 4 = Stok Açılış (5 = Depo Transfer, for the transfer slip); sbt_kdvdahilharic 2 = KDV hariç, 3 = KDV dahil;
--   sbt_odeme / sbt_odemeturu 2 = açık fatura; sbt_kullaniciyetki 1 = yönetici;
--   sbt_parabirimi 1 = ₺ (default), 2 = $, 3 = € (the code matches the symbols);
--   sbt_depo 2 = default depot.
-- Header columns that the code reads back without a NULL check are NOT NULL with a default
-- (0 / ''); the link columns of the line tables (fis_id, fatura_id, irsaliye_id, iade_id,
-- siparis_id, siparisbaslik_id, teklifbaslik_id) are NULL until the line is linked.
--
-- Customers (cari) have no screen in the program; it reads them through view_cari only.
-- Add one with:
--   INSERT INTO tbl_cari (carikodu, cariadi) VALUES (N'C001', N'Örnek Müşteri');

------------------------------------------------------------------------------------------
-- 1. Lookup tables (operator1.combo_doldur: ValueMember <name>_id, DisplayMember <name>;
--    sbt_kasa and sbt_depo show kasaadi / depoadi)
------------------------------------------------------------------------------------------
CREATE TABLE sbt_bolum (
    bolum_id int IDENTITY(1,1) PRIMARY KEY,
    bolum nvarchar(100) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_hareket (
    hareket_id int IDENTITY(1,1) PRIMARY KEY,
    hareket nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_kasa (
    kasa_id int IDENTITY(1,1) PRIMARY KEY,
    kasaadi nvarchar(100) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_depo (
    depo_id int IDENTITY(1,1) PRIMARY KEY,
    depoadi nvarchar(100) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_carigrubu (
    carigrubu_id int IDENTITY(1,1) PRIMARY KEY,
    carigrubu nvarchar(100) NOT NULL DEFAULT N''
);
-- ust_id 0 = stock group; otherwise a sub-group of the group with that id
CREATE TABLE sbt_stokgrubu (
    stokgrubu_id int IDENTITY(1,1) PRIMARY KEY,
    stokgrubu nvarchar(100) NOT NULL DEFAULT N'',
    ust_id int NOT NULL DEFAULT 0
);
CREATE TABLE sbt_birim (
    birim_id int IDENTITY(1,1) PRIMARY KEY,
    birim nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_kasaislemturu (
    kasaislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    kasaislemturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_fisislemturu (
    fisislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    fisislemturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_faturaislemturu (
    faturaislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    faturaislemturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_irsaliyeislemturu (
    irsaliyeislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    irsaliyeislemturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_odeme (
    odeme_id int IDENTITY(1,1) PRIMARY KEY,
    odeme nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_banka (
    banka_id int IDENTITY(1,1) PRIMARY KEY,
    banka nvarchar(100) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_bankaislemturu (
    bankaislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    bankaislemturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_odemeturu (
    odemeturu_id int IDENTITY(1,1) PRIMARY KEY,
    odemeturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_kdvdahilharic (
    kdvdahilharic_id int IDENTITY(1,1) PRIMARY KEY,
    kdvdahilharic nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_cariislemturu (
    cariislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    cariislemturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_siparisislemturu (
    siparisislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    siparisislemturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_iadeislemturu (
    iadeislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    iadeislemturu nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_yetki (
    yetki_id int IDENTITY(1,1) PRIMARY KEY,
    yetki nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_kullaniciyetki (
    kullaniciyetki_id int IDENTITY(1,1) PRIMARY KEY,
    kullaniciyetki nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_taksit (
    taksit_id int IDENTITY(1,1) PRIMARY KEY,
    taksit nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_il (
    il_id int IDENTITY(1,1) PRIMARY KEY,
    il nvarchar(50) NOT NULL DEFAULT N''
);
CREATE TABLE sbt_teklifislemturu (
    teklifislemturu_id int IDENTITY(1,1) PRIMARY KEY,
    teklifislemturu nvarchar(50) NOT NULL DEFAULT N''
);
-- nvarchar: holds N'₺'
CREATE TABLE sbt_parabirimi (
    parabirimi_id int IDENTITY(1,1) PRIMARY KEY,
    parabirimi nvarchar(10) NOT NULL DEFAULT N''
);

------------------------------------------------------------------------------------------
-- 2. Master data: items, customers, users
------------------------------------------------------------------------------------------
-- barkod holds digits only (the code compares it with numbers and takes MAX(CONVERT(float,barkod)))
CREATE TABLE tbl_stok (
    stok_id int IDENTITY(1,1) PRIMARY KEY,
    barkod nvarchar(50) NOT NULL DEFAULT N'',
    stokkodu nvarchar(50) NOT NULL DEFAULT N'',
    stokadi nvarchar(200) NOT NULL DEFAULT N'',
    ozelkod nvarchar(50) NOT NULL DEFAULT N'',
    ozellikler nvarchar(max) NOT NULL DEFAULT N'',
    stokgrubu_id int NOT NULL DEFAULT 0,
    stokaltgrubu_id int NOT NULL DEFAULT 0,
    birim_id int NOT NULL DEFAULT 0,
    depo_id int NOT NULL DEFAULT 0,
    raf nvarchar(50) NOT NULL DEFAULT N'',
    goz nvarchar(50) NOT NULL DEFAULT N'',
    minumumseviye int NOT NULL DEFAULT 0,
    alisfiyati money NOT NULL DEFAULT 0,
    alisparabirimi_id int NOT NULL DEFAULT 1,
    tlalisfiyati money NOT NULL DEFAULT 0,
    toptanalisfiyati money NOT NULL DEFAULT 0,
    satisfiyati money NOT NULL DEFAULT 0,
    satisparabirimi_id int NOT NULL DEFAULT 1,
    tlsatisfiyati money NOT NULL DEFAULT 0,
    toptansatisfiyati money NOT NULL DEFAULT 0,
    kdv float NOT NULL DEFAULT 0,
    resim1 varbinary(max) NULL
);

-- customers: read only through view_cari
CREATE TABLE tbl_cari (
    cari_id int IDENTITY(1,1) PRIMARY KEY,
    carikodu nvarchar(50) NOT NULL DEFAULT N'',
    cariadi nvarchar(200) NOT NULL DEFAULT N''
);

-- users; kullaniciyetki_id 1 = administrator
CREATE TABLE tbl_kullanicionmuhasebe (
    kullanici_id int IDENTITY(1,1) PRIMARY KEY,
    kullanicikod nvarchar(50) NOT NULL DEFAULT N'',
    kullanicisifre nvarchar(50) NOT NULL DEFAULT N'',
    ad nvarchar(50) NOT NULL DEFAULT N'',
    soyad nvarchar(50) NOT NULL DEFAULT N'',
    telefon nvarchar(50) NOT NULL DEFAULT N'',
    email nvarchar(100) NOT NULL DEFAULT N'',
    adres nvarchar(500) NOT NULL DEFAULT N'',
    kullaniciyetki_id int NOT NULL DEFAULT 0
);

------------------------------------------------------------------------------------------
-- 3. Document headers (the code inserts them and reads the key with SCOPE_IDENTITY()).
--    *no: document number as digit text (the code takes MAX(CONVERT(int, *no)) + 1).
--    Status texts: '' / 'F' (done) / 'S' / 'Sip.' / 'Tek.' / 'İrs.'.
------------------------------------------------------------------------------------------
-- stock vouchers: fisislemturu 2 = giriş, 3 = çıkış, 4 = açılış
CREATE TABLE tbl_fis (
    fis_id int IDENTITY(1,1) PRIMARY KEY,
    fisno nvarchar(20) NOT NULL DEFAULT N'',
    fistarihi date NULL,
    fissaati time NULL,
    fisislemturu_id int NOT NULL DEFAULT 0,
    depogiris_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    bolum_id int NOT NULL DEFAULT 0,
    cari_id int NOT NULL DEFAULT 0,
    aciklama nvarchar(max) NOT NULL DEFAULT N'',
    faturalanmadurumu nvarchar(10) NOT NULL DEFAULT N'',
    odeme_id int NOT NULL DEFAULT 0,
    odemeturu_id int NOT NULL DEFAULT 0,
    parabirimi_id int NOT NULL DEFAULT 0,
    tlbirimfiyat money NOT NULL DEFAULT 0,
    toplammiktar int NOT NULL DEFAULT 0,
    toplamtutar money NOT NULL DEFAULT 0,
    toplamiskonto money NOT NULL DEFAULT 0,
    toplamaratoplam money NOT NULL DEFAULT 0,
    toplamkdvtutari money NOT NULL DEFAULT 0,
    geneltoplam money NOT NULL DEFAULT 0
);

-- invoices: faturaislemturu 2 = alış, 3 = satış.
-- durumu: the waybill screens read it from an invoice row and block new lines when it is 'F';
-- no screen writes it, so it stays ''.
CREATE TABLE tbl_fatura (
    fatura_id int IDENTITY(1,1) PRIMARY KEY,
    faturano nvarchar(20) NOT NULL DEFAULT N'',
    faturatarihi date NULL,
    faturasaati time NULL,
    vadetarihi date NULL,
    sevktarihi date NULL,
    faturaislemturu_id int NOT NULL DEFAULT 0,
    depogiris_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    cari_id int NOT NULL DEFAULT 0,
    aciklama nvarchar(max) NOT NULL DEFAULT N'',
    faturalanmadurumu nvarchar(10) NOT NULL DEFAULT N'',
    durumu nvarchar(10) NOT NULL DEFAULT N'',
    odeme_id int NOT NULL DEFAULT 0,
    odemeturu_id int NOT NULL DEFAULT 0,
    toplammiktar int NOT NULL DEFAULT 0,
    toplamtutar money NOT NULL DEFAULT 0,
    toplamiskonto money NOT NULL DEFAULT 0,
    toplamaratoplam money NOT NULL DEFAULT 0,
    toplamkdvtutari money NOT NULL DEFAULT 0,
    geneltoplam money NOT NULL DEFAULT 0
);

-- waybills: irsaliyeislemturu 2 = giriş (alım), 3 = çıkış (sevk).
-- odeme_id is never written; the waybill list reads odeme / odeme_id from view_irsaliye.
CREATE TABLE tbl_irsaliye (
    irsaliye_id int IDENTITY(1,1) PRIMARY KEY,
    irsaliyeno nvarchar(20) NOT NULL DEFAULT N'',
    irsaliyetarihi date NULL,
    irsaliyesaati time NULL,
    vadetarihi date NULL,
    irsaliyeislemturu_id int NOT NULL DEFAULT 0,
    depogiris_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    cari_id int NOT NULL DEFAULT 0,
    aciklama nvarchar(max) NOT NULL DEFAULT N'',
    durumu nvarchar(10) NOT NULL DEFAULT N'',
    odeme_id int NOT NULL DEFAULT 0,
    toplammiktar int NOT NULL DEFAULT 0,
    toplamtutar money NOT NULL DEFAULT 0,
    toplamiskonto money NOT NULL DEFAULT 0,
    toplamaratoplam money NOT NULL DEFAULT 0,
    toplamkdvtutari money NOT NULL DEFAULT 0,
    geneltoplam money NOT NULL DEFAULT 0
);

-- returns: iadeislemturu 2 = alıştan iade, 3 = satıştan iade
CREATE TABLE tbl_iade (
    iade_id int IDENTITY(1,1) PRIMARY KEY,
    iadeno nvarchar(20) NOT NULL DEFAULT N'',
    iadetarihi date NULL,
    iadesaati time NULL,
    vadetarihi date NULL,
    iadeislemturu_id int NOT NULL DEFAULT 0,
    depogiris_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    cari_id int NOT NULL DEFAULT 0,
    aciklama nvarchar(max) NOT NULL DEFAULT N'',
    odeme_id int NOT NULL DEFAULT 0,
    odemeturu_id int NOT NULL DEFAULT 0,
    toplammiktar int NOT NULL DEFAULT 0,
    toplamtutar money NOT NULL DEFAULT 0,
    toplamiskonto money NOT NULL DEFAULT 0,
    toplamaratoplam money NOT NULL DEFAULT 0,
    toplamkdvtutari money NOT NULL DEFAULT 0,
    geneltoplam money NOT NULL DEFAULT 0
);

-- orders: siparisislemturu 2 = alınan sipariş, 3 = verilen sipariş
CREATE TABLE tbl_siparisbaslik (
    siparisbaslik_id int IDENTITY(1,1) PRIMARY KEY,
    siparisno nvarchar(20) NOT NULL DEFAULT N'',
    siparistarihi date NULL,
    siparissaati time NULL,
    gecerliliktarihi date NULL,
    siparisislemturu_id int NOT NULL DEFAULT 0,
    depogiris_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    cari_id int NOT NULL DEFAULT 0,
    aciklama nvarchar(max) NOT NULL DEFAULT N'',
    durumu nvarchar(10) NOT NULL DEFAULT N'',
    odeme_id int NOT NULL DEFAULT 0,
    odemeturu_id int NOT NULL DEFAULT 0,
    toplammiktar int NOT NULL DEFAULT 0,
    toplamtutar money NOT NULL DEFAULT 0,
    toplamiskonto money NOT NULL DEFAULT 0,
    toplamaratoplam money NOT NULL DEFAULT 0,
    toplamkdvtutari money NOT NULL DEFAULT 0,
    geneltoplam money NOT NULL DEFAULT 0
);

-- quotations: teklifislemturu 2 = verilen teklif, 3 = alınan teklif
CREATE TABLE tbl_teklifbaslik (
    teklifbaslik_id int IDENTITY(1,1) PRIMARY KEY,
    teklifno nvarchar(20) NOT NULL DEFAULT N'',
    tekliftarihi date NULL,
    teklifsaati time NULL,
    teslimtarihi date NULL,
    teklifislemturu_id int NOT NULL DEFAULT 0,
    depogiris_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    cari_id int NOT NULL DEFAULT 0,
    aciklama nvarchar(max) NOT NULL DEFAULT N'',
    durumu nvarchar(10) NOT NULL DEFAULT N'',
    toplammiktar int NOT NULL DEFAULT 0,
    toplamtutar money NOT NULL DEFAULT 0,
    toplamiskonto money NOT NULL DEFAULT 0,
    toplamaratoplam money NOT NULL DEFAULT 0,
    toplamkdvtutari money NOT NULL DEFAULT 0,
    geneltoplam money NOT NULL DEFAULT 0
);

------------------------------------------------------------------------------------------
-- 4. Line tables. depocikis_id is the depot of the line, for incoming lines too.
--    Link columns stay NULL until the line belongs to that document.
------------------------------------------------------------------------------------------
-- stock movements: hareket_id 2 = giriş, 3 = çıkış; siparis_id -> tbl_siparisbaslik
CREATE TABLE tbl_stokhareket (
    stokhareket_id int IDENTITY(1,1) PRIMARY KEY,
    stok_id int NOT NULL DEFAULT 0,
    hareket_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    miktar int NOT NULL DEFAULT 0,
    birimfiyat money NOT NULL DEFAULT 0,
    parabirimi_id int NOT NULL DEFAULT 0,
    tlbirimfiyat money NOT NULL DEFAULT 0,
    tutar money NOT NULL DEFAULT 0,
    kdvdahilharic_id int NOT NULL DEFAULT 0,
    kdvorani float NOT NULL DEFAULT 0,
    indirimorani float NOT NULL DEFAULT 0,
    kdvtutari float NOT NULL DEFAULT 0,
    indirimtutari float NOT NULL DEFAULT 0,
    aratoplamtutari float NOT NULL DEFAULT 0,
    geneltutar float NOT NULL DEFAULT 0,
    fis_id int NULL,
    fatura_id int NULL,
    irsaliye_id int NULL,
    iade_id int NULL,
    siparis_id int NULL
);

CREATE TABLE tbl_siparisdetay (
    siparisdetay_id int IDENTITY(1,1) PRIMARY KEY,
    stok_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    miktar int NOT NULL DEFAULT 0,
    birimfiyat money NOT NULL DEFAULT 0,
    parabirimi_id int NOT NULL DEFAULT 0,
    tlbirimfiyat money NOT NULL DEFAULT 0,
    tutar money NOT NULL DEFAULT 0,
    kdvdahilharic_id int NOT NULL DEFAULT 0,
    kdvorani float NOT NULL DEFAULT 0,
    indirimorani float NOT NULL DEFAULT 0,
    kdvtutari float NOT NULL DEFAULT 0,
    indirimtutari float NOT NULL DEFAULT 0,
    aratoplamtutari float NOT NULL DEFAULT 0,
    geneltutar float NOT NULL DEFAULT 0,
    siparisbaslik_id int NULL,
    teklifbaslik_id int NULL,
    fatura_id int NULL
);

CREATE TABLE tbl_teklifdetay (
    teklifdetay_id int IDENTITY(1,1) PRIMARY KEY,
    stok_id int NOT NULL DEFAULT 0,
    depocikis_id int NOT NULL DEFAULT 0,
    miktar int NOT NULL DEFAULT 0,
    birimfiyat money NOT NULL DEFAULT 0,
    parabirimi_id int NOT NULL DEFAULT 0,
    tlbirimfiyat money NOT NULL DEFAULT 0,
    tutar money NOT NULL DEFAULT 0,
    kdvdahilharic_id int NOT NULL DEFAULT 0,
    kdvorani float NOT NULL DEFAULT 0,
    indirimorani float NOT NULL DEFAULT 0,
    kdvtutari float NOT NULL DEFAULT 0,
    indirimtutari float NOT NULL DEFAULT 0,
    aratoplamtutari float NOT NULL DEFAULT 0,
    geneltutar float NOT NULL DEFAULT 0,
    teklifbaslik_id int NULL
);

------------------------------------------------------------------------------------------
-- 5. Cash, bank and customer account movements. The program only counts their rows at
--    login and takes max(makbuzno) per *islemturu_id (2 = tahsilat, 3 = ödeme).
------------------------------------------------------------------------------------------
CREATE TABLE tbl_kasahareket (
    kasahareket_id int IDENTITY(1,1) PRIMARY KEY,
    makbuzno int NOT NULL DEFAULT 0,
    kasaislemturu_id int NOT NULL DEFAULT 0
);
CREATE TABLE tbl_bankahesaphareket (
    bankahesaphareket_id int IDENTITY(1,1) PRIMARY KEY,
    makbuzno int NOT NULL DEFAULT 0,
    bankaislemturu_id int NOT NULL DEFAULT 0
);
CREATE TABLE tbl_carihareket (
    carihareket_id int IDENTITY(1,1) PRIMARY KEY,
    makbuzno int NOT NULL DEFAULT 0,
    cariislemturu_id int NOT NULL DEFAULT 0
);

------------------------------------------------------------------------------------------
-- 6. Licence keys (the login screen's hidden licence button reads and updates them; the
--    program looks for this table in the onmuhasebe database of its licence server).
------------------------------------------------------------------------------------------
CREATE TABLE tbl_lisans (
    lisans_id int IDENTITY(1,1) PRIMARY KEY,
    lisans nvarchar(50) NOT NULL DEFAULT N'',
    cpuno nvarchar(100) NOT NULL DEFAULT N'',
    durum nvarchar(10) NOT NULL DEFAULT N''
);
GO

------------------------------------------------------------------------------------------
-- 7. Views
------------------------------------------------------------------------------------------
CREATE VIEW view_cari AS
SELECT c.cari_id, c.carikodu, c.cariadi
FROM tbl_cari c;
GO

CREATE VIEW view_kullanicionmuhasebe AS
SELECT k.kullanici_id, k.kullanicikod, k.kullanicikod AS kod, k.kullanicisifre,
       k.ad, k.soyad, k.telefon, k.email, k.adres,
       k.kullaniciyetki_id, y.kullaniciyetki
FROM tbl_kullanicionmuhasebe k
LEFT JOIN sbt_kullaniciyetki y ON y.kullaniciyetki_id = k.kullaniciyetki_id;
GO

-- stokaltgrubu: the sub-group is a row of sbt_stokgrubu too
CREATE VIEW view_stok AS
SELECT s.stok_id, s.barkod, s.stokkodu, s.stokadi, s.ozelkod, s.ozellikler,
       s.stokgrubu_id, g.stokgrubu, s.stokaltgrubu_id, ag.stokgrubu AS stokaltgrubu,
       s.birim_id, b.birim, s.depo_id, d.depoadi, s.raf, s.goz, s.minumumseviye,
       s.alisfiyati, s.alisparabirimi_id, ap.parabirimi AS alisparabirimi,
       s.tlalisfiyati, s.toptanalisfiyati,
       s.satisfiyati, s.satisparabirimi_id, sp.parabirimi AS satisparabirimi,
       s.tlsatisfiyati, s.toptansatisfiyati,
       s.kdv, s.resim1
FROM tbl_stok s
LEFT JOIN sbt_stokgrubu g ON g.stokgrubu_id = s.stokgrubu_id
LEFT JOIN sbt_stokgrubu ag ON ag.stokgrubu_id = s.stokaltgrubu_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id
LEFT JOIN sbt_depo d ON d.depo_id = s.depo_id
LEFT JOIN sbt_parabirimi ap ON ap.parabirimi_id = s.alisparabirimi_id
LEFT JOIN sbt_parabirimi sp ON sp.parabirimi_id = s.satisparabirimi_id;
GO

-- price list (rpstokliste grid and stoklistesi report)
CREATE VIEW view_stokliste AS
SELECT s.stok_id, s.stokkodu, s.stokadi, s.stokgrubu_id, g.stokgrubu, s.birim_id, b.birim,
       s.raf, s.goz, s.alisfiyati, s.satisfiyati, s.toptanalisfiyati, s.toptansatisfiyati
FROM tbl_stok s
LEFT JOIN sbt_stokgrubu g ON g.stokgrubu_id = s.stokgrubu_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id;
GO

-- stock balance per item: giris = sum of hareket 2 lines, cikis = sum of hareket 3 lines
CREATE VIEW view_stokdurumu AS
SELECT s.stok_id, s.stokkodu, s.stokadi, s.stokgrubu_id, g.stokgrubu, s.birim_id, b.birim,
       COALESCE(SUM(CASE WHEN h.hareket_id = 2 THEN h.miktar ELSE 0 END), 0) AS giris,
       COALESCE(SUM(CASE WHEN h.hareket_id = 3 THEN h.miktar ELSE 0 END), 0) AS cikis,
       COALESCE(SUM(CASE WHEN h.hareket_id = 2 THEN h.miktar WHEN h.hareket_id = 3 THEN 0 - h.miktar ELSE 0 END), 0) AS kalan
FROM tbl_stok s
LEFT JOIN tbl_stokhareket h ON h.stok_id = s.stok_id
LEFT JOIN sbt_stokgrubu g ON g.stokgrubu_id = s.stokgrubu_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id
GROUP BY s.stok_id, s.stokkodu, s.stokadi, s.stokgrubu_id, g.stokgrubu, s.birim_id, b.birim;
GO

CREATE VIEW view_stokhareket AS
SELECT h.stokhareket_id, h.fis_id, h.fatura_id, h.irsaliye_id, h.iade_id,
       h.stok_id, s.stokkodu, s.stokadi, s.birim_id, b.birim, h.hareket_id,
       h.miktar, h.birimfiyat, h.parabirimi_id, p.parabirimi, h.tlbirimfiyat, h.tutar,
       h.kdvdahilharic_id, h.kdvorani, h.kdvtutari, h.indirimorani, h.indirimtutari, h.geneltutar
FROM tbl_stokhareket h
LEFT JOIN tbl_stok s ON s.stok_id = h.stok_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id
LEFT JOIN sbt_parabirimi p ON p.parabirimi_id = h.parabirimi_id;
GO

CREATE VIEW view_fis AS
SELECT f.fis_id, f.fisno, f.fistarihi, f.fissaati, f.fisislemturu_id,
       f.depogiris_id, f.depocikis_id, f.bolum_id, f.cari_id, f.aciklama,
       f.toplammiktar, f.toplamtutar
FROM tbl_fis f;
GO

-- the waybill list filters on the display names depogiris, depocikis, irsaliyeislemturu
CREATE VIEW view_irsaliye AS
SELECT i.irsaliye_id, i.irsaliyeno, i.irsaliyetarihi, i.irsaliyesaati, i.vadetarihi, i.durumu,
       i.irsaliyeislemturu_id, t.irsaliyeislemturu,
       i.depogiris_id, dg.depoadi AS depogiris, i.depocikis_id, dc.depoadi AS depocikis,
       i.cari_id, c.cariadi, i.aciklama, i.odeme_id, o.odeme,
       i.toplammiktar, i.toplamtutar, i.toplamaratoplam, i.toplamkdvtutari, i.geneltoplam
FROM tbl_irsaliye i
LEFT JOIN sbt_irsaliyeislemturu t ON t.irsaliyeislemturu_id = i.irsaliyeislemturu_id
LEFT JOIN sbt_depo dg ON dg.depo_id = i.depogiris_id
LEFT JOIN sbt_depo dc ON dc.depo_id = i.depocikis_id
LEFT JOIN tbl_cari c ON c.cari_id = i.cari_id
LEFT JOIN sbt_odeme o ON o.odeme_id = i.odeme_id;
GO

-- the return list filters on the display names depogiris, depocikis, iadeislemturu
CREATE VIEW view_iade AS
SELECT i.iade_id, i.iadeno, i.iadetarihi, i.iadesaati, i.vadetarihi,
       i.iadeislemturu_id, t.iadeislemturu,
       i.depogiris_id, dg.depoadi AS depogiris, i.depocikis_id, dc.depoadi AS depocikis,
       i.cari_id, c.cariadi, i.aciklama, i.odeme_id, o.odeme, i.odemeturu_id,
       i.toplammiktar, i.toplamtutar, i.toplamiskonto, i.toplamaratoplam, i.toplamkdvtutari, i.geneltoplam
FROM tbl_iade i
LEFT JOIN sbt_iadeislemturu t ON t.iadeislemturu_id = i.iadeislemturu_id
LEFT JOIN sbt_depo dg ON dg.depo_id = i.depogiris_id
LEFT JOIN sbt_depo dc ON dc.depo_id = i.depocikis_id
LEFT JOIN tbl_cari c ON c.cari_id = i.cari_id
LEFT JOIN sbt_odeme o ON o.odeme_id = i.odeme_id;
GO

CREATE VIEW view_siparisbaslik AS
SELECT s.siparisbaslik_id, s.siparisno, s.siparistarihi, s.siparissaati, s.gecerliliktarihi,
       s.siparisislemturu_id, s.depogiris_id, s.depocikis_id, s.cari_id, s.aciklama,
       s.toplammiktar, s.toplamtutar, s.toplamiskonto, s.toplamaratoplam, s.toplamkdvtutari, s.geneltoplam
FROM tbl_siparisbaslik s;
GO

-- the same order headers under the name some screens use
CREATE VIEW view_siparis AS
SELECT s.siparisbaslik_id, s.siparisno, s.siparistarihi, s.siparissaati,
       s.siparisislemturu_id, s.depocikis_id, s.cari_id, s.aciklama,
       s.toplammiktar, s.toplamtutar, s.toplamiskonto, s.toplamaratoplam, s.toplamkdvtutari, s.geneltoplam
FROM tbl_siparisbaslik s;
GO

CREATE VIEW view_siparisdetay AS
SELECT d.siparisdetay_id, d.siparisbaslik_id, d.teklifbaslik_id, d.fatura_id,
       d.stok_id, s.stokkodu, s.stokadi, s.birim_id, b.birim, d.depocikis_id,
       d.miktar, d.birimfiyat, d.parabirimi_id, p.parabirimi, d.tlbirimfiyat, d.tutar,
       d.kdvdahilharic_id, d.kdvorani, d.kdvtutari, d.indirimorani, d.indirimtutari,
       d.aratoplamtutari, d.geneltutar
FROM tbl_siparisdetay d
LEFT JOIN tbl_stok s ON s.stok_id = d.stok_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id
LEFT JOIN sbt_parabirimi p ON p.parabirimi_id = d.parabirimi_id;
GO

CREATE VIEW view_teklifbaslik AS
SELECT t.teklifbaslik_id, t.teklifno, t.tekliftarihi, t.teklifsaati, t.teslimtarihi,
       t.teklifislemturu_id, t.depogiris_id, t.depocikis_id, t.cari_id, t.aciklama,
       t.toplammiktar, t.toplamtutar, t.toplamiskonto, t.toplamaratoplam, t.toplamkdvtutari, t.geneltoplam
FROM tbl_teklifbaslik t;
GO

CREATE VIEW view_teklifdetay AS
SELECT d.teklifdetay_id, d.teklifbaslik_id,
       d.stok_id, s.stokkodu, s.stokadi, s.birim_id, b.birim, d.depocikis_id,
       d.miktar, d.birimfiyat, d.parabirimi_id, p.parabirimi, d.tlbirimfiyat, d.tutar,
       d.kdvdahilharic_id, d.kdvorani, d.kdvtutari, d.indirimorani, d.indirimtutari,
       d.aratoplamtutari, d.geneltutar
FROM tbl_teklifdetay d
LEFT JOIN tbl_stok s ON s.stok_id = d.stok_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id
LEFT JOIN sbt_parabirimi p ON p.parabirimi_id = d.parabirimi_id;
GO

-- print views (FastReport layouts fatura.frx, irsaliye.frx, iade.frx): one row per line
CREATE VIEW view_faturarapor AS
SELECT f.fatura_id, f.faturano, f.faturatarihi, f.faturasaati, f.vadetarihi, f.sevktarihi,
       f.faturaislemturu_id, ft.faturaislemturu, f.cari_id, c.carikodu, c.cariadi, f.aciklama,
       f.toplammiktar, f.toplamtutar, f.toplamiskonto, f.toplamaratoplam, f.toplamkdvtutari, f.geneltoplam,
       h.stokhareket_id, h.stok_id, s.stokkodu, s.stokadi, s.barkod, b.birim,
       h.miktar, h.birimfiyat, p.parabirimi, h.tlbirimfiyat, h.tutar,
       h.indirimorani, h.indirimtutari, h.kdvorani, h.kdvtutari, h.geneltutar
FROM tbl_fatura f
LEFT JOIN sbt_faturaislemturu ft ON ft.faturaislemturu_id = f.faturaislemturu_id
LEFT JOIN tbl_cari c ON c.cari_id = f.cari_id
LEFT JOIN tbl_stokhareket h ON h.fatura_id = f.fatura_id
LEFT JOIN tbl_stok s ON s.stok_id = h.stok_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id
LEFT JOIN sbt_parabirimi p ON p.parabirimi_id = h.parabirimi_id;
GO

CREATE VIEW view_irsaliyerapor AS
SELECT i.irsaliye_id, i.irsaliyeno, i.irsaliyetarihi, i.irsaliyesaati, i.vadetarihi, i.durumu,
       i.irsaliyeislemturu_id, t.irsaliyeislemturu, dg.depoadi AS depogiris, dc.depoadi AS depocikis,
       i.cari_id, c.carikodu, c.cariadi, i.aciklama,
       i.toplammiktar, i.toplamtutar, i.toplamiskonto, i.toplamaratoplam, i.toplamkdvtutari, i.geneltoplam,
       h.stokhareket_id, h.stok_id, s.stokkodu, s.stokadi, s.barkod, b.birim,
       h.miktar, h.birimfiyat, p.parabirimi, h.tlbirimfiyat, h.tutar,
       h.indirimorani, h.indirimtutari, h.kdvorani, h.kdvtutari, h.geneltutar
FROM tbl_irsaliye i
LEFT JOIN sbt_irsaliyeislemturu t ON t.irsaliyeislemturu_id = i.irsaliyeislemturu_id
LEFT JOIN sbt_depo dg ON dg.depo_id = i.depogiris_id
LEFT JOIN sbt_depo dc ON dc.depo_id = i.depocikis_id
LEFT JOIN tbl_cari c ON c.cari_id = i.cari_id
LEFT JOIN tbl_stokhareket h ON h.irsaliye_id = i.irsaliye_id
LEFT JOIN tbl_stok s ON s.stok_id = h.stok_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id
LEFT JOIN sbt_parabirimi p ON p.parabirimi_id = h.parabirimi_id;
GO

CREATE VIEW view_iaderapor AS
SELECT i.iade_id, i.iadeno, i.iadetarihi, i.iadesaati, i.vadetarihi,
       i.iadeislemturu_id, t.iadeislemturu, dg.depoadi AS depogiris, dc.depoadi AS depocikis,
       i.cari_id, c.carikodu, c.cariadi, i.aciklama,
       i.toplammiktar, i.toplamtutar, i.toplamiskonto, i.toplamaratoplam, i.toplamkdvtutari, i.geneltoplam,
       h.stokhareket_id, h.stok_id, s.stokkodu, s.stokadi, s.barkod, b.birim,
       h.miktar, h.birimfiyat, p.parabirimi, h.tlbirimfiyat, h.tutar,
       h.indirimorani, h.indirimtutari, h.kdvorani, h.kdvtutari, h.geneltutar
FROM tbl_iade i
LEFT JOIN sbt_iadeislemturu t ON t.iadeislemturu_id = i.iadeislemturu_id
LEFT JOIN sbt_depo dg ON dg.depo_id = i.depogiris_id
LEFT JOIN sbt_depo dc ON dc.depo_id = i.depocikis_id
LEFT JOIN tbl_cari c ON c.cari_id = i.cari_id
LEFT JOIN tbl_stokhareket h ON h.iade_id = i.iade_id
LEFT JOIN tbl_stok s ON s.stok_id = h.stok_id
LEFT JOIN sbt_birim b ON b.birim_id = s.birim_id
LEFT JOIN sbt_parabirimi p ON p.parabirimi_id = h.parabirimi_id;
GO

------------------------------------------------------------------------------------------
-- 8. Lookup rows. Ids that the code compares with literals and that do not start at 1 are
--    inserted explicitly; the other tables get their ids 1, 2, 3 … in insert order.
------------------------------------------------------------------------------------------
SET IDENTITY_INSERT sbt_hareket ON;
INSERT INTO sbt_hareket (hareket_id, hareket) VALUES (2, N'Giriş');
INSERT INTO sbt_hareket (hareket_id, hareket) VALUES (3, N'Çıkış');
SET IDENTITY_INSERT sbt_hareket OFF;
GO

SET IDENTITY_INSERT sbt_fisislemturu ON;
INSERT INTO sbt_fisislemturu (fisislemturu_id, fisislemturu) VALUES (2, N'Stok Girişi');
INSERT INTO sbt_fisislemturu (fisislemturu_id, fisislemturu) VALUES (3, N'Stok Çıkışı');
INSERT INTO sbt_fisislemturu (fisislemturu_id, fisislemturu) VALUES (4, N'Stok Açılış');
INSERT INTO sbt_fisislemturu (fisislemturu_id, fisislemturu) VALUES (5, N'Depo Transfer');
SET IDENTITY_INSERT sbt_fisislemturu OFF;
GO

SET IDENTITY_INSERT sbt_faturaislemturu ON;
INSERT INTO sbt_faturaislemturu (faturaislemturu_id, faturaislemturu) VALUES (2, N'Alış Faturası');
INSERT INTO sbt_faturaislemturu (faturaislemturu_id, faturaislemturu) VALUES (3, N'Satış Faturası');
SET IDENTITY_INSERT sbt_faturaislemturu OFF;
GO

SET IDENTITY_INSERT sbt_irsaliyeislemturu ON;
INSERT INTO sbt_irsaliyeislemturu (irsaliyeislemturu_id, irsaliyeislemturu) VALUES (2, N'Alım İrsaliyesi');
INSERT INTO sbt_irsaliyeislemturu (irsaliyeislemturu_id, irsaliyeislemturu) VALUES (3, N'Sevk İrsaliyesi');
SET IDENTITY_INSERT sbt_irsaliyeislemturu OFF;
GO

SET IDENTITY_INSERT sbt_iadeislemturu ON;
INSERT INTO sbt_iadeislemturu (iadeislemturu_id, iadeislemturu) VALUES (2, N'Alıştan İade');
INSERT INTO sbt_iadeislemturu (iadeislemturu_id, iadeislemturu) VALUES (3, N'Satıştan İade');
SET IDENTITY_INSERT sbt_iadeislemturu OFF;
GO

SET IDENTITY_INSERT sbt_siparisislemturu ON;
INSERT INTO sbt_siparisislemturu (siparisislemturu_id, siparisislemturu) VALUES (2, N'Alınan Sipariş');
INSERT INTO sbt_siparisislemturu (siparisislemturu_id, siparisislemturu) VALUES (3, N'Verilen Sipariş');
SET IDENTITY_INSERT sbt_siparisislemturu OFF;
GO

SET IDENTITY_INSERT sbt_teklifislemturu ON;
INSERT INTO sbt_teklifislemturu (teklifislemturu_id, teklifislemturu) VALUES (2, N'Verilen Teklif');
INSERT INTO sbt_teklifislemturu (teklifislemturu_id, teklifislemturu) VALUES (3, N'Alınan Teklif');
SET IDENTITY_INSERT sbt_teklifislemturu OFF;
GO

SET IDENTITY_INSERT sbt_kasaislemturu ON;
INSERT INTO sbt_kasaislemturu (kasaislemturu_id, kasaislemturu) VALUES (2, N'Tahsilat');
INSERT INTO sbt_kasaislemturu (kasaislemturu_id, kasaislemturu) VALUES (3, N'Ödeme');
SET IDENTITY_INSERT sbt_kasaislemturu OFF;
GO

SET IDENTITY_INSERT sbt_bankaislemturu ON;
INSERT INTO sbt_bankaislemturu (bankaislemturu_id, bankaislemturu) VALUES (2, N'Tahsilat');
INSERT INTO sbt_bankaislemturu (bankaislemturu_id, bankaislemturu) VALUES (3, N'Ödeme');
SET IDENTITY_INSERT sbt_bankaislemturu OFF;
GO

SET IDENTITY_INSERT sbt_cariislemturu ON;
INSERT INTO sbt_cariislemturu (cariislemturu_id, cariislemturu) VALUES (2, N'Tahsilat');
INSERT INTO sbt_cariislemturu (cariislemturu_id, cariislemturu) VALUES (3, N'Ödeme');
SET IDENTITY_INSERT sbt_cariislemturu OFF;
GO

SET IDENTITY_INSERT sbt_kdvdahilharic ON;
INSERT INTO sbt_kdvdahilharic (kdvdahilharic_id, kdvdahilharic) VALUES (2, N'KDV Hariç');
INSERT INTO sbt_kdvdahilharic (kdvdahilharic_id, kdvdahilharic) VALUES (3, N'KDV Dahil');
SET IDENTITY_INSERT sbt_kdvdahilharic OFF;
GO

SET IDENTITY_INSERT sbt_odeme ON;
INSERT INTO sbt_odeme (odeme_id, odeme) VALUES (2, N'Açık Fatura');
INSERT INTO sbt_odeme (odeme_id, odeme) VALUES (3, N'Kapalı Fatura');
SET IDENTITY_INSERT sbt_odeme OFF;
GO

SET IDENTITY_INSERT sbt_odemeturu ON;
INSERT INTO sbt_odemeturu (odemeturu_id, odemeturu) VALUES (2, N'Açık Fatura');
INSERT INTO sbt_odemeturu (odemeturu_id, odemeturu) VALUES (3, N'Nakit');
INSERT INTO sbt_odemeturu (odemeturu_id, odemeturu) VALUES (4, N'Kredi Kartı');
SET IDENTITY_INSERT sbt_odemeturu OFF;
GO

-- 1 = Yönetici (administrator), 2 = Kullanıcı
INSERT INTO sbt_kullaniciyetki (kullaniciyetki) VALUES (N'Yönetici');
INSERT INTO sbt_kullaniciyetki (kullaniciyetki) VALUES (N'Kullanıcı');

-- 1 = ₺ (the default), 2 = $, 3 = €
INSERT INTO sbt_parabirimi (parabirimi) VALUES (N'₺');
INSERT INTO sbt_parabirimi (parabirimi) VALUES (N'$');
INSERT INTO sbt_parabirimi (parabirimi) VALUES (N'€');

-- 2 = Merkez Depo, the depot the screens preselect
INSERT INTO sbt_depo (depoadi) VALUES (N'Şube Depo');
INSERT INTO sbt_depo (depoadi) VALUES (N'Merkez Depo');

-- the stock card and the vouchers refuse an empty unit, group, sub-group or section
INSERT INTO sbt_birim (birim) VALUES (N'Adet');
INSERT INTO sbt_bolum (bolum) VALUES (N'Genel');
INSERT INTO sbt_stokgrubu (stokgrubu, ust_id) VALUES (N'Genel', 0);
INSERT INTO sbt_stokgrubu (stokgrubu, ust_id) VALUES (N'Genel Alt Grup', 1);
GO

-- demo user shown on the login screen: code 1, password 1, administrator
INSERT INTO tbl_kullanicionmuhasebe (kullanicikod, kullanicisifre, ad, soyad, kullaniciyetki_id)
VALUES (N'1', N'1', N'Demo', N'Kullanıcı', 1);
GO
