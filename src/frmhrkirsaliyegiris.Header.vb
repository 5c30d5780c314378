' Resets the entry form, saves its header to a tbl_irsaliye row, and refreshes the footer totals.
' Resetting puts -1 in the id box. The save reads that box to choose between inserting a new row
' and updating the existing one, and after an insert it writes the generated id back so later
' saves update. The save sends whatever text the total boxes hold, and the footer refresh is what
' fills them from the helper results and the stored movements. Save errors are shown in lbluyari
' rather than raised.
Partial Public Class frmhrkirsaliyegiris
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both accessors ignore p1 and go to the one _dBNull field, so every argument reads and writes
    ''' the same value.
    ''' </summary>
    Private Property DBNull(ByVal p1 As Object) As Boolean
        Get
            Return _dBNull
        End Get
        Set(ByVal value As Boolean)
            _dBNull = value
        End Set
    End Property

    Sub temizle()
        ' -1 marks the form as holding no saved row, which makes stokfiskaydet take the insert
        ' branch; the movement id gets the same marker.
        txt_int_irsaliye_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        txt_nva_fisno.Text = fisnoolustur()
        msk_dat_fistarihi.Text = Now.ToShortDateString
        _database.tarihduzelt(msk_dat_fistarihi)
        msk_dat_vadetarihi.Text = Now.ToShortDateString
        _database.tarihduzelt(msk_dat_vadetarihi)
        msk_dat_fissaati.Text = Now.ToLongTimeString
        txt_nva_aciklama.Text = ""
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = ""
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = ""
        ' Discount and total boxes are set to 0 rather than emptied, so numeric reads of them get
        ' a number.
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        txt_mny_toplamtutar.Text = 0
        txt_mny_birimfiyat.Text = ""
        txt_int_toplammiktar.Text = 0
        txt_mny_toplamiskonto.Text = 0
        txt_mny_toplamaratoplam.Text = 0
        txt_mny_toplamkdvtutari.Text = 0
        txt_mny_geneltoplam.Text = 0
        ddl_int_depogiris_id.SelectedValue = 0
        txt_nva_stokkodu.Focus()
    End Sub

    Sub stokfiskaydet()
        Try
            ' VB compares this text numerically: "-1" takes the insert branch and any other number
            ' takes the update branch. Empty or non-numeric text throws, and the Catch below shows
            ' that message in lbluyari.
            If txt_int_irsaliye_id.Text = -1 Then
                ' Clearing the label first means a message remains only if this save fails.
                lbluyari.Text = ""
                Dim dorguyap As New SqlClient.SqlCommand
                dorguyap.Connection = _database.bag()
                ' The batch inserts and then selects SCOPE_IDENTITY(), so ExecuteScalar returns
                ' the id generated by this insert. set dateformat dmy makes SQL Server read any
                ' date text in the batch day first.
                dorguyap.CommandText = "set dateformat dmy insert into tbl_irsaliye(irsaliyeno,durumu,irsaliyetarihi,irsaliyesaati,vadetarihi,depogiris_id,cari_id,aciklama,irsaliyeislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,toplamkdvtutari,geneltoplam) 
                values(@irsaliyeno,@durumu,@irsaliyetarihi,@irsaliyesaati,@vadetarihi,@depogiris_id,@cari_id,@aciklama,@irsaliyeislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,@geneltoplam) select SCOPE_IDENTITY() "
                dorguyap.Parameters.Add("@irsaliyeno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
                dorguyap.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                dorguyap.Parameters.Add("@irsaliyetarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
                dorguyap.Parameters.Add("@irsaliyesaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
                dorguyap.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                dorguyap.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                dorguyap.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                dorguyap.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                dorguyap.Parameters.Add("@irsaliyeislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
                dorguyap.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                dorguyap.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                dorguyap.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                dorguyap.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                dorguyap.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                dorguyap.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                dorguyap.Connection.Open()
                ' The Finally closes the connection even when execution fails; the exception then
                ' reaches the outer Catch.
                Try
                    ' Writing the new id back into the box makes the next call take the update
                    ' branch instead of inserting a second row.
                    Me.txt_int_irsaliye_id.Text = CInt(dorguyap.ExecuteScalar())
                Finally
                    dorguyap.Connection.Close()
                End Try

            Else
                lbluyari.Text = ""
                Dim guncelle As New SqlClient.SqlCommand
                guncelle.Connection = _database.bag()
                guncelle.CommandText =
               "set dateformat dmy update tbl_irsaliye set irsaliyeno=@irsaliyeno,irsaliyetarihi=@irsaliyetarihi,irsaliyesaati=@irsaliyesaati,vadetarihi=@vadetarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
                irsaliyeislemturu_id=@irsaliyeislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,durumu=@durumu where irsaliye_id=@irsaliye_id"
                guncelle.Parameters.Add("@irsaliyeno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
                guncelle.Parameters.Add("@irsaliyetarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
                guncelle.Parameters.Add("@irsaliyesaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
                guncelle.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                guncelle.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                guncelle.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                guncelle.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                guncelle.Parameters.Add("@irsaliyeislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
                guncelle.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                guncelle.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                guncelle.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                guncelle.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                guncelle.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                guncelle.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                guncelle.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                ' The row to update is chosen by the id held in the box, such as the one the
                ' insert branch stored there.
                guncelle.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
                guncelle.Connection.Open()
                Try
                    guncelle.ExecuteNonQuery()
                Finally
                    guncelle.Connection.Close()
                End Try
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Function toplamgeneltutarhesapla() As Decimal
        ' Val turns the id text into a number without throwing, so the unsaved marker queries id
        ' -1 and empty text becomes 0.
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_stokhareket WHERE irsaliye_id=" & Val(txt_int_irsaliye_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        ' SUM without GROUP BY yields exactly one row, so Rows(0) exists even when no movement
        ' matches. sql, _itemTable and _itemRow are class-level fields overwritten by this call.
        _itemRow = _itemTable.Rows(0)
        Dim stokmiktar As Decimal
        ' A NULL sum means the note has no stored movements; zero is returned
        ' in that case.
        If IsDBNull(_itemRow("ToplamGeneltutar")) Then
            stokmiktar = 0
        Else
            ' The result has one row, so this loop runs once and copies its sum.
            For Each _itemRow In _itemTable.Rows
                stokmiktar = _itemRow("ToplamGeneltutar")
            Next
        End If
        Return stokmiktar
    End Function

    Sub fisaltbasliklariguncelle()
        ' stokfiskaydet later saves whatever these boxes hold, so this refresh must run before a
        ' save for the stored totals to match the movements.
        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' The subtotal is total minus discount, computed by calling both helpers again; for
        ' example, a total of 100 and a discount of 15 give 85.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' N2 uses the current culture's separators, the same culture the text is read back with. This
        ' text is what @geneltoplam later saves.
        txt_mny_geneltoplam.Text = toplamgeneltutarhesapla.ToString("N2")
    End Sub


End Class
