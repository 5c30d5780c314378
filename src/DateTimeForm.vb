''' <summary>
''' A calendar pop-up for date fields. When a day is picked, it is formatted as a date string and
''' written into a masked date box on another form, chosen by secim.Text, and then the window
''' closes. Callers set secim.Text on the default DateTimeForm instance before calling Show, as
''' DeliveredOfferForm does. Each target is also reached through its form's default instance, so the
''' date lands in whichever default instance of that form is shown.
''' </summary>
Public Class DateTimeForm

    Private Sub MonthCalendar1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' secim.Text is set by the opening screen and names the date field that receives the
        ' chosen day. The sevk keys of the stock slips and waybills name a field their forms do
        ' not have, so for them and for any unknown key the form only closes.
        Dim tarih As String = e.Start.ToString("dd.MM.yyyy")
        ' tarih is always ten characters, because dd and MM pad to two digits. For example, day 5
        ' of month 3 becomes "05.03." followed by the year, so the target boxes need none of the
        ' zero padding that temizle applies.
        Select Case secim.Text
            Case "stokgirisfistarihi"
                StockEntryForm.msk_dat_fistarihi.Text = tarih
            Case "stokcikisfistarihi"
                StockExitForm.msk_dat_fistarihi.Text = tarih
            Case "stokacilisfistarihi"
                frmhrkstokacilis.msk_dat_fistarihi.Text = tarih
            Case "alisfaturasifaturatarihi"
                PurchaseInvoiceForm.msk_dat_faturatarihi.Text = tarih
            Case "alisfaturasivadetarihi"
                PurchaseInvoiceForm.msk_dat_vadetarihi.Text = tarih
            Case "alisfaturasisevktarihi"
                PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = tarih
            Case "satisfaturasifaturatarihi"
                SalesInvoiceForm.msk_dat_faturatarihi.Text = tarih
            Case "satisfaturasivadetarihi"
                SalesInvoiceForm.msk_dat_vadetarihi.Text = tarih
            Case "satisfaturasisevktarihi"
                SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = tarih
            Case "hizlisatisfaturasifaturatarihi"
                RetailInvoiceForm.msk_dat_faturatarihi.Text = tarih
            Case "hizlisatisfaturasivadetarihi"
                RetailInvoiceForm.msk_dat_vadetarihi.Text = tarih
            Case "hizlisatisfaturasisevktarihi"
                RetailInvoiceForm.msk_dat_fiilisevktarihi.Text = tarih
            Case "alistaniadefaturatarihi"
                frmhrkiadealistan.msk_dat_faturatarihi.Text = tarih
            Case "alistaniadevadetarihi"
                frmhrkiadealistan.msk_dat_vadetarihi.Text = tarih
            Case "satistaniadefaturatarihi"
                frmhrkiadesatistan.msk_dat_faturatarihi.Text = tarih
            Case "satistaniadevadetarihi"
                frmhrkiadesatistan.msk_dat_vadetarihi.Text = tarih
            Case "irsaliyegirisirsaliyetarihi"
                frmhrkirsaliyegiris.msk_dat_fistarihi.Text = tarih
            Case "irsaliyegirisvadetarihi"
                frmhrkirsaliyegiris.msk_dat_vadetarihi.Text = tarih
            Case "irsaliyecikisirsaliyetarihi"
                frmhrkirsaliyecikis.msk_dat_fistarihi.Text = tarih
            Case "irsaliyecikisvadetarihi"
                frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = tarih
            Case "alinansiparissiparistarihi"
                ' The order and offer keys write the order or offer date into each form's
                ' msk_dat_faturatarihi box. DeliveredOfferForm stores that box as tekliftarihi
                ' when it saves.
                ReceivedOrderForm.msk_dat_faturatarihi.Text = tarih
            Case "alinansiparisgecerliliktarihi"
                ReceivedOrderForm.msk_dat_gecerliliktarihi.Text = tarih
            Case "verilensiparissiparistarihi"
                ExchangeRateForm.msk_dat_faturatarihi.Text = tarih
            Case "verilengecerliliktarihi"
                ExchangeRateForm.msk_dat_gecerliliktarihi.Text = tarih
            Case "alinantekliftekliftarihi"
                OrderInvoiceForm.msk_dat_faturatarihi.Text = tarih
            Case "alinanteklifteslimtarihi"
                OrderInvoiceForm.msk_dat_teslimtarihi.Text = tarih
            Case "verilentekliftekliftarihi"
                ' These two keys match the texts set by DeliveredOfferForm's date buttons.
                ' Renaming a key on either side makes the pick fall through to Case Else and only
                ' close the window.
                DeliveredOfferForm.msk_dat_faturatarihi.Text = tarih
            Case "verilenteklifteslimtarihi"
                DeliveredOfferForm.msk_dat_teslimtarihi.Text = tarih
            Case "iadelistesiiadetarihi"
                frmlstiade.msk_dat_faturatarihi.Text = tarih
            Case "irsaliyelistesiirsaliyetarihi"
                frmlstirsaliye.msk_dat_fistarihi.Text = tarih
            Case Else
        End Select
        ' Close runs after every key, so each opening takes exactly one pick. The next access to
        ' the default instance gets a fresh form, and the caller must set secim.Text again.
        Me.Close()
    End Sub
End Class
