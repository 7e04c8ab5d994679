Imports System.Threading

' Shared by the WinForms tests: the message loop run as the program runs it between events.
Module FormLoop
    ' Runs the message loop until condition holds, or for milliseconds at the most.
    Sub WaitFor(condition As Func(Of Boolean), Optional milliseconds As Integer = 10000)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not condition() AndAlso watch.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ' Calls act from the message loop, also while a modal box or dialog runs it, every interval
    ' ms until act returns True.
    Sub Every(interval As Integer, act As Func(Of Boolean))
        Dim timer As New Windows.Forms.Timer() With {.Interval = interval}
        AddHandler timer.Tick, Sub()
                                   If act() Then timer.Stop()
                               End Sub
        timer.Start()
    End Sub
End Module
