' Reruns GetRateAsync each time the selection in ddl_int_parabirimi_id changes.
Imports System.IO.Ports
Imports System.Management
Imports FastReport
Imports FastReport.Data
Imports System.Drawing.Printing
Imports System.Windows.Forms

Partial Public Class frmhrkiadealistan
    Inherits Form

    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        ' As an Async Sub, this handler is not awaited by the caller that raised the event, and
        ' exceptions from GetRateAsync surface on the form's synchronization context.
        Await GetRateAsync()
    End Sub

End Class
