''' <summary>
''' Runs the application from its entry point with a settings file holding only EndNum=4, answers
''' the startup notice, then types 12345+3= on the calculator and closes it; 12348 must show as
''' 1,2348, with exactly two windows seen.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartReadsSettingsShowsNoticeThenCalculates()
        ' Only the group size is kept; the grouping character falls back to ",".
        IO.File.WriteAllText(IniPath(), "EndNum=4" & vbCrLf)
        Dim shown As String = Nothing
        Plan(Answer("OK"), Work(Sub(f)
                                    Keys(f, "12345+3=")
                                    shown = DirectCast(f, frmCalc).txbNumber.Text
                                    f.Close()
                                End Sub))
        Dim app As New My.MyApplication
        app.Run(New String() {})
        Assert.Contains("シェアウエア", Seen(0))
        Assert.Equal("1,2348", shown)
        Assert.Equal(2, Seen.Count)
    End Sub
End Class
