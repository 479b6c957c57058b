Option Explicit On

Public Class frmHistry

    ''' <summary>
    ''' Zero-based index of the row of strSelectText that myCalc reads next; on return it sits on
    ''' the row that ended the expression, so callers add 1 before the next call.
    ''' </summary>
    Private intCount As Integer
    ''' <summary>
    ''' Zero-based number of the same row within the whole history text, starting at the row where
    ''' the selection begins; it moves in step with intCount, and the value plus 1 is shown in
    ''' messages and passed to myRowCharaNum.
    ''' </summary>
    Private intRowCount As Integer
    ''' <summary>
    ''' Character offset in the history text where the failing row begins; handlers set it to 0
    ''' before calculating and select that row afterwards only when it is positive.
    ''' </summary>
    Private intErrCharaNum As Integer
    ''' <summary>
    ''' Memory register changed by the M+ and M- menu items, by markers in the text and by the
    ''' continuous-calculation dialog; Recalculate, Next and Total leave it untouched, while
    ''' decAutoCalc starts it from 0.
    ''' </summary>
    Private myHistryMem As Decimal
    ''' <summary>
    ''' Text being calculated, with spaces removed and one trailing CRLF dropped; Next compares the
    ''' current selection against it so it only continues on the same rows, and Total empties it so
    ''' Next refuses to continue afterwards.
    ''' </summary>
    Private strSelectText As String
    ''' <summary>
    ''' Set by myCalc when the cursor has passed the last row; the calculation loops stop on it.
    ''' </summary>
    Private bolNoexpression As Boolean
    ''' <summary>
    ''' Set from outside the form; the Activated handler moves the caret to the end of the history
    ''' once and then clears it.
    ''' </summary>
    Public bolScroll As Boolean

    Sub New()

        intCount = 0
        intRowCount = 0
        intErrCharaNum = 0
        myHistryMem = 0
        strSelectText = ""
        bolNoexpression = False

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub


    '自動計算用関数(対象外)
    Public Function decAutoCalc() As Decimal

        ' Evaluates every expression of the whole history with messages suppressed (myCalc gets
        ' True) and returns the memory register after each expression's markers are applied;
        ' memory starts from 0, so the result depends only on the text. For "5" CRLF "=M+5" CRLF
        ' "3" CRLF "=M-3" it adds 5, then subtracts 3, and returns 2.
        Dim decMyCalc As Decimal    'myCalc戻り値用変数
        Dim i As Integer            '繰り返し制御用変数
        Dim intUBound As Integer    'UBound戻り値
        Dim strTmp() As String      'Split戻り値
        Dim strCalc As String       '計算文字列
        Dim memFlg As Boolean       'なし
        Dim memChara As String      'メモリー製　ひとつめ
        Dim memChara2 As String     'メモリー製　ふたつめ
        Dim memChara3 As String     'メモリー製　三つめ

        ' An empty history returns 0 without resetting the memory or the display.
        If txbHistry.Text = "" Then

            decAutoCalc = 0

        Else

            '履歴のスペース削除
            strSelectText = Replace(txbHistry.Text, " ", "")
            ' The whole text is used, so row numbers start at the first row.
            intRowCount = 0

            '文字列の最後に改行文字がある場合は削除
            If Microsoft.VisualBasic.Right(strSelectText, 2) = vbCrLf Then
                strSelectText = Microsoft.VisualBasic.Left(strSelectText, Len(strSelectText) - 2)
            End If

            'メモリー
            myHistryMem = 0
            ' Memory restarts at 0, and the display shows that before any expression is evaluated.
            txbNumber.Text = strZeroTrim(myHistryMem) 'Ｍ値表示
            myErrCatch = False 'エラー検知初期化

            intCount = 0     '行数制御初期化
            bolNoexpression = False

            i = 0           '行数制御初期化

            ' A blank row (CRLF CRLF contains LF followed by CR) gets an "=" inserted. Splitting
            ' on "=" then gives one segment per ending row, whether the expression ended with "="
            ' or with a blank row, and segment i+1 starts with whatever follows the end of
            ' expression i. For "1" CRLF CRLF "2" the text becomes "1" CRLF "=" CRLF "2".
            strCalc = Replace(strSelectText, vbLf & vbCr, vbLf & "=" & vbCr)  '次行先頭文字チェック用
            ' A leading blank row has no LF before its CR, so the "=" is prepended to keep the
            ' segments in line with the empty first row that myCalc sees.
            If strSelectText Like vbCrLf & "*" Then      '先頭行先頭が改行か
                strCalc = "=" & strCalc               '先頭行先頭に"="を付加
            End If

            ' Segments are indexed by the expression number i, which relies on each expression
            ' having exactly one "=" row or blank row after it.
            strTmp = Split(strCalc, "=")   'StringをString配列へ
            intUBound = UBound(strTmp) '行数上限取得

            Do
                ' Each call evaluates one expression starting at intCount; an expression that
                ' fails returns 0, and that 0 still meets the memory markers below.
                decMyCalc = myCalc(True) '次行計算
                ' After the last expression myCalc sets the flag and returns 0; leaving here keeps
                ' that 0 from being applied.
                If bolNoexpression = True Then Exit Do '計算文字列がなくなれば終了
                Try '記憶処理（次行先頭文字が"M+"、"M-"、"MC"の場合に処理）

                    ' With no segment after this expression there is no ending row, so there are
                    ' no markers to read.
                    If intUBound >= i + 1 Then

                        strCalc = strTmp(i + 1)
                        memFlg = False
                        ' The first two characters after the "=" decide the first memory action:
                        ' M+ adds the result, M- subtracts it, MC clears the memory.
                        memChara = Microsoft.VisualBasic.Left(strCalc, 2)

                        If memChara = "M+" Then  'M+処理
                            memFlg = True
                            myHistryMem += decMyCalc
                        ElseIf memChara = "M-" Then 'M-処理
                            memFlg = True
                            myHistryMem -= decMyCalc
                        ElseIf memChara = "MC" Then  'MC処理
                            memFlg = True
                            myHistryMem = 0
                        Else
                            memFlg = False
                        End If

                        ' A second marker is read only when the first one matched; Mid(.., 3)
                        ' drops the two characters just handled, so "M+M+" adds the result twice.
                        If memFlg = True Then
                            strCalc = Mid(strCalc, 3)
                            memChara2 = Microsoft.VisualBasic.Left(strCalc, 2)
                            If memChara2 = "M+" Then  'M+処理
                                memFlg = True
                                myHistryMem += decMyCalc
                            ElseIf memChara2 = "M-" Then 'M-処理
                                memFlg = True
                                myHistryMem -= decMyCalc
                            ElseIf memChara2 = "MC" Then  'MC処理
                                memFlg = True
                                myHistryMem = 0
                            Else
                                memFlg = False
                            End If
                        End If

                        ' Third and last marker position; a fourth marker is not read.
                        If memFlg = True Then
                            strCalc = Mid(strCalc, 3)
                            memChara3 = Microsoft.VisualBasic.Left(strCalc, 2)
                            If memChara3 = "M+" Then  'M+処理
                                myHistryMem += decMyCalc
                            ElseIf memChara3 = "M-" Then 'M-処理
                                myHistryMem -= decMyCalc
                            ElseIf memChara3 = "MC" Then  'MC処理
                                myHistryMem = 0
                            End If
                        End If

                    End If

                Catch ex As Exception

                    ' An overflow in the memory arithmetic lands here. Memory is cleared, and the
                    ' loop stops, so 0 is returned. intRowCount still points at the ending row
                    ' that holds the markers, and adding 1 gives myRowCharaNum the 1-based number
                    ' it expects.
                    myHistryMem = 0 'エラー処理
                    intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得

                    Exit Do '戻り

                End Try

                ' Steps over the ending row so the next myCalc starts on the first row of the next
                ' expression, and moves i to the next segment.
                intCount += 1 '行数制御加算
                intRowCount += 1
                i += 1

            Loop

            decAutoCalc = myHistryMem     '関数戻り

        End If

    End Function


    '計算処理関数(非対象外)
    Private Function myCalc(Optional ByVal myNoMsg As Boolean = False) As Decimal

        ' Evaluates one expression starting at row intCount of strSelectText. The first row is the
        ' starting value, and each later row applies its leading operator to the running total,
        ' left to right with no precedence. The expression ends at a row beginning with "=", an
        ' empty row, or the end of the text. On success it returns the total with intCount on the
        ' ending row. On an error it reports the row (unless myNoMsg), records its offset, skips
        ' to the ending row and returns 0. For "100", "+20", "*3", "=360" it returns 360 with
        ' intCount at 3.
        Dim strRows() As String     '履歴最下行配列
        Dim strRowStartChara As String '履歴２分割用
        Dim intUBound As Integer    'UBound戻り値
        Dim decDigit As Decimal     '桁数
        Dim decBindAns As Decimal   '一時的な計算結果
        Dim decMyCalc As Decimal    '計算結果
        Dim strTmp As String        '計算中文字列
        Dim bolCalcErr As Boolean   '計算中エラー検知

        '選択範囲の最下行を配列に挿入
        strRows = Split(strSelectText, vbCrLf)
        intUBound = UBound(strRows)         '行数上限取得

        decBindAns = 0
        decDigit = 0
        strRowStartChara = ""
        strTmp = ""

        '計算行数が行数を超えていたら計算終了
        If intCount > intUBound Then

            ' The cursor is past the last row, so no expression is left; 0 is returned with the
            ' flag set.
            decMyCalc = 0
            bolNoexpression = True

        Else    '先頭行の計算
            '選択行数の数字をＴｅｘｔからデシマルタイプ
            If strRows(intCount) Like "*:*" Then
                decBindAns = myTimeToDec(strRows(intCount), True) '時間表示の場合
            Else
                decBindAns = myTextToDec(strRows(intCount), True) '通常表示の場合
            End If

            ' A failed conversion is seen through the shared myErrCatch flag, checked right after
            ' the conversion and cleared once handled so the next conversion starts clean.
            If myErrCatch = True Then 'エラー検知

                ' The message shows intRowCount + 1 because intRowCount is zero-based and counts
                ' rows of the whole history text, not of the selection.
                If myNoMsg = False Then MessageBox.Show("桁数オーバーか数字以外の文字が含まれています。（" & intRowCount + 1 & "行目）" _
                            & vbCrLf & "合計・連続計算中は、この式の結果を0として計算を続行します。")
                intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得
                myErrCatch = False 'エラー検知初期化
            Else
                ' The first row converted cleanly, so the operator rows start on the next row.
                intCount += 1   '行数を加算
                intRowCount += 1
                Do While intCount <= intUBound

                    ' An empty first character means an empty row, which ends the expression just
                    ' like a row beginning with "=".
                    strRowStartChara = Microsoft.VisualBasic.Left(strRows(intCount), 1) '先頭一文字を取得
                    If strRowStartChara = "=" Or strRowStartChara = "" Then 'nullチェック
                        Exit Do
                    End If
                    ' Everything after the one-character operator is the operand, e.g. "+20" gives
                    ' "20"; a ":" in it selects the time conversion.
                    strTmp = Mid(strRows(intCount), 2) '演算子と数字の分割
                    '分割字数の数字をＴｅｘｔからデシマルタイプ
                    If strTmp Like "*:*" Then
                        decMyCalc = myTimeToDec(strTmp, True) '時間表示の場合
                    Else
                        decMyCalc = myTextToDec(strTmp, True) '通常表示の場合
                    End If

                    If myErrCatch = True Then 'エラー検知

                        If myNoMsg = False Then MessageBox.Show("桁数オーバーか数字以外の文字が含まれています。（" & intRowCount + 1 & "行目）" _
                                    & vbCrLf & "合計・連続計算中は、この式の結果を0として計算を続行します。")
                        intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得
                        myErrCatch = False 'エラー検知初期化
                        ' bolCalcErr makes the code after the loop discard the partial total and
                        ' return 0.
                        bolCalcErr = True
                        Exit Do

                    End If

                    Try
                        ' The four operations use Decimal arithmetic, so an overflow in any of
                        ' them throws and is handled by the Catch below.
                        Select Case strRowStartChara

                            Case "+"

                                decBindAns += decMyCalc '合計に加算

                            Case "-"

                                decBindAns -= decMyCalc '合計に減算

                            Case "*"

                                decBindAns *= decMyCalc '合計に乗算

                            Case "/"

                                ' A zero divisor is checked before dividing, so it gets its own
                                ' message instead of the overflow one.
                                If decMyCalc = 0 Then   '合計に除算
                                    If myNoMsg = False Then MessageBox.Show("0で除算しています。(" & intRowCount + 1 & "行目)" _
                                            & vbCrLf & "合計・連続計算中は、この式の結果を0として計算を続行します。")
                                    intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得
                                    bolCalcErr = True
                                    Exit Do
                                Else
                                    decBindAns /= decMyCalc
                                End If

                            ' Any other first character, such as a digit on a row after the first,
                            ' counts as an error for the whole expression.
                            Case Else

                                If myNoMsg = False Then MessageBox.Show("行の先頭に演算子以外の文字が入力されています。(" & intRowCount + 1 & "行目)" _
                                            & vbCrLf & "合計・連続計算中は、この式の結果を0として計算を続行します。")
                                intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得
                                bolCalcErr = True
                                Exit Do

                        End Select

                    Catch ex As Exception

                        ' Reached when the Decimal arithmetic overflows.
                        If myNoMsg = False Then MessageBox.Show("計算結果が桁数オーバーです。(" & intRowCount + 1 & "行目)" _
                                    & vbCrLf & "合計・連続計算中は、この式の結果を0として計算を続行します。")
                        intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得
                        bolCalcErr = True
                        Exit Do

                    End Try

                    intCount += 1   '行数を加算
                    intRowCount += 1

                Loop

                ' Success returns the total here, with intCount on the row that ended the
                ' expression or just past the last row.
                If bolCalcErr = False Then
                    'Returnに値を渡す
                    Return decBindAns
                End If

            End If

            '計算すべき次行を探す
            decMyCalc = 0
            ' Reached after any error. The cursor moves forward to the "=" row or empty row of the
            ' failing expression, so the caller's +1 lands on the next expression. The loop also
            ' stops past the last row, so strRows is never read out of range.
            Do While strRows(intCount) Like "=*" = False And strRows(intCount) <> ""
                intCount += 1
                intRowCount += 1
                If intCount > intUBound Then Exit Do
            Loop

        End If

        ' 0 is returned both when no expression is left and after an error; callers tell the two
        ' apart by bolNoexpression.
        Return decMyCalc

    End Function

    '指定行の文字数を返す
    Private Function myRowCharaNum(ByVal myRowNum As Integer) As Integer

        ' Returns the character offset in the history text where 1-based row myRowNum begins, by
        ' skipping myRowNum - 1 CRLF pairs; if the text has fewer rows it returns the text length.
        ' For "12" CRLF "+3", row 2 starts at 4 and row 1 at 0. Offsets come from the box text
        ' itself, so the spaces removed from strSelectText do not shift them.
        Dim i As Integer
        Dim intFound As Integer
        Dim intStart As Integer

        intStart = 0
        intFound = 0

        For i = 1 To myRowNum - 1
            intFound = txbHistry.Text.IndexOf(vbCrLf, intStart)
            If intFound < 0 Then
                intStart = txbHistry.Text.Length
                Exit For
            Else
                intStart = intFound + 2
            End If
        Next

        myRowCharaNum = intStart

    End Function

    '選択開始位置の行番号を返す
    Private Function myRowCount() As Integer

        ' Returns the zero-based number of the row that holds SelectionStart, by counting the LF
        ' characters before it. For "1" CRLF "+2" with the selection starting at the "+" (offset
        ' 3), one LF lies before it, so the result is 1. This keeps intRowCount in whole-text
        ' terms when only part of the history is selected.
        Dim i As Integer
        Dim strTmp As String
        Dim intFound As Integer
        Dim intSelStart As Integer
        Dim intStart As Integer

        strTmp = txbHistry.Text
        intSelStart = txbHistry.SelectionStart
        i = 1
        intStart = 0

        Do
            intFound = strTmp.IndexOf(vbLf, intStart)
            If intFound < 0 Or intFound >= intSelStart Then Exit Do
            intStart = intFound + 1
            i += 1
        Loop

        myRowCount = i - 1

    End Function

    '履歴フォントスタイル変更
    Private Sub OnFontChange()

        ' Rebuilds the history box font from the shared name, size and style settings; any style
        ' text other than the bold and italic values gives a regular font.
        Select Case myHistryFontStyle
            Case "太字"     '太字選択時
                txbHistry.Font = New Font(myHistryFontName, myHistryFontSize, FontStyle.Bold)
            Case "斜体"     '斜体選択時
                txbHistry.Font = New Font(myHistryFontName, myHistryFontSize, FontStyle.Italic)
            Case Else       '標準選択時
                txbHistry.Font = New Font(myHistryFontName, myHistryFontSize, FontStyle.Regular)
        End Select

    End Sub

    ''' <summary>
    ''' Recalculates only the first expression of the selection, or of the whole history when
    ''' nothing is selected, and shows the result; strSelectText and the cursors stay in place so
    ''' Next can continue from there.
    ''' </summary>
    Private Sub tsbRecalc_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRecalc.ButtonClick

        Dim intRowEnd As Integer

        If txbHistry.Text = "" Then
            MessageBox.Show("履歴がありません。")
            Exit Sub
        End If

        ' With a selection, row numbers start at the selected row, so messages and error offsets
        ' still point into the full text.
        If txbHistry.SelectedText = "" Then
            strSelectText = Replace(txbHistry.Text, " ", "")
            intRowCount = 0
        Else
            strSelectText = Replace(txbHistry.SelectedText, " ", "")
            intRowCount = myRowCount() '始点行を返す
        End If

        '文字列の最後に改行文字がある場合は削除
        If Microsoft.VisualBasic.Right(strSelectText, 2) = vbCrLf Then
            ' Dropping one trailing CRLF stops a selection that ends at a row break from producing
            ' an empty last row; Next trims its candidate the same way so the two texts compare
            ' equal.
            strSelectText = Microsoft.VisualBasic.Left(strSelectText, Len(strSelectText) - 2)
        End If

        intCount = 0        '行数制御初期化
        ' Must be reset before calculating, because a positive value afterwards is what triggers
        ' the row highlight.
        intErrCharaNum = 0 'エラー行の文字数取得初期化

        ' myCalc runs without True here, so errors are shown in message boxes.
        txbNumber.Text = strZeroTrim(myCalc())   '計算結果表示
        myErrCatch = False 'エラー検知初期化

        If intErrCharaNum > 0 Then '桁数オーバー、数字以外の文字が含まれている場合
            '全角の場合用
            txbHistry.SelectionStart = intErrCharaNum
            ' The highlight runs from the start of the failing row to its CRLF, or to the end of
            ' the text when it is the last row.
            intRowEnd = txbHistry.Text.IndexOf(vbCrLf, intErrCharaNum)
            If intRowEnd < 0 Then
                intRowEnd = Len(txbHistry.Text)
            End If
            txbHistry.SelectionLength = intRowEnd - intErrCharaNum '該当文字列を選択
            txbHistry.Focus() '履歴にフォーカスを与える
            txbHistry.ScrollToCaret() '選択範囲が見えるところまでスクロール
        End If

    End Sub

    ''' <summary>
    ''' Evaluates the expression after the one last calculated, provided strSelectText is still set
    ''' and the current selection, trimmed the same way, matches it exactly.
    ''' </summary>
    Private Sub tsmNextCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNextCalc.Click

        Dim decMyCalc As Decimal     '計算結果デシマル用変数
        Dim strCandidate As String   '履歴文字列用変数
        Dim intRowEnd As Integer     '履歴文字列検索用

        ' The candidate is built like strSelectText in Recalculate: spaces removed and one
        ' trailing CRLF dropped.
        If txbHistry.SelectedText = "" Then
            strCandidate = Replace(txbHistry.Text, " ", "")
        Else
            strCandidate = Replace(txbHistry.SelectedText, " ", "")
        End If

        '文字列の最後に改行文字がある場合は削除
        If Microsoft.VisualBasic.Right(strCandidate, 2) = vbCrLf Then
            strCandidate = Microsoft.VisualBasic.Left(strCandidate, Len(strCandidate) - 2)
        End If

        If strSelectText = "" Then

            MessageBox.Show("最初の計算が実行されていないため次の計算はできません。")

        ElseIf strSelectText = strCandidate = False Then

            ' The condition above parses as (strSelectText = strCandidate) = False, so this branch
            ' runs whenever the two texts differ.
            MessageBox.Show("選択された範囲が最初の計算時と異なっているか、前の計算でエラーが発生したため、次の計算はできません。")

        Else
            ' Steps over the ending row left by the previous myCalc call; intRowCount stays in
            ' step for messages and offsets.
            intCount += 1     '行数制御
            intRowCount += 1
            intErrCharaNum = 0 'エラー行の文字数取得初期化

            bolNoexpression = False

            decMyCalc = myCalc()     '再計算計算結果を関数から取得

            ' After the last expression myCalc returns 0, so the display below shows 0 along with
            ' this message.
            If bolNoexpression = True Then
                MessageBox.Show("次の式はありません。")
            End If

            '計算結果表示
            txbNumber.Text = strZeroTrim(decMyCalc)
            myErrCatch = False 'エラー検知初期化
            If intErrCharaNum > 0 Then  '桁数オーバー、数字以外の文字が含まれている場合
                '全角の場合用
                txbHistry.SelectionStart = intErrCharaNum
                intRowEnd = txbHistry.Text.IndexOf(vbCrLf, intErrCharaNum)
                If intRowEnd < 0 Then
                    intRowEnd = Len(txbHistry.Text)
                End If
                txbHistry.SelectionLength = intRowEnd - intErrCharaNum '該当文字列を選択
                txbHistry.Focus() '履歴にフォーカスを与える
                txbHistry.ScrollToCaret() '選択範囲が見えるところまでスクロール
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds up the results of every expression in the selection, or in the whole history, and shows
    ''' the sum; an expression that fails adds 0. For "10", "+5", "=15", "2", "*4", "=8" the total
    ''' is 15 + 8 = 23.
    ''' </summary>
    Private Sub tsmTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTotal.Click

        Dim decMyCalc As Decimal    '計算結果デシマル用変数
        Dim decBindAns As Decimal   '小計計算結果デシマル用変数
        Dim intRowEnd As Integer    '履歴文字列検索用

        decMyCalc = 0 '初期化

        If txbHistry.Text = "" Then
            MessageBox.Show("履歴がありません。")
            Exit Sub
        End If

        If txbHistry.SelectedText = "" Then
            strSelectText = Replace(txbHistry.Text, " ", "")
            intRowCount = 0
        Else
            strSelectText = Replace(txbHistry.SelectedText, " ", "")
            intRowCount = myRowCount() '始点行を返す
        End If

        '文字列の最後に改行文字がある場合は削除
        If Microsoft.VisualBasic.Right(strSelectText, 2) = vbCrLf Then
            strSelectText = Microsoft.VisualBasic.Left(strSelectText, Len(strSelectText) - 2)
        End If

        intCount = 0 '行数制御初期化
        intErrCharaNum = 0 'エラー行の文字数取得初期化

        bolNoexpression = False

        '計算が終わるまでループ
        Try

            Do
                decBindAns = myCalc() '小計計算結果を関数から取得
                ' The final call returns 0 with bolNoexpression set, so adding it before the check
                ' leaves the sum unchanged.
                decMyCalc += decBindAns '関数から取りだした数字を加算
                ' Skips the ending row before the next expression.
                intCount += 1  '行数制御加算
                intRowCount += 1
                If bolNoexpression = True Then Exit Do
            Loop

        Catch ex As Exception

            ' Reached when an exception escapes the loop, such as an overflow of the Decimal sum;
            ' the total is then shown as 0, and the row reached is highlighted.
            MessageBox.Show("メモリーが桁数オーバーです。" & intRowCount + 1 & "行目)")
            intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得
            txbNumber.Text = "0"
            decMyCalc = 0

        End Try

        '計算結果表示
        txbNumber.Text = strZeroTrim(decMyCalc)
        myErrCatch = False 'エラー検知初期化
        ' Clearing strSelectText makes Next report that no first calculation was done, since Total
        ' has already used up every expression.
        strSelectText = ""

        If intErrCharaNum > 0 Then '桁数オーバー、数字以外の文字が含まれている場合
            '全角の場合用
            txbHistry.SelectionStart = intErrCharaNum
            intRowEnd = txbHistry.Text.IndexOf(vbCrLf, intErrCharaNum)
            If intRowEnd < 0 Then
                intRowEnd = Len(txbHistry.Text)
            End If
            txbHistry.SelectionLength = intRowEnd - intErrCharaNum '該当文字列を選択
            txbHistry.Focus() '履歴にフォーカスを与える
            txbHistry.ScrollToCaret() '選択範囲が見えるところまでスクロール
        End If

    End Sub

    ''' <summary>
    ''' Steps through the expressions one by one and applies the M+, M- and MC markers written after
    ''' each "=". Each result is shown in a frmMsgBox dialog where the user decides whether it goes
    ''' into memory, and the memory is shown after every expression. A dialog result that is not one
    ''' of the handled buttons stops the run.
    ''' </summary>
    Private Sub tsmContinuity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmContinuity.Click

        Dim decMyCalc As Decimal     '実行スタックマシン用計算結果
        Dim frmInput As frmMsgBox    '各計算用ボタン用メッセージボックスフォーム
        Dim strTmp() As String       'テキスト表示時換算用変数
        Dim strText As String        '実行スタックナンバー用
        Dim strCalc As String        '検索実行スタック用
        Dim memFlg As Boolean        'MC表示用
        Dim Mp As Boolean            'M＋連続エラー処理用
        Dim memChara As String       'メモリー文字列
        Dim intRowEnd As Integer     '見えるところまでスクロールＮｏ文字仮決定用
        Dim bolRet As Boolean
        Dim intUBound As Integer
        Dim i As Integer


        If txbHistry.Text = "" Then
            MessageBox.Show("履歴がありません。")
            Exit Sub
        End If

        If txbHistry.SelectedText = "" Then
            strSelectText = Replace(txbHistry.Text, " ", "")
            intRowCount = 0
        Else
            strSelectText = Replace(txbHistry.SelectedText, " ", "")
            intRowCount = myRowCount() '始点行を返す
        End If

        '文字列の最後に改行文字がある場合は削除
        If Microsoft.VisualBasic.Right(strSelectText, 2) = vbCrLf Then
            strSelectText = Microsoft.VisualBasic.Left(strSelectText, Len(strSelectText) - 2)
        End If

        'メモリー初期化
        If myHistryMem <> 0 Then

            ' Unlike decAutoCalc, memory carries over from earlier runs unless the user agrees
            ' here to clear it.
            bolRet = MsgBox("メモリーを消去しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes

            If bolRet = True Then
                myHistryMem = 0
            End If

        End If

        '計算結果表示
        txbNumber.Text = strZeroTrim(myHistryMem)
        myErrCatch = False 'エラー検知初期化

        intCount = 0   '行数制御初期化
        intErrCharaNum = 0 'エラー行の文字数取得初期化
        bolNoexpression = False

        'フォームをインスタンス化し設定
        frmInput = New frmMsgBox()
        ' One dialog instance is reused for every prompt and disposed after the loop; its message
        ' box follows the history font settings.
        Select Case myHistryFontStyle

            Case "太字"    '太字選択時
                frmInput.txbMessage.Font = New Font(myHistryFontName, myHistryFontSize, FontStyle.Bold)
            Case "斜体"    '斜体選択時
                frmInput.txbMessage.Font = New Font(myHistryFontName, myHistryFontSize, FontStyle.Italic)
            Case Else    '標準選択時
                frmInput.txbMessage.Font = New Font(myHistryFontName, myHistryFontSize, FontStyle.Regular)

        End Select

        decMyCalc = 0   '初期化

        i = 0          '行数制御
        ' Same split as in decAutoCalc: blank rows get an "=", so segment i+1 begins with the
        ' markers written after expression i ends.
        strCalc = Replace(strSelectText, vbLf & vbCr, vbLf & "=" & vbCr)  '次行先頭文字チェック用
        If strSelectText Like vbCrLf & "*" Then      '先頭行先頭が改行か
            strCalc = "=" & strCalc               '先頭行先頭に"="を付加
        End If
        strTmp = Split(strCalc, "=")   'StringをString配列へ
        intUBound = UBound(strTmp) '行数上限取得

        Do '計算が終わるまでループ

            ' myCalc runs without True, so errors are shown; a failing expression returns 0, which
            ' skips the result dialog below, but its markers still apply.
            decMyCalc = myCalc()
            If bolNoexpression = True Then Exit Do

            ' Mp stays True unless an M+ or M- marker is applied, and then lets the user decide
            ' about this result in the dialog below; an MC marker alone leaves it True.
            Mp = True 'ＭＰエラー処理
            '計算制御、エラー処理
            Try

                If intUBound >= i + 1 Then  'intUBoundを超えないとき

                    strCalc = strTmp(i + 1)
                    memFlg = False
                    memChara = Microsoft.VisualBasic.Left(strCalc, 2)

                    If memChara = "M+" Then  'M+処理
                        memFlg = True
                        Mp = False
                        myHistryMem += decMyCalc
                    ElseIf memChara = "M-" Then 'M-処理
                        memFlg = True
                        Mp = False
                        myHistryMem -= decMyCalc
                    ElseIf memChara = "MC" Then  'MC処理
                        memFlg = True
                        ' An MC right after the first expression clears memory silently. Later
                        ' ones pause and show the memory so far: Abort keeps it, Cancel (the
                        ' relabelled button) clears it, and any other result stops the run.
                        If i <= 0 Then 'MCだけの時は処理しない
                            myHistryMem = 0
                        Else
                            txbNumber.Text = strZeroTrim(myHistryMem) 'Ｍ値表示
                            myErrCatch = False 'エラー検知初期化
                            frmInput.lblTitle.Text = "MCが入力されています。" & vbCrLf _
                            & "　処理を選択してください。"
                            frmInput.txbMessage.Text = i & "番目の式までの計算結果" & vbCrLf & vbCrLf & "=" _
                                        & Replace(strZeroTrim(myHistryMem), vbCrLf, "") _
                                        & vbCrLf & "（" & myDecToTime(myHistryMem) & "）" 'デシマル数の表示フォームに当てはめる
                            myErrCatch = False 'エラー検知初期化
                            frmInput.btnOK.Visible = False '不要なボタンを消す
                            frmInput.btnCancel.Text = "次へ" 'ボタンのテキスト修正
                            Select Case frmInput.ShowDialog() 'ダイアログ起動
                                Case DialogResult.Abort
                                Case DialogResult.Cancel
                                    myHistryMem = 0
                                Case Else '×で消した場合終了
                                    Exit Do
                            End Select
                        End If
                    Else
                        memFlg = False
                    End If

                    ' Second marker slot, read only when the first matched, after Mid drops the
                    ' two characters already handled.
                    If memFlg = True Then
                        strCalc = Mid(strCalc, 3)
                        memChara = Microsoft.VisualBasic.Left(strCalc, 2)
                        If memChara = "M+" Then  'M+処理
                            memFlg = True
                            Mp = False
                            myHistryMem += decMyCalc
                        ElseIf memChara = "M-" Then 'M-処理
                            memFlg = True
                            Mp = False
                            myHistryMem -= decMyCalc
                        ElseIf memChara = "MC" Then  'MC処理
                            memFlg = True
                            txbNumber.Text = strZeroTrim(myHistryMem) 'Ｍ値表示
                            myErrCatch = False 'エラー検知初期化
                            frmInput.lblTitle.Text = "MCが入力されています。" & vbCrLf _
                            & "処理を選択してください。"
                            frmInput.txbMessage.Text = i + 1 & "番目の式までの計算結果" & vbCrLf & vbCrLf & "=" _
                                        & Replace(strZeroTrim(myHistryMem), vbCrLf, "") _
                                        & vbCrLf & "（" & myDecToTime(myHistryMem) & "）" 'デシマル数の表示フォームに当てはめる
                            myErrCatch = False 'エラー検知初期化
                            frmInput.btnOK.Visible = False '不要なボタンを消す
                            frmInput.btnCancel.Text = "次へ" 'ボタンのテキスト修正
                            Select Case frmInput.ShowDialog() 'ダイアログ起動
                                Case DialogResult.Abort
                                Case DialogResult.Cancel
                                    myHistryMem = 0
                                Case Else '×で消した場合終了
                                    Exit Do
                            End Select
                        Else
                            memFlg = False
                        End If
                    End If

                    If memFlg = True Then
                        strCalc = Mid(strCalc, 3)
                        memChara = Microsoft.VisualBasic.Left(strCalc, 2)
                        If memChara = "M+" Then  'M+処理
                            memFlg = True
                            Mp = False
                            myHistryMem += decMyCalc
                        ElseIf memChara = "M-" Then 'M-処理
                            memFlg = True
                            Mp = False
                            myHistryMem -= decMyCalc
                        ElseIf memChara = "MC" Then  'MC処理
                            memFlg = True
                            txbNumber.Text = strZeroTrim(myHistryMem) 'Ｍ値表示
                            myErrCatch = False 'エラー検知初期化
                            frmInput.lblTitle.Text = "MCが入力されています。" & vbCrLf _
                            & "処理を選択してください。"
                            frmInput.txbMessage.Text = i + 1 & "番目の式までの計算結果" & vbCrLf & vbCrLf & "=" _
                                        & Replace(strZeroTrim(myHistryMem), vbCrLf, "") _
                                        & vbCrLf & "（" & myDecToTime(myHistryMem) & "）" 'デシマル数の表示フォームに当てはめる
                            myErrCatch = False 'エラー検知初期化
                            frmInput.btnOK.Visible = False '不要なボタンを消す
                            frmInput.btnCancel.Text = "次へ" 'ボタンのテキスト修正
                            Select Case frmInput.ShowDialog() 'ダイアログ起動
                                Case DialogResult.Abort
                                Case DialogResult.Cancel
                                    myHistryMem = 0
                                Case Else '×で消した場合終了
                                    Exit Do
                            End Select
                        Else
                            memFlg = False
                        End If
                    End If

                    ' A fourth marker is not applied; it only produces a message and marks the row
                    ' for highlighting, and the run goes on without the result dialog.
                    If memFlg = True Then
                        strCalc = Mid(strCalc, 3)
                        memChara = Microsoft.VisualBasic.Left(strCalc, 2)
                        If memChara = "M+" Or memChara = "M-" Or memChara = "MC" Then  'M+処理
                            Mp = False
                            MessageBox.Show("一つの式に入力できるメモリー計算は3個以内です。（" & intRowCount + 1 & "行目）")
                            intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得

                        End If
                    End If

                Else    'M処理不要

                    ' No segment follows this expression, so it has no markers, and its result
                    ' goes to the dialog.
                    Mp = True

                End If

                ' The dialog appears only when no M+ or M- marker handled the result and the
                ' result is not 0. OK adds it to memory, Cancel (relabelled for M-) subtracts it,
                ' Abort skips it, and any other result stops the run.
                If Mp = True And decMyCalc <> 0 Then

                    frmInput.lblTitle.Text = i + 1 & "番目の式" & vbCrLf & "　処理を選択してください。"
                    ' For i above 0, strTmp(i) starts right after the previous "=", so up to three
                    ' leading two-character markers are cut off before it is displayed.
                    strText = strTmp(i)

                    If Microsoft.VisualBasic.Left(strText, 1) = "M" Then '先頭にMがある場合

                        strText = Mid(strText, 3) '表示用処理：先頭にMがある場合、Mを削除
                        If Microsoft.VisualBasic.Left(strText, 1) = "M" Then
                            strText = Mid(strText, 3) '表示用処理：先先頭にMがある場合、Mを削除
                            If Microsoft.VisualBasic.Left(strText, 1) = "M" Then
                                strText = Mid(strText, 3) '表示用処理：先先々頭にMがある場合、Mを削除

                            End If
                        End If

                    End If

                    ' Turning CRLFs into spaces lets Trim remove leading and trailing row breaks;
                    ' spaces were already stripped from the text, so every remaining space turns
                    ' back into a CRLF.
                    strText = Replace(strText, vbCrLf, " ")
                    strText = Trim(strText)
                    strText = Replace(strText, " ", vbCrLf)
                    frmInput.txbMessage.Text = strText & vbCrLf _
                                               & "=" & Replace(strZeroTrim(decMyCalc), vbCrLf, "") _
                                               & vbCrLf & "（" & myDecToTime(decMyCalc) & "）"   'デシマル数の表示フォームに当てはめる

                    frmInput.btnOK.Visible = True   'ボタンの表示
                    frmInput.btnCancel.Text = "Ｍ－"   'ボタンのテキスト修正
                    Select Case frmInput.ShowDialog()   'ダイアログ起動
                        Case DialogResult.OK
                            myHistryMem += decMyCalc
                        Case DialogResult.Cancel
                            myHistryMem -= decMyCalc
                        Case DialogResult.Abort
                        Case Else   '×で消した場合終了
                            Exit Do
                    End Select

                End If

            Catch ex As Exception

                ' An overflow of the memory register ends the run and highlights the row reached.
                MessageBox.Show("メモリーが桁数オーバーです。" _
                                & "(" & intRowCount + 1 & "行目)")
                intErrCharaNum = myRowCharaNum(intRowCount + 1) 'エラー行の文字数を取得
                txbNumber.Text = "0"
                Exit Do

            End Try

            txbNumber.Text = strZeroTrim(myHistryMem) 'Ｍ値表示
            myErrCatch = False 'エラー検知初期化
            ' Moves past the ending row and to the next segment, keeping intCount, intRowCount and
            ' i in step.
            intCount += 1 '行数制御加算
            intRowCount += 1
            i += 1

        Loop


        txbNumber.Text = strZeroTrim(myHistryMem) 'Ｍ値表示
        myErrCatch = False 'エラー検知初期化

        ' Every Exit Do inside the loop also reaches this point, so the dialog is always disposed
        ' once the loop ends.
        frmInput.Dispose()

        If intErrCharaNum > 0 Then '桁数オーバー、数字以外の文字が含まれている場合
            '全角の場合用
            txbHistry.SelectionStart = intErrCharaNum
            intRowEnd = txbHistry.Text.IndexOf(vbCrLf, intErrCharaNum)
            If intRowEnd < 0 Then
                intRowEnd = Len(txbHistry.Text)
            End If
            txbHistry.SelectionLength = intRowEnd - intErrCharaNum '該当文字列を選択
            txbHistry.Focus() '履歴にフォーカスを与える
            txbHistry.ScrollToCaret() '選択範囲が見えるところまでスクロール
        End If

    End Sub

    ''' <summary>
    ''' Switches the display between the ":" time form and the plain decimal form by converting the
    ''' text currently shown.
    ''' </summary>
    Private Sub tsmViewChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewChange.Click

        Dim strTmp As String        '変換中値表示用

        strTmp = txbNumber.Text '表示中値取り出し

        ' A display ending in "E" is refused, since the message treats it as an integer part too
        ' long to show.
        If Microsoft.VisualBasic.Right(txbNumber.Text, 1) = "E" Then 'エラー処理

            MessageBox.Show("整数部の桁数が表示可能な桁数を超えているため、表示変更はできません。")

        Else

            If strTmp Like "*:*" Then  '時間表示の場合
                txbNumber.Text = strZeroTrim(myTimeToDec(strTmp, False))
            Else                        '通常表示の場合
                txbNumber.Text = myDecToTime(myTextToDec(strTmp, False))
            End If
            myErrCatch = False 'エラー検知初期化

        End If

    End Sub

    ''' <summary>
    ''' Adds the displayed value to memory, converting it from the time form when it contains ":";
    ''' an overflow is reported and memory keeps its old value, since the sum throws before it is
    ''' stored.
    ''' </summary>
    Private Sub tsmMplus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMplus.Click

        Dim strTmp As String        'Ｍ処理用中間処理変数

        strTmp = txbNumber.Text   '表示中値取り出し
        Try

            If Microsoft.VisualBasic.Right(txbNumber.Text, 1) = "E" Then 'エラー処理

                MessageBox.Show("整数部の桁数が表示可能な桁数を超えているため、メモリー計算はできません。")

            Else

                If strTmp Like "*:*" Then  '時間表示の場合
                    myHistryMem += myTimeToDec(strTmp, False)
                Else                           '通常表示の場合
                    myHistryMem += myTextToDec(strTmp, False)
                End If
                myErrCatch = False 'エラー検知初期化

            End If

        Catch ex As Exception

            MessageBox.Show("メモリーが桁数オーバーです。")

        End Try

    End Sub

    ''' <summary>
    ''' Same as M+, but subtracts the displayed value; an overflow leaves memory unchanged.
    ''' </summary>
    Private Sub tsmMminus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMminus.Click

        Dim strTmp As String        'Ｍ処理用中間処理変数

        strTmp = txbNumber.Text   '表示中値取り出し

        Try

            If Microsoft.VisualBasic.Right(txbNumber.Text, 1) = "E" Then 'エラー処理

                MessageBox.Show("整数部の桁数が表示可能な桁数を超えているため、メモリー計算はできません。")

            Else

                If strTmp Like "*:*" Then  '時間表示の場合
                    myHistryMem -= myTimeToDec(strTmp, False)
                Else                           '通常表示の場合
                    myHistryMem -= myTextToDec(strTmp, False)
                End If
                myErrCatch = False 'エラー検知初期化

            End If

        Catch ex As Exception

            MessageBox.Show("メモリーが桁数オーバーです。")

        End Try

    End Sub

    Private Sub tsmMemClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMemClear.Click

        ' Only the memory is cleared; the display keeps its current value.
        myHistryMem = 0

    End Sub

    Private Sub tsmMemReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMemReturn.Click

        ' Recalls the memory into the display in the same format the calculations use.
        txbNumber.Text = strZeroTrim(myHistryMem) 'Ｍ値表示
        myErrCatch = False 'エラー検知初期化

    End Sub

    Private Sub tsbCopy_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCopy.ButtonClick

        txbHistry.Copy()

    End Sub

    Private Sub tsmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPaste.Click

        txbHistry.Paste()

    End Sub

    ''' <summary>
    ''' Extends the selection to whole rows: from the start of the row holding SelectionStart to
    ''' just after the CRLF that ends the row where the selection ends, or to the end of the text.
    ''' For "12" CRLF "+3" CRLF "=15" with the caret at offset 5, the selection becomes offsets 4 to
    ''' 8, which is "+3" plus its CRLF.
    ''' </summary>
    Private Sub tsmSelectRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectRow.Click

        Dim startRow As Integer
        Dim finalRow As Integer
        Dim selectNum As Integer

        startRow = txbHistry.Text.Substring(0, txbHistry.SelectionStart).LastIndexOf(vbCrLf)
        If startRow < 0 Then
            startRow = 0
        Else
            startRow = startRow + 2
        End If

        finalRow = txbHistry.Text.IndexOf(vbCrLf, txbHistry.SelectionStart + txbHistry.SelectionLength)
        If finalRow < 0 Then
            finalRow = Len(txbHistry.Text)
        Else
            finalRow = finalRow + 2
        End If

        selectNum = finalRow - startRow
        txbHistry.SelectionStart = startRow
        txbHistry.SelectionLength = selectNum

    End Sub

    Private Sub tsmSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectAll.Click

        txbHistry.SelectAll()

    End Sub

    Private Sub tsmCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCut.Click

        txbHistry.Cut()

    End Sub

    Private Sub tsmAmsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAmsCopy.Click

        Dim strTmp As String

        strTmp = txbNumber.Text

        ' Only the bare number reaches the clipboard, without line breaks or the grouping character.
        strTmp = Replace(strTmp, vbCrLf, "") '改行除去
        strTmp = Replace(strTmp, myStrEndChara, "") '区切文字削除

        Clipboard.SetDataObject(strTmp)

    End Sub

    Private Sub tsmDelSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelSelect.Click

        txbHistry.SelectedText = ""

    End Sub

    Private Sub tsmDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelAll.Click

        txbHistry.Text = ""

    End Sub

    Private Sub tsmViewClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewClear.Click

        ' Only the display resets; memory and history are kept.
        txbNumber.Text = "0"

    End Sub

    Private Sub tsmFontNameMsuig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontNameMsuig.Click

        ' Each font-name item stores the name in the shared setting and rebuilds the history font
        ' at once.
        myHistryFontName = "MS UI Gothic"
        Call OnFontChange()

    End Sub

    Private Sub tsmFontNameMspg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontNameMspg.Click

        myHistryFontName = "ＭＳ Ｐゴシック"
        Call OnFontChange()

    End Sub

    Private Sub tsmFontNameMspm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontNameMspm.Click

        myHistryFontName = "ＭＳ Ｐ明朝"
        Call OnFontChange()

    End Sub

    Private Sub tsmFontNameMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontNameMsg.Click

        myHistryFontName = "ＭＳ ゴシック"
        Call OnFontChange()

    End Sub

    Private Sub tsmFontNameMsm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontNameMsm.Click

        myHistryFontName = "ＭＳ 明朝"
        Call OnFontChange()

    End Sub

    Private Sub tsmFontNameOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontNameOther.Click

        Dim strCandidate As String '文字列用変数

        ' An empty answer, which is also what InputBox returns on cancel, leaves the font
        ' unchanged.
        strCandidate = InputBox("フォント名を入力し、[OK]をクリックしてください。", "フォント名設定", myHistryFontName)
        If strCandidate <> "" Then '文字列を入力した場合
            myHistryFontName = strCandidate
            Call OnFontChange()
        End If

    End Sub

    Private Sub tsmFontSize9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontSize9.Click

        ' Each fixed-size item stores the size in the shared setting and rebuilds the font.
        myHistryFontSize = 9
        Call OnFontChange()

    End Sub

    Private Sub tsmFontSize10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontSize10.Click

        myHistryFontSize = 10
        Call OnFontChange()

    End Sub

    Private Sub tsmFontSize11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontSize11.Click

        myHistryFontSize = 11
        Call OnFontChange()

    End Sub

    Private Sub tsmFontSize12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontSize12.Click

        myHistryFontSize = 12
        Call OnFontChange()

    End Sub

    Private Sub tsmFontSize13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontSize13.Click

        myHistryFontSize = 13
        Call OnFontChange()

    End Sub

    Private Sub tsmFontSizeOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontSizeOther.Click

        Dim strCandidate As String   '文字数用変数
        Dim intFontSize As Integer

        strCandidate = InputBox("フォントサイズ(数字)を入力し、[OK]をクリックしてください。", "フォントサイズ設定", CStr(myHistryFontSize))
        ' IsNumeric accepts decimal text, which CInt rounds to a whole size; zero and negative
        ' sizes are ignored.
        If IsNumeric(strCandidate) = True Then '数字を入力した場合
            intFontSize = CInt(strCandidate)
            If intFontSize > 0 Then
                myHistryFontSize = intFontSize
                Call OnFontChange()
            End If
        End If

    End Sub

    Private Sub tsmFontStyleRegular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontStyleRegular.Click

        ' Each style item stores the style text that OnFontChange compares against, then rebuilds
        ' the font.
        myHistryFontStyle = "標準"
        Call OnFontChange()

    End Sub

    Private Sub tsmFontStyleBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontStyleBold.Click

        myHistryFontStyle = "太字"
        Call OnFontChange()

    End Sub

    Private Sub tsmFontStyleItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFontStyleItalic.Click

        myHistryFontStyle = "斜体"
        Call OnFontChange()

    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click

        Me.Close()

    End Sub

    Private Sub txbNumber_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbNumber.Enter

        ' Entering the display box hands focus back to the history, so the display never keeps
        ' focus.
        txbHistry.Focus() 'フォーカス用

    End Sub

    Private Sub frmHistry_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        '電話モードが先にフォームを表示するため、
        'フォームがアクティブになった時に最後によ実行

        If bolScroll = True Then
            ' Putting the caret at the end and calling ScrollToCaret brings the newest rows into
            ' view; clearing the flag leaves later activations alone.
            txbHistry.SelectionStart = txbHistry.Text.Length
            txbHistry.SelectionLength = 0
            txbHistry.Focus()
            txbHistry.ScrollToCaret()
            bolScroll = False

        End If

    End Sub

    Private Sub frmHistry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'すべてのフォームのフォント設定を反映するため記述
        Call OnFontChange()

    End Sub

    Private Sub frmHistry_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Owner has to be set when this form is shown; it is hidden here and shown again in
        ' FormClosing.
        Me.Owner.Hide() '呼び出し元を隠す

    End Sub

    Private Sub frmHistry_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Restores the owner hidden in Shown, whether the form closes through the close button or
        ' any other way.
        Me.Owner.Show() '一番下の階層のフォームを表示
        'Windowsフォームは表示アイコンからフォームを開きそこからフォームを開くと
        'フォームは同じウィンドウに所属し「ウィンドウの平面的な階層構造」となり
        '一番下のフォームのみ表示アイコンクリックで呼び出せる

    End Sub

End Class
