' One test for each of the program's jobs, through the program's own classes as the program joins them, then the
' rules and error paths that the jobs rest on. The network, licence and activation checks begin at the program's
' start, in a child process, since they end it; the rest begin just behind the licence check (Harness.Behind).
' Process.Kill ends a process with code 137.
Public Class JobTests
    Implements IClassFixture(Of StandIn)

    ''' <summary>
    ''' xUnit makes one StandIn for the whole class but builds a new JobTests for each test, so
    ''' every test starts from Reset's rows and a fresh Watch with no activation fields.
    ''' </summary>
    Public Sub New(standIn As StandIn)
        ' After Reset, this device is in g1, whose counter is 7 on the morning shift, and another
        ' device is in g2 at 20 on the evening shift; the confirm test's expected 8 and 20 rest on
        ' these values.
        Reset()
        ' With no fields given, Dialogs clears Shown and closes any activation form that opens,
        ' printing "FORM activ".
        Watch()
    End Sub

    ''' <summary>
    ''' Calls the timer's handler directly, with Timer1 as sender, so each test decides exactly when
    ''' the request list is refreshed.
    ''' </summary>
    Sub Tick(form As timer_form)
        Run(form, "Timer1_Tick", form.Timer1, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub NetworkCheck_HostNotAnsweringEndsTheProgram()
        ' The setting pings this machine: here from a network namespace whose loopback ignores pings.
        Dim run = Ended(Start("unshare", "-n", "sh", "-c", "ip link set lo up; echo 1 > /proc/sys/net/ipv4/icmp_echo_ignore_all; exec mono turbonotification.Tests.exe start"))
        ' Dialogs prints each message box as "DIALOG:" and its text, so StartsWith proves this
        ' dialog was the child's first output; code 137 shows the process was killed instead of
        ' returning from ChildProcess.Main.
        Assert.StartsWith("DIALOG:internet ERROR CODE 135", run.Output)
        Assert.Equal(137, run.ExitCode)
    End Sub

    <Fact>
    Public Sub LicenceCheck_UnknownDeviceOpensTheActivationForm()
        ' Reset leaves tbl empty, so this device's serial is unknown to the licence catalog.
        Dim run = Child("start")
        Assert.StartsWith("DIALOG: ERROR CODE 135", run.Output)
        Assert.Contains("FORM activ", run.Output)
        Assert.Equal(137, run.ExitCode)
    End Sub

    <Fact>
    Public Sub LicenceCheck_EndedSubscriptionOrCatalogFailureEndsTheProgram()
        ' A licence row for this device's serial with km 0, the case that must end the program.
        Sql("turboact", "insert into tbl (mob, px2, km) values (@p0, @p1, @p2)", "cairo", Serial, 0)
        Dim ended = Child("start")
        Assert.StartsWith("DIALOG: لقد انتهت مده استخدام البرنامج", ended.Output)
        Assert.Equal(137, ended.ExitCode)

        ' With the file away, the server's login to turboact fails with error 4060; Finally moves
        ' it back because later tests share this folder.
        Dim catalog = Path.Combine(Folder, "turboact.db")
        File.Move(catalog, catalog & ".away")
        Try
            Assert.StartsWith("DIALOG:catch ERROR CODE 135", Child("start").Output)
        Finally
            File.Move(catalog & ".away", catalog)
        End Try
    End Sub

    <Fact>
    Public Sub ActivationRequest_FilesTheRequestAndEnds()
        ' Watch gets the four values after "start" and types them, in this order, into cstmrtxt,
        ' mobtxt, titltxt and nshattxt before clicking mkhznbtn.
        Dim run = Child("start", "Cafe Nile", "01012345678", "12 Tahrir St", "cafe")
        ' Single also asserts that exactly one licence row was filed.
        Dim row = Sql("turboact", "select * from tbl").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"Cafe Nile", "01012345678", "12 Tahrir St", "cafe", Serial}, {row("cstmr"), row("mob"), row("title"), row("nshat"), row("px2")})
        ' The form was filled in and sent, so Dialogs never closed it.
        Assert.DoesNotContain("FORM activ", run.Output)
        Assert.Equal(137, run.ExitCode)
    End Sub

    <Fact>
    Public Sub ActivationRequest_RefusesIncompleteDataAndARegisteredPhone()
        ' This phone has ten digits, one fewer than the accepted request above, and draws the
        ' incomplete-data dialog.
        Assert.Contains("DIALOG:برجاء اكمال البيانات", Child("start", "Cafe Nile", "0101234567", "12 Tahrir St", "cafe").Output)
        ' A row already holding this phone under another serial makes the next request a repeat;
        ' the count of 1 afterwards shows nothing was added.
        Sql("turboact", "insert into tbl (cstmr, mob, px2) values (@p0, @p1, @p2)", "Cafe Delta", "01099999999", "1A2B")
        Dim repeated = Child("start", "Cafe Nile", "01099999999", "12 Tahrir St", "cafe")
        Assert.Contains("DIALOG: مسجل من قبل" & Environment.NewLine & "01099999999", repeated.Output)
        Assert.Equal(1, Sql("turboact", "select * from tbl").Rows.Count)
    End Sub

    <Fact>
    Public Sub DeviceGroup_KnownDeviceTakesItsGroup_UnknownEnds()
        ' Behind runs froo3, which reads this device's group into fr3.
        Using form = Behind()
            Assert.Equal("g1", Field(form, "fr3"))
        End Using
        ' Without its froo3_tbl row the device is unknown, which ends the program, so that path
        ' runs in a child.
        Sql(Branch, "delete from froo3_tbl where froo3_d = @p0", Serial)
        Dim unknown = Child("froo3")
        Assert.StartsWith("DIALOG:الجهاز غير مسجل", unknown.Output)
        Assert.Equal(137, unknown.ExitCode)
    End Sub

    <Fact>
    Public Sub WaitingIndicator_RedAndOnTopOnlyWhileARequestWaits()
        Using form = Behind()
            ' With no requests, the first tick leaves btn001 at its dark fill and the form not
            ' topmost.
            Tick(form)
            Assert.Equal(Color.FromArgb(33, 42, 57), form.btn001.FillColor)
            Assert.False(form.TopMost)
            ' A single request with status "request" turns btn001 red and makes the form topmost
            ' on the next tick.
            Request("12", "takeaway", "", "01011111111")
            Tick(form)
            Assert.Equal(Color.Red, form.btn001.FillColor)
            Assert.True(form.TopMost)
        End Using
    End Sub

    <Fact>
    Public Sub RequestList_OnePanelPerWaitingRequest_CustomersLookedUp_NotesRefreshed()
        ' Mona's phone matches the request with no name; Omar's matches the flagged one.
        Sql(Branch, "insert into cstmr_tbl (cstmr_nam, cstmr_mob) values (@p0, @p1), (@p2, @p3)", "Mona", "01022222222", "Omar", "01055555555")
        Dim named = Request("11", "hall", "Ali", "01011111111")
        Dim known = Request("12", "takeaway", "", "01022222222")
        Dim unknown = Request("13", "delivery", "", "01033333333")
        ' A confirmed request still gets a panel when flagged, while Hoda's unflagged confirmed
        ' request gets none; panels keep hall_id order.
        Dim flagged = Request("14", "hall", "Omar", "01055555555", flagged:=True, number:=3, status:="confirmed")
        Request("15", "hall", "Hoda", "01066666666", number:=4, status:="confirmed")
        Using form = Behind()
            Tick(form)
            Assert.Equal({"pnl" & named, "pnl" & known, "pnl" & unknown, "pnl" & flagged}, form.FlowLayoutPanel1.Controls.Cast(Of Control).Select(Function(c) c.Name))
            ' With no name, a phone found in cstmr_tbl shows that customer's name and an unknown
            ' phone shows ADD.
            Assert.Equal({"Ali", "Mona", "ADD"}, {Find(form, "cstmr" & named).Text, Find(form, "cstmr" & known).Text, Find(form, "cstmr" & unknown).Text})
            Dim mona = Sql(Branch, "select cstmr_id from cstmr_tbl where cstmr_nam = @p0", "Mona").Rows(0)(0)
            ' The lookup also writes the customer's name and cstmr_id into the request's row.
            Dim written = Sql(Branch, "select hall_cstmr, hall_cid from hall_tbl where hall_id = @p0", known).Rows(0)
            Assert.Equal({"Mona", mona}, {written(0), written(1)})
            ' Flagged panels share btn001's Image object and the others share PictureBox1's.
            Assert.Same(form.btn001.Image, Find(form, "pnl" & flagged).Controls.OfType(Of PictureBox).Single().Image)
            Assert.Same(form.PictureBox1.Image, Find(form, "pnl" & named).Controls.OfType(Of PictureBox).Single().Image)

            Sql(Branch, "update hall_tbl set hall_notes = @p0 where hall_id = @p1", "no sugar", named)
            Dim panel = Find(form, "pnl" & named)
            Tick(form)
            ' Same panel object after the tick: existing panels are updated in place, not rebuilt.
            Assert.Same(panel, Find(form, "pnl" & named))
            Assert.Equal("no sugar", Find(form, "notes" & named).Text)
            Assert.Equal(4, form.FlowLayoutPanel1.Controls.Count)

            ' A request deleted on another device leaves the list at the next tick.
            Sql(Branch, "delete from hall_tbl where hall_id = @p0", unknown)
            Tick(form)
            Assert.Equal({"pnl" & named, "pnl" & known, "pnl" & flagged}, form.FlowLayoutPanel1.Controls.Cast(Of Control).Select(Function(c) c.Name))
        End Using
    End Sub

    <Fact>
    Public Sub RegisterCustomer_FromTheAddLabel()
        ' No name and an unregistered phone, so its label reads ADD.
        Dim id = Request("13", "delivery", "", "01033333333")
        Using form = Behind()
            Dim label = Find(form, "cstmr" & id)
            ' Dialogs types Answer into the InputBox and submits it.
            Answer = "Hany"
            Run(form, "onbutton_click_cstmr", label, EventArgs.Empty)
            Dim customer = Sql(Branch, "select * from cstmr_tbl").Rows.Cast(Of DataRow).Single()
            Assert.Equal({"Hany", "01033333333", 0, "عميل"}, {customer("cstmr_nam"), customer("cstmr_mob"), customer("cstmr_rased"), customer("cstmr_typ")})
            ' This local hides the Request function for the rest of the method, so the later call
            ' is qualified with Harness.
            Dim request = Sql(Branch, "select hall_cstmr, hall_cid from hall_tbl where hall_id = @p0", id).Rows(0)
            Assert.Equal({"Hany", customer("cstmr_id")}, {request(0), request(1)})
            Assert.Equal("Hany", label.Text)

            ' A request deleted on another device before its ADD is clicked: the customer is still registered.
            Dim id2 = Harness.Request("14", "hall", "", "01044444444")
            Tick(form)
            Dim gone = Find(form, "cstmr" & id2)
            ' All requests are deleted before the click; the count of 2 shows Nour was registered
            ' anyway.
            Sql(Branch, "delete from hall_tbl")
            Answer = "Nour"
            Run(form, "onbutton_click_cstmr", gone, EventArgs.Empty)
            Assert.Equal(2, Sql(Branch, "select * from cstmr_tbl").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RegisterCustomer_RegistersNoShortNameAndNoDuplicate()
        ' Hany already exists, under another phone.
        Sql(Branch, "insert into cstmr_tbl (cstmr_nam, cstmr_mob) values (@p0, @p1)", "Hany", "01044444444")
        Dim id = Request("13", "delivery", "", "01033333333")
        Using form = Behind()
            Dim label = Find(form, "cstmr" & id)
            ' A one-letter name is refused with no message box, so Shown stays empty.
            Answer = "H"
            Run(form, "onbutton_click_cstmr", label, EventArgs.Empty)
            Assert.Empty(Shown)
            Answer = "Hany"
            ' A name already registered is refused even with a new phone; the label keeps ADD and
            ' no row is added.
            Run(form, "onbutton_click_cstmr", label, EventArgs.Empty)
            Assert.Equal("فشل التسجيل" & Environment.NewLine & "عميل مسجل من قبل", Shown.Single())
            Assert.Equal(1, Sql(Branch, "select * from cstmr_tbl").Rows.Count)
            Assert.Equal("ADD", label.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ConfirmRequest_NumbersFromTheGroupCounter_OrClearsTheFlag()
        ' g1's counter is 7, so confirming gives this request 7 + 1 = 8, stores 8 back in chk_tbl
        ' and records g1 and its morning shift; g2's 20 is untouched.
        Dim waiting = Request("11", "hall", "Ali", "01011111111")
        Dim flagged = Request("14", "hall", "Omar", "01055555555", flagged:=True, number:=3, status:="confirmed")
        Dim gone = Request("12", "takeaway", "Mona", "01022222222")
        Using form = Behind()
            Run(form, "onbutton_click_confirm", Find(form, "btn" & waiting, "CONFIRM"), EventArgs.Empty)
            Dim row = Sql(Branch, "select hall_chk, hall_fr3_nam, hall_shift, hall_usr, status from hall_tbl where hall_id = @p0", waiting).Rows(0)
            Assert.Equal({8, "g1", "morning", "", "confirmed"}, row.ItemArray)
            Assert.Equal({8, 20}, Sql(Branch, "select chk_no from chk_tbl order by chk_fr3").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
            ' A confirm empties the list at once; the next Tick rebuilds it.
            Assert.Equal(0, form.FlowLayoutPanel1.Controls.Count)

            ' Rebuilds the panels so the flagged request's CONFIRM button can be found.
            Tick(form)
            Run(form, "onbutton_click_confirm", Find(form, "btn" & flagged, "CONFIRM"), EventArgs.Empty)
            ' A flagged request that already has a number only has hall_stat cleared; it keeps 3
            ' and the counter stays at 8.
            Assert.Equal({False, 3}, Sql(Branch, "select hall_stat, hall_chk from hall_tbl where hall_id = @p0", flagged).Rows(0).ItemArray)

            ' CONFIRM on a request deleted on another device saves nothing and rebuilds the list.
            Tick(form)
            ' The panel exists from the tick before, but its row is now gone.
            Sql(Branch, "delete from hall_tbl where hall_id = @p0", gone)
            Run(form, "onbutton_click_confirm", Find(form, "btn" & gone, "CONFIRM"), EventArgs.Empty)
            Assert.Equal(0, form.FlowLayoutPanel1.Controls.Count)
            Assert.Equal({8, 20}, Sql(Branch, "select chk_no from chk_tbl order by chk_fr3").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRequest()
        Dim gone = Request("11", "hall", "Ali", "01011111111")
        Dim kept = Request("12", "takeaway", "Mona", "01022222222")
        Using form = Behind()
            ' Removes only that row and empties the list until the next tick.
            Run(form, "onbutton_click_x", Find(form, "btn" & gone, "X"), EventArgs.Empty)
            Assert.Equal({kept}, Sql(Branch, "select hall_id from hall_tbl").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
            Assert.Equal(0, form.FlowLayoutPanel1.Controls.Count)
        End Using
    End Sub

    <Fact>
    Public Sub CollapseExpandAndDrag()
        Using form = Behind()
            ' Collapsed: 150 wide and btn001's height tall, at the primary screen's right edge,
            ' btn001's height plus 10 down; the list and close button are hidden.
            Run(form, "btn001_DoubleClick", form.btn001, EventArgs.Empty)
            Dim screen = Windows.Forms.Screen.PrimaryScreen
            Assert.Equal(New Rectangle(screen.Bounds.Width - 150, form.btn001.Height + 10, 150, form.btn001.Height), form.Bounds)
            Assert.False(form.FlowLayoutPanel1.Visible Or form.closbtn.Visible)
            ' The second double-click restores the form to 386 wide at y 2, with the working
            ' area's full height.
            Run(form, "btn001_DoubleClick", form.btn001, EventArgs.Empty)
            Assert.Equal(New Rectangle(screen.Bounds.Width - 386, 2, 386, screen.WorkingArea.Height), form.Bounds)
            Assert.True(form.FlowLayoutPanel1.Visible And form.closbtn.Visible)

            ' Pressing at (10,10) and moving to (30,25) shifts the form by (20,15); a move after
            ' release, with no button down, does not move it.
            Dim before = form.Location
            Run(form, "btn001_MouseDown", form.btn001, New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
            Run(form, "btn001_MouseMove", form.btn001, New MouseEventArgs(MouseButtons.Left, 0, 30, 25, 0))
            Run(form, "btn001_MouseUp", form.btn001, New MouseEventArgs(MouseButtons.Left, 1, 30, 25, 0))
            Run(form, "btn001_MouseMove", form.btn001, New MouseEventArgs(MouseButtons.None, 0, 60, 60, 0))
            Assert.Equal(before + New Size(20, 15), form.Location)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingIsCancelled_CloseButtonDisposes_CtrlTEnds()
        Dim form = Behind()
        ' Closing is cancelled, so the form stays visible until closbtn disposes it.
        form.Close()
        Assert.True(form.Visible)
        form.closbtn.PerformClick()
        Assert.True(form.IsDisposed)
        ' Ctrl+T ends the process without showing any dialog: empty output and code 137.
        Dim ctrlT = Child("ctrl+t")
        Assert.Equal(("", 137), ctrlT)
    End Sub
End Class
