' Converts between colon-separated time text and decimal hours, parses typed number text into
' Decimal, and formats numbers with digit-group separators and a line break after 17 characters.
' Every routine that fails sets the shared myErrCatch flag and never clears it, so callers reset
' it before a call and check it afterwards. myDecToTime and strZeroTrim both format through
' strFormatComma, and strZeroTrim also passes the result through strInsCrlf. myDecToTime and
' strInsCrlf mark failure with a trailing "E", which myTextToDec reads back as zero.
Option Strict On

Module mdlPublic

    ' 関数でエラー検知用

    Public myErrCatch As Boolean

    ' myIniFiledata用
    Public myIniRegKey As String
    Public myStrEndChara As String
    ''' <summary>
    ''' Group size for strFormatComma; with 3 and "," as myStrEndChara, 1234567 becomes "1,234,567".
    ''' It must be positive whenever an integer part is longer than it, since it is used as a Mod
    ''' divisor.
    ''' </summary>
    Public myIntEndNum As Integer
    Public myHistryFontName As String
    Public myHistryFontSize As Integer
    Public myHistryFontStyle As String


    ''''''''''''''''''''''''''''''''''''''''
    ''  時刻文字列から小数値化への変換 (myTimeToDec)
    ''  引数：[ myTime ]         ⇒ HH:MM:SS (HH,MM,SSは正であれば"-"でもOK)
    ''  戻値：[ myTimeToDec ]    ⇒ HH:MM を小数値(単位：時間)に変換したもの
    ''  noMsgが省略されるとメッセージを表示する.noMsgがTrueならメッセージ表示を抑止する   2006/4/9
    ''''''''''''''''''''''''''''''''''''''

    Public Function myTimeToDec(ByVal myTime As String, _
             Optional ByVal myNoMsg As Boolean = False) As Decimal
        '-----------
        Dim vRet As Decimal
        Dim vHH As Integer
        Dim vMM As Integer
        Dim vSS As Integer
        '-----------
        Dim vArray() As String
        ' For example, "-1:30" splits into "-1" and "30"; missing parts count as zero below.
        vArray = Split(myTime, ":")
        Try
            Dim wHH As String
            Dim wRet As Boolean
            '
            wHH = vArray(0)
            wHH = Replace(wHH, vbCrLf, "")
            wHH = Replace(wHH, "'", "")
            wHH = Replace(wHH, ",", "")
            wRet = (UBound(vArray) >= 0) AndAlso (wHH <> "")
            If (wRet) Then
                vHH = CInt(wHH)
            Else
                vHH = 0
            End If
            '
            wRet = (UBound(vArray) >= 1) AndAlso (vArray(1) <> "")
            If (wRet) Then
                vMM = CInt(vArray(1))
                ' Only the hours part carries the minus sign, so minutes and seconds are negated
                ' when the whole text starts with "-". "-0:30" gives -0.5 even though the hours
                ' part is zero.
                If (myTime Like "-*") Then
                    vMM = vMM * -1
                End If
            Else
                vMM = 0
            End If
            wRet = (UBound(vArray) >= 2) AndAlso (vArray(2) <> "")
            If (wRet) Then
                vSS = CInt(vArray(2))
                If (myTime Like "-*") Then
                    vSS = vSS * -1
                End If
            Else
                vSS = 0
            End If
            '
            Dim vTimeSpan As System.TimeSpan
            '
            vTimeSpan = New System.TimeSpan(vHH, vMM, vSS)
            vRet = CDec(vTimeSpan.TotalHours)
        Catch ex As Exception
            If myNoMsg = False Then
                MessageBox.Show("桁数オーバーか数字以外の文字が含まれています。(myTimeToDec関数)")
            End If
            vRet = 0D
            myErrCatch = True
        End Try
        '
        myTimeToDec = vRet
    End Function

    ''''''''''''''''''''''''''''''''''''''''
    '' 小数値から時刻形式への変換 (myDecToTime)
    ''
    '' 引数 .. Decimal:  HH:MM:SS に変換したい小数値(時間単位)
    '' 戻値 .. String:   時刻形式
    ''''''''''''''''''''''''''''''''''''''''

    Public Function myDecToTime(ByVal myDecNumber As Decimal) As String
        '------------------------------------
        Dim vResult As String
        Dim vHH As Long
        Dim vMM As Long
        Dim vSS As Long
        Dim vHHMMSS As Decimal
        '------------------------------------
        Try
            ' Works on the magnitude; the sign is added back at the end.
            If 0 <= myDecNumber Then
                vHHMMSS = myDecNumber * 3600D
            Else
                vHHMMSS = myDecNumber * 3600D * -1D
            End If
            ' Rounds to the nearest whole second, e.g. 1.2345 h is 4444.2 s, which becomes 4444.
            vHHMMSS = CDec(Int(CDbl(vHHMMSS) + 0.5))
            ' 4444 s splits into 1 h, 14 min and 4 s, giving "1:14:04".
            vHH = CLng(Int(vHHMMSS / 3600D))
            vMM = CLng(Int((vHHMMSS - (vHH * 3600D)) / 60D))
            vSS = CLng(Int((vHHMMSS - (vHH * 3600D)) - (vMM * 60D)))
            vResult = strFormatComma(CStr(vHH)) & ":" & Format(vMM, "00") & ":" & _
             Format(vSS, "00")
            If myDecNumber < 0 Then
                vResult = "-" & vResult
            End If
            myDecToTime = vResult
        Catch ex As Exception
            ' A trailing "E" is what myTextToDec treats as zero without flagging.
            myDecToTime = "E"
            myErrCatch = True
        End Try
    End Function

    Public Function myTextToDec(ByVal myTextNumber As String, _
             Optional ByVal myNoMsg As Boolean = False) As Decimal
        '----------
        Dim vTextNumber As String
        '----------
        vTextNumber = myTextNumber
        If vTextNumber = "" Then
            If myNoMsg = False Then
                MessageBox.Show("未入力です。(myTextToDec関数)")
            End If
            myTextToDec = 0D
            myErrCatch = True
            Exit Function
        End If
        ' Text ending in "E" yields 0 but, unlike the other failures, leaves myErrCatch untouched.
        If Right(vTextNumber, 1) = "E" Then
            myTextToDec = 0D
            Exit Function
        End If
        ' Strips separators, quotes and line breaks so that text produced by strZeroTrim can be
        ' read back.
        vTextNumber = Replace(vTextNumber, vbCrLf, "")
        vTextNumber = Replace(vTextNumber, "'", "")
        vTextNumber = Replace(vTextNumber, ",", "")
        If IsNumeric(vTextNumber) = True Then
            Try
                myTextToDec = CDec(vTextNumber)
            Catch ex As Exception
                If myNoMsg = False Then
                    MessageBox.Show("桁数オーバーです。(myTextToDec関数)")
                End If
                myTextToDec = 0D
                myErrCatch = True
                Exit Function
            End Try
            Exit Function
        Else
            If myNoMsg = False Then
                MessageBox.Show("数字以外の文字が入力されています。(myTextToDec関数)")
            End If
            myTextToDec = 0D
            myErrCatch = True
            Exit Function
        End If
    End Function
    '----------------
    ' 最後までゼロとピリオドを削る
    '----------------
    Public Function strZeroTrim(ByVal decNumber As Decimal) As String
        Dim vNumber As String
        Dim vMoji As String
        vNumber = CStr(decNumber)
        ' Drops trailing zeros and then the point, but only while a point remains: "3.000" becomes
        ' "3", "12.50" becomes "12.5", and "100" is untouched.
        Do While vNumber Like "*.*"
            vMoji = Right(vNumber, 1)
            If vMoji = "0" Or vMoji = "." Then
                vNumber = Left(vNumber, Len(vNumber) - 1)
            Else
                Exit Do
            End If
        Loop
        vNumber = strFormatComma(vNumber)
        vNumber = strInsCrlf(vNumber)
        strZeroTrim = vNumber
    End Function
    '----------------
    ' カンマを入れる
    '----------------
    Public Function strFormatComma(ByVal mystrNum As String) As String
        Dim vNum As String
        Dim vDecNum As Decimal
        Dim vOldLen As Integer
        Dim vIndex As Integer
        Dim vFormatNum As String
        Dim vSlashNum As String
        Dim vNewNum As String
        ' Removes existing formatting so already-grouped text can be regrouped.
        vNum = Replace(mystrNum, ",", "")
        vNum = Replace(vNum, "'", "")
        vNum = Replace(vNum, vbCrLf, "")
        If IsNumeric(vNum) = True Then
            If vNum Like "-*" Then
                vDecNum = CDec(vNum) * -1D
            Else
                vDecNum = CDec(vNum)
            End If
            ' For 1234.56, this gives "1234", and the fraction "0.56" is cut to ".56". A whole
            ' number leaves "", and a trailing point is kept as "." for partly typed input.
            vFormatNum = CStr(Int(vDecNum))
            vSlashNum = CStr(vDecNum - Int(vDecNum))
            If Right(vNum, 1) = "." Then
                vSlashNum = "."
            Else
                vSlashNum = Mid(vSlashNum, 2)
            End If
            vOldLen = Len(vFormatNum)
            ' Short numbers come back as the cleaned text, still carrying their sign and fraction.
            If vOldLen <= myIntEndNum Then
                Return vNum
            End If
            ' The first group takes the remainder, so seven digits with size 3 start with "1",
            ' followed by "234" and "567".
            vIndex = vOldLen Mod myIntEndNum
            If vIndex = 0 Then
                vIndex = myIntEndNum
            End If
            vNewNum = Left(vFormatNum, vIndex)
            vIndex = vIndex + 1
            Do Until Mid(vFormatNum, vIndex, myIntEndNum) = ""
                vNewNum = vNewNum & myStrEndChara & Mid(vFormatNum, vIndex, myIntEndNum)
                vIndex = vIndex + myIntEndNum
            Loop
            If vSlashNum <> "" Then
                vNewNum = vNewNum & vSlashNum
            End If
            If vNum Like "-*" Then
                vNewNum = "-" & vNewNum
            End If
            Return vNewNum
        Else
            Return "0"
        End If
    End Function
    '
    ' 18文字目以降をキャリッジリターン（改行)に置き換える
    '
    Public Function strInsCrlf(ByVal mystrNumber As String) As String
        Dim vRet As String
        Dim vIndex As Integer
        ' "1,234,567,890.12345" (19 chars, point 14th) breaks after "…890.123". Text without a
        ' point, or with an integer part over 17 chars, is cut to 16 chars plus "E" and flagged.
        If Len(mystrNumber) > 17 Then
            vIndex = InStr(mystrNumber, ".")
            If vIndex <> 0 AndAlso Len(Left(mystrNumber, vIndex - 1)) <= 17 Then
                vRet = Left(mystrNumber, 17) & vbCrLf & Mid(mystrNumber, 18)
            Else
                vRet = Left(mystrNumber, 16) & "E"
                myErrCatch = True
            End If
        Else
            vRet = mystrNumber
        End If
        Return vRet
    End Function
End Module
