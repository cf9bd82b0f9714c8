' Compares a stored schema version with the latest version held in the string table. For a
' recognised older version, it runs that version's schema commands and those of each later version.
' ISUPDATA decides whether an upgrade is due. Creating picks the commands by exact version match
' and calls the shared helpers, each of which runs one command text. Creating returns the latest
' version in every case.
Imports System.Data.OleDb

Public Class CreatingData_kdczy
    ''' <summary>
    ''' Read once per instance; both ISUPDATA and Creating compare against it.
    ''' </summary>
    Dim latestVersion As String = StringTable.GetString(0)
    Public Function ISUPDATA(ByVal banben As String) As Boolean
        ' Val reads the leading number of each string, so "2.1" against "2.0" gives 2.1 > 2.0 and
        ' True; a string with no leading number counts as 0.
        If Val(latestVersion) > Val(banben) Then Return True
        Return False
    End Function
    Public Function Creating(ByVal conn As OleDbConnection, ByVal banben As String) As String
        ' Any failing command is skipped and the next step still runs, so Creating still returns
        ' the latest version.
        On Error Resume Next
        ' Matches the exact version string, not its numeric value; only two versions run commands,
        ' and the first runs its five in the order shown, then the second's one.
        Select Case banben
            Case StringTable.GetString(10)
                Creating = latestVersion
            Case StringTable.GetString(16)
                Creatingyouhuibiao(conn)
                Creatingyouhuibiaomoban(conn)
                Creatingyouhuilie(conn)
                Creatingzhongliangqujianlie(conn)
                Creatingzhongliangqujian(conn)
                Creating = latestVersion
                banben = StringTable.GetString(22)
                Creatingyjkzdlielie(conn)
            Case StringTable.GetString(22)
                Creatingyjkzdlielie(conn)
                Creating = latestVersion
            Case Else
                Creating = latestVersion
        End Select
    End Function
    Public Shared Function Creatingyouhuibiao(ByVal conn As OleDbConnection) As Boolean
        Dim sqlstr As String = StringTable.GetString(32)
        Dim cmd As New OleDbCommand(sqlstr, conn)
        ' True only when ExecuteNonQuery reports more than zero affected rows; Creating ignores
        ' this result.
        Return cmd.ExecuteNonQuery() > 0
    End Function
    Public Shared Function Creatingyouhuibiaomoban(ByVal conn As OleDbConnection) As Boolean
        Dim sqlstr As String = StringTable.GetString(326)
        Dim cmd As New OleDbCommand(sqlstr, conn)
        Return cmd.ExecuteNonQuery() > 0
    End Function
    Public Shared Function Creatingzhongliangqujian(ByVal conn As OleDbConnection) As Boolean
        Dim sqlstr As String = StringTable.GetString(612)
        Dim cmd As New OleDbCommand(sqlstr, conn)
        Return cmd.ExecuteNonQuery() > 0
    End Function
    Public Shared Function Creatingyouhuilie(ByVal conn As OleDbConnection) As Boolean
        Dim sqlstr As String = StringTable.GetString(902)
        Dim cmd As New OleDbCommand(sqlstr, conn)
        Return cmd.ExecuteNonQuery() > 0
    End Function
    Public Shared Function Creatingzhongliangqujianlie(ByVal conn As OleDbConnection) As Boolean
        Dim sqlstr As String = StringTable.GetString(976)
        Dim cmd As New OleDbCommand(sqlstr, conn)
        Return cmd.ExecuteNonQuery() > 0
    End Function
    Public Shared Function Creatingyjkzdlielie(ByVal conn As OleDbConnection) As Boolean
        Dim sqlstr As String = StringTable.GetString(1052)
        Dim cmd As New OleDbCommand(sqlstr, conn)
        Return cmd.ExecuteNonQuery() > 0
    End Function
End Class
