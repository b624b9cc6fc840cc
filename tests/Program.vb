Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' work on one thread, as the program runs on its one UI thread: frmMain's default
''' instance, which AnalogInput and the dialogs call, belongs to the thread that made it.
''' </summary>
Module Program
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UiThread As Thread

    ''' <summary>
    ''' The program's main window: the default instance, shown once so that its Load runs.
    ''' </summary>
    Public ReadOnly Property Main() As frmMain
        Get
            Return Global.RAI20.My.MyProject.Forms.frmMain
        End Get
    End Property

    ''' <summary>
    ''' The folder the start script made, with the COM links to the module stand-in.
    ''' </summary>
    Public ReadOnly Property RunFolder() As String
        Get
            Return Environment.GetEnvironmentVariable("RAI20_RUN")
        End Get
    End Property

    Public Sub OnUi(ByVal action As Action)
        SyncLock Work
            If UiThread Is Nothing Then
                UiThread = New Thread(Sub()
                                          For Each item As Action In Work.GetConsumingEnumerable()
                                              item()
                                          Next
                                      End Sub)
                UiThread.IsBackground = True
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.Start()
                Work.Add(Sub()
                             Environment.CurrentDirectory = RunFolder
                             Main.Show()
                         End Sub)
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Calls one of the form's own private methods, as its event handlers do.
    ''' </summary>
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function
    ''' <summary>
    ''' One of the form's own private fields, such as its connection dialog frmConnect1.
    ''' </summary>
    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function
End Module
