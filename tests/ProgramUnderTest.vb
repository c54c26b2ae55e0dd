' Starts the program the way it starts itself, on a thread of its own, and uses it as a person
' would: clicks the windows' own buttons and answers its dialogs with keys typed by xdotool.
Public NotInheritable Class ProgramUnderTest
    Implements IDisposable

    Public Main As Form1
    Private ReadOnly ui As Thread
    Private ReadOnly loaded As New ManualResetEventSlim()

    Public Sub New()
        ' Only the program's thread touches Windows Forms until its main window has loaded.
        ui = New Thread(Sub()
                            AddHandler Application.Idle, AddressOf Idle
                            GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                        End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not loaded.Wait(20000) Then Throw New TimeoutException()
    End Sub

    Private Sub Idle(sender As Object, e As EventArgs)
        Main = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
        If Main Is Nothing OrElse Control(Main, "TextBox_log").Text = "" Then Return
        RemoveHandler Application.Idle, AddressOf Idle
        loaded.Set()
    End Sub

    Public Shared Function WaitFor(Of T As Class)(found As Func(Of T), Optional seconds As Integer = 20) As T
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            Dim result = found()
            If result IsNot Nothing Then Return result
            If DateTime.Now > until Then Throw New TimeoutException()
            Thread.Sleep(20)
        Loop
    End Function

    Public Function OpenForms() As Form()
        Try
            Return Application.OpenForms.Cast(Of Form)().ToArray()
        Catch ex As InvalidOperationException
            Return {}
        End Try
    End Function

    Public Function Control(form As Form, name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    Public Function Text(form As Form, name As String) As String
        Return CStr(form.Invoke(Function() Control(form, name).Text))
    End Function

    Public Sub Act(form As Form, action As Action)
        form.Invoke(action)
    End Sub

    Public Sub Click(form As Form, name As String)
        Act(form, Sub() CType(Control(form, name), Button).PerformClick())
    End Sub

    ' Clicks a button that opens a modal window, waits for that window and types keys into it as
    ' xdotool arguments, e.g. {"type", path} then {"key", "Return"}.
    Public Sub ClickAndAnswer(form As Form, name As String, ParamArray keys As String()())
        Dim clicked = form.BeginInvoke(New Action(Sub() Click(form, name)))
        WaitFor(Function() OpenForms().FirstOrDefault(Function(f) f.Visible AndAlso Not TypeOf f Is Form1 AndAlso Not TypeOf f Is Form2), 60)
        Thread.Sleep(300)
        For Each typed In keys
            Using xdotool = Diagnostics.Process.Start("xdotool", String.Join(" ", typed.Select(Function(a) """" & a & """")))
                xdotool.WaitForExit()
            End Using
        Next
        form.EndInvoke(clicked)
    End Sub

    Public ReadOnly Property Ended As Boolean
        Get
            Return ui.Join(10000)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If ui.IsAlive Then Main.BeginInvoke(New Action(Sub() Application.Exit()))
        ui.Join(10000)
    End Sub
End Class
