''' <summary>
''' Drives the calculator window with the Ui helpers: Press clicks one button per character, Keys
''' sends key presses, Plan queues dialog answers in the order the dialogs open, and Seen keeps each
''' dialog's text. Each test starts from StartCalc, which deletes the settings file unless told to
''' keep it, so grouping, memory and history begin at their defaults. Expected values are exact
''' display strings, with grouping and time form included.
''' </summary>
Public Class CalcTests
    <Fact>
    Public Sub ArithmeticChainsLeftToRightAndDivisionByZeroLocksUntilAllClear()
        Using calc As frmCalc = StartCalc()
            ' Operators apply left to right, so 12+3*2 is (12+3)*2 = 30, not 18.
            Press(calc, "12+3*2=")
            Assert.Equal("30", calc.txbNumber.Text)
            ' Dividing by zero shows E and puts the full-width Ｅ in the mark label.
            Press(calc, "8/0=")
            Assert.Equal("E", calc.txbNumber.Text)
            Assert.Equal("Ｅ", calc.lblMark.Text)
            ' While E shows, digits and operators are ignored until all clear (A).
            Press(calc, "5+")
            Assert.Equal("E", calc.txbNumber.Text)
            Press(calc, "A7.5-2=")
            Assert.Equal("5.5", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TimeEntryAndTimeArithmetic()
        Using calc As frmCalc = StartCalc()
            ' Times are added as hours: 1:30 is 1.5 and 0:45 is 0.75, giving 2.25.
            Press(calc, "1:30+0:45=")
            Assert.Equal("2.25", calc.txbNumber.Text)
            Press(calc, ":")
            Assert.Equal("2:15:00", calc.txbNumber.Text)
            ' The time display still calculates: 2.25*2 = 4.5 hours, shown as 4:30:00.
            Press(calc, "*2=:")
            Assert.Equal("4:30:00", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EntryEditingKeys()
        Using calc As frmCalc = StartCalc()
            Press(calc, "1234<")
            Assert.Equal("123", calc.txbNumber.Text)
            Press(calc, "~%")
            Assert.Equal("-1.23", calc.txbNumber.Text)
            Press(calc, "C")
            Assert.Equal("0", calc.txbNumber.Text)
            ' C clears only the current entry, so 5+2 gives 7.
            Press(calc, "5+7C2=")
            Assert.Equal("7", calc.txbNumber.Text)
            Press(calc, "A")
            Assert.Equal("0", calc.txbNumber.Text)
            ' Only the completed calculation is kept, one CRLF-ended row per entry, so cleared
            ' entries and all clear leave no rows.
            Assert.Equal("5" & vbCrLf & "+2" & vbCrLf & "=" & vbCrLf, HistoryText(calc))
        End Using
    End Sub

    <Fact>
    Public Sub MemoryKeysMarkTheHistoryAndShowInTheMemoryView()
        Using calc As frmCalc = StartCalc()
            ' Memory gets 12+3=15 by M+, then loses 2*5=10 by M-, leaving 5.
            Press(calc, "12+3=P2*5=Q")
            Assert.True(calc.lblMem.Visible)
            Plan(Answer("OK"))
            calc.tsmMemView.PerformClick()
            Assert.Equal("メモリー値" & vbLf & "=5" & vbCrLf & "（5:00:00）", Seen.Single())
            Press(calc, "AR")
            Assert.Equal("5", calc.txbNumber.Text)
            Press(calc, "Z")
            Assert.False(calc.lblMem.Visible)
            ' Memory keys append their marks to the last = row, so MC follows M- even after all
            ' clear and MR.
            Assert.Equal("12" & vbCrLf & "+3" & vbCrLf & "=M+" & vbCrLf & "2" & vbCrLf & "*5" & vbCrLf & "=M-MC" & vbCrLf, HistoryText(calc))
            ' The memory view still opens during the error, and the lock holds afterwards.
            Press(calc, "8/0=")
            Plan(Answer("OK"))
            calc.tsmMemView.PerformClick()
            Press(calc, "3")
            Assert.Equal("E", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub KeyboardDrivesTheButtons()
        Using calc As frmCalc = StartCalc()
            ' The expected displays are the only record here of which typed characters stand for
            ' which keys.
            Keys(calc, "jk;l=")
            Assert.Equal("15", calc.txbNumber.Text)
            Keys(calc, "upo ")
            Assert.Equal("24", calc.txbNumber.Text)
            Keys(calc, "hef")
            Assert.Equal("24", calc.txbNumber.Text)
            Keys(calc, "bvc")
            Assert.Equal("-0.2", calc.txbNumber.Text)
            Keys(calc, "r9-3/4 ,")
            Assert.Equal("1:30:00", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClipboardCopiesPlainNumberAndPastesOnlyNumbers()
        Using calc As frmCalc = StartCalc()
            Press(calc, "1234567")
            ' Copy gives the plain digits, without the grouping shown on screen.
            calc.tsbCopy.PerformButtonClick()
            Assert.Equal("1234567", Clipboard.GetText())
            Clipboard.SetText("2.5")
            calc.tsmPaste.PerformClick()
            Assert.Equal("2.5", calc.txbNumber.Text)
            Clipboard.SetText("1:30")
            calc.tsmPaste.PerformClick()
            Assert.Equal("2.5", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GroupingOptionsRegroupTheDisplayButNotTime()
        Using calc As frmCalc = StartCalc()
            Press(calc, "1234567")
            calc.tsmEndCharApos.PerformClick()
            Assert.Equal("1'234'567", calc.txbNumber.Text)
            calc.tsmEndNumber4.PerformClick()
            Assert.Equal("123'4567", calc.txbNumber.Text)
            calc.tsmEndNumber3.PerformClick()
            Assert.Equal("1'234'567", calc.txbNumber.Text)
            Press(calc, "A1:30")
            Plan(Answer("OK"))
            ' Regrouping is refused with a message while a time entry shows, and the text stays as
            ' typed.
            calc.tsmEndCharComma.PerformClick()
            Assert.Equal("時間表示中は変更できません。", Seen.Single())
            Assert.Equal("1:30", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WrongKeyOrCancelShowsTheSharewareNotice()
        Using calc As frmCalc = StartCalc()
            ' Two registrations, each an input box then a notice: first a wrong key, then Cancel.
            Plan(Answer("OK", "not-a-key"), Answer("OK"), Answer("Cancel"), Answer("OK"))
            calc.tsmRegist.PerformClick()
            calc.tsmRegist.PerformClick()
            Assert.Equal(4, Seen.Count)
            Assert.Contains("登録キーを半角で入力", Seen(2))
            Assert.Contains("シェアウエアです", Seen(1))
            Assert.Contains("シェアウエアです", Seen(3))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAreWrittenOnCloseAndReadBack()
        Using calc As frmCalc = StartCalc()
            calc.tsmEndCharApos.PerformClick()
            calc.tsmEndNumber4.PerformClick()
            calc.tsbClose.PerformClick()
        End Using
        Dim lines() As String = IO.File.ReadAllLines(IniPath(), Text.Encoding.GetEncoding("Shift-JIS"))
        ' RegistKey is empty because no key was accepted, and the last empty string means the file
        ' ends with a blank line.
        Assert.Equal({"RegistKey=", "EndChara='", "EndNum=4", "HistryFontName=ＭＳ ゴシック", "HistryFontSize=11", _
                      "HistryFontStyle=標準", ""}, lines)
        Using calc As frmCalc = StartCalc(keepSettings:=True)
            Press(calc, "1234567")
            Assert.Equal("123'4567", calc.txbNumber.Text)
        End Using
    End Sub
End Class
