' Module-wide shared state: one SQL Server connection object and Guna message dialog settings.
Imports System.Data.SqlClient
Imports Guna.UI2.WinForms

Module Module1
    Public connsqlserver As New SqlConnection
    Private srvr0 As String
    Private db As String
    Public msgturbo As MessageDialog
    Public tbtn As MessageDialogButtons
    Public ticn As MessageDialogIcon

End Module
