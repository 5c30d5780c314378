' Lists waybill headers of types 2 and 3 from view_irsaliye in a grid, newest first, and lets the
' user filter that list, delete a header, open one for editing, start a new one, and print or
' design its report. Each filter control's change handler rebuilds the shared sql field from that
' one control and rebinds the grid, so the filters replace each other rather than combining.
' Opening a waybill reads its tbl_irsaliye row and the first of its tbl_stokhareket lines, copies
' the values onto frmhrkirsaliyegiris for type 2 or frmhrkirsaliyecikis for type 3, and closes
' this list. New waybills take their number from fisnoolustur. The report buttons fill a DataSet
' from the query that sorgula builds for the selected row and hand it to FastReport.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports FastReport
Imports FastReport.Data
Imports System.Globalization
''' <summary>
''' The other forms are reached through their VB default instances, so values written into their
''' controls here stay on the same form object that a later Show displays.
''' </summary>
Public Class frmlstirsaliye
    ''' <summary>
    ''' Helper used only in Load, where it fills the depot and waybill-type combos.
    ''' </summary>
    Dim opr1 As New operator1
    Dim ddl_deg As Integer
    ''' <summary>
    ''' Holds the irsaliye_id of the selected row as sorgula last read it.
    ''' </summary>
    Dim id As Integer
    ''' <summary>
    ''' Header row shared by fisnoolustur and stokhareketeaktar; each one overwrites it before
    ''' reading it, so neither depends on a value the other left behind.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Data access object: reads go through oku_tabloya, the delete and the report adapters get a
    ''' new connection from CreateConnectionFromSettings, and tarihduzelt is applied after a date is
    ''' written into a masked box.
    ''' </summary>
    Dim vtb As New veritabani
    ''' <summary>
    ''' Shared result table. Lookups in fisnoolustur and stokhareketeaktar reassign it, but that
    ''' does not touch the grid, because DataSource keeps a reference to the table it was given.
    ''' </summary>
    Dim dt As DataTable
    Dim uyari As String
    ''' <summary>
    ''' Scratch buffer for query text. Every filter handler clears it and then rebuilds it, so a
    ''' filter clause lasts only until the next handler runs.
    ''' </summary>
    Dim sql As String
    Dim sr As String
    Dim sqlkriter As String = ""
    ''' <summary>
    ''' The filter handlers declare a local Str that shadows this field.
    ''' </summary>
    Dim Str As String = "%"


    ''' <summary>
    ''' Loads the unfiltered list. With no extra clause the WHERE reduces to type 2 or type 3,
    ''' sorted by date and then by time, both descending. It runs on load and again after a delete
    ''' attempt.
    ''' </summary>
    Sub baslikgoster()
        Try
            ' The set dateformat dmy prefix makes SQL Server read date literals in this batch in
            ' day, month, year order, the same shape as the day.month.year masked date box.
            sql = "set dateformat dmy " & _
                  " select irsaliye_id,irsaliyeno,irsaliyetarihi,irsaliyesaati,durumu,irsaliyeislemturu,depogiris,depocikis,cariadi," & _
                  "toplamaratoplam,toplamkdvtutari,geneltoplam,odeme,aciklama,irsaliyeislemturu_id,odeme_id " & _
                  "from view_irsaliye" & _
                  " where 1=1 and irsaliyeislemturu_id=2 or irsaliyeislemturu_id=3 order by irsaliyetarihi desc,irsaliyesaati desc"
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_stokfisliste.DataSource = dt


        Catch ex As Exception
            ' A query or binding error is shown in lbluyari, and the grid keeps its previous
            ' contents.
            lbluyari.Text = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Fills the depot and type combos and then loads the full list. If filling a combo raises
    ''' SelectedIndexChanged, that handler runs its query first, and baslikgoster then replaces the
    ''' grid with the unfiltered list.
    ''' </summary>
    Private Sub frmstokfisleri_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            opr1.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo, 0, 0)
            opr1.combo_doldur(WaybillTypeCombo, operator1.combotip.irsaliyeislemturu, 0, 0)
            baslikgoster()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Filters the list by the exact waybill date typed into the masked box, applying the date to
    ''' both types.
    ''' </summary>
    Private Sub msk_dat_fistarihi_TextChanged(sender As Object, e As EventArgs) Handles msk_dat_fistarihi.TextChanged
        Try

            sql = ""

            ' The mask shows "  .  ." when no digit is entered, so that text counts as no date.
            If msk_dat_fistarihi.Text <> "  .  ." Then
                ' Doubling single quotes keeps the typed text inside the string literal, so a'b is
                ' sent as 'a''b'.
                sql = sql & " And irsaliyetarihi='" & msk_dat_fistarihi.Text.Replace("'", "''") & "'"
            End If

            ' The clause is placed once for each type. With date D the text becomes " And
            ' irsaliyetarihi='D' or irsaliyeislemturu_id=3 And irsaliyetarihi='D'". After
            ' "irsaliyeislemturu_id=2", AND binds before OR, so the date limits both types. With
            ' no date only " or irsaliyeislemturu_id=3" is added, and both types are listed in
            ' full.
            sql = sql & " or  irsaliyeislemturu_id=3" & sql


            sql = "set dateformat dmy " & _
                                  " select irsaliye_id,irsaliyeno,irsaliyetarihi,irsaliyesaati,durumu,irsaliyeislemturu,depogiris,depocikis,cariadi," & _
              "toplamaratoplam,toplamkdvtutari,geneltoplam,odeme,aciklama,irsaliyeislemturu_id,odeme_id " & _
              "from view_irsaliye" & _
              " where 1=1 and irsaliyeislemturu_id=2" & sql & " order by irsaliyetarihi desc,irsaliyesaati desc"

            ' If the query fails, for example on a partly typed date that SQL Server cannot
            ' convert, the empty Catch leaves the grid showing its previous result.
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_stokfisliste.DataSource = dt

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the next waybill number for the given type: one more than the largest irsaliyeno of
    ''' that type, compared as integers through CONVERT. For example, existing numbers 9 and 10 give
    ''' 11, where text ordering would have picked 9. If the type has no rows, the result is 1.
    ''' </summary>
    Function fisnoolustur(ByVal fisislemturu_id As Integer)
        Dim fisno As Integer = 0
        Try
            ' MAX without GROUP BY returns exactly one row even when no row matches, so Rows(0)
            ' exists. Its value is NULL in that case.
            Dim sqlson As String = "select MAX(CONVERT(int,irsaliyeno)) AS irsaliyeno from tbl_irsaliye where irsaliyeislemturu_id=" & fisislemturu_id.ToString
            dt = vtb.oku_tabloya(sqlson)
            dr = dt.Rows(0)

            ' A NULL maximum becomes an empty string through ToString, which selects the
            ' first-number branch.
            If String.IsNullOrEmpty(dr("irsaliyeno").ToString) Then
                fisno = fisno + 1
            Else
                ' The loop runs once, over the single aggregate row.
                For Each dr1 As DataRow In dt.Rows
                    fisno = CInt(dr1("irsaliyeno")) + 1
                Next
            End If
            Return fisno
        Catch ex As Exception
            ' On failure, such as an irsaliyeno that CONVERT cannot turn into an int, the message
            ' goes to lbluyari and the function falls off its end, returning Nothing.
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
    End Function

    ''' <summary>
    ''' Wired to btnguncelle. It opens the selected waybill the same way a double-click on the grid
    ''' does.
    ''' </summary>
    Private Sub btnduzelt_Click(sender As Object, e As EventArgs) Handles btnguncelle.Click
        stokhareketeaktar()
    End Sub

    ''' <summary>
    ''' Deletes the selected header from tbl_irsaliye only when no tbl_stokhareket line refers to
    ''' it. Otherwise it writes a notice to lbluyari and changes nothing.
    ''' </summary>
    Sub fisbaslikcikar()
        Try

            Dim irsaliye_id As Integer
            ' CurrentRow is Nothing when the grid is empty, so this line throws and control goes
            ' to the Catch.
            irsaliye_id = dgv_tbl_stokfisliste.CurrentRow.Cells("irsaliye_id").Value
            sql = "set dateformat dmy " & _
                "select irsaliye_id from tbl_stokhareket where irsaliye_id=" & irsaliye_id.ToString & ""
            dt = vtb.oku_tabloya(sql)
            ' Any stock line that still points at this header blocks the delete, so stock lines
            ' never point at a missing header because of this button.
            If dt.Rows.Count > 0 Then
                lbluyari.Text = "Fiş satırında İşlem Görmüş"
            Else
                lbluyari.Text = ""
                ' The delete passes the id as a parameter. The connection is opened only for this
                ' command and closed right after it.
                Dim cmd As New SqlCommand
                cmd.Connection = vtb.CreateConnectionFromSettings()
                cmd.CommandText = "delete from tbl_irsaliye where irsaliye_id=@irsaliye_id"
                cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = dgv_tbl_stokfisliste.CurrentRow.Cells("irsaliye_id").Value
                cmd.Connection.Open()
                cmd.ExecuteNonQuery()
                cmd.Connection.Close()
            End If
        Catch ex As Exception
            ' The Catch ends with lbluyari empty, so a failed delete shows no message.
            lbluyari.Text = ex.Message
            If lbluyari.Text <> "" Then
                lbluyari.Text = ""
            End If
        End Try
    End Sub

    ''' <summary>
    ''' After the delete attempt the grid is reloaded with the unfiltered list, whatever filter was
    ''' active.
    ''' </summary>
    Private Sub btnfissil_Click(sender As Object, e As EventArgs) Handles btnfissil.Click
        fisbaslikcikar()
        baslikgoster()
    End Sub

    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        ' Writes a key into DateTimeForm's secim control before showing that form. ShowDialog
        ' returns only after DateTimeForm closes.
        DateTimeForm.secim.Text = "irsaliyelistesiirsaliyetarihi"
        DateTimeForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Filters by the depot name shown in the combo, matched against both the exit and the entry
    ''' depot columns.
    ''' </summary>
    Private Sub ddl_int_depo_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_depocikis_id.SelectedIndexChanged
        Try

            sql = ""

            ' Both conditions test the same text, so either both depot clauses are added or
            ' neither is.
            If ddl_int_depocikis_id.Text <> "" Then
                sql = sql & " and depocikis='" & ddl_int_depocikis_id.Text.Replace("'", "''") & "'"
            End If

            If ddl_int_depocikis_id.Text <> "" Then
                sql = sql & " or depogiris='" & ddl_int_depocikis_id.Text.Replace("'", "''") & "'"
            End If
            ' With depot X the WHERE becomes "type=2 and depocikis='X' or depogiris='X' or type=3
            ' and depocikis='X' or depogiris='X'". AND binds first, so this matches an exit depot
            ' X within types 2 and 3, plus any view row whose entry depot is X. With the combo
            ' empty, both types are listed in full.
            sql = sql & " or  irsaliyeislemturu_id=3 " & sql


            sql = "set dateformat dmy " & _
                  "select irsaliye_id,irsaliyeno,irsaliyetarihi,irsaliyesaati,durumu,irsaliyeislemturu,depogiris,depocikis,cariadi," & _
                  "toplamaratoplam,toplamkdvtutari,geneltoplam,odeme,aciklama,irsaliyeislemturu_id,odeme_id" & _
                  " from view_irsaliye where 1=1 and irsaliyeislemturu_id=2" & sql & " order by irsaliyetarihi desc,irsaliyesaati desc"
            ' Errors from this query are swallowed by the empty Catch, and the grid keeps its last
            ' result.
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_stokfisliste.DataSource = dt
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected waybill for editing. It reads the full header from tbl_irsaliye and the
    ''' stock lines from tbl_stokhareket, fills frmhrkirsaliyegiris for type 2 or
    ''' frmhrkirsaliyecikis for type 3, shows that form and closes this list.
    ''' </summary>
    Sub stokhareketeaktar()


        Try
            ' A blank or DBNull id cell does nothing. On an empty grid CurrentRow is Nothing, and
            ' the resulting exception is reported in lbluyari.
            If dgv_tbl_stokfisliste.CurrentRow.Cells("irsaliye_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokfisliste.CurrentRow.Cells("irsaliye_id").Value) Then
            Else
                Dim irsaliye_id As Integer
                Dim irsaliyeislemturu_id As Integer
                irsaliye_id = dgv_tbl_stokfisliste.CurrentRow.Cells("irsaliye_id").Value
                ' The type is read from the grid cell. Only 2 and 3 open a form; any other type,
                ' which the type-combo filter can list, falls through every branch and the final
                ' VAT step.
                irsaliyeislemturu_id = dgv_tbl_stokfisliste.CurrentRow.Cells("irsaliyeislemturu_id").Value
                sql = "select * from tbl_irsaliye where irsaliye_id=" & irsaliye_id.ToString
                dt = vtb.oku_tabloya(sql)
                ' Rows(0) assumes the header still exists. If it has been deleted meanwhile, this
                ' throws and the Catch reports it.
                dr = dt.Rows(0)


                sql = "select * from tbl_stokhareket where irsaliye_id=" & irsaliye_id.ToString
                Dim dt2 As DataTable
                Dim dr2 As DataRow
                dt2 = vtb.oku_tabloya(sql)
                ' Only the first stock line is checked for fatura_id and siparis_id.
                If dt2.Rows.Count > 0 Then
                    dr2 = dt2.Rows(0)
                    ' With no invoice link the target form gets the header fields only. With one,
                    ' the first line's fatura_id is also written to txt_int_fatura_id.
                    If IsDBNull(dr2("fatura_id")) Then
                        If irsaliyeislemturu_id = 2 Then
                            frmhrkirsaliyegiris.txt_int_irsaliye_id.Text = irsaliye_id
                            frmhrkirsaliyegiris.txt_nva_fisno.Text = dr("irsaliyeno")
                            ' Status F or Sip. disables btnstokekle on the target form. Other
                            ' statuses leave the button as it already was; nothing here enables it
                            ' again.
                            If dr("durumu") = "F" Then
                                frmhrkirsaliyegiris.btnstokekle.Enabled = False
                            End If
                            If dr("durumu") = "Sip." Then
                                frmhrkirsaliyegiris.btnstokekle.Enabled = False
                            End If
                            ' Each date is assigned as text and then passed to tarihduzelt
                            ' together with its masked box.
                            frmhrkirsaliyegiris.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_fistarihi)
                            frmhrkirsaliyegiris.msk_dat_vadetarihi.Text = dr("vadetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_vadetarihi)
                            frmhrkirsaliyegiris.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                            frmhrkirsaliyegiris.txt_nva_aciklama.Text = dr("aciklama")
                            frmhrkirsaliyegiris.txt_int_toplammiktar.Text = dr("toplammiktar")
                            frmhrkirsaliyegiris.txt_mny_toplamtutar.Text = dr("toplamtutar")
                            frmhrkirsaliyegiris.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                            frmhrkirsaliyegiris.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                            frmhrkirsaliyegiris.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                            frmhrkirsaliyegiris.txt_mny_geneltoplam.Text = dr("geneltoplam")
                            ' Close does not end this method. The following lines still run
                            ' against the target form.
                            Me.Close()
                            frmhrkirsaliyegiris.Show()
                            ' These combo values are set after Show, so they take effect after the
                            ' target form's Load has run on its first display.
                            frmhrkirsaliyegiris.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                            frmhrkirsaliyegiris.txt_int_cari_id.Text = dr("cari_id")
                            frmhrkirsaliyegiris.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                            ' ddl_int_hareket_id is set to 2 for type-2 waybills and to 3 for
                            ' type-3 waybills, the same values the new-waybill buttons use.
                            frmhrkirsaliyegiris.ddl_int_hareket_id.SelectedValue = 2

                        End If
                        If irsaliyeislemturu_id = 3 Then
                            frmhrkirsaliyecikis.txt_int_irsaliye_id.Text = irsaliye_id
                            frmhrkirsaliyecikis.txt_nva_fisno.Text = dr("irsaliyeno")
                            If dr("durumu") = "F" Then
                                frmhrkirsaliyecikis.btnstokekle.Enabled = False
                            End If
                            If dr("durumu") = "Sip." Then
                                frmhrkirsaliyecikis.btnstokekle.Enabled = False
                            End If

                            frmhrkirsaliyecikis.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_fistarihi)
                            frmhrkirsaliyecikis.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                            frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = dr("vadetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_vadetarihi)
                            frmhrkirsaliyecikis.txt_nva_aciklama.Text = dr("aciklama")
                            frmhrkirsaliyecikis.txt_int_toplammiktar.Text = dr("toplammiktar")
                            frmhrkirsaliyecikis.txt_mny_toplamtutar.Text = dr("toplamtutar")
                            frmhrkirsaliyecikis.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                            frmhrkirsaliyecikis.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                            frmhrkirsaliyecikis.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                            frmhrkirsaliyecikis.txt_mny_geneltoplam.Text = dr("geneltoplam")
                            Me.Close()
                            frmhrkirsaliyecikis.Show()
                            frmhrkirsaliyecikis.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                            frmhrkirsaliyecikis.txt_int_cari_id.Text = dr("cari_id")
                            frmhrkirsaliyecikis.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                            frmhrkirsaliyecikis.ddl_int_hareket_id.SelectedValue = 3
                        End If
                    Else
                        If irsaliyeislemturu_id = 2 Then
                            frmhrkirsaliyegiris.txt_int_irsaliye_id.Text = irsaliye_id
                            ' fatura_id is copied from the first stock line only.
                            frmhrkirsaliyegiris.txt_int_fatura_id.Text = dr2("fatura_id")
                            frmhrkirsaliyegiris.txt_nva_fisno.Text = dr("irsaliyeno")
                            If dr("durumu") = "F" Then
                                frmhrkirsaliyegiris.btnstokekle.Enabled = False
                            End If
                            If dr("durumu") = "Sip." Then
                                frmhrkirsaliyegiris.btnstokekle.Enabled = False
                            End If
                            frmhrkirsaliyegiris.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_fistarihi)
                            frmhrkirsaliyegiris.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                            frmhrkirsaliyegiris.msk_dat_vadetarihi.Text = dr("vadetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_vadetarihi)
                            frmhrkirsaliyegiris.txt_nva_aciklama.Text = dr("aciklama")
                            frmhrkirsaliyegiris.txt_int_toplammiktar.Text = dr("toplammiktar")
                            frmhrkirsaliyegiris.txt_mny_toplamtutar.Text = dr("toplamtutar")
                            frmhrkirsaliyegiris.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                            frmhrkirsaliyegiris.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                            frmhrkirsaliyegiris.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                            frmhrkirsaliyegiris.txt_mny_geneltoplam.Text = dr("geneltoplam")
                            Me.Close()
                            frmhrkirsaliyegiris.Show()
                            frmhrkirsaliyegiris.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                            frmhrkirsaliyegiris.txt_int_cari_id.Text = dr("cari_id")
                            frmhrkirsaliyegiris.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                            frmhrkirsaliyegiris.ddl_int_hareket_id.SelectedValue = 2

                        End If
                        If irsaliyeislemturu_id = 3 Then
                            frmhrkirsaliyecikis.txt_int_irsaliye_id.Text = irsaliye_id
                            frmhrkirsaliyecikis.txt_int_fatura_id.Text = dr2("fatura_id")
                            frmhrkirsaliyecikis.txt_nva_fisno.Text = dr("irsaliyeno")
                            If dr("durumu") = "F" Then
                                frmhrkirsaliyecikis.btnstokekle.Enabled = False
                            End If
                            If dr("durumu") = "Sip." Then
                                frmhrkirsaliyecikis.btnstokekle.Enabled = False
                            End If

                            frmhrkirsaliyecikis.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_fistarihi)
                            frmhrkirsaliyecikis.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                            frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = dr("vadetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_vadetarihi)
                            frmhrkirsaliyecikis.txt_nva_aciklama.Text = dr("aciklama")
                            frmhrkirsaliyecikis.txt_int_toplammiktar.Text = dr("toplammiktar")
                            frmhrkirsaliyecikis.txt_mny_toplamtutar.Text = dr("toplamtutar")
                            frmhrkirsaliyecikis.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                            frmhrkirsaliyecikis.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                            frmhrkirsaliyecikis.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                            frmhrkirsaliyecikis.txt_mny_geneltoplam.Text = dr("geneltoplam")
                            Me.Close()
                            frmhrkirsaliyecikis.Show()
                            frmhrkirsaliyecikis.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                            frmhrkirsaliyecikis.txt_int_cari_id.Text = dr("cari_id")
                            frmhrkirsaliyecikis.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                            frmhrkirsaliyecikis.ddl_int_hareket_id.SelectedValue = 3
                        End If
                    End If


                    ' This check runs after the invoice check whenever stock lines exist, so the
                    ' target form is filled and shown a second time. The later pass rewrites the
                    ' same fields and leaves txt_int_fatura_id as the first pass set it.
                    If IsDBNull(dr2("siparis_id")) Then
                        If irsaliyeislemturu_id = 2 Then
                            frmhrkirsaliyegiris.txt_int_irsaliye_id.Text = irsaliye_id
                            frmhrkirsaliyegiris.txt_nva_fisno.Text = dr("irsaliyeno")
                            If dr("durumu") = "F" Then
                                frmhrkirsaliyegiris.btnstokekle.Enabled = False
                            End If
                            If dr("durumu") = "Sip." Then
                                frmhrkirsaliyegiris.btnstokekle.Enabled = False
                            End If
                            frmhrkirsaliyegiris.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_fistarihi)
                            frmhrkirsaliyegiris.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                            frmhrkirsaliyegiris.msk_dat_vadetarihi.Text = dr("vadetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_vadetarihi)
                            frmhrkirsaliyegiris.txt_nva_aciklama.Text = dr("aciklama")
                            frmhrkirsaliyegiris.txt_int_toplammiktar.Text = dr("toplammiktar")
                            frmhrkirsaliyegiris.txt_mny_toplamtutar.Text = dr("toplamtutar")
                            frmhrkirsaliyegiris.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                            frmhrkirsaliyegiris.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                            frmhrkirsaliyegiris.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                            frmhrkirsaliyegiris.txt_mny_geneltoplam.Text = dr("geneltoplam")
                            Me.Close()
                            frmhrkirsaliyegiris.Show()
                            frmhrkirsaliyegiris.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                            frmhrkirsaliyegiris.txt_int_cari_id.Text = dr("cari_id")
                            frmhrkirsaliyegiris.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                            frmhrkirsaliyegiris.ddl_int_hareket_id.SelectedValue = 2

                        End If
                        If irsaliyeislemturu_id = 3 Then
                            frmhrkirsaliyecikis.txt_int_irsaliye_id.Text = irsaliye_id
                            frmhrkirsaliyecikis.txt_nva_fisno.Text = dr("irsaliyeno")
                            If dr("durumu") = "F" Then
                                frmhrkirsaliyecikis.btnstokekle.Enabled = False
                            End If
                            If dr("durumu") = "Sip." Then
                                frmhrkirsaliyecikis.btnstokekle.Enabled = False
                            End If

                            frmhrkirsaliyecikis.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_fistarihi)
                            frmhrkirsaliyecikis.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                            frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = dr("vadetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_vadetarihi)
                            frmhrkirsaliyecikis.txt_nva_aciklama.Text = dr("aciklama")
                            frmhrkirsaliyecikis.txt_int_toplammiktar.Text = dr("toplammiktar")
                            frmhrkirsaliyecikis.txt_mny_toplamtutar.Text = dr("toplamtutar")
                            frmhrkirsaliyecikis.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                            frmhrkirsaliyecikis.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                            frmhrkirsaliyecikis.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                            frmhrkirsaliyecikis.txt_mny_geneltoplam.Text = dr("geneltoplam")
                            Me.Close()
                            frmhrkirsaliyecikis.Show()
                            frmhrkirsaliyecikis.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                            frmhrkirsaliyecikis.txt_int_cari_id.Text = dr("cari_id")
                            frmhrkirsaliyecikis.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                            frmhrkirsaliyecikis.ddl_int_hareket_id.SelectedValue = 3
                        End If
                    Else
                        If irsaliyeislemturu_id = 2 Then
                            frmhrkirsaliyegiris.txt_int_irsaliye_id.Text = irsaliye_id
                            ' With an order link, the first stock line's siparis_id goes to
                            ' txt_int_siparis_id.
                            frmhrkirsaliyegiris.txt_int_siparis_id.Text = dr2("siparis_id")
                            frmhrkirsaliyegiris.txt_nva_fisno.Text = dr("irsaliyeno")
                            If dr("durumu") = "F" Then
                                frmhrkirsaliyegiris.btnstokekle.Enabled = False
                            End If
                            If dr("durumu") = "Sip." Then
                                frmhrkirsaliyegiris.btnstokekle.Enabled = False
                            End If
                            frmhrkirsaliyegiris.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_fistarihi)
                            frmhrkirsaliyegiris.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                            frmhrkirsaliyegiris.msk_dat_vadetarihi.Text = dr("vadetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_vadetarihi)
                            frmhrkirsaliyegiris.txt_nva_aciklama.Text = dr("aciklama")
                            frmhrkirsaliyegiris.txt_int_toplammiktar.Text = dr("toplammiktar")
                            frmhrkirsaliyegiris.txt_mny_toplamtutar.Text = dr("toplamtutar")
                            frmhrkirsaliyegiris.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                            frmhrkirsaliyegiris.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                            frmhrkirsaliyegiris.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                            frmhrkirsaliyegiris.txt_mny_geneltoplam.Text = dr("geneltoplam")
                            Me.Close()
                            frmhrkirsaliyegiris.Show()
                            frmhrkirsaliyegiris.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                            frmhrkirsaliyegiris.txt_int_cari_id.Text = dr("cari_id")
                            frmhrkirsaliyegiris.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                            frmhrkirsaliyegiris.ddl_int_hareket_id.SelectedValue = 2

                        End If
                        If irsaliyeislemturu_id = 3 Then
                            frmhrkirsaliyecikis.txt_int_irsaliye_id.Text = irsaliye_id
                            frmhrkirsaliyegiris.txt_int_siparis_id.Text = dr2("siparis_id")
                            frmhrkirsaliyecikis.txt_nva_fisno.Text = dr("irsaliyeno")
                            If dr("durumu") = "F" Then
                                frmhrkirsaliyecikis.btnstokekle.Enabled = False
                            End If
                            If dr("durumu") = "Sip." Then
                                frmhrkirsaliyecikis.btnstokekle.Enabled = False
                            End If
                            frmhrkirsaliyecikis.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_fistarihi)
                            frmhrkirsaliyecikis.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                            frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = dr("vadetarihi")
                            vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_vadetarihi)
                            frmhrkirsaliyecikis.txt_nva_aciklama.Text = dr("aciklama")
                            frmhrkirsaliyecikis.txt_int_toplammiktar.Text = dr("toplammiktar")
                            frmhrkirsaliyecikis.txt_mny_toplamtutar.Text = dr("toplamtutar")
                            frmhrkirsaliyecikis.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                            frmhrkirsaliyecikis.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                            frmhrkirsaliyecikis.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                            frmhrkirsaliyecikis.txt_mny_geneltoplam.Text = dr("geneltoplam")
                            Me.Close()
                            frmhrkirsaliyecikis.Show()
                            frmhrkirsaliyecikis.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                            frmhrkirsaliyecikis.txt_int_cari_id.Text = dr("cari_id")
                            frmhrkirsaliyecikis.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                            frmhrkirsaliyecikis.ddl_int_hareket_id.SelectedValue = 3
                        End If
                    End If
                End If

                ' A waybill with no stock lines gets the header fields only, and this is the only
                ' pass that runs for it.
                If dt2.Rows.Count = 0 Then
                    If irsaliyeislemturu_id = 2 Then
                        frmhrkirsaliyegiris.txt_int_irsaliye_id.Text = irsaliye_id
                        frmhrkirsaliyegiris.txt_nva_fisno.Text = dr("irsaliyeno")
                        If dr("durumu") = "F" Then
                            frmhrkirsaliyegiris.btnstokekle.Enabled = False
                        End If
                        If dr("durumu") = "Sip." Then
                            frmhrkirsaliyegiris.btnstokekle.Enabled = False
                        End If
                        frmhrkirsaliyegiris.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                        vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_fistarihi)
                        frmhrkirsaliyegiris.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                        frmhrkirsaliyegiris.msk_dat_vadetarihi.Text = dr("vadetarihi")
                        vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_vadetarihi)
                        frmhrkirsaliyegiris.txt_nva_aciklama.Text = dr("aciklama")
                        frmhrkirsaliyegiris.txt_int_toplammiktar.Text = dr("toplammiktar")
                        frmhrkirsaliyegiris.txt_mny_toplamtutar.Text = dr("toplamtutar")
                        frmhrkirsaliyegiris.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                        frmhrkirsaliyegiris.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                        frmhrkirsaliyegiris.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                        frmhrkirsaliyegiris.txt_mny_geneltoplam.Text = dr("geneltoplam")
                        Me.Close()
                        frmhrkirsaliyegiris.Show()
                        frmhrkirsaliyegiris.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                        frmhrkirsaliyegiris.txt_int_cari_id.Text = dr("cari_id")
                        frmhrkirsaliyegiris.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                        frmhrkirsaliyegiris.ddl_int_hareket_id.SelectedValue = 2

                    End If
                    If irsaliyeislemturu_id = 3 Then
                        frmhrkirsaliyecikis.txt_int_irsaliye_id.Text = irsaliye_id
                        frmhrkirsaliyecikis.txt_nva_fisno.Text = dr("irsaliyeno")
                        If dr("durumu") = "F" Then
                            frmhrkirsaliyecikis.btnstokekle.Enabled = False
                        End If
                        frmhrkirsaliyecikis.msk_dat_fistarihi.Text = dr("irsaliyetarihi")
                        vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_fistarihi)
                        frmhrkirsaliyecikis.msk_dat_fissaati.Text = dr("irsaliyesaati").ToString
                        frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = dr("vadetarihi")
                        vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_vadetarihi)
                        frmhrkirsaliyecikis.txt_nva_aciklama.Text = dr("aciklama")
                        frmhrkirsaliyecikis.txt_int_toplammiktar.Text = dr("toplammiktar")
                        frmhrkirsaliyecikis.txt_mny_toplamtutar.Text = dr("toplamtutar")
                        frmhrkirsaliyecikis.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                        frmhrkirsaliyecikis.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                        frmhrkirsaliyecikis.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                        frmhrkirsaliyecikis.txt_mny_geneltoplam.Text = dr("geneltoplam")
                        Me.Close()
                        frmhrkirsaliyecikis.Show()
                        frmhrkirsaliyecikis.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                        frmhrkirsaliyecikis.txt_int_cari_id.Text = dr("cari_id")
                        frmhrkirsaliyecikis.ddl_int_fisislemturu_id.SelectedValue = dr("irsaliyeislemturu_id")
                        frmhrkirsaliyecikis.ddl_int_hareket_id.SelectedValue = 3
                    End If
                End If
                ' Whichever block opened the note, its VAT box is set as the new-note buttons set it.
                If irsaliyeislemturu_id = 2 Then
                    ' Runs after whichever branch filled the entry form, so the value set here is
                    ' the one that remains.
                    frmhrkirsaliyegiris.ddl_int_kdvdahilharic_id.SelectedValue = 2
                End If
                If irsaliyeislemturu_id = 3 Then
                    frmhrkirsaliyecikis.TaxInclusionCombo.SelectedValue = 2
                End If
            End If


        Catch ex As Exception
            ' Any failure is shown in lbluyari. Fields already copied to the target form stay
            ' there.
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a cell opens the waybill in the current row, just as the update button does.
    ''' </summary>
    Private Sub dgv_tbl_stokfisliste_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokfisliste.CellDoubleClick
        stokhareketeaktar()
    End Sub

    ''' <summary>
    ''' Keeps waybills that have at least one stock line whose stokadi starts with the typed text.
    ''' The text plus % goes to a LIKE inside an IN subquery over view_stokhareket.
    ''' </summary>
    Private Sub txt_nva_malzemeadi_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_stokadi.TextChanged
        Try

            sql = ""

            Dim Str As String = "%"
            If txt_nva_stokadi.Text <> "" Then
                ' Typing a'b gives the pattern 'a''b%', which matches names that begin with a'b.
                sql = " and view_irsaliye.irsaliye_id in (select view_stokhareket.irsaliye_id from view_stokhareket where stokadi like '" & txt_nva_stokadi.Text.Replace("'", "''") & Str & "')"

            End If
            ' As in the other filters, the clause is repeated after the type-3 test, so the
            ' stock-name condition limits both types. With the box empty, both types are listed in
            ' full.
            sql = sql & " or  irsaliyeislemturu_id=3 " & sql

            sql = "set dateformat dmy " & _
                  " select irsaliye_id,irsaliyeno,irsaliyetarihi,irsaliyesaati,durumu,irsaliyeislemturu,depogiris,depocikis,cariadi," & _
                                  "toplamaratoplam,toplamkdvtutari,geneltoplam,odeme,aciklama,irsaliyeislemturu_id,odeme_id " & _
                  "from view_irsaliye" & _
                  " where 1=1 and irsaliyeislemturu_id=2" & sql & " order by irsaliyetarihi desc,irsaliyesaati desc"

            dt = vtb.oku_tabloya(sql)
            dgv_tbl_stokfisliste.DataSource = dt

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the entry form for a new type-2 waybill and fills in default combo values. It also
    ''' sets the next number from fisnoolustur(2), today's date in the current culture's short
    ''' format as both the waybill date and the due date, and the current time. Then it closes this
    ''' list.
    ''' </summary>
    Private Sub btngirisfisi_Click(sender As Object, e As EventArgs) Handles btngirisfisi.Click

        frmhrkirsaliyegiris.Show()
        frmhrkirsaliyegiris.ddl_int_fisislemturu_id.SelectedValue = 2
        frmhrkirsaliyegiris.ddl_int_hareket_id.SelectedValue = 2
        frmhrkirsaliyegiris.ddl_int_kdvdahilharic_id.SelectedValue = 2
        frmhrkirsaliyegiris.ddl_int_depogiris_id.SelectedValue = 2
        ' If fisnoolustur fails it returns Nothing, and the number box ends up empty.
        frmhrkirsaliyegiris.txt_nva_fisno.Text = fisnoolustur(2)
        frmhrkirsaliyegiris.msk_dat_fistarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_fistarihi)
        frmhrkirsaliyegiris.msk_dat_fissaati.Text = Now.ToLongTimeString
        frmhrkirsaliyegiris.msk_dat_vadetarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(frmhrkirsaliyegiris.msk_dat_vadetarihi)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same steps as the entry button, for a type-3 waybill on frmhrkirsaliyecikis, whose VAT combo
    ''' is TaxInclusionCombo.
    ''' </summary>
    Private Sub btncikisfisi_Click(sender As Object, e As EventArgs) Handles OutgoingSlipButton.Click

        frmhrkirsaliyecikis.Show()
        frmhrkirsaliyecikis.ddl_int_fisislemturu_id.SelectedValue = 3
        frmhrkirsaliyecikis.ddl_int_hareket_id.SelectedValue = 3
        frmhrkirsaliyecikis.TaxInclusionCombo.SelectedValue = 2
        frmhrkirsaliyecikis.ddl_int_depocikis_id.SelectedValue = 2
        frmhrkirsaliyecikis.txt_nva_fisno.Text = fisnoolustur(3)
        frmhrkirsaliyecikis.msk_dat_fistarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_fistarihi)
        frmhrkirsaliyecikis.msk_dat_fissaati.Text = Now.ToLongTimeString
        frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(frmhrkirsaliyecikis.msk_dat_vadetarihi)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds the report query for the selected row from view_irsaliyerapor and stores the id in
    ''' the id field. With no current row, the empty Catch makes it return Nothing.
    ''' </summary>
    Function sorgula()
        Try
            id = dgv_tbl_stokfisliste.CurrentRow.Cells("irsaliye_id").Value
            sql = ""
            ' id is an Integer, so only digits are concatenated into the query text.
            sql = sql & "set dateformat dmy select * from view_irsaliyerapor where irsaliye_id=" & id
            Return sql
        Catch
        End Try
    End Function

    Private Sub btnyeni_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnsil_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub msk_dat_fistarihi_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles msk_dat_fistarihi.MaskInputRejected

    End Sub

    ''' <summary>
    ''' Keeps waybills whose cariadi starts with the typed text, through LIKE with % appended. The
    ''' clause is repeated for both types, as in the date filter.
    ''' </summary>
    Private Sub txt_nva_firmaadi_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_firmaadi.TextChanged
        Try

            sql = ""

            Dim Str As String = "%"
            If txt_nva_firmaadi.Text <> "" Then
                sql = " and cariadi like '" & txt_nva_firmaadi.Text.Replace("'", "''") & Str & "'"

            End If
            sql = sql & " or  irsaliyeislemturu_id=3 " & sql

            sql = "set dateformat dmy " & _
                  " select irsaliye_id,irsaliyeno,irsaliyetarihi,irsaliyesaati,durumu,irsaliyeislemturu,depogiris,depocikis,cariadi," & _
                  "toplamaratoplam,toplamkdvtutari,geneltoplam,odeme,aciklama,irsaliyeislemturu_id,odeme_id " & _
                  "from view_irsaliye" & _
                  " where 1=1 and irsaliyeislemturu_id=2" & sql & " order by irsaliyetarihi desc,irsaliyesaati desc"

            dt = vtb.oku_tabloya(sql)
            dgv_tbl_stokfisliste.DataSource = dt

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' No % is appended here, so LIKE must match the whole waybill number. Characters the user
    ''' types, such as % or _, still act as wildcards.
    ''' </summary>
    Private Sub txt_nva_irsaliyeno_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_irsaliyeno.TextChanged
        Try

            sql = ""

            Dim Str As String = "%"
            If txt_nva_irsaliyeno.Text <> "" Then
                sql = " and irsaliyeno like '" & txt_nva_irsaliyeno.Text.Replace("'", "''") & "'"

            End If
            ' With the box empty, only " or irsaliyeislemturu_id=3 " is added, and both types are
            ' listed in full.
            sql = sql & " or  irsaliyeislemturu_id=3 " & sql

            sql = "set dateformat dmy " & _
                  " select irsaliye_id,irsaliyeno,irsaliyetarihi,durumu,irsaliyeislemturu,depogiris,depocikis,cariadi," & _
                  "toplamaratoplam,toplamkdvtutari,geneltoplam,odeme,aciklama,irsaliyeislemturu_id,odeme_id " & _
                  "from view_irsaliye" & _
                  " where 1=1 and irsaliyeislemturu_id=2" & sql & " order by irsaliyetarihi desc,irsaliyesaati desc"

            dt = vtb.oku_tabloya(sql)
            dgv_tbl_stokfisliste.DataSource = dt

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Matches the combo's displayed text against irsaliyeislemturu. Unlike the other filters it
    ''' does not limit the list to types 2 and 3, so when the text is empty every type in the view
    ''' is listed.
    ''' </summary>
    Private Sub ddl_int_irsaliyeislemturu_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WaybillTypeCombo.SelectedIndexChanged
        Try

            sql = ""

            If WaybillTypeCombo.Text <> "" Then
                sql = sql & " and irsaliyeislemturu='" & WaybillTypeCombo.Text.Replace("'", "''") & "'"
            End If

            sql = "set dateformat dmy select irsaliye_id,irsaliyeno,irsaliyetarihi,irsaliyesaati,durumu,irsaliyeislemturu,depogiris,depocikis,cariadi,toplamaratoplam,toplamkdvtutari,geneltoplam,odeme,aciklama,irsaliyeislemturu_id,odeme_id" & _
                  " from view_irsaliye where 1=1 " & sql & " order by irsaliyetarihi desc,irsaliyesaati desc"
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_stokfisliste.DataSource = dt
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each reset that actually changes a control fires that control's change handler, which
    ''' queries with only its own clause. The grid ends up showing the result of whichever handler
    ''' runs last.
    ''' </summary>
    Private Sub btntemizle_Click(sender As Object, e As EventArgs) Handles btntemizle.Click
        txt_nva_irsaliyeno.Text = ""
        txt_nva_firmaadi.Text = ""
        txt_nva_stokadi.Text = ""
        msk_dat_fistarihi.Text = "  .  ."
        vtb.tarihduzelt(msk_dat_fistarihi)
        WaybillTypeCombo.SelectedValue = 0
        ddl_int_depocikis_id.SelectedValue = 0
        txt_nva_irsaliyeno.Focus()
    End Sub

    Private Sub dgv_tbl_stokfisliste_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokfisliste.CellContentClick

    End Sub

    ''' <summary>
    ''' Shows amount columns with Turkish grouping and the lira sign, so 1234.5 is displayed as
    ''' 1.234,50 ₺. The column match uses Contains, so any column whose name includes one of these
    ''' strings is formatted too.
    ''' </summary>
    Private Sub dgv_tbl_stokfisliste_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgv_tbl_stokfisliste.CellFormatting
        Dim colName = dgv_tbl_stokfisliste.Columns(e.ColumnIndex).Name
        If colName.Contains("toplamaratoplam") Or colName.Contains("toplamkdvtutari") Or colName.Contains("geneltoplam") Then
            ' IsNumeric is False for DBNull and for text, so those cells keep the grid's default
            ' formatting.
            If e.Value IsNot Nothing AndAlso IsNumeric(e.Value) Then
                Dim format As New Globalization.CultureInfo("tr-TR")
                Dim value As Decimal = Convert.ToDecimal(e.Value)
                e.Value = value.ToString("#,##0.00", format) & " ₺"
                ' FormattingApplied tells the grid the value is final, so it adds no formatting of
                ' its own.
                e.FormattingApplied = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills a DataSet from sorgula's query, registers it with a new FastReport Report, loads the
    ''' layout file and shows the preview window.
    ''' </summary>
    Private Sub btnrapor_Click(sender As Object, e As EventArgs) Handles btnrapor.Click

        ' The adapter opens the closed connection for Fill and closes it again afterwards.
        Dim dta As New SqlDataAdapter(sorgula, vtb.CreateConnectionFromSettings())
        Dim ds As New DataSet
        ' The filled table takes the adapter's default name, Table, and RegisterData exposes it to
        ' the layout under that name.
        dta.Fill(ds)

        ' Raporu oluştur
        Dim Report As New Report
        Report.RegisterData(ds)
        ' The report layout is read from the raporlar folder beside the program. If the file is
        ' missing, the click ends in an exception.
        Report.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "raporlar", "irsaliye.frx"))
        ' AutoFillDataSet lets the report refill the registered DataSet when it prepares.
        Report.AutoFillDataSet = True
        Report.Show()

    End Sub
    ''' <summary>
    ''' Opens the FastReport designer on a new, empty report that has the selected waybill's data
    ''' registered, so a layout can be built against that data. Any error, such as no selected row,
    ''' is swallowed.
    ''' </summary>
    Sub tasarla()
        Try

            Dim dta As New SqlDataAdapter(sorgula, vtb.CreateConnectionFromSettings())
            Dim ds As New DataSet
            dta.Fill(ds)
            ' Raporu oluştur
            Dim Report As New Report
            Report.RegisterData(ds)

            ' Design(True) opens the designer modally, so this call returns only when the designer
            ' closes. Nothing in this method saves the layout.
            Report.Design(True)
        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Opens the designer through tasarla for the waybill in the current row.
    ''' </summary>
    Private Sub btntasarla_Click(sender As Object, e As EventArgs) Handles btntasarla.Click
        tasarla()
    End Sub


End Class
