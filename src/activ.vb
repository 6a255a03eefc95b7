' Registers the user's name, mobile, title and activity fields, together with the serial number of
' the drive the program runs from, into table tbl over the shared connsqlserver connection, but
' only when no row already holds that mobile or that serial. Submitting ends the process
' afterwards, as do the close button and closing the form.
Imports System.Data.SqlClient
Imports Guna.UI2.WinForms
Public Class activ

    Public msgturbo As MessageDialog
    Public tbtn As MessageDialogButtons
    Public ticn As MessageDialogIcon

    ''' <summary>
    ''' Reads the volume serial through the COM FileSystemObject and formats it as hex, for example
    ''' 4096 becomes "1000"; a drive that is not ready gives -1, which formats as "FFFFFFFF".
    ''' </summary>
    Private Function GetDriveSerialNumber() As String
        Dim Ser As Integer
        With CreateObject("Scripting.FileSystemObject")
            Dim D = .GetDrive(.GetDriveName(Application.StartupPath))
            If D.IsReady Then Ser = D.SerialNumber Else Ser = -1
        End With
        Return Ser.ToString("X2")
    End Function

    Private Sub mkhznbtn_Click(sender As Object, e As EventArgs) Handles mkhznbtn.Click

        ' Or does not short-circuit, so every check runs; the mobile must be numeric and at least
        ' 11 characters.
        If cstmrtxt.Text = "" Or Not IsNumeric(mobtxt.Text) Or titltxt.Text = "" Or nshattxt.Text = "" Or mobtxt.Text.Length < 11 Then
            MessageDialog.Show("برجاء اكمال البيانات")
        Else
            Try
                ' A match on either the mobile or the drive serial counts as already registered,
                ' and SELECT * also gives the empty table the column schema that NewRow needs.
                Dim DATA_ADAPTER As New SqlClient.SqlDataAdapter("select top(1) * from tbl where mob = @mob or px2 = @px2", connsqlserver)
                DATA_ADAPTER.SelectCommand.Parameters.AddWithValue("@mob", mobtxt.Text)
                DATA_ADAPTER.SelectCommand.Parameters.AddWithValue("@px2", GetDriveSerialNumber())
                Dim DATA_set As New DataSet
                Dim DATA_TABLE As New DataTable
                With DATA_ADAPTER
                    .Fill(DATA_set)
                End With
                DATA_TABLE = DATA_set.Tables(0)
                If DATA_TABLE.Rows.Count = 0 Then
                    Dim NEW_ROW As DataRow = DATA_TABLE.NewRow
                    NEW_ROW("cstmr") = cstmrtxt.Text
                    NEW_ROW("mob") = mobtxt.Text
                    NEW_ROW("title") = titltxt.Text
                    NEW_ROW("nshat") = nshattxt.Text
                    NEW_ROW("px2") = GetDriveSerialNumber()
                    DATA_TABLE.Rows.Add(NEW_ROW)
                    ' The builder derives the INSERT command from the select query, so it must
                    ' exist before Update runs.
                    Dim COMMAND_BULDER As New SqlCommandBuilder(DATA_ADAPTER)
                    With DATA_ADAPTER
                        .Update(DATA_TABLE)
                    End With
                Else
                    ' Shows the stored mobile, which can differ from the one typed when the match
                    ' was on the drive serial.
                    Dim telmsg As String = DATA_TABLE.Rows(0).Item("mob").ToString
                    MessageDialog.Show(" مسجل من قبل" & Environment.NewLine & telmsg)
                End If
            Catch ex As Exception
                MsgBox(" ERROR CODE 135 turbo" & Environment.NewLine & Environment.NewLine & " CALL :-  01000000000  مدير الشركه/سامي النجار" & Environment.NewLine & Environment.NewLine & "يمكنك الاتصال و تجربه نسختك التجريبيه وطلب نسخه اونلاين باشتراك شهري رمزي")
                Process.GetCurrentProcess().Kill()
            End Try

            ' Ends the process whether the row was inserted or was a duplicate.
            Process.GetCurrentProcess.Kill()
        End If

    End Sub

    Private Sub Guna2CircleButton21_Click(sender As Object, e As EventArgs) Handles Guna2CircleButton21.Click
        Process.GetCurrentProcess().Kill()
    End Sub

    ''' <summary>
    ''' Closing the form by any route ends the whole process.
    ''' </summary>
    Private Sub activ_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Process.GetCurrentProcess().Kill()
    End Sub
End Class
