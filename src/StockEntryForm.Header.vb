' Keeps the header record of a stock voucher in step with the form: temizle resets the fields for
' a new voucher, stokfiskaydet writes them to tbl_fis, and fisaltbasliklariguncelle refreshes the
' footer totals. txt_int_fis_id is the shared state that links these methods. A value of -1 means
' the voucher is unsaved, so saving inserts a row and writes the new id back into that box. Any
' later save updates that row, and toplamgeneltutarhesapla uses the same id to sum lines in
' tbl_stokhareket.
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class StockEntryForm
    Inherits System.Windows.Forms.Form

    Private Property DBNull(ByVal p1 As Object) As Boolean
        Get
            Return _dBNull
        End Get
        Set(ByVal value As Boolean)
            _dBNull = value
        End Set
    End Property

    Public Sub temizle()
        ' The -1 ids are stored as the text "-1". stokfiskaydet compares this back to -1 to decide
        ' between insert and update.
        txt_int_fis_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        txt_nva_fisno.Text = fisnoolustur()
        msk_dat_fistarihi.Text = Now.ToShortDateString
        _database.tarihduzelt(msk_dat_fistarihi)
        msk_dat_fissaati.Text = Now.ToLongTimeString
        ddl_int_bolum_id.SelectedIndex = -1
        txt_nva_aciklama.Text = ""
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = ""
        txt_int_kdv.Text = ""
        ' The total fields start at 0 while the entry-line fields start empty. The zeros let the
        ' totals go straight into Int and Money parameters if the voucher is saved before any line
        ' is added.
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        txt_mny_toplamtutar.Text = 0
        txt_mny_birimfiyat.Text = ""
        txt_int_toplammiktar.Text = 0
        txt_mny_toplamiskonto.Text = 0
        txt_mny_toplamaratoplam.Text = 0
        txt_mny_toplamkdvtutari.Text = 0
        txt_mny_geneltoplam.Text = 0
        ddl_int_birim_id.SelectedValue = 0
        ddl_int_depogiris_id.SelectedValue = 0
        ddl_int_odeme.SelectedValue = 0
        ddl_int_odemeturu.SelectedValue = 0
        txt_nva_stokkodu.Focus()
    End Sub
    Public Sub stokfiskaydet()
        Try
            ' The text is converted to a number for the comparison. Empty or non-numeric text
            ' throws, and the outer Catch shows the message instead of saving.
            If txt_int_fis_id.Text = -1 Then
                lbluyari.Text = ""
                Dim cmd As New SqlCommand
                cmd.Connection = _database.bag()
                ' SCOPE_IDENTITY() in the same batch returns the fis_id created by this insert,
                ' and ExecuteScalar reads it.
                cmd.CommandText = "set dateformat dmy insert into tbl_fis(fisno,faturalanmadurumu,fistarihi,fissaati,depogiris_id,cari_id,bolum_id,aciklama,fisislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,toplamkdvtutari,geneltoplam,odeme_id,odemeturu_id) 
                values(@fisno,@faturalanmadurumu,@fistarihi,@fissaati,@depogiris_id,@cari_id,@bolum_id,@aciklama,@fisislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,@geneltoplam,@odeme_id,@odemeturu_id) select SCOPE_IDENTITY() "
                cmd.Parameters.Add("@fisno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
                cmd.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                ' The text values are converted to the typed parameters when the command runs. For
                ' example, if temizle left txt_int_cari_id empty and no customer was chosen, that
                ' conversion fails and ends in the Catch below.
                cmd.Parameters.Add("@fistarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
                cmd.Parameters.Add("@fissaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
                cmd.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmd.Parameters.Add("@bolum_id", SqlDbType.Int).Value = ddl_int_bolum_id.SelectedValue
                cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmd.Parameters.Add("@fisislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
                cmd.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmd.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmd.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmd.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmd.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmd.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                cmd.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
                cmd.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
                cmd.Connection.Open()
                Try
                    ' Writing the new id back is what sends every later save down the update
                    ' branch. The Finally closes the connection even when the insert fails, and
                    ' the exception still reaches the outer Catch.
                    txt_int_fis_id.Text = CInt(cmd.ExecuteScalar)
                Finally
                    cmd.Connection.Close()
                End Try
            Else
                lbluyari.Text = ""
                Dim cmdgun As New SqlCommand
                cmdgun.Connection = _database.bag()
                ' The update sets no faturalanmadurumu, so txt_nva_durumu is written only when the
                ' row is first inserted.
                cmdgun.CommandText = "set dateformat dmy update tbl_fis set fisno=@fisno,fistarihi=@fistarihi,fissaati=@fissaati,depogiris_id=@depogiris_id,cari_id=@cari_id,bolum_id=@bolum_id,aciklama=@aciklama,
                fisislemturu_id=@fisislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,odeme_id=@odeme_id,odemeturu_id=@odemeturu_id where fis_id=@fis_id"
                cmdgun.Parameters.Add("@fisno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
                cmdgun.Parameters.Add("@fistarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
                cmdgun.Parameters.Add("@fissaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
                cmdgun.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmdgun.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmdgun.Parameters.Add("@bolum_id", SqlDbType.Int).Value = ddl_int_bolum_id.SelectedValue
                cmdgun.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmdgun.Parameters.Add("@fisislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
                cmdgun.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmdgun.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmdgun.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmdgun.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmdgun.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmdgun.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                cmdgun.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
                cmdgun.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
                ' This row id was set by the insert branch or loaded into the box elsewhere. If no
                ' row has it, ExecuteNonQuery changes nothing and raises no error.
                cmdgun.Parameters.Add("@fis_id", SqlDbType.Int).Value = CInt(txt_int_fis_id.Text)
                cmdgun.Connection.Open()
                Try
                    cmdgun.ExecuteNonQuery()
                Finally
                    cmdgun.Connection.Close()
                End Try
            End If
        Catch ex As Exception
            ' Errors are only shown in lbluyari. txt_int_fis_id is left as it was, so after a
            ' failed insert it is still -1 and the next save tries the insert again.
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Public Function toplamgeneltutarhesapla() As Decimal
        ' For an unsaved voucher (id -1) no lines match. SUM over no rows still returns one row
        ' holding NULL.
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_stokhareket WHERE fis_id=" & CInt(txt_int_fis_id.Text)
        ' The shared _dataTable and _currentRow fields are overwritten here, so any earlier
        ' contents are lost.
        _dataTable = _database.oku_tabloya(sql)
        _currentRow = _dataTable.Rows(0)
        Dim sonuc As Decimal
        ' The aggregate has no GROUP BY, so Rows(0) always exists. A NULL sum, meaning no lines,
        ' gives 0.
        If IsDBNull(_currentRow("ToplamGeneltutar")) Then
            sonuc = 0
        Else
            ' The table has exactly one row, so the loop runs once and stores that sum. It also
            ' reassigns the shared _currentRow.
            For Each _currentRow In _dataTable.Rows
                sonuc = _currentRow("ToplamGeneltutar")
            Next _currentRow
        End If
        Return sonuc
    End Function
    ''' <summary>
    ''' Recomputes the footer boxes from helper results, which stokfiskaydet later writes to
    ''' tbl_fis. Only the grand total comes from the database sum of line totals; the others come
    ''' from the called helpers.
    ''' </summary>
    Public Sub fisaltbasliklariguncelle()
        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' The subtotal calls both helpers again instead of reading the boxes set above. For
        ' example, a total of 100 with a discount of 10 shows 90.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only the grand total uses two-decimal number formatting in the current culture, e.g. 1234.5 shows as "1.234,50" in Turkish.
        ' The other totals use the current culture's default format.
        txt_mny_geneltoplam.Text = toplamgeneltutarhesapla.ToString("N2")
    End Sub
End Class
