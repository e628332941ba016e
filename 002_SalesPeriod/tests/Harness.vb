Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports SalesPeriod.com.zalvovan.secure

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own forms against the stand-ins that build.sh starts: signs in through
''' LoginForm, answers the modal dialogs the program shows, pumps the window messages, and gives
''' the stand-in operator commands through the pipe it reads.
''' </summary>
Module Harness

    ''' <summary>The captions or message texts of the dialogs answered since the last Answer call.</summary>
    Public Answered As New List(Of String)
    Private WithEvents answerTimer As New System.Windows.Forms.Timer With {.Interval = 50}
    Private answerResult As DialogResult = DialogResult.OK

    ''' <summary>
    ''' The tests run in the runner's own application domain (build.sh), whose .config is the
    ''' runner's; the stand-ins' addresses are copied from the test assembly's, which is the
    ''' program's app.config, each time the settings are loaded (MainForm_Resize reloads them).
    ''' </summary>
    Private testConfig As ClientSettingsSection = ConfigurationManager.OpenExeConfiguration(Assembly.GetExecutingAssembly().Location).GetSection("applicationSettings/SalesPeriod.My.MySettings")

    Sub New()
        AddHandler SalesPeriod.My.MySettings.Default.SettingsLoaded, AddressOf ApplyTestConfig
        ApplyTestConfig(Nothing, Nothing)
    End Sub

    Private Sub ApplyTestConfig(ByVal sender As Object, ByVal e As EventArgs)
        For Each setting As SettingElement In testConfig.Settings
            SalesPeriod.My.MySettings.Default(setting.Name) = Convert.ChangeType(setting.Value.ValueXml.InnerText, SalesPeriod.My.MySettings.Default.Properties(setting.Name).PropertyType)
        Next
    End Sub

    Function SignIn(Optional ByVal user As String = "demo", Optional ByVal password As String = "demo123") As LoginForm
        answerTimer.Start()
        Dim login As New LoginForm
        login.Show()
        login.uxUserName.Text = user
        login.uxPassword.Text = password
        login.uxSignIn.PerformClick()
        Return login
    End Function

    Sub SignOut(ByVal login As LoginForm)
        If login.mainForm.isSignedIn Then login.mainForm.signOut()
        login.Hide()
    End Sub

    ''' <summary>Answers every modal dialog that opens from now on with the given result.</summary>
    Sub Answer(ByVal result As DialogResult)
        Answered.Clear()
        answerResult = result
        answerTimer.Start()
    End Sub

    Private Sub answerTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerTimer.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' A dialog that was answered may still be open at the next tick; it is answered once.
            If form.Modal AndAlso form.DialogResult = DialogResult.None Then
                Dim message As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Answered.Add(If(message Is Nothing, form.Text, CStr(message.GetValue(form))))
                form.DialogResult = answerResult
            End If
        Next
    End Sub

    ''' <summary>Pumps window messages until the condition holds or ten seconds pass.</summary>
    Function Pump(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(10)
        Do Until condition()
            If Date.Now > deadline Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Gives the stand-in one operator command.</summary>
    Sub Standin(ByVal command As String)
        Using pipe As New FileStream(Environment.GetEnvironmentVariable("SALESPERIOD_STANDIN_COMMANDS"), FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(command & vbLf)
            pipe.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    ''' <summary>Calls a private member of the form, as its event would.</summary>
    Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).GetValue(target)
    End Function

    Function Alerts(ByVal main As MainForm) As DataTable
        Return CType(Field(main, "_mainDataSet"), DataSet).Tables("Alerts")
    End Function

    Function Bound(ByVal grid As DataGridView, ByVal column As String) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CType(row.DataBoundItem, DataRowView)(column).ToString()).ToList()
    End Function

    ''' <summary>Has the stand-in add an alert to the trigger and waits until the program merged it.</summary>
    Function PushAlert(ByVal main As MainForm, ByVal company As String, Optional ByVal trigger As Integer = 21) As DataRow
        Standin("alert " & trigger & " " & company & " Doe Jane")
        Assert.True(Pump(Function() Alerts(main).Select("Alert_CompanyName = '" & company & "'").Length = 1))
        Return Alerts(main).Select("Alert_CompanyName = '" & company & "'")(0)
    End Function

    ''' <summary>Shows the source's triggers and its first trigger's alerts, as a click on its row does.</summary>
    Sub ClickSource(ByVal main As MainForm, ByVal sourceId As String)
        Dim index As Integer = Bound(main.uxGridSources, "OrderDetails_SalesPeriod_SourceId").IndexOf(sourceId)
        CallPrivate(main, "uxGridSources_CellClick", main.uxGridSources, New DataGridViewCellEventArgs(0, index))
    End Sub

    Sub Tick(ByVal grid As DataGridView, ByVal column As String, ByVal alertId As Object)
        Dim index As Integer = Bound(grid, "OrderDetails_SalesPeriod_Sources_Triggers_AlertId").IndexOf(alertId.ToString())
        grid.Rows(index).Cells(column).Value = True
    End Sub

    ''' <summary>The alert's row as the stand-in web service now has it, or Nothing when it is deleted.</summary>
    Function AtService(ByVal alertId As Integer) As DataRow
        Using service As New SalesPeriodWebService
            Return service.GetData(DataType.All, 1001, 2, 0, 0, True, 0, 0, True, 0, 0, True).Tables("Alerts").Select("OrderDetails_SalesPeriod_Sources_Triggers_AlertId = " & alertId).FirstOrDefault()
        End Using
    End Function

End Module
