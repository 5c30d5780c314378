' Binds Windows Forms controls to SQL Server tables through a control-naming convention.
' combo_doldur fills a ComboBox from the lookup table picked by combotip. aktar loads one record
' into a panel's controls. komut_calistir reads the same panel to build and run a query, insert,
' update, delete or clear, and calls iliski_dizisi to add left outer joins for queries. In aktar
' and komut_calistir the table name is the panel name minus its first four characters, and a
' control name such as "txt_nva_ad" gives a prefix, a type tag and a column name. Combos should be
' filled before either method reads them, because both work with the bound values.
Imports System.Data.SqlClient

Public Class operator1

    ''' <summary>
    ''' Each value picks one Case in combo_doldur, which decides the table, the display column and
    ''' the value column bound to the combo.
    ''' </summary>
    Enum combotip
        bolum = 1 ' sbt_bolum tablosunun id ve isim degerlerini doldurmaya yarıyor aşağıdaki tiplerde cümlenin sekil olarak farklılıgına dikkat edin
        hareket = 2
        kasa = 3
        depo = 4
        carigrubu = 5
        stokgrubu = 6
        birim = 7
        kasaislemturu = 8
        fisislemturu = 9
        faturaislemturu = 10
        odeme = 11
        banka = 12
        bankaislemturu = 13
        odemeturu = 14
        kdvdahilharic = 15
        irsaliyeislemturu = 16
        cariislemturu = 17
        siparisislemturu = 18
        iadeislemturu = 19
        yetki = 20
        taksit = 21
        odemedurumu = 22
        il = 23
        teklifislemturu = 24
        stokaltgrubu = 25
        stokaltgrubutum = 26
        kullaniciyetki = 27
        parabirimi = 28
    End Enum
    Private sonuc As String = ""
    ''' <summary>
    ''' Shared loop variable: aktar and komut_calistir both iterate with it, so after either call it
    ''' holds the last control of the panel.
    ''' </summary>
    Private con As Control
    Private dizi As New ArrayList
    ''' <summary>
    ''' Counter for the loop in aktar that rebuilds the column name from the split control name.
    ''' </summary>
    Private i As Integer
    Private sorgu As String
    ''' <summary>
    ''' Every command in this class takes a new connection from this object instead of sharing one.
    ''' </summary>
    Private vtb As New veritabani
    ''' <summary>
    ''' Chr(39) is the single quote, so this holds a LIKE wildcard already wrapped in quotes.
    ''' </summary>
    Private str As String = Chr(39) & "%" & Chr(39)
    Private stokacilis = "Stok Açılış"
    Private stokgiris = "Stok Girişi"
    Private stokcikis = "Stok Çıkışı"
    Private depotransfer = "Depo Transfer"

    ''' <summary>
    ''' Every Case follows the same steps: set the query, fill a DataSet through a SqlDataAdapter,
    ''' bind its first table, point DisplayMember at the text column and ValueMember at the id
    ''' column, then select SecID. The adapter opens and closes the connection itself, so no Open
    ''' call is needed. UstID is only read by the stokaltgrubu case.
    ''' </summary>
    Sub combo_doldur(ByVal DDL As ComboBox, ByVal Tip As combotip, Optional ByVal SecID As Integer = 0, Optional ByVal UstID As Integer = 0)
        Dim Cmd As New SqlCommand
        Cmd.Connection = vtb.CreateConnectionFromSettings()
        ' A Tip that has no matching Case falls through the Select, and the combo is left as it
        ' was.
        Select Case Tip
            Case combotip.bolum
                Cmd.CommandText = "select bolum_id,bolum from sbt_bolum"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "bolum"
                DDL.ValueMember = "bolum_id"
                DDL.SelectedValue = SecID
            Case combotip.hareket
                Cmd.CommandText = "select hareket_id,hareket from sbt_hareket"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "hareket"
                DDL.ValueMember = "hareket_id"
                DDL.SelectedValue = SecID
            Case combotip.kasa
                ' Because this uses "select *", sbt_kasa must have kasaadi and kasa_id columns, or
                ' binding the members fails.
                Cmd.CommandText = "select * from sbt_kasa"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "kasaadi"
                DDL.ValueMember = "kasa_id"
                DDL.SelectedValue = SecID
            Case combotip.depo
                Cmd.CommandText = "select * from sbt_depo"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "depoadi"
                DDL.ValueMember = "depo_id"
                DDL.SelectedValue = SecID
            Case combotip.carigrubu
                Cmd.CommandText = "select carigrubu_id, carigrubu from sbt_carigrubu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "carigrubu"
                DDL.ValueMember = "carigrubu_id"
                DDL.SelectedValue = SecID
            Case combotip.stokgrubu
                ' Only top-level groups (ust_id = 0) are listed. stokaltgrubutum below takes every
                ' subgroup, and stokaltgrubu takes the children of a single parent.
                Cmd.CommandText = "select stokgrubu_id,stokgrubu from sbt_stokgrubu where ust_id=0"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "stokgrubu"
                DDL.ValueMember = "stokgrubu_id"
                DDL.SelectedValue = SecID
            Case combotip.stokaltgrubutum
                Cmd.CommandText = "select stokgrubu_id,stokgrubu from sbt_stokgrubu where ust_id<>0"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "stokgrubu"
                DDL.ValueMember = "stokgrubu_id"
                DDL.SelectedValue = SecID
            Case combotip.birim
                Cmd.CommandText = "select birim_id,birim from sbt_birim"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "birim"
                DDL.ValueMember = "birim_id"
                DDL.SelectedValue = SecID
            Case combotip.kasaislemturu
                Cmd.CommandText = "select kasaislemturu_id, kasaislemturu from sbt_kasaislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "kasaislemturu"
                DDL.ValueMember = "kasaislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.fisislemturu
                Cmd.CommandText = "select fisislemturu_id, fisislemturu from sbt_fisislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "fisislemturu"
                DDL.ValueMember = "fisislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.faturaislemturu
                Cmd.CommandText = "select faturaislemturu_id,faturaislemturu from sbt_faturaislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "faturaislemturu"
                DDL.ValueMember = "faturaislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.irsaliyeislemturu
                Cmd.CommandText = "select irsaliyeislemturu_id,irsaliyeislemturu from sbt_irsaliyeislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "irsaliyeislemturu"
                DDL.ValueMember = "irsaliyeislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.odeme
                Cmd.CommandText = "select odeme_id,odeme from sbt_odeme"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "odeme"
                DDL.ValueMember = "odeme_id"
                DDL.SelectedValue = SecID
            Case combotip.banka
                Cmd.CommandText = "select banka_id,banka from sbt_banka"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "banka"
                DDL.ValueMember = "banka_id"
                DDL.SelectedValue = SecID
            Case combotip.bankaislemturu
                Cmd.CommandText = "select bankaislemturu_id, bankaislemturu from sbt_bankaislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "bankaislemturu"
                DDL.ValueMember = "bankaislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.odemeturu
                Cmd.CommandText = "select odemeturu_id,odemeturu from sbt_odemeturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "odemeturu"
                DDL.ValueMember = "odemeturu_id"
                DDL.SelectedValue = SecID
            Case combotip.kdvdahilharic
                Cmd.CommandText = "select kdvdahilharic_id,kdvdahilharic from sbt_kdvdahilharic"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "kdvdahilharic"
                DDL.ValueMember = "kdvdahilharic_id"
                DDL.SelectedValue = SecID
            Case combotip.cariislemturu
                Cmd.CommandText = "select cariislemturu_id, cariislemturu from sbt_cariislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "cariislemturu"
                DDL.ValueMember = "cariislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.siparisislemturu
                Cmd.CommandText = "select siparisislemturu_id, siparisislemturu from sbt_siparisislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "siparisislemturu"
                DDL.ValueMember = "siparisislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.iadeislemturu
                Cmd.CommandText = "select iadeislemturu_id,iadeislemturu from sbt_iadeislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "iadeislemturu"
                DDL.ValueMember = "iadeislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.yetki
                Cmd.CommandText = "select yetki_id,yetki from sbt_yetki"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "yetki"
                DDL.ValueMember = "yetki_id"
                DDL.SelectedValue = SecID
            Case combotip.kullaniciyetki
                Cmd.CommandText = "select kullaniciyetki_id,kullaniciyetki from sbt_kullaniciyetki"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "kullaniciyetki"
                DDL.ValueMember = "kullaniciyetki_id"
                DDL.SelectedValue = SecID
            Case combotip.taksit
                Cmd.CommandText = "select taksit_id,taksit from sbt_taksit"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "taksit"
                DDL.ValueMember = "taksit_id"
                DDL.SelectedValue = SecID
            Case combotip.il
                Cmd.CommandText = "select il_id,il from sbt_il"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "il"
                DDL.ValueMember = "il_id"
                DDL.SelectedValue = SecID
            Case combotip.teklifislemturu
                Cmd.CommandText = "select teklifislemturu_id, teklifislemturu from sbt_teklifislemturu"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "teklifislemturu"
                DDL.ValueMember = "teklifislemturu_id"
                DDL.SelectedValue = SecID
            Case combotip.stokaltgrubu
                ' UstID is concatenated as a number. For example, UstID 5 gives "where ust_id =5",
                ' and the default 0 gives the same rows as the stokgrubu case.
                Cmd.CommandText = "select stokgrubu_id, stokgrubu from sbt_stokgrubu where ust_id =" & UstID
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "stokgrubu"
                DDL.ValueMember = "stokgrubu_id"
                DDL.SelectedValue = SecID

            Case combotip.parabirimi
                Cmd.CommandText = "select parabirimi_id,parabirimi from sbt_parabirimi"
                Dim DTS As New DataSet
                Dim DTA As New SqlDataAdapter(Cmd)
                DTA.Fill(DTS)
                DDL.DataSource = DTS.Tables(0)
                DDL.DisplayMember = "parabirimi"
                DDL.ValueMember = "parabirimi_id"
                DDL.SelectedValue = SecID

        End Select
    End Sub
    ''' <summary>
    ''' Reads the row whose IDAlaniAdi column equals IDDegeri and copies its columns into the txt
    ''' and ddl controls directly on Pnl. For example, a panel named "pnl_stok" reads from table
    ''' "stok". A panel name shorter than four characters makes Substring throw.
    ''' </summary>
    Sub aktar(ByVal IDAlaniAdi As String, ByVal IDDegeri As Integer, ByVal Pnl As Control)
        Dim TabloAdi As String = Pnl.Name.Substring(4)
        Dim Parcalar() As String
        Dim Deger As String
        Dim DP As String
        Dim Cmd As New SqlCommand
        Cmd.Connection = vtb.CreateConnectionFromSettings()
        ' Only the first returned row is used. If no row matches, DB.Rows(0) throws as soon as the
        ' first eligible control is reached.
        Cmd.CommandText = "select * from " & TabloAdi & " where " & IDAlaniAdi & "=" & IDDegeri
        Dim DB As DataTable = New DataTable
        Dim DA As New SqlDataAdapter(Cmd)
        DA.Fill(DB)
        Dim txt As TextBox
        Dim ddl As ComboBox

        ' Only the panel's direct children are visited, so controls placed inside nested
        ' containers are not filled.
        For Each con In Pnl.Controls

            If con.Name Is Nothing Then
            Else
                ' Chr(95) is the underscore. For example, "txt_dat_fatura_tarihi" splits into txt,
                ' dat, fatura, tarihi, and the loop below rejoins the parts from index 2 into
                ' "fatura_tarihi". A name with fewer than three parts leaves DP empty, and
                ' Substring(1) then throws.
                Parcalar = con.Name.Split(Chr(95))
                ' pic controls pass this test but have no branch below, so for them only the
                ' column lookup happens. Their column must still exist, or Item(DP) throws.
                If Parcalar(0) = "txt" Or Parcalar(0) = "ddl" Or Parcalar(0) = "pic" Then
                    DP = ""
                    For i = 2 To Parcalar.Length - 1
                        DP = DP & Chr(95) & Parcalar(i)
                    Next
                    DP = DP.Substring(1)
                    ' NULL becomes an empty string. Other values are converted to String
                    ' implicitly, so numbers and dates arrive as text in the current culture.
                    If IsDBNull(DB.Rows(0).Item(DP)) Then Deger = "" Else Deger = DB.Rows(0).Item(DP)
                    If Parcalar(0) = "txt" Then
                        txt = CType(con, TextBox)
                        If Parcalar(1) = "dat" Then
                            ' Dates on or before 1 January 1900 are shown as empty. Taking .Date
                            ' drops the time, so only the date part appears in the box.
                            If IsDate(Deger) AndAlso CDate(Deger) > CDate("01.01.1900") Then
                                txt.Text = CDate(Deger).Date
                            Else
                                txt.Text = ""
                            End If
                        Else
                            txt.Text = Deger
                        End If
                    ElseIf Parcalar(0) = "ddl" Then
                        ddl = CType(con, ComboBox)
                        If ddl.Items.Count > 0 Then
                            Dim index As Integer = -1
                            ' An empty, zero or non-numeric value selects the first item.
                            ' Otherwise every item is compared numerically by its ValueMember
                            ' column (DataRowView) or its Value member. The last match wins, and
                            ' if nothing matches the selection stays as it was. For example, Deger
                            ' "12" selects the item whose id is 12.
                            If Val(Deger) > 0 Then
                                For Each dr In ddl.Items
                                    index += 1
                                    If Val(If(TypeOf dr Is DataRowView, CType(dr, DataRowView)(ddl.ValueMember), dr.Value)) = Val(Deger) Then
                                        ddl.SelectedIndex = index
                                    End If
                                Next
                            Else
                                ddl.SelectedIndex = 0
                            End If
                        End If
                    End If
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Returns two strings for komut_calistir: index 0 is the select list and index 1 is the join
    ''' clauses. Each ils_iliski row for TabloAdi adds one joined table. bas is incremented before
    ''' use, so the main table keeps alias "a" and the joined tables get b, c, d and so on. With two
    ''' rows the select list becomes "a.*,b.&lt;text_alani&gt;,c.&lt;text_alani&gt;". With no rows
    ''' it is just "a.*" and the join text is empty.
    ''' </summary>
    Private Function iliski_dizisi(ByVal Cmd As SqlClient.SqlCommand, ByVal TabloAdi As String) As ArrayList
        Dim Iliski_Listesi As New ArrayList
        Dim Iliski_TextAlani As String = ""
        Dim Iliski_BirlestirmeKosulu As String = ""
        Dim Iliski_TabloIsmi As String
        Dim bas As Integer = Asc("a")
        Cmd.CommandText = "select * from ils_iliski where tablo_a = @tablo_a"
        Cmd.Parameters.Add("@tablo_a", SqlDbType.NVarChar).Value = TabloAdi
        Dim DB As DataTable = New DataTable
        Dim DA As New SqlDataAdapter(Cmd)
        DA.Fill(DB)
        ' The same Cmd goes on to carry the main query's parameters, so @tablo_a is removed here
        ' and does not remain in the parameter list.
        Cmd.Parameters.Clear()
        For Each dr As DataRow In DB.Rows
            bas += 1
            Iliski_TabloIsmi = Chr(bas)
            Iliski_TextAlani = Iliski_TextAlani & "," & Iliski_TabloIsmi & "." & dr.Item("text_alani").ToString()
            ' Each join ends with a space, so the next join or the later "where" clause can be
            ' appended directly.
            Iliski_BirlestirmeKosulu = Iliski_BirlestirmeKosulu & "left outer join " & dr.Item("tablo_b").ToString() & " " & Iliski_TabloIsmi & " on a." & dr.Item("id_alani_a").ToString() & "=" & Iliski_TabloIsmi & "." & dr.Item("id_alani_b").ToString() & " "
        Next
        Iliski_TextAlani = "a.*" & Iliski_TextAlani
        Iliski_Listesi.Add(Iliski_TextAlani)
        Iliski_Listesi.Add(Iliski_BirlestirmeKosulu)
        Return Iliski_Listesi
    End Function
    ''' <summary>
    ''' Islem chooses the action: "sorgula" queries, "ekle" inserts, "guncelle" updates by
    ''' IDAlaniAdi = IDDegeri, "sil" deletes by the same key, and "temizle" only resets the
    ''' controls. The result is the queried rows, or a single "sonuc" column holding the affected
    ''' row count, or a single "hata" column holding the error text. Callers can tell these cases
    ''' apart by the column name.
    ''' </summary>
    Function komut_calistir(ByVal Islem As String, ByVal IDDegeri As Integer, ByVal IDAlaniAdi As String, ByVal tarih As String, ByVal tarih2 As String, ByVal Pnl As Control) As DataTable
        Dim sonuc As New DataTable
        Dim Cmd As New SqlCommand
        Try
            Cmd.Connection = vtb.CreateConnectionFromSettings()
            Dim Parca_Kontrolün() As String
            ' Slot roles: 0 is the final statement, 1 to 4 are the select, insert, update and
            ' delete heads, 5 collects where conditions, 6 collects column names or "col=@col"
            ' pairs, and 7 collects insert parameter names.
            Dim Parca_SQL(9) As String
            Dim Alan_Parametre As String
            Dim EkDeger As String
            Dim Alan_Degeri As String
            Dim Kontrol As TextBox
            Dim Kontrol2 As MaskedTextBox
            Dim Kontrol3 As ComboBox
            Dim KontrolDeger As Boolean
            Dim TabloAdi As String = Pnl.Name.Substring(4)
            Dim Yaz_Sayac As Integer
            Dim Parca_Sayac As Integer
            Dim Iliski_Dizisi As New ArrayList
            ' Only a query needs joins. Other actions get two empty strings so that Parca_SQL(1)
            ' can still be built without error.
            If Islem = "sorgula" Then Iliski_Dizisi = Me.iliski_dizisi(Cmd, TabloAdi) Else Iliski_Dizisi.Add("") : Iliski_Dizisi.Add("")
            EkDeger = "0"
            Parca_SQL(0) = ""
            ' "set dateformat dmy" makes SQL Server read date strings, such as the NVarChar
            ' @sorgu_tarih values, as day-month-year.
            Parca_SQL(1) = "set dateformat dmy select " & Iliski_Dizisi(0).ToString() & " from " & TabloAdi & " a " & Iliski_Dizisi(1).ToString()
            Parca_SQL(2) = "insert into " & TabloAdi & " "
            Parca_SQL(3) = "update " & TabloAdi & " set "
            Parca_SQL(4) = "delete from " & TabloAdi & " "
            Parca_SQL(5) = ""
            Parca_SQL(6) = ""
            Parca_SQL(7) = ""
            Parca_SQL(8) = ""
            Parca_SQL(9) = ""
            ' A delete ignores the controls entirely and removes rows by the id only.
            If Islem <> "sil" Then
                For Each con In Pnl.Controls
                    If con.Name Is Nothing Then
                    Else
                        Parca_Kontrolün = con.Name.Split(Chr(95))
                        ' Here msk replaces pic as the third accepted prefix. The column name is
                        ' rebuilt from parts 2 onward, the same way aktar does it.
                        If Parca_Kontrolün(0) = "txt" Or Parca_Kontrolün(0) = "ddl" Or Parca_Kontrolün(0) = "msk" Then
                            Alan_Degeri = ""
                            For Parca_Sayac = 2 To Parca_Kontrolün.Length - 1
                                Alan_Degeri = Alan_Degeri & Chr(95) & Parca_Kontrolün(Parca_Sayac)
                            Next
                            Alan_Degeri = Alan_Degeri.Substring(1)
                            ' KontrolDeger marks whether the control holds a real value. It only
                            ' decides whether a query adds a filter; insert and update write every
                            ' field regardless.
                            KontrolDeger = True
                            Select Case Parca_Kontrolün(0)
                                Case "txt"
                                    Kontrol = CType(con, TextBox)
                                    EkDeger = ""
                                    If Islem = "temizle" Then
                                        Kontrol.Text = ""
                                    Else
                                        EkDeger = Kontrol.Text
                                        ' For a dat field, text that does not parse as a date is
                                        ' replaced by the "  .  ." literal, which is also the
                                        ' value the msk branch treats as empty.
                                        If EkDeger = "" Then KontrolDeger = False
                                        If Parca_Kontrolün(1) = "dat" Then
                                            If Not IsDate(EkDeger) Then
                                                EkDeger = "  .  ."
                                            End If
                                        End If
                                    End If
                                Case "msk"
                                    Kontrol2 = CType(con, MaskedTextBox)
                                    EkDeger = "  .  ."
                                    If Islem = "temizle" Then
                                        Kontrol2.Text = "  .  ."
                                    Else
                                        EkDeger = Kontrol2.Text
                                        ' A masked box whose text equals "  .  ." counts as empty,
                                        ' just as a blank TextBox does.
                                        If EkDeger = "  .  ." Then KontrolDeger = False
                                        If Parca_Kontrolün(1) = "dat" Then
                                            If Not IsDate(EkDeger) Then
                                                EkDeger = "  .  ."
                                            End If
                                        End If
                                    End If
                                Case "ddl"
                                    Kontrol3 = CType(con, ComboBox)
                                    ' The string "0" is the default value. Index 0 and an empty
                                    ' combo both count as no choice, so the first row of each
                                    ' lookup list works as a placeholder.
                                    EkDeger = 0
                                    If Kontrol3.Items.Count > 0 Then
                                        If Islem = "temizle" Then
                                            Kontrol3.SelectedIndex = 0
                                        Else
                                            If Kontrol3.SelectedIndex > 0 Then
                                                EkDeger = Kontrol3.SelectedValue
                                            Else
                                                KontrolDeger = False
                                            End If
                                        End If
                                    Else
                                        KontrolDeger = False
                                    End If
                            End Select
                            ' Chr(64) is "@", so each parameter is named after its column. For
                            ' example, column il_id gets parameter @il_id.
                            Alan_Parametre = Chr(64) & Alan_Degeri
                            Select Case Islem
                                Case "sorgula"
                                    If KontrolDeger = True Then
                                        ' A column named tarih is filtered as a range from the
                                        ' control's value up to the tarih argument, and tarih2
                                        ' works the same way with tarih2. Every other column uses
                                        ' LIKE.
                                        If Alan_Degeri = "tarih" Then
                                            Parca_SQL(5) = Parca_SQL(5) & " and a." & Alan_Degeri & " between " & Alan_Parametre & " and @sorgu_tarih"
                                            Cmd.Parameters.Add("@sorgu_tarih", SqlDbType.NVarChar).Value = tarih.ToString
                                        ElseIf Alan_Degeri = "tarih2" Then
                                            Parca_SQL(5) = Parca_SQL(5) & " and a." & Alan_Degeri & " between " & Alan_Parametre & " and @sorgu_tarih2"
                                            Cmd.Parameters.Add("@sorgu_tarih2", SqlDbType.NVarChar).Value = tarih2.ToString
                                        Else
                                            Parca_SQL(5) = Parca_SQL(5) & " and a." & Alan_Degeri & " like " & Alan_Parametre
                                        End If
                                        ' The type tag (second name part) picks the SqlDbType. For
                                        ' nva a trailing "%" is appended, so "Ali" matches every
                                        ' value that starts with "Ali". A tag outside these five
                                        ' adds the condition but no parameter.
                                        Select Case Parca_Kontrolün(1)
                                            Case "int"
                                                Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Int).Value = Val(EkDeger)
                                            Case "flt"
                                                Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Float).Value = Val(EkDeger)
                                            Case "mny"
                                                Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Money).Value = Val(EkDeger)
                                            Case "nva"
                                                Cmd.Parameters.Add(Alan_Parametre, SqlDbType.NVarChar).Value = EkDeger & "%"
                                            Case "dat"
                                                Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Date).Value = CDate(EkDeger)
                                        End Select
                                    End If
                                Case "ekle"
                                    ' Column names and parameter names are collected in the same
                                    ' control order, each with a leading comma that is stripped
                                    ' later. For example, txt_nva_ad and ddl_int_il_id give
                                    ' "(ad,il_id) values (@ad,@il_id)".
                                    Parca_SQL(6) = Parca_SQL(6) & "," & Alan_Degeri
                                    Parca_SQL(7) = Parca_SQL(7) & "," & Alan_Parametre
                                    Select Case Parca_Kontrolün(1)
                                        Case "int"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Int).Value = Val(EkDeger)
                                        Case "flt"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Float).Value = Val(EkDeger)
                                        Case "mny"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Money).Value = Val(EkDeger)
                                        Case "nva"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.NVarChar).Value = EkDeger
                                        Case "dat"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Date).Value = CDate(EkDeger)
                                    End Select
                                Case "guncelle"
                                    ' Builds "ad=@ad,il_id=@il_id". Empty controls are included
                                    ' too, so an update overwrites every field on the panel.
                                    Parca_SQL(6) = Parca_SQL(6) & "," & Alan_Degeri & "=" & Alan_Parametre
                                    Select Case Parca_Kontrolün(1)
                                        Case "int"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Int).Value = Val(EkDeger)
                                        Case "flt"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Float).Value = Val(EkDeger)
                                        Case "mny"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Money).Value = Val(EkDeger)
                                        Case "nva"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.NVarChar).Value = EkDeger
                                        Case "dat"
                                            Cmd.Parameters.Add(Alan_Parametre, SqlDbType.Date).Value = CDate(EkDeger)
                                    End Select
                            End Select
                        End If
                    End If
                Next
                Select Case Islem
                    Case "sorgula"
                        If Parca_SQL(5) <> "" Then
                            ' Substring(5) drops the leading " and " of the first condition. For
                            ' example, " and a.ad like @ad and a.il_id like @il_id" becomes "where
                            ' a.ad like @ad and a.il_id like @il_id". With no filters, all rows
                            ' are returned.
                            Parca_SQL(5) = "where " & Parca_SQL(5).Substring(5)
                        End If
                        Parca_SQL(0) = Parca_SQL(1) & Parca_SQL(5)
                    Case "ekle"
                        ' A panel with no eligible controls leaves these strings empty.
                        ' Substring(1) then throws, and the error comes back as a "hata" row.
                        Parca_SQL(6) = "(" & Parca_SQL(6).Substring(1) & ") values "
                        Parca_SQL(7) = "(" & Parca_SQL(7).Substring(1) & ")"
                        Parca_SQL(0) = Parca_SQL(2) & Parca_SQL(6) & Parca_SQL(7)
                    Case "guncelle"
                        Parca_SQL(6) = Parca_SQL(6).Substring(1)
                        Parca_SQL(0) = Parca_SQL(3) & Parca_SQL(6) & " where " & IDAlaniAdi & "=" & IDDegeri
                End Select
            Else
                ' The delete key is concatenated into the text rather than passed as a parameter,
                ' and so is the update key.
                Parca_SQL(0) = Parca_SQL(4) & " where " & IDAlaniAdi & "=" & IDDegeri
            End If
            ' For "temizle" no Case above builds a statement, so the text stays empty and nothing
            ' is executed below. The result is then a "sonuc" row holding 0.
            Cmd.CommandText = Parca_SQL(0)
            Select Case Islem
                Case "sorgula"
                    ' The adapter opens and closes the connection on its own, while the three
                    ' write branches below must open and close it explicitly.
                    Dim DA As New SqlDataAdapter(Cmd)
                    DA.Fill(sonuc)
                Case "ekle"
                    Cmd.Connection.Open()
                    Yaz_Sayac = Cmd.ExecuteNonQuery()
                    Cmd.Connection.Close()
                Case "guncelle"
                    Cmd.Connection.Open()
                    Yaz_Sayac = Cmd.ExecuteNonQuery()
                    Cmd.Connection.Close()
                Case "sil"
                    Cmd.Connection.Open()
                    Yaz_Sayac = Cmd.ExecuteNonQuery()
                    Cmd.Connection.Close()
            End Select
            ' The affected-row count is stored as a string in a one-row table, so every action
            ' returns the same type.
            If Islem <> "sorgula" Then
                sonuc.Columns.Add("sonuc", Type.GetType("System.String"))
                Dim dr As DataRow = sonuc.NewRow
                dr("sonuc") = Yaz_Sayac
                sonuc.Rows.Add(dr)
            End If
        Catch ex As Exception
            ' The connection is closed here because the failure may come after an explicit Open.
            ' The exception is then turned into a "hata" row instead of being rethrown.
            If Cmd.Connection IsNot Nothing Then Cmd.Connection.Close()
            sonuc.Columns.Add("hata", Type.GetType("System.String"))
            Dim dr As DataRow = sonuc.NewRow
            dr("hata") = "hata!" & vbNewLine & ex.Message
            sonuc.Rows.Add(dr)
        End Try
        Return sonuc
    End Function
End Class
