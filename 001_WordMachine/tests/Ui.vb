Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs each test body on one UI thread, as the program runs all its forms on one thread, and
''' reads what the stand-in browser (stubs/xdg-open) was asked to open.
''' </summary>
Friend Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                For Each item As Action In work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    Public Sub Run(ByVal body As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Pumps messages (timers included) until the condition holds or time runs out.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If watch.ElapsedMilliseconds > milliseconds Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>Lets Form1's 20 ms timer run a few times.</summary>
    Public Sub Ticks()
        WaitFor(Function() False, 200)
    End Sub

    ''' <summary>Runs act while a modal window opened by trigger is up, then closes it.</summary>
    Public Sub OnDialog(ByVal dialog As Func(Of Form), ByVal trigger As Action, ByVal act As Action(Of Form))
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = dialog()
                                   If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                   timer.Stop()
                                   Try
                                       act(f)
                                   Finally
                                       f.Close()
                                   End Try
                               End Sub
        timer.Start()
        trigger()
        timer.Dispose()
    End Sub

    Public Function Forms() As WordMachine.My.MyProject.MyForms
        Return WordMachine.My.MyProject.Forms
    End Function

    ''' <summary>Shows the main window as the program's start does, the first time.</summary>
    Public Function MainWindow() As WordMachine.Form1
        Dim main As WordMachine.Form1 = Forms.Form1
        main.Show()
        WaitFor(Function() main.Opacity > 0)
        Return main
    End Function

    Public Sub Click(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, New Object() {EventArgs.Empty})
    End Sub

    Public Sub ClickLink(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Private ReadOnly Property BrowserLog As String
        Get
            Return Environment.GetEnvironmentVariable("XDG_OPEN_LOG")
        End Get
    End Property

    ''' <summary>Runs act and returns the addresses handed to the default browser meanwhile.</summary>
    Public Function Opened(ByVal act As Action, Optional ByVal expected As Integer = 1) As String()
        IO.File.WriteAllText(BrowserLog, "")
        act()
        WaitFor(Function() IO.File.ReadAllLines(BrowserLog).Length >= expected, If(expected = 0, 500, 5000))
        Return IO.File.ReadAllLines(BrowserLog)
    End Function
End Module
