Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one thread with a message loop, as the program's windows and their awaits
''' need. The program's default form instances belong to that thread.
''' </summary>
Public Module Ui
    Private host As Control
    Private ReadOnly gate As New Object

    Private Sub Start()
        Dim ready As New ManualResetEventSlim()
        Dim thread As New Thread(New ThreadStart(Sub()
                                     host = New Control()
                                     host.CreateControl()
                                     ready.Set()
                                     Application.Run()
                                 End Sub))
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        ready.Wait()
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
