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
    ''' <summary>
    ''' Runs a handler that opens modal dialogs, answering each dialog as a user would: Answer gets
    ''' every modal form that opens (message boxes included) and must close it.
    ''' </summary>
    Public Sub Answering(ByVal Answer As Action(Of Form), ByVal action As Action)
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If dialog.Modal AndAlso dialog.Visible Then Answer(dialog)
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    Public Sub Answering(ByVal result As DialogResult, ByVal action As Action)
        Answering(Sub(dialog) dialog.DialogResult = result, action)
    End Sub

    ''' <summary>
    ''' The button of a dialog whose text (without its access key) is Text, such as a file
    ''' dialog's Save.
    ''' </summary>
    Public Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return child
            Dim found As Button = FindButton(child, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Works in the Setup dialog while Communication &gt; Setup shows it, as a user does: Action runs
    ''' on the open dialog, Answer gets the other modal forms, and the dialog is closed afterwards
    ''' if Action left it open.
    ''' </summary>
    Public Sub OnSetup(ByVal answer As Action(Of Form), ByVal action As Action)
        Dim state As Integer = 0
        Dim failure As Exception = Nothing
        Answering(Sub(dialog)
                      If dialog IsNot Connect1 Then
                          answer(dialog)
                      ElseIf state = 0 Then
                          state = 1
                          Connect1.BeginInvoke(New Action(Sub()
                                                              Try
                                                                  action()
                                                              Catch ex As Exception
                                                                  failure = ex
                                                              End Try
                                                              state = 2
                                                          End Sub))
                      ElseIf state = 2 Then
                          dialog.DialogResult = DialogResult.Cancel
                      End If
                  End Sub,
                  Sub() Invoke(Main, "tsmiSetup_Click", Nothing, Nothing))
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Public ReadOnly Property Connect1() As frmConnect
        Get
            Return Field(Main, "frmConnect1")
        End Get
    End Property

    ''' <summary>
    ''' Connects as the toolbar's Connect does: over USB, or over the serial line COM1 at Station.
    ''' </summary>
    Public Sub Connect(ByVal serial As Boolean, Optional ByVal station As String = "01")
        If Main.tsbCon.Text = "Disconnect" Then Invoke(Main, "tsbCon_Click", Nothing, Nothing)
        Connect1.cmbTypCon.SelectedIndex = If(serial, 1, 0)
        Connect1.cmbComm.Items.Clear()
        Connect1.cmbComm.Items.Add("1")
        Connect1.cmbComm.SelectedIndex = 0
        Connect1.cmbStation.Text = station
        Connect1.cmbBaudRate.SelectedIndex = 1
        Connect1.cmbDataBit.SelectedIndex = 0
        Connect1.cmbParity.SelectedIndex = 0
        Connect1.cmbStopBit.SelectedIndex = 0
        Connect1.txtTMOut.Text = "1.00"
        Invoke(Main, "tsbCon_Click", Nothing, Nothing)
    End Sub
End Module
