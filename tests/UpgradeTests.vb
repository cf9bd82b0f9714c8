' Runs the jobs through the real classes on a new SQLite file, with the example's made-up table.
Public Class UpgradeTests
    Private Function NewDatabase() As OleDbConnection
        Dim conn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IO.Path.GetTempFileName())
        conn.Open()
        Return conn
    End Function

    Private Function Query(ByVal conn As OleDbConnection, ByVal sql As String) As String
        Return CStr(New OleDbCommand(sql, conn).ExecuteScalar() & "")
    End Function

    Private Function Names(ByVal conn As OleDbConnection) As String
        Return Query(conn, "SELECT group_concat(name) FROM (SELECT name FROM sqlite_master ORDER BY name)")
    End Function

    <Fact>
    Public Sub ISUPDATA_IsTrueForAnOlderVersionOnly()
        Dim data As New CreatingData_kdczy.CreatingData_kdczy
        Assert.True(data.ISUPDATA("1.0"))
        Assert.False(data.ISUPDATA("3.0"))
    End Sub

    <Fact>
    Public Sub Creating_From1_0_RunsTheFiveCommandsInOrder()
        Dim conn = NewDatabase()
        Assert.Equal("3.0", New CreatingData_kdczy.CreatingData_kdczy().Creating(conn, "1.0"))
        Assert.Equal("a,b,i", Names(conn))
        Assert.Equal("1", Query(conn, "SELECT count(*) FROM a WHERE x = 1 AND y IS NULL"))
    End Sub

    <Fact>
    Public Sub Helper_IsTrueOnlyWhenRowsAreAffected()
        Dim conn = NewDatabase()
        Assert.False(CreatingData_kdczy.CreatingData_kdczy.Creatingyouhuibiao(conn))
        Assert.True(CreatingData_kdczy.CreatingData_kdczy.Creatingyouhuibiaomoban(conn))
    End Sub
End Class
