' Stand-in for the program's hidden string table: returns the text of the line "offset<TAB>text"
' of a plain StringTable.txt beside the running program. It decodes nothing.
Public Class StringTable
    Public Shared Function GetString(ByVal offset As Integer) As String
        For Each line As String In IO.File.ReadLines(IO.Path.Combine(AppContext.BaseDirectory, "StringTable.txt"))
            Dim parts() As String = line.Split(ControlChars.Tab, 2)
            If parts(0) = CStr(offset) Then Return parts(1)
        Next
        Return Nothing
    End Function
End Class
