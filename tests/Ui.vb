Imports System.Reflection

' The windows are driven one test at a time on one thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would. Each window the program opens (a message box, an
''' input box, frmMsgBox, the history window) takes the next planned step, and its text is kept in
''' Seen. A window that no step was planned for is noted as unexpected and closed.
''' </summary>
Module Ui
    Private ReadOnly steps As New List(Of Func(Of Form, Boolean))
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
        handled.Clear()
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

    ''' <summary>Shows the calculator, answering the shareware notice with OK.</summary>
    Public Function StartCalc() As frmCalc
        Dim calc As New frmCalc
        Plan(Answer("OK"))
        handled.Add(calc)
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

    Public Function TextOf(ByVal f As Form) As String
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

    Private Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
        For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
            Dim f As Form = Application.OpenForms(i)
            If handled.Contains(f) OrElse Not f.Visible Then Continue For
            handled.Add(f)
            Seen.Add(TextOf(f))
            If steps.Count = 0 Then
                Seen(Seen.Count - 1) = "unexpected: " & Seen(Seen.Count - 1)
                f.Close()
                Return
            End If
            Dim stp As Func(Of Form, Boolean) = steps(0)
            steps.RemoveAt(0)
            If Not stp(f) Then
                steps.Insert(0, stp)
                handled.Remove(f)
                Seen.RemoveAt(Seen.Count - 1)
            End If
            Return
        Next
    End Sub
End Module
