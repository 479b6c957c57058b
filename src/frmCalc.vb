' A desktop calculator form that does decimal arithmetic and hour:minute:second time entry, and
' keeps a running text history of every committed entry and operator. Button clicks and mapped key
' presses all lead into OnNumber, OnOperation and OnMemoryOperation. These share the pending
' result decPrevNumber, the parsed entry decCurrentNumber, the pending operator intPrevOperation
' and the last-key class intLastKey, which decides whether the next digit extends the display or
' replaces it. After each change the display text is parsed again, and OnCurrentHistry refreshes
' strLastHistry, the text that OnOperation later appends to strHistry. The shared flag myErrCatch
' locks most keys until all-clear, and settings are read from an ini file beside the executable on
' load and written back on close.
Imports System.Windows.Forms.Clipboard

Public Class frmCalc
    Inherits System.Windows.Forms.Form

    '定数の定義
    Public Const MY_REGKEY As String = "myTCALCpc8114114"        '登録キー文字列
    ''' <summary>
    ''' Operator codes. OP_NO means no operator is pending, so the next operator key only records
    ''' the entry. OP_EQUAL is only ever passed into OnOperation and is never stored in
    ''' intPrevOperation.
    ''' </summary>
    Private Const OP_NO As Integer = 0                           '演算区分
    Private Const OP_EQUAL As Integer = 1
    Private Const OP_PLUS As Integer = 2
    Private Const OP_MINUS As Integer = 3
    Private Const OP_MULTIPLE As Integer = 4
    Private Const OP_DIVIDE As Integer = 5
    ''' <summary>
    ''' Classes of the last key. KEY_NUMBER means an entry is being typed. KEY_OTHER follows an
    ''' operator, so the next digit replaces the display. KEY_EQUAL follows a result, so the next
    ''' digit starts a new calculation through OnAllClear.
    ''' </summary>
    Private Const KEY_NUMBER As Integer = 1                         '最終押下キー
    Private Const KEY_EQUAL As Integer = 2
    Private Const KEY_OTHER As Integer = 0

    'ローカル変数の定義
    Private decPrevNumber As Decimal, decCurrentNumber As Decimal, decMem As Decimal            '部分計算結果値、入力値、メモリー値
    Private intPrevOperation As Integer, intLastKey As Integer                                         '演算区分、最終押下キー
    ''' <summary>
    ''' Each history line ends with vbCrLf and holds either a bare number, an operator followed by
    ''' its operand, or "=" (possibly followed by memory markers). Code that strips the last two
    ''' characters relies on that trailing vbCrLf.
    ''' </summary>
    Private strHistry As String = ""                                                   '履歴
    ''' <summary>
    ''' The current entry in the form it will take in the history. It is empty once the history
    ''' passes 60000 characters, so later lines carry only their operator.
    ''' </summary>
    Private strLastHistry As String = ""                                            '現在の入力値
    ''' <summary>
    ''' Set by M+ and M-, and cleared by "=". When a memory key is pressed again right after a
    ''' result, this flag makes it log the displayed value again before adding its marker.
    ''' </summary>
    Private bolPrevMemKey As Boolean                                            'MR、M-、M+押下フラグ

    ''' <summary>
    ''' Returns the folder of the running assembly with a trailing backslash. Load and close append
    ''' the ini file name to it.
    ''' </summary>
    Private Function myGetFilePath() As String
        Return System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly.Location) & "\"
    End Function

    '###################################################################################################
    '                            最終行の先頭文字を取得
    '###################################################################################################
    Private Function strLastRowStartChara() As String
        Dim intPos1 As Integer, intPos2 As Integer

        If strHistry = "" Then
            strLastRowStartChara = ""
            Exit Function
        End If

        intPos1 = strHistry.LastIndexOf(vbCrLf)
        ' No break at all, so the whole history is one unterminated line.
        If intPos1 < 0 Then
            strLastRowStartChara = Microsoft.VisualBasic.Left(strHistry, 1)
            Exit Function
        End If

        intPos2 = strHistry.Substring(0, intPos1).LastIndexOf(vbCrLf)
        ' Only the terminator was found, so the history holds a single line, which starts at its
        ' first character.
        If intPos2 < 0 Then
            strLastRowStartChara = Microsoft.VisualBasic.Left(strHistry, 1)
        Else
            strLastRowStartChara = Mid(strHistry, intPos2 + 3, 1)
        End If
    End Function

    '###################################################################################################
    '                            数字入力キーの処理
    '###################################################################################################
    Private Sub OnNumber(ByVal intKey As Integer)
        Dim decTmp1 As Decimal
        Dim strTmp1 As String, strTmp2 As String

        If myErrCatch Then
            Beep()
            Exit Sub
        End If
        ' Captured before the display is reset below. The time-key branch therefore tests and
        ' converts the value that was on screen before the reset, such as a decimal result, rather
        ' than the fresh "0".
        strTmp1 = Replace(txbNumber.Text, vbCrLf, "")

        ' After a result, a digit begins a whole new calculation. After an operator, the display
        ' is set to "0" so the digit replaces the shown total instead of being appended to it.
        If intLastKey = KEY_EQUAL Then
            OnAllClear()
        ElseIf intLastKey = KEY_OTHER Then
            txbNumber.Text = "0"
        End If

        '時間入力キーの場合
        If intKey = -2 Then
            ' A decimal value is turned into time text as a whole. If its integer part lies
            ' outside plus or minus 99999999, the plain number is shown instead and the key beeps.
            If strTmp1 Like "*.*" Then
                decTmp1 = myTextToDec(strTmp1, False)
                If Fix(decTmp1) > 99999999 Or Fix(decTmp1) < -99999999 Then
                    txbNumber.Text = strZeroTrim(decTmp1)
                    Beep()
                Else
                    txbNumber.Text = myDecToTime(decTmp1)
                End If
            Else
                '「：」が２つ以上なら何もしない
                If Len(txbNumber.Text) - Len(Replace(txbNumber.Text, ":", "")) >= 2 Then
                    Beep()
                ElseIf Len(txbNumber.Text) = Len(Replace(txbNumber.Text, ":", "")) And Len(txbNumber.Text) > 10 Then
                    Beep()
                ElseIf txbNumber.Text Like "*:" Then
                    strTmp2 = txbNumber.Text & "0:"
                    If Len(strTmp2) > 17 Then
                        Beep()
                    Else
                        txbNumber.Text = strTmp2
                        intLastKey = KEY_NUMBER
                    End If
                Else
                    strTmp2 = txbNumber.Text & ":"
                    If Len(strTmp2) > 17 Then
                        Beep()
                    Else
                        txbNumber.Text = strTmp2
                        intLastKey = KEY_NUMBER
                    End If
                End If
            End If

        '小数点キーの場合
        ElseIf intKey = -1 Then
            ' The point is refused when the number already has one and during time entry, because
            ' time fields are whole numbers.
            If txbNumber.Text Like "*.*" Then
                Beep()
            ElseIf txbNumber.Text Like "*:*" Then
                Beep()
            Else
                strTmp2 = txbNumber.Text & "."
                '表示の限度を超えた
                If Len(strTmp2) > 17 Then
                    Beep()
                Else
                    txbNumber.Text = strTmp2
                    intLastKey = KEY_NUMBER
                End If
            End If

        '0～9のキーの場合
        Else
            ' A lone "0" is replaced rather than extended, which prevents leading zeros, for
            ' example "0" then 5 gives "5".
            If txbNumber.Text = "0" Then
                txbNumber.Text = intKey
                intLastKey = KEY_NUMBER
            Else
                strTmp2 = txbNumber.Text & intKey
                '表示の限度を超えた
                If Len(strTmp2) > 17 Then
                    Beep()
                Else
                    ' Time text is kept as typed. A plain number is passed through strFormatComma
                    ' so that the digit grouping is recomputed after each digit.
                    If txbNumber.Text Like "*:*" Then
                        txbNumber.Text = strTmp2
                    Else
                        txbNumber.Text = strFormatComma(strTmp2)
                    End If

                    intLastKey = KEY_NUMBER
                End If
            End If
        End If

        ' Colon text is parsed with myTimeToDec and anything else with myTextToDec. This same pair
        ' of branches recurs after every edit in this form.
        If txbNumber.Text Like "*:*" Then
            decCurrentNumber = myTimeToDec(txbNumber.Text, False)
        Else
            decCurrentNumber = myTextToDec(txbNumber.Text, False)
        End If
        Call OnCurrentHistry()
    End Sub

    '###################################################################################################
    '                            四則演算キーの処理
    '###################################################################################################
    Private Sub OnOperation(ByVal intOp As Integer)
        Dim bolTmp As Boolean

        If myErrCatch Then
            Beep()
            Exit Sub
        End If

        ' Two operators in a row skip this block, so the later operator only replaces the pending
        ' one and nothing is computed twice.
        If intLastKey = KEY_NUMBER Or intOp = OP_EQUAL Then
            bolTmp = False
            Select Case intPrevOperation
                Case OP_PLUS
                    strHistry &= "+" & strLastHistry & vbCrLf
                    If intOp = OP_EQUAL Then
                        strHistry &= "=" & vbCrLf
                    End If
                    decPrevNumber += decCurrentNumber
                    txbNumber.Text = strZeroTrim(decPrevNumber)
                    bolTmp = True
                Case OP_MINUS
                    strHistry &= "-" & strLastHistry & vbCrLf
                    If intOp = OP_EQUAL Then
                        strHistry &= "=" & vbCrLf
                    End If
                    decPrevNumber -= decCurrentNumber
                    txbNumber.Text = strZeroTrim(decPrevNumber)
                    bolTmp = True
                Case OP_MULTIPLE
                    strHistry &= "*" & strLastHistry & vbCrLf
                    If intOp = OP_EQUAL Then
                        strHistry &= "=" & vbCrLf
                    End If
                    decPrevNumber *= decCurrentNumber
                    txbNumber.Text = strZeroTrim(decPrevNumber)
                    bolTmp = True
                Case OP_DIVIDE
                    strHistry &= "/" & strLastHistry & vbCrLf
                    If intOp = OP_EQUAL Then
                        strHistry &= "=" & vbCrLf
                    End If
                    ' Division by zero appends the "/0" line, shows "E" and sets the error flag.
                    ' It exits before the pending state changes, so only all-clear recovers.
                    If decCurrentNumber = 0 Then  '除数がゼロの場合
                        txbNumber.Text = "E"
                        lblMark.ForeColor = Color.Red
                        lblMark.Text = "Ｅ"
                        intLastKey = KEY_OTHER
                        myErrCatch = True
                        Exit Sub
                    End If
                    decPrevNumber /= decCurrentNumber
                    txbNumber.Text = strZeroTrim(decPrevNumber)
                    bolTmp = True
            End Select

        End If

        ' When nothing was computed, the entry is logged as a bare line only if it was typed, is a
        ' result carried on, or no chain is open. This keeps a second operator in a row from
        ' logging the total again.
        If bolTmp = False Then
            If intLastKey <> KEY_OTHER Or intPrevOperation = OP_NO Then
                strHistry &= strLastHistry & vbCrLf
                If intOp = OP_EQUAL Then
                    strHistry &= "=" & vbCrLf
                End If
            End If
        End If

        ' The flag can be raised inside strZeroTrim when a result does not fit the display. In
        ' that case the "E" mark is kept and the rest of the state is left alone.
        If myErrCatch Then
            If intOp = OP_EQUAL Then
                intLastKey = KEY_EQUAL
            Else
                intLastKey = KEY_OTHER
            End If
            lblMark.ForeColor = Color.Red
            lblMark.Text = "Ｅ"
            Exit Sub
        End If

        ' The carried total is parsed from the display text instead of being taken from the
        ' arithmetic result, so the next step continues from exactly what is shown.
        If txbNumber.Text Like "*:*" Then
            decPrevNumber = myTimeToDec(txbNumber.Text, False)
        Else
            decPrevNumber = myTextToDec(txbNumber.Text, False)
        End If
        Select Case intOp
            Case OP_PLUS
                intPrevOperation = OP_PLUS
                ' The operand is preset to the displayed value. If "=" follows straight away, that
                ' value is reused: 12 + = gives 24.
                If txbNumber.Text Like "*:*" Then
                    decCurrentNumber = myTimeToDec(txbNumber.Text, False)
                Else
                    decCurrentNumber = myTextToDec(txbNumber.Text, False)
                End If
                Call OnCurrentHistry()
                lblMark.ForeColor = Color.Black
                lblMark.Text = "＋"
            Case OP_MINUS
                intPrevOperation = OP_MINUS
                If txbNumber.Text Like "*:*" Then
                    decCurrentNumber = myTimeToDec(txbNumber.Text, False)
                Else
                    decCurrentNumber = myTextToDec(txbNumber.Text, False)
                End If
                Call OnCurrentHistry()
                lblMark.ForeColor = Color.Black
                lblMark.Text = "－"
            Case OP_MULTIPLE
                intPrevOperation = OP_MULTIPLE
                If txbNumber.Text Like "*:*" Then
                    decCurrentNumber = myTimeToDec(txbNumber.Text, False)
                Else
                    decCurrentNumber = myTextToDec(txbNumber.Text, False)
                End If
                Call OnCurrentHistry()
                lblMark.ForeColor = Color.Black
                lblMark.Text = "×"
            Case OP_DIVIDE
                intPrevOperation = OP_DIVIDE
                If txbNumber.Text Like "*:*" Then
                    decCurrentNumber = myTimeToDec(txbNumber.Text, False)
                Else
                    decCurrentNumber = myTextToDec(txbNumber.Text, False)
                End If
                Call OnCurrentHistry()
                lblMark.ForeColor = Color.Black
                lblMark.Text = "÷"
        End Select

        ' "=" leaves intPrevOperation set. This is why an operator pressed after a result logs the
        ' result as the first line of a new chain.
        If intOp = OP_EQUAL Then
            intLastKey = KEY_EQUAL
            lblMark.ForeColor = Color.Black
            lblMark.Text = "＝"
        Else
            intLastKey = KEY_OTHER
        End If
    End Sub


    ''' <summary>
    ''' intMemOp 1 is M+ and any other value is M-. A typed entry or an open chain is first
    ''' committed with "=". After a result, the value is logged again only when the previous key was
    ''' also a memory key, so that each press has its own "=" line to mark.
    ''' </summary>
    Private Sub OnMemoryOperation(ByVal intMemOp As Integer)
        Dim strTmp1 As String, strTmp2 As String

        If myErrCatch Then
            Beep()
            Exit Sub
        End If

        If intLastKey = KEY_EQUAL Then
            If bolPrevMemKey Then
                ' Clearing the pending operator makes the following "=" log only the displayed
                ' value and "=" without repeating the last operation.
                intPrevOperation = OP_NO
                OnOperation(OP_EQUAL)
            End If
        Else
            OnOperation(OP_EQUAL)
        End If

        If strHistry <> "" Then
            ' Drops the trailing vbCrLf so that the marker joins the last line, normally the "="
            ' line: "15"+vbCrLf+"="+vbCrLf becomes "15"+vbCrLf+"=M+"+vbCrLf.
            strTmp1 = Microsoft.VisualBasic.Left(strHistry, Len(strHistry) - 2)
            '最終行はM-もしくはM+か？
            strTmp2 = Microsoft.VisualBasic.Right(strTmp1, 2)
            ' If the last line already ends with a marker, the user is asked before a second one
            ' is added. Answering No leaves the history unchanged, but the memory below is still
            ' updated.
            If strTmp2 = "M+" Or strTmp2 = "M-" Then
                If intMemOp = 1 Then
                    If MsgBox("履歴の末尾に" & strTmp2 & "が入力されていますが、続けてM+を追加しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        strHistry = strTmp1 & "M+" & vbCrLf
                    End If
                Else
                    If MsgBox("履歴の末尾に" & strTmp2 & "が入力されていますが、続けてM-を追加しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        strHistry = strTmp1 & "M-" & vbCrLf
                    End If
                End If
            Else
                If intMemOp = 1 Then
                    strHistry = strTmp1 & "M+" & vbCrLf
                Else
                    strHistry = strTmp1 & "M-" & vbCrLf
                End If
            End If
        End If

        bolPrevMemKey = True

        If txbNumber.Text Like "*:*" Then
            decCurrentNumber = myTimeToDec(txbNumber.Text, False)
        Else
            decCurrentNumber = myTextToDec(txbNumber.Text, False)
        End If
        Call OnCurrentHistry()
        ' The pending calculation is dropped. intLastKey stays as the commit left it (KEY_EQUAL),
        ' so the next digit starts a new calculation.
        decPrevNumber = 0
        intPrevOperation = OP_NO

        ' The memory value changes by the display text parsed again, so time text counts through
        ' myTimeToDec.
        If intMemOp = 1 Then
            If txbNumber.Text Like "*:*" Then
                decMem += myTimeToDec(txbNumber.Text, False)
            Else
                decMem += myTextToDec(txbNumber.Text, False)
            End If
        Else
            If txbNumber.Text Like "*:*" Then
                decMem -= myTimeToDec(txbNumber.Text, False)
            Else
                decMem -= myTextToDec(txbNumber.Text, False)
            End If
        End If

        ' The visible memory mark is the in-use flag that MR and MC test.
        lblMem.Visible = True
    End Sub

    ''' <summary>
    ''' Resets the pending result, the operator, the last key and the error flag, but not memory. An
    ''' open history chain is closed with "=" unless its last line already starts with "=", which
    ''' also covers "=M+" lines. OnClear then zeroes the entry.
    ''' </summary>
    Private Sub OnAllClear()
        decPrevNumber = 0
        intPrevOperation = OP_NO
        intLastKey = KEY_OTHER
        lblMark.Text = ""
        lblMark.ForeColor = Color.Black
        myErrCatch = False
        If strHistry <> "" AndAlso strLastRowStartChara <> "=" Then
            strHistry &= "=" & vbCrLf
        End If
        Call OnClear()
    End Sub

    ''' <summary>
    ''' Clears only the entry. The pending operator and the total stay, so a wrong second operand
    ''' can be typed again.
    ''' </summary>
    Private Sub OnClear()
        decCurrentNumber = 0
        txbNumber.Text = "0"
        Call OnCurrentHistry()
    End Sub

    ''' <summary>
    ''' Drops the pending calculation but keeps the display and memory. Setting KEY_NUMBER makes the
    ''' displayed value behave like a typed entry: the next operator commits it as the first number
    ''' of a new chain. Edits made after a result (±, %, backspace, MR, paste) call this.
    ''' </summary>
    Private Sub OnMiddleClear()
        decPrevNumber = 0
        intLastKey = KEY_NUMBER
        intPrevOperation = OP_NO
        lblMark.Text = ""
        lblMark.ForeColor = Color.Black
        If strHistry <> "" AndAlso strLastRowStartChara <> "=" Then
            strHistry &= "=" & vbCrLf
        End If
    End Sub

    Private Sub OnCurrentHistry()
        ' 60000 characters is the history cap, also enforced when an edited history is saved. Past
        ' it, strLastHistry is emptied so the history stops growing by numbers.
        If Len(strHistry) > 60000 Then
            strLastHistry = ""
        Else
            '時間を入力中か？
            If txbNumber.Text Like "*:*" Then
                strLastHistry = txbNumber.Text
            '桁数を溢れてＥが入力されている場合
            ElseIf Microsoft.VisualBasic.Right(txbNumber.Text, 1) = "E" Then
                strLastHistry = "=表示できる桁数を超えました。"
            Else
                ' The Decimal is converted implicitly to text, so the history holds the plain
                ' parsed value without grouping characters.
                strLastHistry = myTextToDec(txbNumber.Text, False)
            End If
        End If
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        Call OnNumber(0)
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        Call OnNumber(1)
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        Call OnNumber(2)
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        Call OnNumber(3)
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        Call OnNumber(4)
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        Call OnNumber(5)
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        Call OnNumber(6)
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        Call OnNumber(7)
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        Call OnNumber(8)
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        Call OnNumber(9)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' While an entry is being typed, C clears just that entry. After an operator or a result
        ' it acts as all-clear.
        If myErrCatch Then
            Beep()
        Else
            If intLastKey = KEY_NUMBER Then
                Call OnClear()
            Else
                Call OnAllClear()
            End If
        End If
    End Sub

    Private Sub btnAllClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllClear.Click
        Call OnAllClear()
    End Sub

    Private Sub btnDivide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDivide.Click
        Call OnOperation(OP_DIVIDE)
    End Sub

    Private Sub btnEqual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEqual.Click
        If myErrCatch Then
            Beep()
        Else
            ' A second "=" in a row is ignored. Refreshing strLastHistry from the result and
            ' clearing bolPrevMemKey means that an M+ right after "=" only adds its marker to the
            ' "=" line.
            If intLastKey <> KEY_EQUAL Then
                OnOperation(OP_EQUAL)
                OnCurrentHistry()
                bolPrevMemKey = False
            End If
        End If
    End Sub

    Private Sub btnPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlus.Click
        Call OnOperation(OP_PLUS)
    End Sub

    Private Sub btnMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinus.Click
        Call OnOperation(OP_MINUS)
    End Sub

    Private Sub btnMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiple.Click
        Call OnOperation(OP_MULTIPLE)
    End Sub

    Private Sub btnPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriod.Click
        Call OnNumber(-1)
    End Sub

    Private Sub btnHms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHms.Click
        Call OnNumber(-2)
    End Sub

    '###################################################################################################
    '                            後退キーイベント
    '###################################################################################################
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Dim strTmp1 As String
        If myErrCatch Then
            Beep()
            Exit Sub
        End If

        If txbNumber.Text <> "" Then
            '後退数字列が一桁なら、０にする
            If Len(txbNumber.Text) <= 1 Then
                txbNumber.Text = "0"
            Else
                ' A display longer than 17 characters, which typing cannot produce, is cut to its
                ' first 16 characters instead of losing one.
                If Len(txbNumber.Text) > 17 Then
                    strTmp1 = Microsoft.VisualBasic.Left(txbNumber.Text, 16)
                    If txbNumber.Text Like "*:*" Then
                        txbNumber.Text = strTmp1
                    Else
                        txbNumber.Text = strFormatComma(strTmp1)
                    End If
                Else
                    strTmp1 = Microsoft.VisualBasic.Left(txbNumber.Text, Len(txbNumber.Text) - 1)
                    If txbNumber.Text Like "*:*" Then
                        txbNumber.Text = strTmp1
                    Else
                        txbNumber.Text = strFormatComma(strTmp1)
                    End If
                End If
            End If
        End If

        If txbNumber.Text Like "*:*" Then
            decCurrentNumber = myTimeToDec(txbNumber.Text, False)
        Else
            decCurrentNumber = myTextToDec(txbNumber.Text, False)
        End If
        Call OnCurrentHistry()

        ' After an operator, the edited display becomes the entry to commit. After a result,
        ' OnMiddleClear ends the old chain.
        Select Case intLastKey
            Case KEY_OTHER
                intLastKey = KEY_NUMBER
            Case KEY_EQUAL
                OnMiddleClear()
        End Select
    End Sub

    '###################################################################################################
    '                            ±符号入力ボタン押下イベント
    '###################################################################################################
    Private Sub btnPlusMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlusMinus.Click
        Dim strTmp1 As String

        If myErrCatch Then
            Beep()
            Exit Sub
        End If
        strTmp1 = Replace(txbNumber.Text, vbCrLf, "")

        If strTmp1 Like "-*" Then
            strTmp1 = Mid(strTmp1, 2)
        Else
            strTmp1 = "-" & strTmp1
        End If

        txbNumber.Text = strInsCrlf(strTmp1)

        If myErrCatch Then  'エラーが発生した場合
            lblMark.ForeColor = Color.Red
            lblMark.Text = "Ｅ"
            Exit Sub
        End If

        If txbNumber.Text Like "*:*" Then
            decCurrentNumber = myTimeToDec(txbNumber.Text, False)
        Else
            decCurrentNumber = myTextToDec(txbNumber.Text, False)
        End If
        Call OnCurrentHistry()
        Select Case intLastKey
            Case KEY_OTHER
                intLastKey = KEY_NUMBER
            Case KEY_EQUAL
                OnMiddleClear()
        End Select
    End Sub

    '###################################################################################################
    '                            %演算ボタン押下イベント
    '###################################################################################################
    Private Sub btnPercent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPercent.Click
        Dim strTmp1 As String

        If myErrCatch Then
            Beep()
            Exit Sub
        End If

        If txbNumber.Text <> "" Then
            If txbNumber.Text Like "*:*" Then
                Beep()
            Else
                strTmp1 = myTextToDec(txbNumber.Text, False) / 100
                strTmp1 = strFormatComma(strTmp1)
                txbNumber.Text = strInsCrlf(strTmp1)
                If myErrCatch Then  'エラーが発生した場合
                    lblMark.ForeColor = Color.Red
                    lblMark.Text = "Ｅ"
                End If
            End If
        End If

        If txbNumber.Text Like "*:*" Then
            decCurrentNumber = myTimeToDec(txbNumber.Text, False)
        Else
            decCurrentNumber = myTextToDec(txbNumber.Text, False)
        End If
        Call OnCurrentHistry()
        Select Case intLastKey
            Case KEY_OTHER
                intLastKey = KEY_NUMBER
            Case KEY_EQUAL
                OnMiddleClear()
        End Select
    End Sub

    ''' <summary>
    ''' Runs even while the error flag is set. If memory is in use and the history contains "=",
    ''' "MC" is added to the end of the line holding the last "=" unless it already ends with MC,
    ''' for example "=M+" becomes "=M+MC". Memory is then zeroed and marked unused.
    ''' </summary>
    Private Sub btnMc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMc.Click
        Dim strTmp1 As String, strTmp2 As String, intTmp As Integer
        If lblMem.Visible Then
            If strHistry <> "" Then
                '"="の直後にMCが無ければ追加する
                intTmp = strHistry.LastIndexOf("=")
                If intTmp >= 0 Then
                    intTmp = strHistry.IndexOf(vbCrLf, intTmp + 1)
                    strTmp1 = Microsoft.VisualBasic.Left(strHistry, intTmp)
                    If Not Microsoft.VisualBasic.Right(strTmp1, 2) = "MC" Then
                        strTmp2 = Mid(strHistry, intTmp + 1)
                        strHistry = strTmp1 & "MC" & strTmp2
                    End If
                End If
            End If
        End If
        decMem = 0
        lblMem.Visible = False
    End Sub

    Private Sub btnMr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMr.Click
        If myErrCatch Then
            Beep()
            Exit Sub
        End If

        If lblMem.Visible = False Then
            Beep()
            Exit Sub
        End If

        ' Memory is shown through strZeroTrim, which can raise the error flag when the value does
        ' not fit the display.
        txbNumber.Text = strZeroTrim(decMem)
        If myErrCatch Then  'エラーが発生した場合
            lblMark.ForeColor = Color.Red
            lblMark.Text = "Ｅ"
            Exit Sub
        End If
        ' The entry is set straight from memory instead of being parsed from the formatted
        ' display.
        decCurrentNumber = decMem
        Call OnCurrentHistry()

        Select Case intLastKey
            Case KEY_OTHER
                intLastKey = KEY_NUMBER
            Case KEY_EQUAL
                OnMiddleClear()
        End Select
    End Sub

    Private Sub btnMminus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMminus.Click
        Call OnMemoryOperation(-1)
    End Sub

    Private Sub btnMplus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMplus.Click
        Call OnMemoryOperation(1)
    End Sub

    '###################################################################################################
    '                            履歴表示ボタン押下イベント
    '###################################################################################################
    Private Sub tsbHistry_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHistry.ButtonClick
        Dim frmHis As New frmHistry
        Dim bolSaveMyErrCatch As Boolean
        Dim decHistryMem As Decimal
        Dim frmTmp1 As frmMsgBox

        bolSaveMyErrCatch = myErrCatch
        myErrCatch = False

        frmHis.txbHistry.Text = strHistry
        frmHis.txbNumber.Text = txbNumber.Text
        frmHis.bolScroll = True
        frmHis.ShowDialog(Me)
        ' Nothing happens unless the text was changed. An empty result is treated as a request to
        ' delete the whole history.
        If strHistry <> frmHis.txbHistry.Text Then
            Dim strMsg As String
            If frmHis.txbHistry.Text = "" Then
                strMsg = "履歴をすべて削除しますか？"
            Else
                strMsg = "履歴が変更されています。変更後の内容を保存しますか？"
            End If
            If MsgBox(strMsg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If Len(frmHis.txbHistry.Text) <= 60000 Then
                    strHistry = frmHis.txbHistry.Text
                    If strHistry <> "" Then
                        ' Normalises the edited text: all spaces are removed and breaks are turned
                        ' into spaces so Trim can drop leading and trailing blank lines; the
                        ' breaks are then restored. Blank lines inside the text stay. The final
                        ' vbCrLf keeps the line-terminator invariant.
                        strHistry = Replace(strHistry, " ", "")
                        strHistry = Replace(strHistry, vbCrLf, " ")
                        strHistry = Trim(strHistry)
                        strHistry = Replace(strHistry, " ", vbCrLf)
                        strHistry &= vbCrLf
                    End If
                    ' The saved history may no longer match any open calculation, so the pending
                    ' chain is dropped.
                    Call OnMiddleClear()

                    'メモリー値と履歴値が異なっていた場合、一致させるか問い合わせる
                    If lblMem.Visible Then
                        ' Only when memory is in use is the value frmHis.decAutoCalc returns
                        ' compared with decMem. A difference shows both values as numbers and as
                        ' times in the history font.
                        decHistryMem = frmHis.decAutoCalc()
                        If decMem <> decHistryMem Then
                            frmTmp1 = New frmMsgBox
                            ' The two Japanese style names stored in the settings choose bold or
                            ' italic, and any other value gives the regular style.
                            Select Case myHistryFontStyle
                                Case "太字"
                                    frmTmp1.txbMessage.Font = New Drawing.Font _
                                                             (myHistryFontName, myHistryFontSize, Drawing.FontStyle.Bold)
                                Case "斜体"
                                    frmTmp1.txbMessage.Font = New Drawing.Font _
                                                             (myHistryFontName, myHistryFontSize, Drawing.FontStyle.Italic)
                                Case Else
                                    frmTmp1.txbMessage.Font = New Drawing.Font _
                                                             (myHistryFontName, myHistryFontSize, Drawing.FontStyle.Regular)
                            End Select
                            frmTmp1.lblTitle.Text = "メモリーの値を履歴にあわせますか？"
                            frmTmp1.txbMessage.Text = "現在" & vbCrLf & "=" & _
                                Replace(strZeroTrim(decMem), vbCrLf, "") & vbCrLf & _
                                "（" & myDecToTime(decMem) & "）" & vbCrLf & vbCrLf & _
                                "履歴" & vbCrLf & "=" & _
                                Replace(strZeroTrim(decHistryMem), vbCrLf, "") & vbCrLf & _
                                "（" & myDecToTime(decHistryMem) & "）"
                            myErrCatch = False
                            frmTmp1.btnOK.Visible = False
                            frmTmp1.btnCancel.Visible = False
                            ' The Abort and Retry buttons are relabelled Yes and No, so a
                            ' DialogResult of Abort means the user accepted the value from the
                            ' history.
                            frmTmp1.btnAbort.Text = "Yes"
                            frmTmp1.btnRetry.Text = "No"
                            If frmTmp1.ShowDialog = Windows.Forms.DialogResult.Abort Then
                                decMem = decHistryMem
                            End If
                            frmTmp1.Dispose()
                        End If
                    End If
                Else
                    ' A text over the 60000-character cap is refused as a whole rather than cut.
                    MessageBox.Show("6万文字を超えているため保存できません。")
                End If
            End If
        End If
        myErrCatch = bolSaveMyErrCatch
        If myErrCatch Then
            lblMark.ForeColor = Color.Red
            lblMark.Text = "Ｅ"
        End If
        frmHis.Dispose()
    End Sub

    Private Sub tsmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPaste.Click
        If myErrCatch Then  'エラーが発生した場合
            Beep()
            Exit Sub
        End If
        ' Accepts only clipboard text that IsNumeric accepts. A value too large for Decimal makes
        ' CDec throw, which is reported, and the entry is reset to "0".
        If IsNumeric(GetDataObject.GetData("System.String", True)) Then
            Try
                txbNumber.Text = strZeroTrim(CDec(GetDataObject.GetData("System.String", True)))
                If myErrCatch Then
                    lblMark.ForeColor = Color.Red
                    lblMark.Text = "Ｅ"
                    Exit Sub
                End If
                ' Pasted text is always parsed as a plain number, never as time.
                decCurrentNumber = myTextToDec(txbNumber.Text, False)
                Call OnCurrentHistry()
            Catch ex As Exception
                MessageBox.Show("桁数オーバーです。")
                OnClear()
            End Try

            ' This step runs after a caught overflow too, so a paste following a result always
            ' ends the old chain.
            Select Case intLastKey
                Case KEY_OTHER
                    intLastKey = KEY_NUMBER
                Case KEY_EQUAL
                    OnMiddleClear()
            End Select
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' When the saved key already matches, only the thank-you message is shown. Otherwise the user
    ''' is prompted, and a matching entry is stored in myIniRegKey, which the close handler writes
    ''' to the ini file.
    ''' </summary>
    Private Sub tsmRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRegist.Click
        Dim strMsg As String = "登録いただきありがとうございます。" & vbCrLf & _
            "【登録キー】" & vbCrLf & MY_REGKEY & vbCrLf & _
            "【バージョン】" & vbCrLf & "1.31" & vbCrLf & _
            "【Copyright】" & vbCrLf & "GalnoZo"
        Dim strTmp As Object

        If myIniRegKey = MY_REGKEY Then
            MessageBox.Show(strMsg)
            Exit Sub
        End If
        strTmp = InputBox("登録キーを半角で入力し、[OK]をクリックしてください。", "登録")
        If strTmp = MY_REGKEY Then
            MessageBox.Show(strMsg)
            myIniRegKey = MY_REGKEY
        Else
            MessageBox.Show("myTCALCはシェアウエアです。1ヵ月以上継続して使用する場合は送金していただく必要があります。")
        End If
    End Sub

    Private Sub tsbCopy_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCopy.ButtonClick
        Dim strCopyText As String
        If myErrCatch Then
            Beep()
            Exit Sub
        End If
        ' Line breaks and the current grouping character are stripped so the clipboard receives a
        ' plain number.
        strCopyText = txbNumber.Text
        strCopyText = Replace(strCopyText, vbCrLf, "")
        strCopyText = Replace(strCopyText, myStrEndChara, "")
        SetDataObject(strCopyText)
    End Sub

    ''' <summary>
    ''' Selects comma as the grouping character and regroups the display at once. The change is
    ''' refused during time entry because strFormatComma is only applied to plain numbers.
    ''' </summary>
    Private Sub tsmEndCharComma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEndCharComma.Click
        If myErrCatch Then
            Beep()
            Exit Sub
        End If
        If myStrEndChara <> "," Then
            If txbNumber.Text Like "*:*" Then
                MessageBox.Show("時間表示中は変更できません。")
            Else
                myStrEndChara = ","
                txbNumber.Text = strFormatComma(txbNumber.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the comma option, but with an apostrophe as the grouping character.
    ''' </summary>
    Private Sub tsmEndCharApos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEndCharApos.Click
        If myErrCatch Then
            Beep()
            Exit Sub
        End If
        If myStrEndChara <> "'" Then
            If txbNumber.Text Like "*:*" Then
                MessageBox.Show("時間表示中は変更できません。")
            Else
                myStrEndChara = "'"
                txbNumber.Text = strFormatComma(txbNumber.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Groups digits in threes. Both strFormatComma and strInsCrlf are reapplied so the display
    ''' matches the new width.
    ''' </summary>
    Private Sub tsmEndNumber3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEndNumber3.Click
        Dim strTmp1 As String
        If myErrCatch Then
            Beep()
            Exit Sub
        End If
        If myIntEndNum <> 3 Then
            If txbNumber.Text Like "*:*" Then
                MessageBox.Show("時間表示中は変更できません。")
            Else
                strTmp1 = txbNumber.Text
                myIntEndNum = 3
                strTmp1 = strFormatComma(strTmp1)
                strTmp1 = strInsCrlf(strTmp1)
                txbNumber.Text = strTmp1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the threes option, but grouping digits in fours.
    ''' </summary>
    Private Sub tsmEndNumber4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEndNumber4.Click
        Dim strTmp1 As String
        If myErrCatch Then
            Beep()
            Exit Sub
        End If
        If myIntEndNum <> 4 Then
            If txbNumber.Text Like "*:*" Then
                MessageBox.Show("時間表示中は変更できません。")
            Else
                strTmp1 = txbNumber.Text
                myIntEndNum = 4
                strTmp1 = strFormatComma(strTmp1)
                strTmp1 = strInsCrlf(strTmp1)
                txbNumber.Text = strTmp1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows memory both as a number and as time, in the history font. Only the Retry button stays
    ''' visible, relabelled OK.
    ''' </summary>
    Private Sub tsmMemView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMemView.Click
        Dim frmTmp1 As New frmMsgBox
        Dim bolSaveMyErrCatch As Boolean

        ' The formatting below can raise the flag; the calculator's own error state is restored.
        bolSaveMyErrCatch = myErrCatch
        Select Case myHistryFontStyle
            Case "太字"
                frmTmp1.txbMessage.Font = New Drawing.Font _
                                         (myHistryFontName, myHistryFontSize, Drawing.FontStyle.Bold)
            Case "斜体"
                frmTmp1.txbMessage.Font = New Drawing.Font _
                                         (myHistryFontName, myHistryFontSize, Drawing.FontStyle.Italic)
            Case Else
                frmTmp1.txbMessage.Font = New Drawing.Font _
                                         (myHistryFontName, myHistryFontSize, Drawing.FontStyle.Regular)
        End Select
        frmTmp1.lblTitle.Text = "メモリー値"
        frmTmp1.txbMessage.Text = "=" & Replace(strZeroTrim(decMem), vbCrLf, "") & vbCrLf & _
                "（" & myDecToTime(decMem) & "）"
        myErrCatch = bolSaveMyErrCatch
        frmTmp1.btnOK.Visible = False
        frmTmp1.btnCancel.Visible = False
        frmTmp1.btnAbort.Visible = False
        frmTmp1.btnRetry.Text = "OK"
        frmTmp1.ShowDialog()
        frmTmp1.Dispose()
    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes focus to a button so the display box never keeps the input focus.
    ''' </summary>
    Private Sub txbNumber_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbNumber.Enter
        btn0.Focus()
    End Sub
    '###################################################################################################
    '                            電卓の起動時の動作
    '###################################################################################################
    Private Sub frmCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objIniFile As System.IO.StreamReader
        Dim strBuf As String, strTmp1() As String

        myErrCatch = False
        myIniRegKey = ""
        myStrEndChara = ""
        myIntEndNum = 0
        myHistryFontName = ""
        myHistryFontSize = 0
        myHistryFontStyle = ""

        If System.IO.File.Exists(myGetFilePath() & "myTCALC.ini") Then
            objIniFile = New System.IO.StreamReader(myGetFilePath() & "myTCALC.ini", _
                                       System.Text.Encoding.GetEncoding("Shift-JIS"))
            strBuf = objIniFile.ReadLine()
            While IsNothing(strBuf) = False
                strTmp1 = strBuf.Split("=")
                Select Case strTmp1(0)
                    Case "RegistKey"
                        myIniRegKey = strTmp1(1)
                    Case "EndChara"
                        myStrEndChara = strTmp1(1)
                    Case "EndNum"
                        ' A non-numeric digit count or font size leaves 0, which the defaults
                        ' below replace with 3 and 11.
                        If IsNumeric(strTmp1(1)) Then
                            myIntEndNum = CInt(strTmp1(1))
                        End If
                    Case "HistryFontName"
                        myHistryFontName = strTmp1(1)
                    Case "HistryFontSize"
                        If IsNumeric(strTmp1(1)) Then
                            myHistryFontSize = CInt(strTmp1(1))
                        End If
                    Case "HistryFontStyle"
                        myHistryFontStyle = strTmp1(1)
                End Select
                strBuf = objIniFile.ReadLine()
            End While
            objIniFile.Close()
        End If
        If myStrEndChara = "" Then
            myStrEndChara = ","  'デフォルトはコンマ
        End If
        If myIntEndNum = 0 Then
            myIntEndNum = 3
        End If
        If myHistryFontName = "" Then
            myHistryFontName = "ＭＳ ゴシック"
        End If
        If myHistryFontSize = 0 Then
            myHistryFontSize = 11
        End If
        If myHistryFontStyle = "" Then
            myHistryFontStyle = "標準"
        End If
        ' A missing or mismatched key shows the shareware notice at every start.
        If myIniRegKey <> MY_REGKEY Then
            MessageBox.Show("myTCALCはシェアウエアです。1ヵ月以上継続して使用する場合は送金していただく必要があります。" & vbCrLf & _
            "送金方法は、作者ホームページ(http://www.calc-author.example/)をご覧下さい。")
        End If

        Call OnAllClear()
    End Sub

    '###################################################################################################
    '                            電卓の終了時の動作
    '###################################################################################################
    Private Sub frmCalc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim objIniFile As System.IO.StreamWriter

        objIniFile = New System.IO.StreamWriter(myGetFilePath() & "myTCALC.ini", False, _
                                                System.Text.Encoding.GetEncoding("Shift-JIS"))
        objIniFile.Write("RegistKey=")      '登録キー
        objIniFile.WriteLine(myIniRegKey)
        objIniFile.Write("EndChara=")       '区切文字
        objIniFile.WriteLine(myStrEndChara)
        objIniFile.Write("EndNum=")         '区切桁数
        objIniFile.WriteLine(CStr(myIntEndNum))
        objIniFile.Write("HistryFontName=")     '履歴フォント名
        objIniFile.WriteLine(myHistryFontName)
        objIniFile.Write("HistryFontSize=")     '履歴フォントサイズ
        objIniFile.WriteLine(CStr(myHistryFontSize))
        objIniFile.Write("HistryFontStyle=")    '履歴フォントスタイル
        objIniFile.WriteLine(myHistryFontStyle)

        objIniFile.WriteLine()
        objIniFile.Close()
    End Sub

    '###################################################################################################
    'キーボードからの入力処理
    '###################################################################################################
    Private Sub frmCalc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Select Case e.KeyChar
            Case "0", "M", "m"
                btn0.Focus()
                btn0_Click(Me, e)
                e.Handled = True
            Case "1", "J", "j"
                btn1.Focus()
                btn1_Click(Me, e)
                e.Handled = True
            Case "2", "K", "k"
                btn2.Focus()
                btn2_Click(Me, e)
                e.Handled = True
            Case "3", "L", "l"
                btn3.Focus()
                btn3_Click(Me, e)
                e.Handled = True
            Case "4", "U", "u"
                btn4.Focus()
                btn4_Click(Me, e)
                e.Handled = True
            Case "5", "I", "i"
                btn5.Focus()
                btn5_Click(Me, e)
                e.Handled = True
            Case "6", "O", "o"
                btn6.Focus()
                btn6_Click(Me, e)
                e.Handled = True
            Case "7"
                btn7.Focus()
                btn7_Click(Me, e)
                e.Handled = True
            Case "8"
                btn8.Focus()
                btn8_Click(Me, e)
                e.Handled = True
            Case "9"
                btn9.Focus()
                btn9_Click(Me, e)
                e.Handled = True

            Case "-"
                btnMinus.Focus()
                btnMinus_Click(Me, e)
                e.Handled = True
            Case "+", ";"
                btnPlus.Focus()
                btnPlus_Click(Me, e)
                e.Handled = True
            Case "*", "P", "p"
                btnMultiple.Focus()
                btnMultiple_Click(Me, e)
                e.Handled = True
            Case "/"
                btnDivide.Focus()
                btnDivide_Click(Me, e)
                e.Handled = True
            ' Space as well as "=" gives the result.
            Case " ", "="
                btnEqual.Focus()
                btnEqual_Click(Me, e)
                e.Handled = True
            Case "."
                btnPeriod.Focus()
                btnPeriod_Click(Me, e)
                e.Handled = True

            Case "E", "e"
                btnAllClear.Focus()
                btnAllClear_Click(Me, e)
                e.Handled = True
            Case "R", "r"
                btnClear.Focus()
                btnClear_Click(Me, e)
                e.Handled = True
            Case "D", "d"
                btnMc.Focus()
                btnMc_Click(Me, e)
                e.Handled = True
            Case "F", "f"
                btnMr.Focus()
                btnMr_Click(Me, e)
                e.Handled = True
            Case "G", "g"
                btnMminus.Focus()
                btnMminus_Click(Me, e)
                e.Handled = True
            Case "H", "h"
                btnMplus.Focus()
                btnMplus_Click(Me, e)
                e.Handled = True
            ' Backspace and C both run the backspace key, while R is clear and E is all-clear.
            Case ControlChars.Back, "C", "c"
                btnUndo.Focus()
                btnUndo_Click(Me, e)
                e.Handled = True
            Case "%", "V", "v"
                btnPercent.Focus()
                btnPercent_Click(Me, e)
                e.Handled = True
            Case "B", "b"
                btnPlusMinus.Focus()
                btnPlusMinus_Click(Me, e)
                e.Handled = True
            ' Comma, colon and N all enter the time separator.
            Case ",", ":", "N", "n"
                btnHms.Focus()
                btnHms_Click(Me, e)
                e.Handled = True
        End Select

    End Sub
End Class
