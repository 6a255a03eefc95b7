' Runs a small always-present side window that licenses the device, then polls the branch database
' for hall requests and lets the operator confirm, delete or attach customers to them. On load,
' jalronia_135 checks the licence and switches the shared connection to the branch catalog. froo3
' then reads the device group and the timer starts. Each tick refreshes the collapsed button's
' alert colour and, when the list is expanded, rebuilds or updates one panel per request. The
' click handlers write to hall_tbl and clear the list, so the next refresh redraws it from the
' database.
Imports System.Data.SqlClient

Public Class timer_form
    ''' <summary>
    ''' Device group name read by froo3; onbutton_click_confirm uses it to pick the chk_tbl counter
    ''' row and to stamp hall_fr3_nam.
    ''' </summary>
    Dim fr3 As String = ""
    ''' <summary>
    ''' Licence check run once from Form1_Load. Every path either kills the process, shows the
    ''' activation form, or leaves connsqlserver pointing at the branch catalog.
    ''' </summary>
    Private Sub jalronia_135()
        Try
            ' A failed ping kills the process; a ping that throws lands in the outer Catch, which
            ' does the same.
            If My.Computer.Network.Ping(ConfigurationManager.AppSettings("pinghost")) Then
                Try
                    ' The licence table lives in the fixed catalog turboact, and the app setting
                    ' must end so that "initial catalog=..." can be appended directly.
                    connsqlserver.ConnectionString = ConfigurationManager.AppSettings("server") & "initial catalog=turboact;"
                    Dim sql12 As String
                    sql12 = "select top(1) * from tbl where px2 = @px2"
                    Dim ACommand As SqlCommand = New SqlCommand(sql12, connsqlserver)
                    ' The device is identified by its volume serial in hex, so moving the program
                    ' to another drive changes the key being looked up.
                    ACommand.Parameters.AddWithValue("@px2", GetDriveSerialNumber())
                    Dim datAdapter As SqlDataAdapter = New SqlDataAdapter(ACommand)
                    Dim datatable As DataTable = New DataTable
                    datAdapter.Fill(datatable)
                    If datatable.Rows.Count <> 0 Then
                        Dim row As DataRow = datatable.Rows(0)
                        ' A km value of zero or more counts as expired, so only a negative km lets
                        ' the program continue.
                        If row("km") >= 0 Then
                            MsgBox(" لقد انتهت مده استخدام البرنامج للاشتراك والتجديد" & Environment.NewLine & Environment.NewLine & " CALL :-  01000000000  مدير الشركه/سامي حسن")
                            Diagnostics.Process.GetCurrentProcess().Kill()

                        Else
                            ' Switches every later query to the branch catalog named "turbo" plus
                            ' mob. For example, mob "samplebranch" gives catalog
                            ' turbosamplebranch. froo3, check and list_requests all depend on this
                            ' having run first.
                            connsqlserver.ConnectionString = ConfigurationManager.AppSettings("server") & "initial catalog=turbo" & row("mob") & ";"

                            ' Only the samplebranch device with state True is forced through the
                            ' updater; the process is killed whether or not the updater file
                            ' exists.
                            If (row("mob") = "samplebranch" And row("state") = "True") Then
                                Guna.UI2.WinForms.MessageDialog.Show("يوجد تحديث لهذا الجهاز الرجاء تحديثه اولا")
                                Try
                                    If IO.File.Exists(Application.StartupPath & "\turbo update.exe") Then
                                        Process.Start(Application.StartupPath & "\turbo update.exe", "arguments")
                                    End If
                                Catch ex As Exception
                                    MsgBox("File not found!", 16, "Error")
                                End Try
                                Diagnostics.Process.GetCurrentProcess().Kill()
                            End If

                            ' Leaving here skips the messages below; Form1_Load then continues
                            ' because activ is not shown.
                            Exit Sub

                        End If

                    Else
                        ' An unknown device is not killed: the activation form opens, and
                        ' Form1_Load sees it visible and stops before starting the timer.
                        MsgBox(" ERROR CODE 135 turbo" & Environment.NewLine & Environment.NewLine & " CALL :-  01000000000  مدير الشركه/سامي حسن" & Environment.NewLine & Environment.NewLine & "يمكنك تجربه نسختك التجريبيه وطلب نسخه اونلاين باشتراك شهري رمزي")
                        activ.Show()
                    End If
                Catch
                    ' Any database error during the licence lookup, including a bad connection
                    ' string, ends the process.
                    MsgBox("catch ERROR CODE 135 turbo" & Environment.NewLine & Environment.NewLine & " CALL :-  01000000000  مدير الشركه/سامي حسن" & Environment.NewLine & Environment.NewLine & "يمكنك الاتصال و تجربه نسختك التجريبيه وطلب نسخه اونلاين باشتراك شهري رمزي")
                    Diagnostics.Process.GetCurrentProcess().Kill()
                End Try
            Else
                MsgBox("internet ERROR CODE 135 turbo" & Environment.NewLine & Environment.NewLine & " CALL :-  01000000000  مدير الشركه/سامي حسن" & Environment.NewLine & Environment.NewLine & "يمكنك الاتصال و تجربه نسختك التجريبيه وطلب نسخه اونلاين باشتراك شهري رمزي")
                Diagnostics.Process.GetCurrentProcess().Kill()

            End If
        Catch
            MsgBox(" ERROR CODE 135 turbo" & Environment.NewLine & Environment.NewLine & " CALL :-  01000000000  مدير الشركه/سامي حسن" & Environment.NewLine & Environment.NewLine & "يمكنك الاتصال و تجربه نسختك التجريبيه وطلب نسخه اونلاين باشتراك شهري رمزي")
            Diagnostics.Process.GetCurrentProcess().Kill()
        End Try



    End Sub
    ''' <summary>
    ''' Drives the alert state of the collapsed button: red and kept on top while at least one row
    ''' matches, back to the normal colour otherwise.
    ''' </summary>
    Private Sub check()
        ' AND binds tighter than OR, so a row matches when hall_stat is 1, or when hall_chk is 0
        ' together with status 'request'.
        Dim adapterY As New SqlDataAdapter(("select top(1) * from hall_tbl  where hall_stat = 1 or hall_chk = 0 and  status ='request'  "), connsqlserver)
        Dim dsY As New DataSet
        adapterY.Fill(dsY)
        Dim tb3 As DataTable = dsY.Tables(0)
        If tb3.Rows.Count <> 0 Then
            btn001.FillColor = Color.Red
            Me.TopMost = True
        Else
            btn001.FillColor = Color.FromArgb(33, 42, 57)
            Me.TopMost = False
        End If

    End Sub
    ''' <summary>
    ''' Runs only after Form1_Load enables Timer1, so connsqlserver already points at the branch
    ''' catalog and fr3 is set.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        check()
        If FlowLayoutPanel1.Visible Then
            list_requests()
        End If
    End Sub
    ''' <summary>
    ''' Builds one panel per matching request and adds only panels not already in the list. For
    ''' panels already shown, only the notes text is refreshed.
    ''' </summary>
    Public Sub list_requests()
        ' With the same precedence as in check, the 'blocked' exclusion only applies to the
        ' hall_chk = 0 branch, not to rows selected by hall_stat = 1.
        Dim adapterY As New SqlDataAdapter(("select * from hall_tbl  where hall_stat = 1 or hall_chk = 0 and status ='request' and status <> 'blocked'  "), connsqlserver)

        Dim datableY As New DataTable
        adapterY.Fill(datableY)

        For i = 0 To datableY.Rows.Count - 1
            Dim rowy As DataRow = datableY.Rows(i)

            Dim PictureBox As New PictureBox
            Dim Panel_No As New Panel
            Dim Panel As New Panel
            Dim LabelNo As New Label()
            Dim LabelTyp As New Label()
            Dim LabelCstmr As New Label()
            Dim LabelMob As New Label()

            Dim TextBoxNotes As New Guna.UI2.WinForms.Guna2TextBox

            ' Control names carry hall_id after a prefix (cstmr42, mob42, pnl42, notes42, btn42).
            ' The click handlers and the removal loop strip the prefix to get the id back.
            LabelCstmr.Name = "cstmr" & rowy.Item("hall_id")
            LabelMob.Name = "mob" & rowy.Item("hall_id")
            Panel_No.Name = "pnl" & rowy.Item("hall_id")
            PictureBox.SizeMode = PictureBoxSizeMode.StretchImage
            ' The picture shows which state the row is in: the button image for hall_stat rows,
            ' PictureBox1's image otherwise.
            If rowy.Item("hall_stat") = "True" Then
                PictureBox.Image = btn001.Image
            Else
                PictureBox.Image = PictureBox1.Image
            End If
            PictureBox.Location = New Point(210, 15)
            PictureBox.Height = 75
            PictureBox.Width = 140

            LabelNo.Text = rowy.Item("hall_ksm")
            LabelTyp.Text = rowy.Item("hall_fr3")
            LabelNo.Location = New Point(15, 15)
            LabelTyp.Location = New Point(15, 53)

            LabelCstmr.Location = New Point(5, 91)
            LabelMob.Location = New Point(230, 91)

            Panel_No.Height = 180
            LabelCstmr.Text = rowy.Item("hall_cstmr")
            LabelMob.Text = rowy.Item("hall_cstmr_mob")

            TextBoxNotes.Text = rowy.Item("hall_notes")
            TextBoxNotes.Name = "notes" & rowy.Item("hall_id")
            Dim BTN_CONFIRM As New Guna.UI2.WinForms.Guna2Button()
            BTN_CONFIRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12, FontStyle.Bold)
            Dim BTN_X As New Guna.UI2.WinForms.Guna2Button
            BTN_X.Font = New System.Drawing.Font("Microsoft Sans Serif", 12, FontStyle.Bold)

            ' An empty customer name triggers a lookup by mobile. If the mobile is known, the name
            ' and id are written back to hall_tbl, so later refreshes skip this lookup.
            If rowy.Item("hall_cstmr") = "" Then
                Dim adaptercstmr As SqlDataAdapter = New SqlDataAdapter(("select top(1) * from cstmr_tbl  where cstmr_mob = @mob  "), connsqlserver)
                adaptercstmr.SelectCommand.Parameters.AddWithValue("@mob", rowy.Item("hall_cstmr_mob").ToString())
                Dim datableCstmr As New DataTable
                adaptercstmr.Fill(datableCstmr)
                If datableCstmr.Rows.Count <> 0 Then
                    Dim rowc As DataRow = datableCstmr.Rows(0)

                    LabelCstmr.Text = rowc.Item("cstmr_nam")

                    Dim adapter As SqlDataAdapter = New SqlDataAdapter(("select top(1) * from hall_tbl  where hall_id = @id  "), connsqlserver)
                    adapter.SelectCommand.Parameters.AddWithValue("@id", rowy.Item("hall_id"))
                    Dim datable As New DataTable
                    adapter.Fill(datable)
                    ' The row was just read from the same table, but if it vanished meanwhile
                    ' Rows(0) has nothing to return.
                    Dim row As DataRow = datable.Rows(0)
                    row("hall_cstmr") = rowc.Item("cstmr_nam")
                    row("hall_cid") = rowc.Item("cstmr_id")
                    Dim builder As SqlCommandBuilder = New SqlCommandBuilder(adapter)
                    adapter.Update(datable)
                Else
                    ' An unknown mobile leaves the label as a clickable ADD link that opens
                    ' onbutton_click_cstmr.
                    LabelCstmr.Text = "ADD"
                    LabelCstmr.Cursor = System.Windows.Forms.Cursors.Hand
                    AddHandler LabelCstmr.Click, AddressOf Me.onbutton_click_cstmr
                End If
            End If

            With TextBoxNotes
                .Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
                .AutoSize = True
                .Dock = System.Windows.Forms.DockStyle.Bottom
                .ForeColor = Color.Black
                .TextAlign = HorizontalAlignment.Center
                .Font = New System.Drawing.Font("Arial", 12)
                .ReadOnly = True
            End With
            Panel.Height = 47
            Panel.Dock = System.Windows.Forms.DockStyle.Bottom

            With BTN_CONFIRM
                .Name = "btn" & rowy.Item("hall_id")
                .Text = "CONFIRM"
                .AutoRoundedCorners = True

                .Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
                .Height = 45
                .Dock = System.Windows.Forms.DockStyle.Fill
            End With
            With BTN_X
                .Name = "btn" & rowy.Item("hall_id")
                .Text = "X"
                .AutoRoundedCorners = True

                .Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
                .Height = 45
                .Dock = System.Windows.Forms.DockStyle.Left
            End With

            LabelMob.AutoSize = True

            Panel.Controls.Add(BTN_CONFIRM)
            Panel.Controls.Add(BTN_X)
            Panel_No.Controls.Add(LabelNo)
            Panel_No.Controls.Add(LabelTyp)

            Panel_No.Controls.Add(LabelCstmr)
            Panel_No.Controls.Add(LabelMob)
            Panel_No.Controls.Add(TextBoxNotes)
            Panel_No.Controls.Add(Panel)
            Panel_No.Controls.Add(PictureBox)
            ' Width follows the form, so panels fit the expanded width of 386 set in
            ' collapse_expand.
            Panel_No.Width = (Me.Width - 15)
            Panel_No.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
            Panel_No.AutoSize = True
            Panel_No.MinimumSize = New System.Drawing.Size(Me.Width - 15, 200)

            ' The search is recursive and by name, so a request already on screen keeps its panel,
            ' and the controls built in this pass are discarded.
            If FlowLayoutPanel1.Controls.Find(Panel_No.Name, True).Length = 0 Then
                FlowLayoutPanel1.Controls.Add(Panel_No)
            Else
                ' Reuses the variable to point at the notes box already on screen, so only changed
                ' notes text is pushed to the visible control.
                TextBoxNotes = FlowLayoutPanel1.Controls.Find(TextBoxNotes.Name, True)(0)

                If rowy.Item("hall_notes") <> TextBoxNotes.Text Then
                    TextBoxNotes.Text = rowy.Item("hall_notes")
                End If
            End If
            ' Handlers are attached to this pass's buttons; for an existing request those buttons
            ' were not added to the list.
            AddHandler BTN_CONFIRM.Click, AddressOf Me.onbutton_click_confirm
            AddHandler BTN_X.Click, AddressOf Me.onbutton_click_x

        Next
        ' A panel whose request is no longer listed (confirmed or deleted on another device) is removed.
        For j = FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
            ' Walking backwards keeps the remaining indexes valid while Dispose removes controls
            ' from the collection.
            If datableY.Select("hall_id = " & FlowLayoutPanel1.Controls(j).Name.Replace("pnl", "")).Length = 0 Then
                FlowLayoutPanel1.Controls(j).Dispose()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Registers the customer behind an ADD label, then links the new customer to the request the
    ''' label belongs to.
    ''' </summary>
    Private Sub onbutton_click_cstmr(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LabelCstmr As Label = DirectCast(sender, Label)

        ' Swapping the prefix maps the clicked label to its mobile label, e.g. cstmr42 to mob42.
        Dim LabelMob As Label = DirectCast(FlowLayoutPanel1.Controls.Find(LabelCstmr.Name.Replace("cstmr", "mob"), True)(0), Label)

        Dim mob As String = LabelMob.Text

        Dim Mobile_cstmr_nam As String = InputBox("العميل غير مسجل هل تود تسجيله؟ " & Environment.NewLine & LabelMob.Text, "اسم العميل", "")

        ' Cancel or an empty box returns an empty string, so nothing happens; a name must have at
        ' least two characters.
        If Mobile_cstmr_nam.Length > 1 Then
            ' A customer with the same mobile or the same name blocks registration and shows the
            ' duplicate message instead.
            Dim adapter As SqlDataAdapter = New SqlDataAdapter(("select top(1) * from cstmr_tbl  where cstmr_mob = @mob or cstmr_nam = @nam  "), connsqlserver)
            adapter.SelectCommand.Parameters.AddWithValue("@mob", mob)
            adapter.SelectCommand.Parameters.AddWithValue("@nam", Mobile_cstmr_nam)
            Dim datable As New DataTable
            adapter.Fill(datable)
            ' The empty result table supplies the schema for NewRow, and the command builder turns
            ' the added row into an INSERT. A new customer starts with balance 0.
            If datable.Rows.Count = 0 Then
                'create cstmr
                'insert sql
                Dim row As DataRow = datable.NewRow
                row("cstmr_nam") = Mobile_cstmr_nam
                row("cstmr_mob") = mob
                row("cstmr_rased") = 0
                row("cstmr_typ") = "عميل"
                datable.Rows.Add(row)
                Dim builder As SqlCommandBuilder = New SqlCommandBuilder(adapter)
                adapter.Update(datable)

                'insert cstmr to hall tbl
                Dim adapter2 As SqlDataAdapter = New SqlDataAdapter(("select top(1) * from cstmr_tbl  where cstmr_mob = @mob  "), connsqlserver)
                adapter2.SelectCommand.Parameters.AddWithValue("@mob", mob)
                Dim datable2 As New DataTable
                adapter2.Fill(datable2)
                If datable2.Rows.Count <> 0 Then
                    Dim row1 As DataRow = datable2.Rows(0)
                    LabelCstmr.Text = row1.Item("cstmr_nam")

                    Dim adapter1 As SqlDataAdapter = New SqlDataAdapter(("select top(1) * from hall_tbl  where hall_id = @id  "), connsqlserver)
                    ' The hall id comes from the label name, e.g. cstmr42 gives 42.
                    adapter1.SelectCommand.Parameters.AddWithValue("@id", LabelCstmr.Name.Replace("cstmr", ""))
                    Dim datable1 As New DataTable
                    adapter1.Fill(datable1)
                    ' A request deleted on another device keeps nothing to write the customer to.
                    If datable1.Rows.Count <> 0 Then
                        Dim row2 As DataRow = datable1.Rows(0)
                        row2("hall_cstmr") = row1.Item("cstmr_nam")
                        row2("hall_cid") = row1.Item("cstmr_id")
                        Dim builder1 As SqlCommandBuilder = New SqlCommandBuilder(adapter1)
                        adapter1.Update(datable1)
                    End If
                    LabelCstmr.Cursor = Cursors.Default

                End If

            Else
                Guna.UI2.WinForms.MessageDialog.Show("فشل التسجيل" & Environment.NewLine & "عميل مسجل من قبل", "عميل مكرر", Guna.UI2.WinForms.MessageDialogButtons.OK, Guna.UI2.WinForms.MessageDialogIcon.Error)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the volume serial of the drive the program runs from through late-bound
    ''' FileSystemObject calls.
    ''' </summary>
    Private Function GetDriveSerialNumber() As String
        Dim OFS As Object
        Dim DiskDrive As Object
        Dim SerialDecNum As Integer
        OFS = CreateObject("Scripting.FileSystemObject")
        DiskDrive = OFS.GetDrive(OFS.GetDriveName(Application.StartupPath))

        If DiskDrive.IsReady Then
            ' The serial is a 32-bit value; a drive that is not ready gives -1 instead.
            SerialDecNum = DiskDrive.SerialNumber
        Else
            SerialDecNum = -1
        End If
        ' "X2" yields uppercase hex with at least two digits: 10 gives 0A, 255 gives FF, and -1
        ' gives FFFFFFFF.
        Return SerialDecNum.ToString("X2")
    End Function
    ''' <summary>
    ''' Looks up the device's group by the same drive serial used for the licence and keeps its name
    ''' in fr3; an unregistered device ends the process.
    ''' </summary>
    Private Sub froo3()

        Dim sqlfr3 As String
        sqlfr3 = " select top(1) * from froo3_tbl where froo3_d = @d"
        Dim ACommand As SqlCommand = New SqlCommand(sqlfr3, connsqlserver)
        ACommand.Parameters.AddWithValue("@d", GetDriveSerialNumber())
        Dim datAdapter As SqlDataAdapter = New SqlDataAdapter(ACommand)
        Dim datatable As DataTable = New DataTable
        datAdapter.Fill(datatable)
        If datatable.Rows.Count <> 0 Then
            fr3 = datatable.Rows(0)("froo3_nam")
        Else
            ' The process is killed right after the dialog, whatever the answer.
            Dim answer = MsgBox("الجهاز غير مسجل", MsgBoxStyle.YesNo)
            Diagnostics.Process.GetCurrentProcess().Kill()
            If answer = MsgBoxResult.Yes Then
                Diagnostics.Process.GetCurrentProcess().Kill()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Confirms a request the first time and clears its hall_stat flag on later confirms. In both
    ''' cases the list is cleared so the next refresh redraws it.
    ''' </summary>
    Private Sub onbutton_click_confirm(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim button As Guna.UI2.WinForms.Guna2Button = DirectCast(sender, Guna.UI2.WinForms.Guna2Button)
        Dim sql_X As String
        sql_X = "select top(1) * from hall_tbl where  hall_id = @id"
        Dim ACommandX As SqlCommand = New SqlCommand(sql_X, connsqlserver)
        ' The button name gives the id, e.g. btn42 gives 42.
        ACommandX.Parameters.AddWithValue("@id", button.Name.Replace("btn", ""))
        Dim datAdapterX As SqlDataAdapter = New SqlDataAdapter(ACommandX)
        Dim datatableX As DataTable = New DataTable
        datAdapterX.Fill(datatableX)
        ' The request was deleted on another device: nothing is saved and the list is just rebuilt.
        If datatableX.Rows.Count = 0 Then
            FlowLayoutPanel1.Controls.Clear()
            Exit Sub
        End If

        Dim rowX As DataRow = datatableX.Rows(0)
        ' A hall_chk of 0 marks an unconfirmed request. It receives the next number from the
        ' group's counter in chk_tbl, so a chk_tbl row must exist for fr3.
        If rowX.Item("hall_chk") = 0 Then
            Dim hall_ksm As Integer = 0
            Dim hall_shift As String = ""
            Dim hall_usr As String = ""

            Dim sql_Y As String = "select top(1) * from chk_tbl where chk_fr3 = @fr3 "
            Dim ACommandY As SqlCommand = New SqlCommand(sql_Y, connsqlserver)
            ACommandY.Parameters.AddWithValue("@fr3", fr3)
            Dim adapt As SqlDataAdapter = New SqlDataAdapter(ACommandY)
            Dim datatableY As New DataTable
            adapt.Fill(datatableY)
            Dim rowy As DataRow = datatableY.Rows(0)
            hall_shift = rowy.Item("chk_nam")

            ' The counter is saved before the request, e.g. chk_no 17 becomes 18 and the request
            ' is stored with hall_chk 18.
            rowy("chk_no") += 1
            hall_ksm = rowy.Item("chk_no")
            Dim builder As SqlCommandBuilder = New SqlCommandBuilder(adapt)
            adapt.Update(datatableY)
            rowX("hall_chk") = hall_ksm

            rowX("hall_fr3_nam") = fr3
            rowX("hall_shift") = hall_shift
            ' hall_usr is never assigned above, so an empty string is stored.
            rowX("hall_usr") = hall_usr
            rowX("status") = "confirmed"


        ElseIf rowX.Item("hall_stat") = "True" Then
            rowX("hall_stat") = 0
        Else
            ' Neither unconfirmed nor flagged: nothing changes and the list is just cleared.
            FlowLayoutPanel1.Controls.Clear()
            Exit Sub
        End If
        ' One UPDATE covers both branches above, whichever columns they changed.
        Dim builderX As SqlCommandBuilder = New SqlCommandBuilder(datAdapterX)
        datAdapterX.Update(datatableX)
        ' Clearing the list makes the next tick rebuild it from the database, because list_requests adds
        ' the panels that are missing.
        FlowLayoutPanel1.Controls.Clear()

    End Sub
    ''' <summary>
    ''' Deletes the request behind the X button; a request already gone is simply skipped before the
    ''' list is cleared.
    ''' </summary>
    Private Sub onbutton_click_x(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim button As Guna.UI2.WinForms.Guna2Button = DirectCast(sender, Guna.UI2.WinForms.Guna2Button)
        Dim sql_X As String
        sql_X = "select top(1) * from hall_tbl where  hall_id = @id"
        Dim ACommandX As SqlCommand = New SqlCommand(sql_X, connsqlserver)
        ACommandX.Parameters.AddWithValue("@id", button.Name.Replace("btn", ""))
        Dim datAdapterX As SqlDataAdapter = New SqlDataAdapter(ACommandX)
        Dim datatableX As DataTable = New DataTable
        datAdapterX.Fill(datatableX)
        If datatableX.Rows.Count <> 0 Then
            datatableX.Rows(0).Delete()

            Dim builderX As SqlCommandBuilder = New SqlCommandBuilder(datAdapterX)
            datAdapterX.Update(datatableX)
        End If
        FlowLayoutPanel1.Controls.Clear()

    End Sub

    ''' <summary>
    ''' The licence check must run first because it sets the branch catalog that froo3 and every
    ''' later query use.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        jalronia_135()
        ' Without a licence the activation form is open: the device group and the timer are not reached.
        If activ.Visible Then Exit Sub
        froo3()
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Toggles between a small top-right button and a full-height side list; VisibleChanged on the
    ''' list triggers the rebuild.
    ''' </summary>
    Private Sub collapse_expand()
        If FlowLayoutPanel1.Visible = True Then
            ' Collapsed, the form is only as tall as btn001 and sits at the right screen edge,
            ' btn001.Height + 10 pixels from the top.
            Me.Width = 150
            Me.Height = btn001.Height
            Me.Location = New Point((Screen.PrimaryScreen.Bounds.Width - Me.Width), btn001.Height + 10)
            FlowLayoutPanel1.Visible = False
            closbtn.Visible = False

        Else
            ' The list is cleared before it becomes visible. VisibleChanged then calls list_requests,
            ' which rebuilds every panel.
            FlowLayoutPanel1.Controls.Clear()
            ' Expanded, the form is 386 wide, flush with the right edge, and as tall as the
            ' working area, so panels of width 371 fit.
            Me.Width = 386
            Me.Location = New Point(Screen.PrimaryScreen.Bounds.Width - Me.Width, 2)
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height
            FlowLayoutPanel1.Visible = True
            closbtn.Visible = True

        End If
    End Sub

    Private Sub btn001_Click(sender As Object, e As EventArgs) Handles btn001.Click
    End Sub
    ''' <summary>
    ''' Drag state shared by the three btn001 mouse handlers; the stored point is where the press
    ''' happened inside the button.
    ''' </summary>
    Dim MoveForm As Boolean
    Dim MoveForm_MousePosition As Point
    ''' <summary>
    ''' A left press on btn001 starts dragging the whole form.
    ''' </summary>
    Private Sub btn001_MouseDown(sender As Object, e As MouseEventArgs) Handles btn001.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            MoveForm = True
            Me.Cursor = Cursors.NoMove2D
            MoveForm_MousePosition = e.Location
        End If
    End Sub

    Private Sub btn001_MouseMove(sender As Object, e As MouseEventArgs) Handles btn001.MouseMove
        If MoveForm Then
            ' Because the button moves with the form, e.Location stays relative to the press, e.g.
            ' pressed at (20,10) and moved to (25,12) shifts the form by (5,2).
            Me.Location = Me.Location + (e.Location - MoveForm_MousePosition)
        End If
    End Sub

    Private Sub btn001_MouseUp(sender As Object, e As MouseEventArgs) Handles btn001.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            MoveForm = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btn001_DoubleClick(sender As Object, e As EventArgs) Handles btn001.DoubleClick
        collapse_expand()
    End Sub

    ''' <summary>
    ''' Fires when collapse_expand shows the list, so panels appear at once instead of waiting for
    ''' the next tick.
    ''' </summary>
    Private Sub FlowLayoutPanel1_VisibleChanged(sender As Object, e As EventArgs) Handles FlowLayoutPanel1.VisibleChanged
        If FlowLayoutPanel1.Visible Then
            list_requests()
        End If
    End Sub

    ''' <summary>
    ''' Cancelling every close request keeps the window open; Ctrl+T and closbtn are the remaining
    ''' ways out.
    ''' </summary>
    Private Sub timer_form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Ctrl+T ends the whole process at once.
    ''' </summary>
    Private Sub timer_form_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.T And e.Control = True Then
            Diagnostics.Process.GetCurrentProcess().Kill()
        End If
    End Sub

    ''' <summary>
    ''' Disposing the form goes straight to releasing it without a Close call.
    ''' </summary>
    Private Sub closbtn_Click(sender As Object, e As EventArgs) Handles closbtn.Click
        Me.Dispose()
    End Sub
End Class
