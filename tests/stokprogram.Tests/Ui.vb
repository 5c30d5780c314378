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
End Module
