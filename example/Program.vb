' Does the calling program's part: opens the database file named first, checks the stored version
' named second, and upgrades it.
Module Program
    Sub Main(ByVal args() As String)
        Dim conn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & args(0))
        conn.Open()
        Dim data As New CreatingData_kdczy.CreatingData_kdczy
        Console.WriteLine("Upgrade due: " & data.ISUPDATA(args(1)))
        Console.WriteLine("Version: " & data.Creating(conn, args(1)))
        conn.Close()
    End Sub
End Module
