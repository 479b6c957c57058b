''' <summary>The rules the jobs rest on: the shared conversions in mdlPublic, then the calculator's
''' and the history's own rules.</summary>
Public Class RulesTests
    Private Const NL As String = vbCrLf

    ''' <summary>
    ''' These settings and the error flag are shared module state that outlasts each call, so every
    ''' test sets them before relying on them.
    ''' </summary>
    Private Sub Grouping(ByVal chara As String, ByVal size As Integer)
        myStrEndChara = chara
        myIntEndNum = size
        myErrCatch = False
    End Sub

    <Fact>
    Public Sub GroupingWithSignFractionTrailingPointAndNonNumbers()
        Grouping(",", 3)
        ' The sign stays in front, only the whole part is grouped, and the fraction .25 is left
        ' alone.
        Assert.Equal("-1,234,567.25", strFormatComma("-1234567.25"))
        Assert.Equal("-123", strFormatComma("-123"))
        Grouping("'", 4)
        ' Existing commas are dropped before regrouping by 4 with an apostrophe, and a trailing
        ' point survives.
        Assert.Equal("12'3456.", strFormatComma("12,3456."))
        Assert.Equal("0", strFormatComma("1:30"))
    End Sub

    <Fact>
    Public Sub TimeTextToHours()
        Grouping(",", 3)
        ' A leading minus applies to the whole time, even with zero hours, as in -0:30.
        Assert.Equal(-1.5D, myTimeToDec("-1:30:00", True))
        Assert.Equal(-0.5D, myTimeToDec("-0:30", True))
        ' Minutes over 59 carry: 1 + 90/60 = 2.5 hours.
        Assert.Equal(2.5D, myTimeToDec("1:90", True))
        Assert.Equal(1000D, myTimeToDec("1,000:00", True))
        Assert.False(myErrCatch)
        Assert.Equal(0D, myTimeToDec("1:x", True))
        Assert.True(myErrCatch)
    End Sub

    <Fact>
    Public Sub HoursToTimeTextRoundsToWholeSeconds()
        Grouping(",", 3)
        ' 0.5125 hours is 30.75 minutes, so 30 minutes 45 seconds.
        Assert.Equal("2:30:45", myDecToTime(2.5125D))
        ' 1.99999 hours is 7199.964 seconds, which rounds up to 2:00:00.
        Assert.Equal("2:00:00", myDecToTime(1.99999D))
        Assert.Equal("1,000:30:00", myDecToTime(1000.5D))
        Assert.Equal("-1:30:00", myDecToTime(-1.5D))
        ' -0.36 seconds rounds to zero but keeps its sign.
        Assert.Equal("-0:00:00", myDecToTime(-0.0001D))
        Assert.False(myErrCatch)
        ' A value too large to convert gives E and raises the flag.
        Assert.Equal("E", myDecToTime(Decimal.MaxValue))
        Assert.True(myErrCatch)
    End Sub

    <Fact>
    Public Sub TrimmingAndTheSeventeenCharacterWrap()
        Grouping(",", 3)
        Assert.Equal("12.5", strZeroTrim(12.5D))
        Assert.Equal("1,200", strZeroTrim(1200D))
        ' Lines wrap after 17 characters: 1,234,567.1234567 fills the first line and 89012 follows
        ' after CRLF.
        Assert.Equal("1,234,567.1234567" & NL & "89012", strZeroTrim(1234567.123456789012D))
        Assert.False(myErrCatch)
        ' When the number does not fit, the 17th character is E and the flag is raised.
        Assert.Equal("123,456,789,012,E", strZeroTrim(123456789012345678D))
        Assert.True(myErrCatch)
        myErrCatch = False
        ' strInsCrlf does not group, so the E comes after 16 plain digits.
        Assert.Equal("1234567890123456E", strInsCrlf("123456789012345678.5"))
        Assert.True(myErrCatch)
    End Sub

    <Fact>
    Public Sub TextToDecimalAndItsErrors()
        Grouping(",", 3)
        ' Both kinds of grouping character and the line break are stripped, giving 12345.
        Assert.Equal(12345D, myTextToDec("1,234'5" & NL, True))
        ' Text ending in the E mark yields 0 without raising the flag.
        Assert.Equal(0D, myTextToDec("12E", True))
        Assert.False(myErrCatch)
        ' The three calls below, made without the second argument, each open a message box,
        ' answered here in order.
        Plan(Answer("OK"), Answer("OK"), Answer("OK"))
        Assert.Equal(0D, myTextToDec(""))
        Assert.Equal(0D, myTextToDec("12a"))
        Assert.Equal(0D, myTextToDec("1" & New String("0"c, 40)))
        Assert.True(myErrCatch)
        Assert.Equal({"未入力です。(myTextToDec関数)", "数字以外の文字が入力されています。(myTextToDec関数)", _
                      "桁数オーバーです。(myTextToDec関数)"}, Seen)
    End Sub

    <Fact>
    Public Sub CalculatorSwapsOperatorsAndIgnoresRepeatedEqual()
        Using calc As frmCalc = StartCalc()
            ' A second operator replaces the first, so 6+*2 is 6*2 = 12.
            Press(calc, "6+*2=")
            Assert.Equal("12", calc.txbNumber.Text)
            Press(calc, "==")
            Assert.Equal("12", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CalculatorEntryLimits()
        Using calc As frmCalc = StartCalc()
            Press(calc, New String("1"c, 20))
            ' Entry stops at 13 digits.
            Assert.Equal("1,111,111,111,111", calc.txbNumber.Text)
            Press(calc, "A1.5.")
            Assert.Equal("1.5", calc.txbNumber.Text)
            ' In time entry, the point and a third colon are ignored.
            Press(calc, "A1:.2:3:")
            Assert.Equal("1:2:3", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CalculatorErrorLocksEveryKeyButAllClear()
        Using calc As frmCalc = StartCalc()
            ' After E, the keys M+, =, C, back, sign, percent and : do nothing, and memory stays
            ' empty.
            Press(calc, "8/0=P=C<~%:")
            Assert.Equal("E", calc.txbNumber.Text)
            Assert.False(calc.lblMem.Visible)
            Press(calc, "A")
            Assert.Equal("0", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub HistoryBlankRowEndsAnExpressionAndRowsApplyTopToBottom()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "2" & NL & "+3" & NL & "*4" & NL & NL & "10" & NL & "/4")
                histry.tsmTotal.PerformClick()
                ' A blank row ends an expression and rows apply in order: (2+3)*4 = 20, plus 10/4
                ' = 2.5, totals 22.5.
                Assert.Equal("22.5", histry.txbNumber.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub HistoryRowWithoutOperatorIsReportedAndCountsZero()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "7" & NL & "33" & NL & "=" & NL & "1")
                Plan(Answer("OK"))
                histry.tsmTotal.PerformClick()
                Assert.StartsWith("行の先頭に演算子以外の文字が入力されています。(2行目)", Seen.Single())
                ' The expression with the bad row 33 counts 0, leaving only the final 1.
                Assert.Equal("1", histry.txbNumber.Text)
                Assert.Equal("33", histry.txbHistry.SelectedText)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub HistoryAppliesUpToThreeMarksAfterOneEqual()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "10" & NL & "=M+M+M-" & NL & "4" & NL & "=MCM+" & NL & "5" & NL & "=M+M+M+M+")
                ' 19 fits only three marks per = row: 10 goes in twice and out once to leave 10,
                ' MC then +4 gives 4, and 5 added three times gives 19.
                Assert.Equal(19D, histry.decAutoCalc())
                histry.txbHistry.Text = "5" & NL & "=M+M+M+M+"
                Plan(Answer("Yes"), Answer("OK"))
                histry.tsmContinuity.PerformClick()
                Assert.StartsWith("一つの式に入力できるメモリー計算は3個以内です。", Seen(1))
                ' The run still applies three of the four M+ marks: 5*3 = 15.
                Assert.Equal("15", histry.txbNumber.Text)
            End Using
        End Using
    End Sub
End Class
