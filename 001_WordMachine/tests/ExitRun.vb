''' <summary>
''' Exit and closing the main window end the whole program, so they are checked by a run of their
''' own: this assembly started as a program, which starts WordMachine through its own start and
''' then uses the tray menu's Exit or closes the main window. Exit code 0 means the program ended
''' there.
''' </summary>
Public Module ExitRun

    Public Function Main(ByVal args As String()) As Integer
        Dim timer As New Windows.Forms.Timer With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Dim window = WordMachine.My.MyProject.Forms.Form1
                                   If args(0) = "tray" Then
                                       window.ToolStripButton7.PerformClick()
                                       window.ExitToolStripMenuItem.PerformClick()
                                   Else
                                       window.Close()
                                   End If
                               End Sub
        timer.Start()
        WordMachine.My.MyApplication.Main(args)
        Return 3
    End Function
End Module

Public Class ExitTests

    Private Shared Function RunUntilEnd(ByVal way As String) As Integer
        Dim start As New ProcessStartInfo("mono", """" & GetType(ExitRun).Assembly.Location & """ " & way) With {.UseShellExecute = False}
        Using program = Process.Start(start)
            If Not program.WaitForExit(30000) Then program.Kill()
            Return program.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub TrayExitAndClosingTheMainWindowEndTheProgram()
        Assert.Equal(0, RunUntilEnd("tray"))
        Assert.Equal(0, RunUntilEnd("close"))
    End Sub
End Class
