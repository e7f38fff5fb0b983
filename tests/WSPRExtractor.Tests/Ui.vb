Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one thread with a message loop, as the program's windows and their awaits
''' need. The program's default form instances belong to that thread.
''' </summary>
Public Module Ui
    Private host As Control
    Private ReadOnly gate As New Object
    ''' <summary>The captions of the message boxes the program showed; each is answered at once.</summary>
    Public ReadOnly DialogCaptions As New List(Of String)

    Private Sub Start()
        Dim ready As New ManualResetEventSlim()
        Dim thread As New Thread(New ThreadStart(Sub()
                                                     host = New Control()
                                                     host.CreateControl()
                                                     Dim dismiss As New System.Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
                                                     AddHandler dismiss.Tick, AddressOf DismissMessageBoxes
                                                     ready.Set()
                                                     Application.Run()
                                                 End Sub))
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        ready.Wait()
    End Sub

    Private Sub DismissMessageBoxes(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
            DialogCaptions.Add(box.Text)
            box.Close()
        Next
    End Sub

    Public Function Run(Of T)(work As Func(Of T)) As T
        SyncLock gate
            If host Is Nothing Then Start()
        End SyncLock
        Return CType(host.Invoke(work), T)
    End Function

    Public Sub Run(work As Action)
        Run(Function()
                work()
                Return True
            End Function)
    End Sub

    ''' <summary>The lines of a tab-separated answer of the wspr.live stand-in.</summary>
    Public Function Db(sql As String) As String()
        Using client As New Net.Http.HttpClient()
            Dim text = client.GetStringAsync("http://db1.wspr.live/?query=" & Uri.EscapeDataString(sql)).Result
            Return text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>
    ''' Lets the UI thread run until the condition holds, or the seconds have passed.
    ''' </summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do
            If Run(condition) Then Return True
            Thread.Sleep(100)
        Loop While Now < deadline
        Return False
    End Function
End Module
