Imports System.Reflection

' The windows are driven one test at a time on one thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would. Each window the program opens (a message box, an
''' input box, frmMsgBox, the history window) takes the next planned step, and its text is kept in
''' Seen. A window that no step was planned for, or whose planned button it lacks, is noted as
''' unexpected and closed.
''' </summary>
Module Ui
    Private ReadOnly steps As New List(Of Func(Of Form, Boolean))
    Private ReadOnly owned As New List(Of Form)
    Private ReadOnly handled As New List(Of Form)
    Public ReadOnly Seen As New List(Of String)
    Private hooked As Boolean

    ''' <summary>Forgets earlier steps and plans these, in the order the windows open.</summary>
    Public Sub Plan(ParamArray planned() As Func(Of Form, Boolean))
        If Not hooked Then
            AddHandler Application.Idle, AddressOf OnIdle
            hooked = True
        End If
        steps.Clear()
        Seen.Clear()
        steps.AddRange(planned)
    End Sub

    ''' <summary>A step that clicks the button labelled text, after typing input into the first box.</summary>
    Public Function Answer(ByVal text As String, Optional ByVal input As String = Nothing) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   Dim btn As Button = Find(Of Button)(f).FirstOrDefault(Function(b) b.Visible AndAlso b.Text.Replace("&", "") = text)
                   If btn Is Nothing Then Return False
                   If input IsNot Nothing Then Find(Of TextBox)(f).First().Text = input
                   btn.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>A step that runs work on the window, for a window the user works in.</summary>
    Public Function Work(ByVal action As Action(Of Form)) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   action(f)
                   Return True
               End Function
    End Function

    ''' <summary>Shows the calculator, answering the shareware notice with OK; the settings file
    ''' is removed first unless it is to be read back.</summary>
    Public Function StartCalc(Optional ByVal keepSettings As Boolean = False) As frmCalc
        If Not keepSettings Then IO.File.Delete(IniPath())
        Dim calc As New frmCalc
        Plan(Answer("OK"))
        owned.Add(calc)
        calc.Show()
        Assert.Contains("シェアウエア", Seen.Single())
        Return calc
    End Function

    ''' <summary>The settings file beside the program, where frmCalc reads and writes it.</summary>
    Public Function IniPath() As String
        Return IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmCalc).Assembly.Location), "myTCALC.ini")
    End Function

    ''' <summary>Presses the calculator's keys for the text, one character a key press.</summary>
    Public Sub Keys(ByVal form As Form, ByVal text As String)
        Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each ch As Char In text
            onKeyPress.Invoke(form, New Object() {New KeyPressEventArgs(ch)})
        Next
    End Sub

    ''' <summary>Clicks the calculator's buttons: digits . : + - * / = as on them, C clear, A all
    ''' clear, &lt; back, ~ sign, % percent, P M+, Q M-, R MR, Z MC.</summary>
    Public Sub Press(ByVal calc As frmCalc, ByVal text As String)
        Dim names As String = "0123456789.:+-*/=CA<~%PQRZ"
        Dim buttons() As Button = {calc.btn0, calc.btn1, calc.btn2, calc.btn3, calc.btn4, calc.btn5, calc.btn6, _
            calc.btn7, calc.btn8, calc.btn9, calc.btnPeriod, calc.btnHms, calc.btnPlus, calc.btnMinus, _
            calc.btnMultiple, calc.btnDivide, calc.btnEqual, calc.btnClear, calc.btnAllClear, calc.btnUndo, _
            calc.btnPlusMinus, calc.btnPercent, calc.btnMplus, calc.btnMminus, calc.btnMr, calc.btnMc}
        For Each ch As Char In text
            buttons(names.IndexOf(ch)).PerformClick()
        Next
    End Sub

    ''' <summary>Opens the history window from the calculator's 履歴 button, reads its text and closes it
    ''' unchanged.</summary>
    Public Function HistoryText(ByVal calc As frmCalc) As String
        Dim text As String = Nothing
        Plan(Work(Sub(f)
                      text = DirectCast(f, frmHistry).txbHistry.Text
                      f.Close()
                  End Sub))
        calc.tsbHistry.PerformButtonClick()
        Return text
    End Function

    ''' <summary>Shows the history window over the calculator, holding the text as if typed in it.</summary>
    Public Function OpenHistory(ByVal calc As frmCalc, ByVal text As String) As frmHistry
        Dim histry As New frmHistry
        owned.Add(histry)
        histry.txbNumber.Text = "0"
        histry.Show(calc)
        Application.DoEvents()
        histry.txbHistry.Text = text
        Return histry
    End Function

    Private Function TextOf(ByVal f As Form) As String
        Dim parts As New List(Of String)
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If field IsNot Nothing Then parts.Add(CStr(field.GetValue(f)))
        parts.AddRange(Find(Of Control)(f).Where(Function(c) TypeOf c Is Label OrElse TypeOf c Is TextBox).Select(Function(c) c.Text))
        Return String.Join(vbLf, parts)
    End Function

    Private Function Find(Of T As Control)(ByVal parent As Control) As IEnumerable(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function

    Private Sub OnHidden(ByVal sender As Object, ByVal e As EventArgs)
        If Not DirectCast(sender, Form).Visible Then handled.Remove(DirectCast(sender, Form))
    End Sub

    Private Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim f As Form = Application.OpenForms(i)
            If owned.Contains(f) OrElse handled.Contains(f) OrElse Not f.Visible Then Continue For
            handled.Add(f)
            ' A dialog is answered again each time it is shown again.
            RemoveHandler f.VisibleChanged, AddressOf OnHidden
            AddHandler f.VisibleChanged, AddressOf OnHidden
            Seen.Add(TextOf(f))
            Dim stp As Func(Of Form, Boolean) = If(steps.Count = 0, Nothing, steps(0))
            If steps.Count > 0 Then steps.RemoveAt(0)
            If stp Is Nothing OrElse Not stp(f) Then
                Seen(Seen.Count - 1) = "unexpected: " & Seen(Seen.Count - 1)
                f.Close()
            End If
            Return
        Next
    End Sub
End Module
