Imports System.Threading

' Runs every test body on one UI thread, as the program runs: My.Forms' default instances belong
' to the thread that made them. Message boxes are answered and their texts kept in Messages.
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Private _target As Control

    Private Sub Start()
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                _target = New Control()
                                _target.CreateControl()
                                Dim h = _target.Handle
                                Dim answer As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler answer.Tick, AddressOf CloseMessageBoxes
                                answer.Start()
                                ready.Set()
                                ' Closing the main menu calls Application.Exit, which ends a loop; the
                                ' next test needs one again.
                                Do
                                    Application.Run()
                                Loop
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Runs the body on the UI thread and rethrows what it threw.</summary>
    Public Sub Run(body As Action)
        SyncLock Messages
            If _target Is Nothing Then Start()
        End SyncLock
        Dim failure As Exception = Nothing
        _target.Invoke(Sub()
                           Try
                               body()
                           Catch ex As Exception
                               failure = ex
                           End Try
                       End Sub)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>The program's default instances. They belong to the thread that asks, so read them inside Run.</summary>
    Friend ReadOnly Property Forms As Global.stokprogram.My.MyProject.MyForms
        Get
            Return Global.stokprogram.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Logs in through the login window with the demo user, as a user does.</summary>
    Public Sub LogIn()
        Dim login = Forms.frmtblgiris
        login.Show()
        login.txt_nva_kod.Text = "1"
        login.txt_nva_sifre.Text = "1"
        login.btngiris.PerformClick()
    End Sub

    ''' <summary>Lets queued window messages and timers run for a while.</summary>
    Public Sub Pump(Optional ms As Integer = 300)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Reads a query whose values are @p0, @p1… through the program's own connection.</summary>
    Public Function Oku(sql As String, ParamArray degerler As Object()) As DataTable
        Using cmd As New SqlClient.SqlCommand(sql, New Global.stokprogram.veritabani().bag())
            For i = 0 To degerler.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, degerler(i))
            Next
            Dim dt As New DataTable
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)
            Return dt
        End Using
    End Function

    ''' <summary>A stock card of its own for a test, so its figures are only the documents made there.</summary>
    Public Function YeniStok() As Integer
        Return CInt(Oku("insert into tbl_stok(stokkodu,stokadi,birim_id) values(@p0,@p0,1) select SCOPE_IDENTITY()", "T-" & Guid.NewGuid().ToString("N").Substring(0, 8)).Rows(0)(0))
    End Function

    ''' <summary>Picks the stock in the StockEntryListForm that the calling button opened, as a click on its row.</summary>
    Public Sub StokSec(stok As Integer)
        Dim liste = Application.OpenForms.OfType(Of Global.stokprogram.StockEntryListForm)().Last()
        Dim g = liste.dgv_tbl_malzemeliste
        Dim satir = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("stok_id").Value) = stok)
        g.CurrentCell = satir.Cells("stokadi")
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(g.CurrentCell.ColumnIndex, satir.Index)})
    End Sub

    ''' <summary>The first value a query gives; its values are @p0, @p1… as in Oku.</summary>
    Public Function Deger(sql As String, ParamArray degerler As Object()) As Object
        Dim dt = Oku(sql, degerler)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    ''' <summary>The open form of this class that was opened last.</summary>
    Public Function Acik(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>The main menu's item, by its designer name, clicked.</summary>
    Public Sub MenuTikla(ad As String)
        CType(GetType(Global.stokprogram.onmuhasebe).GetProperty(ad, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Forms.onmuhasebe), ToolStripMenuItem).PerformClick()
    End Sub

    ''' <summary>The open form opened last that matches.</summary>
    Public Function Acik(kosul As Func(Of Form, Boolean)) As Form
        Return Application.OpenForms.Cast(Of Form)().Last(kosul)
    End Function

    ''' <summary>A document's save button (its invoice-style or slip-style one), clicked.</summary>
    Public Sub Kaydet(f As Form)
        f.Controls.Find("btnfaturaguncelle", True).Concat(f.Controls.Find("btnfisguncelle", True)).Cast(Of Button)().Single().PerformClick()
    End Sub

    ''' <summary>A control of the form by its designer name.</summary>
    Public Function K(Of T As Control)(f As Form, ad As String) As T
        Return CType(f.Controls.Find(ad, True).Single(), T)
    End Function

    ''' <summary>A user's click on the grid row whose column holds this value: the row becomes current, then the event is raised.</summary>
    Public Sub Tikla(grid As DataGridView, kolon As String, deger As String, Optional olay As String = "OnCellClick")
        Dim satir = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) Not r.IsNewRow AndAlso CStr(r.Cells(kolon).Value) = deger)
        Dim hucre = satir.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        grid.CurrentCell = hucre
        GetType(DataGridView).GetMethod(olay, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(hucre.ColumnIndex, satir.Index)})
    End Sub

    ''' <summary>
    ''' A user edits the grid line of this quantity: the first save, with a quantity the database
    ''' refuses (2,5), fails; the corrected one goes to the same line.
    ''' </summary>
    Public Sub SatirDuzelt(f As Form, miktar As String, yeni As Integer)
        Tikla(K(Of DataGridView)(f, "dgv_tbl_stokhareket"), "miktar", miktar)
        K(Of TextBox)(f, "txt_int_miktar").Text = "2,5"
        K(Of Button)(f, "btnstokekle").PerformClick()
        K(Of TextBox)(f, "txt_int_miktar").Text = yeni
        K(Of Button)(f, "btnstokekle").PerformClick()
    End Sub

    ''' <summary>The grid's rows without the new-row line.</summary>
    Public Function Satirlar(grid As DataGridView) As List(Of DataGridViewRow)
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    ''' <summary>A user's click on a day of the calendar.</summary>
    Public Sub GunSec(takvim As MonthCalendar, gun As Date)
        takvim.SetDate(gun)
        GetType(MonthCalendar).GetMethod("OnDateSelected", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(takvim, {New DateRangeEventArgs(gun, gun)})
    End Sub

    ''' <summary>The first value a query gives, with named parameters.</summary>
    Public Function Sorgu(sql As String, ParamArray prm() As SqlClient.SqlParameter) As Object
        Using con = New Global.stokprogram.veritabani().CreateConnectionFromSettings()
            Using cmd As New SqlClient.SqlCommand(sql, con)
                cmd.Parameters.AddRange(prm)
                con.Open()
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Inserts a row and gives its new id.</summary>
    Public Function Ekle(sql As String, ParamArray prm() As SqlClient.SqlParameter) As Integer
        Return CInt(Sorgu(sql & " select SCOPE_IDENTITY()", prm))
    End Function
End Module
