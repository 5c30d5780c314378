' Manages the header of a stock-exit voucher. temizle resets every field to its defaults,
' stokfiskaydet inserts or updates the tbl_fis row, and fisaltbasliklariguncelle refills the total
' boxes from the voucher's line rows. The state they share is txt_int_fis_id. temizle sets it to
' -1, the first save replaces it with the new identity, and every later save then updates that
' row. The totals that stokfiskaydet writes are read from the text boxes, so they should be
' refreshed before saving.
Imports System.Math
Imports System.Windows.Forms.ToolTip
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class StockExitForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The p1 argument is not read by either accessor; both work on the single field _dBNull.
    ''' </summary>
    Private Property DBNull(p1 As Object) As Boolean
        Get
            Return _dBNull
        End Get
        Set(value As Boolean)
            _dBNull = value
        End Set
    End Property
    Public Sub temizle()
        ' -1 marks the voucher as not yet stored, which sends the next stokfiskaydet call down the
        ' insert branch.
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
        ' Quantity starts at 1 and the total boxes start at 0, while the per-line price and amount
        ' boxes are left blank.
        txt_int_miktar.Text = 1
        VatInclusiveComboBox.SelectedValue = 2
        txt_int_kdv.Text = ""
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
        ddl_int_depocikis_id.SelectedValue = 0
        ddl_int_odeme.SelectedValue = 0
        ddl_int_odemeturu.SelectedValue = 0
        txt_nva_stokkodu.Focus()
    End Sub

    Public Sub stokfiskaydet()
        Try
            ' The text is converted to a number for this comparison, so non-numeric text raises an
            ' error that the outer Catch shows in lbluyari.
            If txt_int_fis_id.Text = -1 Then
                lbluyari.Text = ""
                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()
                ' "set dateformat dmy" makes SQL Server read the date text as day-month-year.
                ' SCOPE_IDENTITY in the same batch returns the fis_id of the row just inserted.
                kmt.CommandText = "set dateformat dmy insert into tbl_fis(fisno,faturalanmadurumu,fistarihi,fissaati,depocikis_id,cari_id,bolum_id,aciklama,fisislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,toplamkdvtutari,geneltoplam) 
                values(@fisno,@faturalanmadurumu,@fistarihi,@fissaati,@depocikis_id,@cari_id,@bolum_id,@aciklama,@fisislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,@geneltoplam) select SCOPE_IDENTITY() "
                kmt.Parameters.Add("@fisno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
                ' The status column is written only on insert; the update statement below leaves
                ' it unchanged.
                kmt.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                ' The parameters receive raw text, which ADO.NET converts to the declared SQL
                ' types when the command runs. A failed conversion ends up in the outer Catch.
                kmt.Parameters.Add("@fistarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
                kmt.Parameters.Add("@fissaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
                kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                kmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                kmt.Parameters.Add("@bolum_id", SqlDbType.Int).Value = ddl_int_bolum_id.SelectedValue
                kmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                kmt.Parameters.Add("@fisislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
                kmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                kmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                kmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                kmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                kmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                kmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                kmt.Connection.Open()
                Try
                    ' Storing the new identity here switches later saves to the update branch.
                    txt_int_fis_id.Text = CInt(kmt.ExecuteScalar())
                Finally
                    ' The connection is closed even when the command throws, and the exception
                    ' then reaches the outer Catch.
                    kmt.Connection.Close()
                End Try
            Else
                lbluyari.Text = ""
                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()
                ' The row is matched on fis_id, and the voucher number and all totals are
                ' overwritten with the current box values.
                kmt.CommandText = "set dateformat dmy update tbl_fis set fisno=@fisno,fistarihi=@fistarihi,fissaati=@fissaati,depocikis_id=@depocikis_id,cari_id=@cari_id,bolum_id=@bolum_id,aciklama=@aciklama,
                fisislemturu_id=@fisislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam where fis_id=@fis_id"
                kmt.Parameters.Add("@fisno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
                kmt.Parameters.Add("@fistarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
                kmt.Parameters.Add("@fissaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
                kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                kmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                kmt.Parameters.Add("@bolum_id", SqlDbType.Int).Value = ddl_int_bolum_id.SelectedValue
                kmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                kmt.Parameters.Add("@fisislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
                kmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                kmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                kmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                kmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                kmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                kmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                kmt.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
                kmt.Connection.Open()
                Try
                    kmt.ExecuteNonQuery()
                Finally
                    kmt.Connection.Close()
                End Try
            End If
        Catch ex As Exception
            ' Errors are shown in the label rather than rethrown. The label is cleared at the
            ' start of each save, so a successful save removes an old message.
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Function toplamgeneltutarhesapla() As Decimal
        ' Val takes the leading number from the box, so an unsaved voucher queries fis_id -1. The
        ' value is concatenated into the SQL rather than passed as a parameter.
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_stokhareket WHERE fis_id=" & CLng(Val(txt_int_fis_id.Text))
        _stockTable = _database.oku_tabloya(sql)
        ' SUM without GROUP BY always returns one row, even when no lines match, so Rows(0)
        ' exists. When nothing matches the sum is NULL, and the branch below returns 0.
        _stockRow = _stockTable.Rows(0)
        Dim grandTotal As Decimal
        If IsDBNull(_stockRow("ToplamGeneltutar")) Then
            grandTotal = 0
        Else
            ' The loop reuses the class field _stockRow and visits only the one aggregate row, so
            ' grandTotal ends up as that sum.
            For Each _stockRow In _stockTable.Rows
                grandTotal = CDec(_stockRow("ToplamGeneltutar"))
            Next
        End If

        Return grandTotal
    End Function

    Public Sub fisaltbasliklariguncelle()

        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' Both helpers are called a second time here; for example, a total of 100 and a discount
        ' of 15 give a subtotal of 85.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only the grand total is formatted, with two decimals in the current culture. The other
        ' fields use the default conversion.
        txt_mny_geneltoplam.Text = toplamgeneltutarhesapla.ToString("N2")
    End Sub


End Class
