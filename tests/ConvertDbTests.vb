Imports System.IO
Imports Mono.Data.Sqlite
Imports ARConvertDb

Public Class ConvertDbTests

    Private Shared Function ConnStr(ByVal strFile As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFile
    End Function

    Private Shared Sub Exec(ByVal strFile As String, ByVal strSql As String, ByVal ParamArray values() As Object)
        ' The values bind by position as @p0, @p1 and so on.
        Using con As New SqliteConnection("Data Source=" & strFile), cmd As New SqliteCommand(strSql, con)
            con.Open()
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Each row of the query as its values joined by commas.</summary>
    Private Shared Function Query(ByVal strFile As String, ByVal strSql As String) As String()
        Using da As New SqliteDataAdapter(strSql, "Data Source=" & strFile), dt As New DataTable
            da.Fill(dt)
            ' Null fields join as empty text, and booleans as True or False.
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)).ToArray()
        End Using
    End Function

    ''' <summary>An old database with a Master row for each Action code 0 to 6 and 9, and Filters when asked; a new one made from NewDb.sql.</summary>
    Private Shared Function MakeDatabases(ByVal blnFilters As Boolean) As String()
        Dim strOld As String = Path.GetTempFileName(), strNew As String = Path.GetTempFileName()
        Exec(strOld, "CREATE TABLE Master (RName TEXT, Type INTEGER, SubType INTEGER, ProcessOn TEXT, Freq INTEGER, eAddr TEXT, eBody TEXT, eSubject TEXT, AutoRun BOOLEAN, Action INTEGER)")
        For Each intAction As Integer In {0, 1, 2, 3, 4, 5, 6, 9}
            Exec(strOld, "INSERT INTO Master VALUES (@p0, 1, 2, 'Monday', 3, 'a@example.com', 'Body', 'Subject', 1, @p1)", "Report " & intAction, intAction)
        Next
        If blnFilters Then
            Exec(strOld, "CREATE TABLE Filters (RName TEXT, FilterNo INTEGER, FilterVal TEXT)")
            Exec(strOld, "INSERT INTO Filters VALUES ('Report 1', 1, 'Class A'), ('Report 2', 2, 'Vendor B')")
        End If
        ' NewDb.sql is read from the folder of the assembly holding clsConvert, with CodeBase
        ' turned from a URI into a local path.
        Dim strDir As String = Path.GetDirectoryName(New Uri(GetType(clsConvert).Assembly.CodeBase).LocalPath)
        Exec(strNew, File.ReadAllText(Path.Combine(strDir, "NewDb.sql")))
        Return {strOld, strNew}
    End Function

    <Fact>
    Public Sub OldReportsAndFiltersAreCopied()
        Dim files = MakeDatabases(True)
        Assert.True(New clsConvert().funConvertDb(ConnStr(files(0)), ConnStr(files(1))))
        ' Preview, Print, Email for the Action codes 0 to 6, and 9 taken as 0.
        Dim switches = {"True,False,False", "False,True,False", "False,False,True", "True,True,False", "False,True,True", "True,False,True", "True,True,True", "True,False,False"}
        ' Each code is paired with the switch triple at the same index.
        Dim codes = {0, 1, 2, 3, 4, 5, 6, 9}
        ' The columns from Edition on are not in the old Master table, so their values come from
        ' the conversion or the new schema.
        Assert.Equal(codes.Select(Function(c, i) "Report " & c & ",1,2,Monday,3,a@example.com,Body,Subject,True,US2004,,0," & switches(i) & ",False,,False,,False,"),
                     Query(files(1), "SELECT RName, Type, SubType, ProcessOn, Freq, eAddr, eBody, eSubject, AutoRun, Edition, QBDataFile, EmailAtt, Preview, Print, Email, Fax, FaxDev, FTP, FTPsite, Web, Website FROM Master ORDER BY ID"))
        Assert.Equal({"Report 1,1,Class A", "Report 2,2,Vendor B"}, Query(files(1), "SELECT RName, FilterNo, FilterVal FROM Filters ORDER BY ID"))
        Array.ForEach(files, AddressOf File.Delete)
    End Sub

    <Fact>
    Public Sub MissingTableOrFileGivesFalse()
        Dim files = MakeDatabases(False)
        Using closer As New BoxCloser
            ' No Filters table: the reports are written, the filters fail with a message.
            Assert.False(New clsConvert().funConvertDb(ConnStr(files(0)), ConnStr(files(1))))
            ' The Master rows stay written even though the filter copy failed afterwards.
            Assert.Equal(8, Query(files(1), "SELECT * FROM Master").Length)
            ' No old file: nothing more is written.
            Assert.False(New clsConvert().funConvertDb(ConnStr(files(0) & ".missing"), ConnStr(files(1))))
            Assert.Equal(8, Query(files(1), "SELECT * FROM Master").Length)
            ' Only one message box appears over both failing calls.
            Assert.Single(closer.Captions)
        End Using
        Array.ForEach(files, AddressOf File.Delete)
    End Sub
End Class
