' The tests' harness: the SQL Server stand-in on a fresh data folder with the catalogs made from the shipped
' scripts; the dialogs that a test answers; the main window just behind the licence check; and the child
' process in which a path that ends the program runs.
Imports System.Data.SqlClient
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The stand-in on a fresh data folder, with the licence catalog and a branch catalog made from the shipped scripts.</summary>
Public Class StandIn
    Implements IDisposable
    ReadOnly server As Process

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Ended(Mono("SqlServer.exe", Folder, "turboact", "turboact.sql"))
        Ended(Mono("SqlServer.exe", Folder, Branch, "turbo.sql"))
        server = Mono("SqlServer.exe", Folder, New SqlConnectionStringBuilder(ConfigurationManager.AppSettings("server")).DataSource.Split(","c)(1))
        Do
            Try
                Sql("turboact", "select * from tbl")
                Exit Do
            Catch ex As SqlException
                Threading.Thread.Sleep(200)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        Directory.Delete(Folder, True)
    End Sub
End Class

Public Module Harness
    ''' <summary>The branch "cairo": its catalog, as jalronia_135 names it.</summary>
    Public Const Branch = "turbocairo"
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "turbo-tests-" & Process.GetCurrentProcess().Id)
    ''' <summary>This device's drive serial, as the program reads it.</summary>
    Public ReadOnly Serial As String = Run(New timer_form, "GetDriveSerialNumber")

    ''' <summary>Runs SQL on a catalog through the stand-in, with the values as @p0, @p1, ...</summary>
    Public Function Sql(catalog As String, text As String, ParamArray values As Object()) As DataTable
        Using connection As New SqlConnection(ConfigurationManager.AppSettings("server") & "initial catalog=" & catalog & ";"), command As New SqlCommand(text, connection)
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim table As New DataTable
            Call New SqlDataAdapter(command).Fill(table)
            Return table
        End Using
    End Function

    ''' <summary>Empty catalogs, but for this device in group g1 and another device in g2, each group with its counter.</summary>
    Public Sub Reset()
        Sql("turboact", "delete from tbl")
        For Each table In {"hall_tbl", "cstmr_tbl", "chk_tbl", "froo3_tbl"}
            Sql(Branch, "delete from " & table)
        Next
        Sql(Branch, "insert into froo3_tbl values (@p0, @p1), (@p2, @p3)", Serial, "g1", "FFFF0000", "g2")
        Sql(Branch, "insert into chk_tbl values (@p0, @p1, @p2), (@p3, @p4, @p5)", "g1", "morning", 7, "g2", "evening", 20)
    End Sub

    ''' <summary>A customer request in the branch; its hall_id.</summary>
    Public Function Request(ksm As String, fr3 As String, customer As String, mobile As String, Optional flagged As Boolean = False, Optional number As Integer = 0, Optional status As String = "request") As Integer
        Sql(Branch, "insert into hall_tbl (hall_ksm, hall_fr3, hall_cstmr, hall_cstmr_mob, hall_stat, hall_chk, status) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", ksm, fr3, customer, mobile, flagged, number, status)
        Return CInt(Sql(Branch, "select max(hall_id) from hall_tbl").Rows(0)(0))
    End Function

    ''' <summary>Calls a member of the program's own, as its events, Load or timer call it.</summary>
    Public Function Run(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    Public Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ''' <summary>The main window just behind a granted licence: the branch catalog set on the program's connection as
    ''' jalronia_135 sets it, the window shown without Load's licence check, then Load's next step, froo3.</summary>
    Public Function Behind() As timer_form
        connsqlserver.ConnectionString = ConfigurationManager.AppSettings("server") & "initial catalog=" & Branch & ";"
        Dim form As New timer_form
        RemoveHandler form.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), form, "Form1_Load"), EventHandler)
        form.Show()
        Run(form, "froo3")
        Return form
    End Function

    Public Function Find(form As timer_form, name As String, Optional text As String = Nothing) As Control
        Return form.FlowLayoutPanel1.Controls.Find(name, True).First(Function(c) text Is Nothing OrElse c.Text = text)
    End Function

    Public Function Mono(ParamArray args As String()) As Process
        Return Start("mono", args)
    End Function

    Public Function Start(file As String, ParamArray args As String()) As Process
        Return Process.Start(New ProcessStartInfo(file, String.Join(" ", args.Select(Function(a) """" & a & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
    End Function

    ''' <summary>What a process printed, once it has ended, and its exit code.</summary>
    Public Function Ended(process As Process) As (Output As String, ExitCode As Integer)
        Dim output = process.StandardOutput.ReadToEnd()
        process.WaitForExit()
        Return (output, process.ExitCode)
    End Function

    ''' <summary>Runs ChildProcess.Main with these arguments in a child process.</summary>
    Public Function Child(ParamArray args As String()) As (Output As String, ExitCode As Integer)
        Return Ended(Mono({"turbonotification.Tests.exe"}.Concat(args).ToArray()))
    End Function
End Module

''' <summary>Answers the dialogs on this thread: a message box is read and closed, an InputBox given Answer; the
''' activation form is filled in with the fields given and sent, else closed.</summary>
Public Module Dialogs
    Public ReadOnly Shown As New List(Of String)
    Public Answer As String = ""
    Dim fields As String()
    Dim WithEvents watcher As Timer

    Public Sub Watch(ParamArray activationFields As String())
        fields = activationFields
        Shown.Clear()
        watcher = New Timer With {.Interval = 100, .Enabled = True}
    End Sub

    Sub Answer_Dialogs(sender As Object, e As EventArgs) Handles watcher.Tick
        For Each form In Application.OpenForms.Cast(Of Form).OrderBy(Function(f) TypeOf f Is activ).ToList()
            Dim message = form.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If message IsNot Nothing Then
                Shown.Add(message.GetValue(form))
                Console.WriteLine("DIALOG:" & Shown.Last())
                form.DialogResult = DialogResult.OK
                Return
            ElseIf form.GetType() Is GetType(Form) Then
                form.Controls.OfType(Of TextBox).First().Text = Answer
                form.Controls.OfType(Of Button).First().PerformClick()
                Return
            ElseIf TypeOf form Is activ AndAlso form.Visible Then
                Dim activation = DirectCast(form, activ)
                If fields.Length = 0 Then
                    Console.WriteLine("FORM activ")
                    activation.Close()
                Else
                    activation.cstmrtxt.Text = fields(0)
                    activation.mobtxt.Text = fields(1)
                    activation.titltxt.Text = fields(2)
                    activation.nshattxt.Text = fields(3)
                    fields = {}
                    ' Posted, not called: its dialog's modal loop must see this timer's next ticks.
                    activation.BeginInvoke(New MethodInvoker(AddressOf activation.mkhznbtn.PerformClick))
                End If
                Return
            End If
        Next
    End Sub
End Module

''' <summary>A path that ends the program, in a process of its own: "start" starts the program as a user does, then
''' fills in and sends the activation form with the fields given after it; "froo3" and "ctrl+t" run from just
''' behind the licence check.</summary>
Public Module ChildProcess
    Sub Main(args As String())
        Watch(args.Skip(1).ToArray())
        Select Case args(0)
            Case "start"
                GetType(timer_form).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
            Case "froo3"
                Behind()
            Case "ctrl+t"
                Run(Behind(), "timer_form_KeyDown", Nothing, New KeyEventArgs(Keys.Control Or Keys.T))
        End Select
        Console.WriteLine("still running")
    End Sub
End Module
