Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's main form as the program joins it: the default instance of frmMainPage
''' runs on its own UI thread, message boxes are answered by a timer, and the web service
''' stand-in runs on a database of the test's own.
''' </summary>
Public Module FormDriver

    Public Const service_url As String = "http://localhost:10269/dbquery/dbquery_mdp.aspx"
    Public Const production_url As String = "http://www.PriveLio.com/dbquery/dbquery_mdp.aspx"

    Public form As frmMainPage
    ' What each message box said, as "caption: text", and the answers the next ones get (OK else).
    Public messages As New List(Of String)
    Public answers As New Queue(Of DialogResult)
    Public work_folder As String
    Private service As Process

    Public Sub start()
        If form IsNot Nothing Then Exit Sub
        start_service()
        webdata_functions.webdata_url = service_url
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(
            Sub()
                form = Global.FSCollectorAdmin.My.MyProject.Forms.frmMainPage
                Dim answer_timer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler answer_timer.Tick, AddressOf answer_message_boxes
                answer_timer.Start()
                AddHandler form.Shown, Sub() ready.Set()
                Application.Run(form)
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ready.WaitOne(60000)
        AddHandler AppDomain.CurrentDomain.ProcessExit,
            Sub()
                form.BeginInvoke(New MethodInvoker(AddressOf Application.ExitThread))
                ui.Join(10000)
            End Sub
    End Sub

    Private Sub start_service()
        Dim database As String = Path.Combine(Path.GetTempPath(), "fsca_tests_" & Process.GetCurrentProcess().Id & ".db")
        File.Delete(database)
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Application.StartupPath, "dbquery.exe") & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("FSCA_WEBDATA_DB") = database
        service = Process.Start(info)
        service.StandardOutput.ReadLine()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() service.Kill()
    End Sub

    Private Sub answer_message_boxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each open_form As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If TypeOf open_form Is frmAbout Then
                messages.Add(open_form.Text)
                open_form.Close()
            ElseIf open_form.GetType().Name = "MessageBoxForm" Then
                Dim text As String = open_form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(open_form)
                messages.Add(open_form.Text & ": " & text)
                open_form.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the action on the form's thread, and gives each test a new working folder and new
    ''' messages.
    ''' </summary>
    Public Sub on_form(ByVal action As Action)
        start()
        Dim failure As Exception = Nothing
        form.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw New Exception("on the form: " & failure.ToString(), failure)
    End Sub

    Public Sub new_test()
        start()
        messages.Clear()
        answers.Clear()
        work_folder = Path.Combine(Path.GetTempPath(), "fsca_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work_folder)
        Directory.SetCurrentDirectory(work_folder)
        webdata_functions.webdata_url = service_url
    End Sub

    ''' <summary>Raises the control's Click event, as a click does.</summary>
    Public Sub click(ByVal control As Control)
        call_method(control, GetType(Control), "OnClick", EventArgs.Empty)
    End Sub

    Public Sub leave(ByVal control As Control)
        call_method(control, GetType(Control), "OnLostFocus", EventArgs.Empty)
    End Sub

    ''' <summary>Calls a method of the form, as its handlers do.</summary>
    Public Function call_form(ByVal name As String, ParamArray args As Object()) As Object
        Return call_method(form, GetType(frmMainPage), name, args)
    End Function

    Private Function call_method(ByVal target As Object, ByVal type As Type, ByVal name As String, ParamArray args As Object()) As Object
        Try
            Return type.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Runs a statement on the web service stand-in through the program's webdata.</summary>
    Public Sub run_sql(ByVal sql As String)
        webdata_functions.webdata_sql = sql
        Global.FSCollectorAdmin.My.MyProject.Forms.webdata.ShowDialog()
    End Sub

End Module
