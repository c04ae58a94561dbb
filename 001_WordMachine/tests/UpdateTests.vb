Imports System.Net

''' <summary>The Update window against a version file served on this machine.</summary>
Public Class UpdateTests

    ''' <summary>
    ''' Application.StartupPath is the folder of the running process, which is where updater reads
    ''' config.asc from when it runs inside the tests.
    ''' </summary>
    Private Shared ReadOnly Config As String = IO.Path.Combine(Application.StartupPath, "config.asc")

    ''' <summary>Points config.asc's update line at a local server answering newest, runs act, restores the file.</summary>
    Private Shared Sub WithServer(ByVal newest As String, ByVal act As Action)
        Dim original As String() = IO.File.ReadAllLines(Config)
        ' Random.Next excludes its upper bound, so the port falls between 20000 and 39999.
        Dim port As Integer = New Random().Next(20000, 40000)
        ' The clone leaves original untouched, so Finally can write it back whatever act does.
        Dim lines As String() = CType(original.Clone(), String())
        ' updater strips the first seven characters ("update:") from the fourth line, which leaves
        ' this local URL.
        lines(3) = "update:http://127.0.0.1:" & port & "/version.txt"
        IO.File.WriteAllLines(Config, lines)
        Dim server As New HttpListener()
        server.Prefixes.Add("http://127.0.0.1:" & port & "/")
        Try
            ' When newest is Nothing the listener never starts, so the download is refused and
            ' updater shows its failure text.
            If newest IsNot Nothing Then
                server.Start()
                ' Only one request is answered, which is enough because each act runs a single
                ' check.
                server.BeginGetContext(Sub(result)
                                           Dim context = server.EndGetContext(result)
                                           ' updater splits on CR and LF and takes the first
                                           ' piece, so the trailing LF is dropped before Version
                                           ' parses the text.
                                           Dim body = Text.Encoding.ASCII.GetBytes(newest & vbLf)
                                           context.Response.OutputStream.Write(body, 0, body.Length)
                                           context.Response.Close()
                                       End Sub, Nothing)
            End If
            act()
        Finally
            server.Close()
            IO.File.WriteAllLines(Config, original)
        End Try
    End Sub

    Private Shared Function Check() As String
        Dim main = MainWindow()
        ' Forcing "ON" lets the timer enable ToolStripButton8 before it is clicked.
        Forms.updater.Label3.Text = "ON"
        Ticks()
        Dim answer As String = Nothing
        ' updater's VisibleChanged runs its download synchronously as the window shows, so Label2
        ' already holds the result when the timer reads it.
        OnDialog(Function() Forms.updater, Sub() main.ToolStripButton8.PerformClick(), Sub(f) answer = Forms.updater.Label2.Text)
        ' The window state is reset so later tests sharing Form1 start with a normal window.
        main.WindowState = FormWindowState.Normal
        Return answer
    End Function

    <Fact>
    Public Sub UpdateNamesANewerVersionAndTheHomepage()
        ' 1.0.5 is greater than the running version, so the message names it together with the
        ' homepage from config.asc's second line.
        Run(Sub() WithServer("1.0.5", Sub() Assert.Equal("WordMachine 1.0.5 is available from http://www.example.com/", Check())))
    End Sub

    <Fact>
    Public Sub UpdateSaysUpToDateOrThatTheCheckFailed()
        Run(Sub()
                ' A version equal to the running one is not greater, so the window reports up to
                ' date. With no server, the window reports the caught exception.
                WithServer("1.0.4", Sub() Assert.Equal("WordMachine is up to date.", Check()))
                WithServer(Nothing, Sub() Assert.StartsWith("Update check failed: ", Check()))
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectionLabelHoldsTheStateFromCreation()
        ' A freshly built updater that has never been shown must already hold the state
        ' Devices.Network reports.
        Run(Sub() Assert.Equal(If(New Devices.Network().IsAvailable, "ON", "OFF"), New WordMachine.updater().Label3.Text))
    End Sub
End Class
