' Handles the line items of a goods-out delivery note form. It saves, deletes and lists stock
' movement rows in tbl_stokhareket, and loads a chosen row or order line back into the edit
' fields. stokfisdetayekle reads the edit fields and converts the unit price to lira with
' dolarkuru or eurokuru. It then derives amount, discount, subtotal and grand total through
' tutarihesapla and the other calculation functions, writes the row and calls
' fisaltbasliklariguncelle. The form-level fields StockTable, CurrentRow, sql, birimfiyati and
' tutari are shared and overwritten by whichever method runs last, so a value read from them holds
' only right after the call that set it. Most methods catch exceptions and put the message on
' StatusLabel or lbluyari instead of rethrowing.
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class frmhrkirsaliyecikis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the line currently in the edit fields: a stokhareket_id of -1 means a new row and
    ''' takes the insert branch, while any other id updates that row. Both branches bind the same
    ''' values, including the computed amounts, and then call fisaltbasliklariguncelle.
    ''' </summary>
    Sub stokfisdetayekle()
        Try
            ' The -1 marker is also what listebilgileriniaktarsiparis writes, so an order line
            ' copied into the form is always inserted as a new movement.
            If txt_int_stokhareket_id.Text = -1 Then

                Dim komut As New SqlCommand
                komut.Connection = _database.bag()


                komut.CommandText = "insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@irsaliye_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                komut.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                komut.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                komut.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue



                ' The lira unit price is chosen by the currency combo's display text. For example,
                ' a price of 10 with "$" and dolarkuru 30 stores 300 as tlbirimfiyat, while "₺"
                ' stores the typed price unchanged.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If

                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If

                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text
                End If

                komut.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                komut.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                ' tutarihesapla also converts to lira, so tutar is quantity times lira price, e.g.
                ' 5 × 300 = 1500, not 5 × 10.
                komut.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                komut.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
                komut.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = TaxInclusionCombo.SelectedValue
                komut.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                komut.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text


                ' A tax-mode value of 2 stores the result of kdvhesapla as the tax amount, and a
                ' value of 3 stores zero tax.
                If TaxInclusionCombo.SelectedValue = 2 Then
                    komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If

                If TaxInclusionCombo.SelectedValue = 3 Then
                    komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If

                komut.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                ' The subtotal is the amount minus the discount. Each calculation function is
                ' called again here rather than reused, so both calls read the same current field
                ' values.
                komut.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                If TaxInclusionCombo.SelectedValue = 2 Then
                    ' In mode 2 the grand total adds tax on top of the subtotal; e.g. amount 1500,
                    ' discount 150 and tax 270 give subtotal 1350 and grand total 1620. In mode 3
                    ' the grand total equals the subtotal.
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + kdvhesapla()

                End If

                If TaxInclusionCombo.SelectedValue = 3 Then

                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla())

                End If

                ' Closing in Finally frees the connection even when the insert fails; the
                ' exception still reaches the outer Catch, which skips fisaltbasliklariguncelle.
                komut.Connection.Open()
                Try
                    komut.ExecuteNonQuery()
                Finally
                    komut.Connection.Close()
                End Try

                ' satırları güncelleme
                fisaltbasliklariguncelle()
            Else
                lbluyari.Text = ""

                Dim komut As New SqlCommand
                komut.Connection = _database.bag()

                ' The update binds the same column set as the insert, plus @stokhareket_id taken
                ' from the hidden id box, to select the row.
                komut.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,irsaliye_id=@irsaliye_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                komut.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                komut.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                komut.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue

                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If

                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If

                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text
                End If

                komut.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                komut.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                komut.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                komut.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
                komut.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = TaxInclusionCombo.SelectedValue
                komut.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                komut.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text

                If TaxInclusionCombo.SelectedValue = 2 Then
                    komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If

                If TaxInclusionCombo.SelectedValue = 3 Then
                    komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If

                komut.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                komut.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                If TaxInclusionCombo.SelectedValue = 2 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + kdvhesapla()
                End If

                If TaxInclusionCombo.SelectedValue = 3 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla())

                End If

                komut.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text

                komut.Connection.Open()
                Try
                    komut.ExecuteNonQuery()
                Finally
                    komut.Connection.Close()
                End Try
                ' baslık düzeltme
                fisaltbasliklariguncelle()
            End If
        Catch ex As Exception
            ' Errors are shown on the status bar and not rethrown; callers read them there.
            StatusLabel.Text = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the movement row selected in the grid, identified by its stokhareket_id cell. With
    ''' no current row, the lookup throws and the message lands on StatusLabel.
    ''' </summary>
    Sub stokfisdetaycikar()
        Try
            lbluyari.Text = ""
            Dim komut As New SqlCommand
            komut.Connection = _database.bag()
            komut.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            komut.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            komut.Connection.Open()
            komut.ExecuteNonQuery()
            komut.Connection.Close()
        Catch ex As Exception
            StatusLabel.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the grid with every movement line belonging to the current invoice or delivery note.
    ''' </summary>
    Sub stokfisdetaygöster()
        Try
            lbluyari.Text = ""
            Dim sql As String = ""
            'stok altbilgileri
            sql = sql & " or irsaliye_id=@irsaliye_id"
            sql = "select stokhareket_id,irsaliye_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where 1=1 and fatura_id=@fatura_id " & sql
            dgv_tbl_stokhareket.DataSource = parametreliokut(sql,
                New SqlParameter("@fatura_id", SqlDbType.Int) With {.Value = txt_int_fatura_id.Text},
                New SqlParameter("@irsaliye_id", SqlDbType.Int) With {.Value = txt_int_irsaliye_id.Text})
            ' Name matching is by substring, so "tutar" alone already catches geneltutar,
            ' indirimtutari, kdvtutari and aratoplamtutari, and "birimfiyat" catches tlbirimfiyat.
            For Each col As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                If col.Name.Contains("tutar") Or
                col.Name.Contains("geneltutar") Or
                col.Name.Contains("birimfiyat") Or
                col.Name.Contains("tlbirimfiyat") Or
                col.Name.Contains("indirimtutari") Or
                col.Name.Contains("kdvtutari") Then
                    ' With N2 and the tr-TR culture, a value such as 1234.5 displays as 1.234,50.
                    col.DefaultCellStyle.Format = "N2" ' 2 ondalık basamak
                    col.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR") ' yerel kültür
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            StatusLabel.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Copies the order line selected in the grid into the edit fields, then loads its order header
    ''' into the header fields. This lets an order line be turned into a new delivery-note movement.
    ''' </summary>
    Sub listebilgileriniaktarsiparis()
        Try
            Dim gelir_id As Integer

            ' CInt forces the id to an integer before it is concatenated into the SQL text; an
            ' empty or non-numeric cell throws and goes to StatusLabel.
            gelir_id = CInt(dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value)

            Dim sql As String = "set dateformat dmy select * from view_siparisdetay where siparisdetay_id=" & gelir_id

            StockTable = _database.oku_tabloya(sql)

            ' Rows(0) throws when the id matches nothing, which ends the method through the Catch.
            ' The header query below also uses this first row's siparisbaslik_id.
            CurrentRow = StockTable.Rows(0)

            ' Every pass writes the same text boxes, so if several rows came back, the last one's
            ' values would remain.
            For Each row As DataRow In StockTable.Rows

                txt_int_stokhareket_id.Text = "-1"
                txt_int_siparis_id.Text = row("siparisbaslik_id")
                txt_int_stok_id.Text = row("stok_id").ToString
                txt_nva_stokkodu.Text = row("stokkodu")
                txt_nva_stokadi.Text = row("stokadi")
                txt_int_miktar.Text = row("miktar")
                ddl_int_birim_id.SelectedValue = row("birim_id")
                TaxInclusionCombo.SelectedValue = row("kdvdahilharic_id")
                txt_mny_birimfiyat.Text = row("birimfiyat")
                txt_mny_tutar.Text = row("tutar")
                txt_int_kdv.Text = row("kdvorani")
                txt_int_iskonto.Text = row("indirimorani")

            Next

            '-------------siparis---------
            sql = "set dateformat dmy select * from view_siparis where siparisbaslik_id=" & CurrentRow("siparisbaslik_id").ToString

            StockTable = _database.oku_tabloya(sql)

            CurrentRow = StockTable.Rows(0)

            For Each row As DataRow In StockTable.Rows
                txt_int_siparis_id.Text = row("siparisbaslik_id")
                txt_int_cari_id.Text = row("cari_id").ToString
                txt_nva_fisno.Text = row("siparisno")
                msk_dat_fistarihi.Text = row("siparistarihi")
                ' The date box is passed to _database.tarihduzelt only after its text has been
                ' filled from the row.
                _database.tarihduzelt(msk_dat_fistarihi)
                msk_dat_fissaati.Text = row("siparissaati").ToString
                ddl_int_depocikis_id.SelectedValue = row("depocikis_id")
                ddl_int_fisislemturu_id.SelectedValue = row("siparisislemturu_id")
                txt_mny_toplamtutar.Text = row("toplamtutar")
                txt_mny_toplamiskonto.Text = row("toplamiskonto")
                txt_mny_toplamaratoplam.Text = row("toplamaratoplam")
                txt_mny_toplamkdvtutari.Text = row("toplamkdvtutari")
                txt_mny_geneltoplam.Text = row("geneltoplam")
                txt_nva_aciklama.Text = row("aciklama")
                txt_int_toplammiktar.Text = row("toplammiktar")
            Next
        Catch ex As Exception
            StatusLabel.Text = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Loads the movement row selected in the grid into the edit fields, then fills the header
    ''' fields from its delivery note. A selected row whose id cell is empty or DBNull, such as the
    ''' grid's blank new row, leaves the form unchanged.
    ''' </summary>
    Sub listebilgileriniaktar()
        Try
            ' ilgili satırdaki bilgileri aktaralım
            If dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value) = True Then
            Else

                Dim gelir_id As Integer

                gelir_id = CInt(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value)

                Dim sql As String = "select * from view_stokhareket where stokhareket_id=" & gelir_id

                StockTable = _database.oku_tabloya(sql)

                CurrentRow = StockTable.Rows(0)

                For Each row As DataRow In StockTable.Rows

                    txt_int_stokhareket_id.Text = row("stokhareket_id").ToString
                    txt_int_irsaliye_id.Text = row("irsaliye_id")
                    TaxInclusionCombo.SelectedValue = row("kdvdahilharic_id")
                    txt_int_stok_id.Text = row("stok_id").ToString
                    ddl_int_hareket_id.SelectedValue = row("hareket_id")
                    txt_nva_stokkodu.Text = row("stokkodu")
                    txt_nva_stokadi.Text = row("stokadi")
                    txt_int_miktar.Text = row("miktar")
                    ddl_int_birim_id.SelectedValue = row("birim_id")
                    txt_mny_birimfiyat.Text = row("birimfiyat")
                    ddl_int_parabirimi_id.SelectedValue = row("parabirimi_id")
                    txt_mny_tutar.Text = row("tutar")
                    txt_int_kdv.Text = row("kdvorani")
                    txt_int_iskonto.Text = row("indirimorani")

                Next

                ' The delivery-note lookup uses the irsaliye_id just written into the text box by
                ' the loop above, so the two queries must run in this order.
                sql = "select * from view_irsaliye where irsaliye_id=@irsaliye_id"

                StockTable = parametreliokut(sql, New SqlParameter("@irsaliye_id", SqlDbType.Int) With {.Value = txt_int_irsaliye_id.Text})

                CurrentRow = StockTable.Rows(0)

                ' The assignments read CurrentRow, which is the first result row, on every pass of
                ' this loop.
                For Each row As DataRow In StockTable.Rows
                    txt_int_irsaliye_id.Text = CurrentRow("irsaliye_id")
                    ddl_int_fisislemturu_id.SelectedValue = CurrentRow("irsaliyeislemturu_id")
                    txt_nva_fisno.Text = CurrentRow("irsaliyeno")
                    msk_dat_fistarihi.Text = CurrentRow("irsaliyetarihi")
                    msk_dat_vadetarihi.Text = CurrentRow("vadetarihi")
                    _database.tarihduzelt(msk_dat_fistarihi)
                    _database.tarihduzelt(msk_dat_vadetarihi)
                    msk_dat_fissaati.Text = CurrentRow("irsaliyesaati").ToString
                    ddl_int_depocikis_id.SelectedValue = CurrentRow("depocikis_id")
                    txt_int_cari_id.Text = CurrentRow("cari_id")
                    txt_nva_aciklama.Text = CurrentRow("aciklama")
                    txt_mny_toplamtutar.Text = CurrentRow("toplamtutar")
                    txt_int_toplammiktar.Text = CurrentRow("toplammiktar")
                Next
            End If
        Catch ex As Exception
            StatusLabel.Text = ex.Message
        End Try


    End Sub
    ''' <summary>
    ''' Fills the six lookup combos. This must run before any method sets their SelectedValue, or
    ''' compares the currency combo's display text with "$", "€" and "₺".
    ''' </summary>
    Sub combodoldur()
        Operations.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        Operations.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo, 0, 0)
        Operations.combo_doldur(ddl_int_fisislemturu_id, operator1.combotip.irsaliyeislemturu, 0, 0)
        Operations.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        Operations.combo_doldur(TaxInclusionCombo, operator1.combotip.kdvdahilharic, 0, 0)
        Operations.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub
    ''' <summary>
    ''' Proposes the next note number: the highest numeric irsaliyeno among notes with
    ''' irsaliyeislemturu_id 3, plus one. For example, a highest number of 41 gives 42.
    ''' </summary>
    Function fisnoolustur()
        Try
            Dim fisno As Integer = 0
            ' If any of those irsaliyeno values is not numeric, the CONVERT fails and control goes
            ' to the Catch.
            Dim sql As String = "select MAX(CONVERT(int,irsaliyeno)) AS fisno from tbl_irsaliye where irsaliyeislemturu_id=3"
            StockTable = _database.oku_tabloya(sql)
            CurrentRow = StockTable.Rows(0)
            ' MAX over no rows still returns one row holding NULL, whose ToString is empty, so the
            ' first number becomes 1.
            If String.IsNullOrEmpty(CurrentRow("fisno").ToString) = True Then
                fisno = fisno + 1
            Else

                For Each row As DataRow In StockTable.Rows
                    fisno = CInt(row("fisno")) + 1
                Next
            End If
            Return fisno
        Catch ex As Exception
            ' After an exception only lbluyari is set, and no number is returned.
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
    End Function
    ''' <summary>
    ''' Returns quantity times unit price in lira and also stores the result in the shared tutari
    ''' field. An empty quantity or price box counts as 0, while non-numeric text throws to the
    ''' caller, since there is no Try here.
    ''' </summary>
    Function tutarihesapla()
        Dim miktar As Decimal = 0
        Dim fiyat As Decimal = 0

        If txt_int_miktar.Text <> "" Then
            miktar = txt_int_miktar.Text
        End If

        If txt_mny_birimfiyat.Text <> "" Then
            ' The raw price is assigned first, and a matching currency symbol then replaces it
            ' with the converted value.
            fiyat = txt_mny_birimfiyat.Text
            If ddl_int_parabirimi_id.Text = "$" Then
                fiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If

            If ddl_int_parabirimi_id.Text = "€" Then
                fiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If

            If ddl_int_parabirimi_id.Text = "₺" Then
                fiyat = txt_mny_birimfiyat.Text
            End If

        End If
        tutari = miktar * fiyat
        Return tutari
    End Function
    ''' <summary>
    ''' Sums tutar over every movement row of the current delivery note. When the note has no rows,
    ''' SUM yields DBNull and the value already in txt_mny_toplamtutar is returned instead.
    ''' </summary>
    Function toplamtutarhesapla()
        Dim toplamtutar As Decimal


        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_stokhareket WHERE irsaliye_id=@irsaliye_id"
        StockTable = parametreliokut(sql, New SqlParameter("@irsaliye_id", SqlDbType.Int) With {.Value = txt_int_irsaliye_id.Text})
        CurrentRow = StockTable.Rows(0)
        If IsDBNull(CurrentRow("ToplamTutar")) = True Then
            toplamtutar = txt_mny_toplamtutar.Text
        Else
            ' The For Each reuses the shared CurrentRow field as its loop variable, so CurrentRow
            ' is left on the last row read.
            For Each CurrentRow In StockTable.Rows
                toplamtutar = CurrentRow("ToplamTutar")
            Next
        End If
        Return toplamtutar
    End Function
    ''' <summary>
    ''' Same pattern as toplamtutarhesapla for quantity: SUM(miktar) for the note, or the text box
    ''' value when no rows exist. The result is converted to Integer.
    ''' </summary>
    Function toplammiktarhesapla()
        Dim toplammiktar As Integer

        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_stokhareket WHERE irsaliye_id=@irsaliye_id"
        StockTable = parametreliokut(sql, New SqlParameter("@irsaliye_id", SqlDbType.Int) With {.Value = txt_int_irsaliye_id.Text})
        CurrentRow = StockTable.Rows(0)
        If IsDBNull(CurrentRow("ToplamMiktar")) = True Then
            toplammiktar = txt_int_toplammiktar.Text
        Else
            For Each CurrentRow In StockTable.Rows
                toplammiktar = CurrentRow("ToplamMiktar")
            Next
        End If
        Return toplammiktar
    End Function
    ''' <summary>
    ''' Runs a parameterized query and returns its rows as a new DataTable. SqlDataAdapter.Fill
    ''' opens the connection when it is closed and closes it again afterward.
    ''' </summary>
    Private Function parametreliokut(sorgu As String, ParamArray parametreler() As SqlParameter) As DataTable
        Dim tablo As New DataTable
        Using komut As New SqlCommand(sorgu, _database.bag())
            ' Callers build fresh SqlParameter objects for every call because one parameter object
            ' cannot belong to two commands' collections at once.
            komut.Parameters.AddRange(parametreler)
            Using adaptor As New SqlDataAdapter(komut)
                adaptor.Fill(tablo)
            End Using
        End Using
        Return tablo
    End Function
End Class
