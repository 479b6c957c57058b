''' <summary>
''' Exercises the history window, opened either from the calculator's history button, which hides
''' the calculator until the window closes, or directly by OpenHistory with preset text. The history
''' is CRLF-separated rows: a number, operator rows, and an = row that may carry memory marks. The
''' window's commands read expressions from that text or from its selection and put results in
''' txbNumber. A faulty row is selected and named by its row number. Closing after an edit can ask
''' to save, to delete everything and to bring memory into line with the history.
''' </summary>
Public Class HistryTests
    Private Const NL As String = vbCrLf

    <Fact>
    Public Sub HistoryWindowFromCalculatorSavesTidiedEditAndMatchesMemory()
        Using calc As frmCalc = StartCalc()
            Press(calc, "12+3=P")
            ' The planned Work runs once the history window shows, with the calculator hidden and
            ' the result box holding the last result, 15.
            Plan(Work(Sub(f)
                          Dim histry As frmHistry = DirectCast(f, frmHistry)
                          Assert.Equal("12" & NL & "+3" & NL & "=M+" & NL, histry.txbHistry.Text)
                          Assert.Equal("15", histry.txbNumber.Text)
                          Assert.False(calc.Visible)
                          ' The edit adds blank rows and stray spaces and changes +3 to +4.
                          histry.txbHistry.Text = NL & " 12" & NL & "+4 " & NL & "=M+" & NL & NL
                          histry.tsbClose.PerformClick()
                      End Sub), Answer("Yes"), Answer("Yes"))
            ' Closing after the edit asks to save, then whether memory should follow the history,
            ' and both are answered Yes.
            calc.tsbHistry.PerformButtonClick()
            Assert.True(calc.Visible)
            ' Seen(0) is the history window itself, so the prompts start at Seen(1).
            Assert.Equal("履歴が変更されています。変更後の内容を保存しますか？", Seen(1))
            ' The prompt sets the current memory, 15, against the history's value, 12+4 = 16, each
            ' also shown as a time.
            Assert.Equal("メモリーの値を履歴にあわせますか？" & vbLf & "現在" & NL & "=15" & NL & "（15:00:00）" & NL & NL & _
                         "履歴" & NL & "=16" & NL & "（16:00:00）", Seen(2))
            ' The saved text is tidied: the blank rows and spaces are gone.
            Assert.Equal("12" & NL & "+4" & NL & "=M+" & NL, HistoryText(calc))
            Press(calc, "R")
            Assert.Equal("16", calc.txbNumber.Text)
            Plan(Work(Sub(f)
                          DirectCast(f, frmHistry).txbHistry.Text = ""
                          f.Close()
                      End Sub), Answer("Yes"), Answer("No"))
            ' Emptying the text asks to delete all history (Yes) and then about memory (No), three
            ' windows in all.
            calc.tsbHistry.PerformButtonClick()
            Assert.Equal("履歴をすべて削除しますか？", Seen(1))
            Assert.Equal(3, Seen.Count)
            Assert.Equal("", HistoryText(calc))
            Press(calc, "R")
            ' Answering No keeps memory at 16 although the history is gone.
            Assert.Equal("16", calc.txbNumber.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RecalcTakesFirstExpressionOfTextOrSelectionAndSelectsFaultyRow()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "")
                Plan(Answer("OK"), Answer("OK"))
                ' With empty text, Recalc only reports that there is no history.
                histry.tsbRecalc.PerformButtonClick()
                Assert.Equal("履歴がありません。", Seen(0))
                histry.txbHistry.Text = "12" & NL & "+3" & NL & "=" & NL & "2" & NL & "*x" & NL & "="
                ' Without a selection, Recalc takes the first expression, 12+3 = 15.
                histry.tsbRecalc.PerformButtonClick()
                Assert.Equal("15", histry.txbNumber.Text)
                ' Characters 11 to 15 are the rows 2 and *x, the second expression.
                histry.txbHistry.Select(11, 5)
                histry.tsbRecalc.PerformButtonClick()
                ' The faulty row is numbered over the whole text: *x is row 5, not row 2 of the
                ' selection.
                Assert.StartsWith("桁数オーバーか数字以外の文字が含まれています。（5行目）", Seen(1))
                ' A failed recalculation leaves 0 and selects the faulty row.
                Assert.Equal("0", histry.txbNumber.Text)
                Assert.Equal("*x", histry.txbHistry.SelectedText)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NextCalculationFollowsRecalcOnTheSameText()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "1" & NL & "+1" & NL & "=" & NL & "5" & NL & "*2" & NL & "=")
                Plan(Answer("OK"), Answer("OK"), Answer("OK"))
                ' Next calculation needs an earlier Recalc on the same text.
                histry.tsmNextCalc.PerformClick()
                Assert.Equal("最初の計算が実行されていないため次の計算はできません。", Seen(0))
                histry.tsbRecalc.PerformButtonClick()
                Assert.Equal("2", histry.txbNumber.Text)
                histry.tsmNextCalc.PerformClick()
                ' The expression after 1+1 is 5*2 = 10.
                Assert.Equal("10", histry.txbNumber.Text)
                histry.tsmNextCalc.PerformClick()
                Assert.Equal("次の式はありません。", Seen(1))
                histry.txbHistry.Select(0, 4)
                ' Changing the selection after the first run makes Next refuse.
                histry.tsmNextCalc.PerformClick()
                Assert.StartsWith("選択された範囲が最初の計算時と異なっているか", Seen(2))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TotalAddsEveryExpressionWithFaultyOnesAsZero()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "1" & NL & "+2" & NL & "=" & NL & "4" & NL & "/0" & NL & "=" & NL & "0:30" & NL & "*2")
                Plan(Answer("OK"), Answer("OK"))
                ' Total adds each expression: 1+2 = 3, 4/0 fails and counts 0, and 0:30*2 = 1
                ' hour, so the total is 4.
                histry.tsmTotal.PerformClick()
                Assert.StartsWith("0で除算しています。(5行目)", Seen(0))
                Assert.Equal("4", histry.txbNumber.Text)
                Assert.Equal("/0", histry.txbHistry.SelectedText)
                ' Total does not count as the first calculation for Next.
                histry.tsmNextCalc.PerformClick()
                Assert.Equal("最初の計算が実行されていないため次の計算はできません。", Seen(1))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ContinuousCalculationStepsThroughExpressionsAndMarks()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "10" & NL & "=M+" & NL & "3" & NL & "*2" & NL & "=" & NL & "1:30" & NL & "=" & NL & "4" & NL & "=MC")
                ' The first expression already carries M+ and runs without a prompt; the next two
                ' are answered M- and M+, then the MC notice and one more window are ignored.
                Plan(Answer("Ｍ－"), Answer("Ｍ＋"), Answer("無視"), Answer("無視"))
                histry.tsmContinuity.PerformClick()
                Assert.Equal("2番目の式" & NL & "　処理を選択してください。" & vbLf & "3" & NL & "*2" & NL & "=6" & NL & "（6:00:00）", Seen(0))
                Assert.StartsWith("MCが入力されています。", Seen(2))
                ' Memory through expression 3 is 10 - 6 + 1.5 = 5.5.
                Assert.Contains("3番目の式までの計算結果" & NL & NL & "=5.5", Seen(2))
                Assert.Equal(4, Seen.Count)
                Assert.Equal("5.5", histry.txbNumber.Text)
                ' A second run first asks to clear memory; after Yes, 10 goes in by M+, and the
                ' next prompt, answered 終了, ends the run at 10.
                Plan(Answer("Yes"), Answer("終了"))
                histry.tsmContinuity.PerformClick()
                Assert.Equal("メモリーを消去しますか？", Seen(0))
                Assert.Equal(2, Seen.Count)
                Assert.Equal("10", histry.txbNumber.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub HistoryMemoryKeysWorkOnTheResultBox()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "1:30")
                histry.tsbRecalc.PerformButtonClick()
                histry.tsmMplus.PerformClick()
                histry.tsmViewChange.PerformClick()
                Assert.Equal("1:30:00", histry.txbNumber.Text)
                ' In time view M+ still adds 1.5 hours, so memory runs 1.5, 3, 1.5, 0, 1.5.
                histry.tsmMplus.PerformClick()
                histry.tsmMminus.PerformClick()
                histry.tsmMminus.PerformClick()
                histry.tsmMplus.PerformClick()
                histry.tsmMemReturn.PerformClick()
                ' MR brings the value back as a decimal even from time view.
                Assert.Equal("1.5", histry.txbNumber.Text)
                histry.tsmMemClear.PerformClick()
                histry.tsmMemReturn.PerformClick()
                Assert.Equal("0", histry.txbNumber.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ViewChangeTogglesDecimalAndTimeAndClearGivesZero()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "0:45")
                histry.tsbRecalc.PerformButtonClick()
                Assert.Equal("0.75", histry.txbNumber.Text)
                histry.tsmViewChange.PerformClick()
                Assert.Equal("0:45:00", histry.txbNumber.Text)
                histry.tsmViewChange.PerformClick()
                Assert.Equal("0.75", histry.txbNumber.Text)
                histry.tsmViewClear.PerformClick()
                Assert.Equal("0", histry.txbNumber.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EditingCommandsChangeTheHistoryText()
        Using calc As frmCalc = StartCalc()
            Using histry As frmHistry = OpenHistory(calc, "1" & NL & "+2" & NL & "=")
                Dim box As TextBox = histry.txbHistry
                ' Index 4 lies inside the row +2, and Select row takes that row with its line
                ' break.
                box.Select(4, 0)
                histry.tsmSelectRow.PerformClick()
                Assert.Equal("+2" & NL, box.SelectedText)
                histry.tsbCopy.PerformButtonClick()
                Assert.Equal("+2" & NL, Clipboard.GetText())
                box.Select(box.TextLength, 0)
                histry.tsmPaste.PerformClick()
                ' Paste goes in at the caret with no new row, so +2 joins the = row.
                Assert.Equal("1" & NL & "+2" & NL & "=+2" & NL, box.Text)
                box.Select(0, 3)
                histry.tsmCut.PerformClick()
                Assert.Equal("+2" & NL & "=+2" & NL, box.Text)
                Assert.Equal("1" & NL, Clipboard.GetText())
                ' After the cut, index 4 is the = of the second row.
                box.Select(4, 1)
                histry.tsmDelSelect.PerformClick()
                Assert.Equal("+2" & NL & "+2" & NL, box.Text)
                histry.tsmSelectAll.PerformClick()
                Assert.Equal(box.Text, box.SelectedText)
                histry.tsmDelAll.PerformClick()
                Assert.Equal("", box.Text)
                histry.txbNumber.Text = "1,234.5"
                ' This copy puts the result on the clipboard without its grouping comma.
                histry.tsmAmsCopy.PerformClick()
                Assert.Equal("1234.5", Clipboard.GetText())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub HistoryFontIsChosenUsedByDialogsAndKept()
        Using calc As frmCalc = StartCalc()
            Dim font As Font = Nothing
            Dim dialogFont As Font = Nothing
            Plan(Work(Sub(f)
                          Dim histry As frmHistry = DirectCast(f, frmHistry)
                          ' Planning inside the Work replaces the queue: the font name Noto Mono,
                          ' then abc, 0 and 14 for the three Other size prompts, of which only 14
                          ' ends up in the font.
                          Plan(Answer("OK", "Noto Mono"), Answer("OK", "abc"), Answer("OK", "0"), Answer("OK", "14"))
                          histry.tsmFontNameMspg.PerformClick()
                          Assert.Equal("ＭＳ Ｐゴシック", histry.txbHistry.Font.OriginalFontName)
                          histry.tsmFontNameOther.PerformClick()
                          histry.tsmFontSize9.PerformClick()
                          histry.tsmFontSizeOther.PerformClick()
                          histry.tsmFontSizeOther.PerformClick()
                          histry.tsmFontSizeOther.PerformClick()
                          histry.tsmFontStyleBold.PerformClick()
                          font = histry.txbHistry.Font
                          f.Close()
                      End Sub))
            calc.tsbHistry.PerformButtonClick()
            Assert.Equal("Noto Mono", font.OriginalFontName)
            Assert.Equal(14, font.Size)
            Assert.True(font.Bold)
            Plan(Work(Sub(f)
                          ' The memory view, a frmMsgBox, shows its text in the history font.
                          dialogFont = DirectCast(f, frmMsgBox).txbMessage.Font
                          f.Close()
                      End Sub))
            calc.tsmMemView.PerformClick()
            Assert.Equal("Noto Mono", dialogFont.OriginalFontName)
            Assert.True(dialogFont.Bold)
            calc.Close()
        End Using
        Dim lines() As String = IO.File.ReadAllLines(IniPath(), Text.Encoding.GetEncoding("Shift-JIS"))
        ' After RegistKey, EndChara and EndNum, the three font lines hold the chosen name, size
        ' and bold style.
        Assert.Equal({"HistryFontName=Noto Mono", "HistryFontSize=14", "HistryFontStyle=太字"}, lines.Skip(3).Take(3))
    End Sub

    <Fact>
    Public Sub ClosingTheHistoryWindowShowsTheCalculatorAgain()
        Using calc As frmCalc = StartCalc()
            Dim histry As frmHistry = OpenHistory(calc, "")
            Assert.False(calc.Visible)
            histry.tsbClose.PerformClick()
            Assert.True(calc.Visible)
            ' Closing disposes the history window and shows the calculator again.
            Assert.True(histry.IsDisposed)
        End Using
    End Sub
End Class
