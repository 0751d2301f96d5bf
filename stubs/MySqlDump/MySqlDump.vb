' Stand-in for mysqldump.exe, the MySQL client that the backup (mdiform Backup_Click) runs from
' the program's folder. It hands its arguments to this machine's mariadb-dump and waits for it.
' Over TCP, as the Windows client reaches "localhost"; mariadb-dump would look for a socket.
Module MySqlDump
    Function Main(ByVal Args() As String) As Integer
        Dim Quoted = Args.Select(Function(a) """" & a.Replace("\", "\\").Replace("""", "\""") & """")
        Dim Dump As New Diagnostics.Process With {.StartInfo = New Diagnostics.ProcessStartInfo("mariadb-dump", "--protocol=tcp " & String.Join(" ", Quoted)) With {.UseShellExecute = False}}
        Dump.Start()
        Dump.WaitForExit()
        Return Dump.ExitCode
    End Function
End Module
