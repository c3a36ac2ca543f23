<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the two stand-ins of stubs/ once for all tests: the report service on the program's
''' default address (port 8085) and the SQL Server stand-in on port 14330 with the sample database.
''' </summary>
Public Class Services
    Implements IDisposable

    Public Shared Work As String = Path.Combine(Path.GetTempPath(), "waTester-tests-" & Guid.NewGuid.ToString("N"))
    Public Shared Received As String = Path.Combine(Work, "received")
    Public Shared Root As String
    Private Processes As New List(Of Process)

    Public Sub New()
        Root = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(root, "stubs"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        Dim sqlFolder As String = Path.Combine(Work, "sql")
        Directory.CreateDirectory(sqlFolder)
        File.Copy(Path.Combine(root, "stubs", "SqlServer", "sample.sql"), Path.Combine(sqlFolder, "sample.sql"))
        Start(Path.Combine(root, "stubs", "ReportService"), "ReportService.exe", "8085 """ & Received & """", 8085)
        Start(Path.Combine(root, "stubs", "SqlServer"), "SqlServer.exe", "14330 """ & sqlFolder & """", 14330)
    End Sub

    Private Sub Start(ByVal folder As String, ByVal exe As String, ByVal args As String, ByVal port As Integer)
        Dim program As String = Directory.GetFiles(Path.Combine(folder, "bin"), exe, SearchOption.AllDirectories).First()
        Dim info As New ProcessStartInfo("mono", """" & program & """ " & args)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Dim p As Process = Process.Start(info)
        AddHandler p.OutputDataReceived, Sub(s, e) Console.WriteLine(e.Data)
        p.BeginOutputReadLine()
        Processes.Add(p)
        For i As Integer = 1 To 100
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As Exception
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New Exception(exe & " ne démarre pas.")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In Processes
            Try
                p.Kill()
            Catch ex As Exception
            End Try
        Next
    End Sub
End Class

<CollectionDefinition("Services")>
Public Class ServicesCollection
    Implements ICollectionFixture(Of Services)
End Class

''' <summary>
''' Each test runs in a folder of its own, which holds its config.xml as the program's does.
''' </summary>
<Collection("Services")>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Const Account As String = "utilisateur@client.example"
    Protected Const AccountPassword As String = "123"
    Protected Const SqlServer As String = "127.0.0.1,14330"
    Private Failure As Exception
    Private Timers As New List(Of Timer)

    Public Sub New()
        Dim folder As String = Path.Combine(Services.Work, Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
    End Sub

    ''' <summary>Stores the account as the program does after a successful check.</summary>
    Protected Sub SaveAccount(ByVal password As String)
        Dim p As New clsXMLParameters
        p.UserAccount = Account
        p.AccountPassword = password
        p.SaveParameterService()
    End Sub

    ''' <summary>Writes a SQL Server source, due every second all day unless the caller changes it.</summary>
    Protected Function SaveSource(ByVal name As String, ByVal password As String, ByVal ParamArray statements() As String) As clsXMLParameters
        Dim p As New clsXMLParameters
        p.RecordID = Guid.NewGuid
        p.Name = name
        p.ServerType = CStr(ServerTypeToConnect.SQL_Server)
        p.Server = SqlServer
        p.Database = "sample"
        p.UserName = "extracteur"
        p.Password = password
        p.Enabled = True
        p.Statement1 = If(statements.Length > 0, statements(0), "")
        p.Statement2 = If(statements.Length > 1, statements(1), "")
        p.Statement3 = If(statements.Length > 2, statements(2), "")
        p.Statement4 = ""
        p.TimerType = ScheduleType.Daily
        p.OccurOnceEvery = DailyFrequencyType.Occur_Every
        p.DailyFrequencyTime = DailyFrequencyHourOrMinute.Second
        p.SaveParameter()
        Return p
    End Function

    ''' <summary>A weekly schedule on one day only, every interval inside a window from one hour before now to one hour after.</summary>
    Protected Shared Sub PlanWeekly(ByVal p As clsXMLParameters, ByVal day As DayOfWeek, ByVal since As Date)
        p.TimerType = ScheduleType.Weekly
        p.Sunday = If(day = DayOfWeek.Sunday, 1, 0)
        p.Monday = If(day = DayOfWeek.Monday, 1, 0)
        p.Tuesday = If(day = DayOfWeek.Tuesday, 1, 0)
        p.Wednesday = If(day = DayOfWeek.Wednesday, 1, 0)
        p.Thursday = If(day = DayOfWeek.Thursday, 1, 0)
        p.Friday = If(day = DayOfWeek.Friday, 1, 0)
        p.Saturday = If(day = DayOfWeek.Saturday, 1, 0)
        p.OccurStart = Now.AddHours(-1)
        p.OccurEnd = Now.AddHours(1)
        p.DurationStart = since
    End Sub

    Protected Function OpenMainWindow() As frmPreference
        Dim form As New frmPreference
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Runs action on the dialog of type T once the program shows it: on the tick after the one
    ''' that first sees it, so that it is past its setup, as for a user.
    ''' </summary>
    Protected Sub OnDialog(Of T As Form)(ByVal action As Action(Of T))
        Dim timer As New Timer With {.Interval = 100}
        Dim seen As Boolean = False
        Timers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is T AndAlso f.Visible AndAlso f.IsHandleCreated Then
                                           If Not seen Then
                                               seen = True
                                               Return
                                           End If
                                           timer.Stop()
                                           Try
                                               action(DirectCast(f, T))
                                           Catch ex As Exception
                                               Failure = ex
                                               f.Close()
                                           End Try
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Rethrows what failed inside a dialog.</summary>
    Protected Sub CheckDialogs()
        If Failure IsNot Nothing Then Throw New Exception("Dialogue: " & Failure.Message, Failure)
    End Sub

    ''' <summary>Lets the main window's timer run until condition holds or the time is out.</summary>
    Protected Function RunUntil(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        While Now < limit
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return condition()
    End Function

    Protected Function ReceivedFor(ByVal record As Guid) As String()
        If Not Directory.Exists(Services.Received) Then Return New String() {}
        Return Directory.GetFiles(Services.Received, record.ToString & "_*.xml")
    End Function

    Protected Function Row(ByVal form As frmPreference, ByVal record As Guid) As DataGridViewRow
        Return form.dgExtractionList.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) r.Cells("Id").Value = record.ToString)
    End Function

    ''' <summary>Shows the sources tab, where the add, edit and remove buttons are.</summary>
    Protected Sub ShowSources(ByVal form As frmPreference)
        form.TabControl1.SelectedTab = form.tbSetting
    End Sub

    Protected Sub SelectRow(ByVal form As frmPreference, ByVal record As Guid)
        ShowSources(form)
        form.dgExtractionList.ClearSelection()
        Row(form, record).Selected = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t As Timer In Timers
            t.Dispose()
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub
End Class
