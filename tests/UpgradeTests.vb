' Runs ISUPDATA, Creating and a helper on a new SQLite file, with the example's made-up table.
Public Class UpgradeTests
    Private Function NewDatabase() As OleDbConnection
        Dim conn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IO.Path.GetTempFileName())
        conn.Open()
        Return conn
    End Function

    Private Function Query(ByVal conn As OleDbConnection, ByVal sql As String) As String
        ' Appending "" turns a NULL scalar into an empty string, so an empty result compares equal
        ' to "".
        Return New OleDbCommand(sql, conn).ExecuteScalar() & ""
    End Function

    Private Function Names(ByVal conn As OleDbConnection) As String
        ' Sorting in the subquery yields the schema names in name order, for example "a,b,c,i"; an
        ' empty database yields "".
        Return Query(conn, "SELECT group_concat(name) FROM (SELECT name FROM sqlite_master ORDER BY name)")
    End Function

    ' An empty or non-numeric stored version counts as 0.
    <Theory>
    <InlineData("1.0", True)>
    <InlineData("3.0", False)>
    <InlineData("4.0", False)>
    <InlineData("", True)>
    <InlineData("abc", True)>
    Public Sub ISUPDATA_IsTrueForAnOlderVersionOnly(ByVal banben As String, ByVal due As Boolean)
        ' The stored version equal to 3.0 is not due, so only versions below it return True.
        Assert.Equal(due, New CreatingData_kdczy.CreatingData_kdczy().ISUPDATA(banben))
    End Sub

    <Theory>
    <InlineData("2.0", "c")>
    <InlineData("3.0", "")>
    <InlineData("9.9", "")>
    Public Sub Creating_RunsOnlyTheCommandsOfItsVersion(ByVal banben As String, ByVal created As String)
        Dim conn = NewDatabase()
        ' In every case the returned version is "3.0"; from 2.0 only c is created, and from 3.0 or
        ' above nothing is created.
        Assert.Equal("3.0", New CreatingData_kdczy.CreatingData_kdczy().Creating(conn, banben))
        Assert.Equal(created, Names(conn))
    End Sub

    ' With table a already there the first command fails; it is skipped and the rest still run, 2.0's too.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Creating_From1_0_RunsItsFiveCommandsInOrderThen2_0s(ByVal firstCommandFails As Boolean)
        Dim conn = NewDatabase()
        ' Creating table a first makes Creating's first command fail.
        If firstCommandFails Then Query(conn, "CREATE TABLE a (x)")
        Assert.Equal("3.0", New CreatingData_kdczy.CreatingData_kdczy().Creating(conn, "1.0"))
        Assert.Equal("a,b,c,i", Names(conn))
        ' Exactly one row with x = 1 and a NULL y must exist in table a.
        Assert.Equal("1", Query(conn, "SELECT count(*) FROM a WHERE x = 1 AND y IS NULL"))
    End Sub

    <Fact>
    Public Sub Helper_IsTrueOnlyWhenRowsAreAffected()
        Dim conn = NewDatabase()
        ' On an empty database, no rows are affected, so this returns False.
        Assert.False(CreatingData_kdczy.CreatingData_kdczy.Creatingyouhuibiao(conn))
        Assert.True(CreatingData_kdczy.CreatingData_kdczy.Creatingyouhuibiaomoban(conn))
        ' After the template helper has run, the same call now throws.
        Assert.ThrowsAny(Of Exception)(Function() CreatingData_kdczy.CreatingData_kdczy.Creatingyouhuibiao(conn))
    End Sub
End Class
