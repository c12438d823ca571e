' Stands in for the Microsoft Jet 4.0 database engine under ADO/ADOX/OleDb: the database file named
' by the Data Source of a Jet connection string (sdmsp.mdb) is a SQLite database, opened through
' Mono's Mono.Data.Sqlite. Column types map to SQLite declared types and back; the Jet SQL the
' program sends is turned into SQLite SQL.
Imports System.Data.Common
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite
Imports ADOX

Friend Module JetEngine

    ' A connection, not yet opened, to the file of a Jet connection string. The backslashes of a
    ' Windows path become this system's separator. Like Jet, a missing file is an error unless
    ' the database is being created.
    Friend Function NewConnection(ByVal connect As String, Optional ByVal create As Boolean = False) As SqliteConnection
        Dim lite As New SqliteConnectionStringBuilder()
        lite.DataSource = DataSource(connect)
        lite.FailIfMissing = Not create
        Return New SqliteConnection(lite.ConnectionString)
    End Function

    Friend Function DataSource(ByVal connect As String) As String
        Dim jet As New DbConnectionStringBuilder()
        jet.ConnectionString = connect
        Return CStr(jet("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    Friend Function Connect(ByVal connectString As String) As SqliteConnection
        Connect = NewConnection(connectString)
        Connect.Open()
    End Function

    ' Jet SQL to SQLite: "DELETE * FROM t" has no "*" in SQLite. Brackets and TRUE are the same.
    Friend Function JetSql(ByVal sql As String) As String
        Return Regex.Replace(sql, "^\s*DELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
    End Function

    Friend Function Execute(ByVal cn As SqliteConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Using cmd As New SqliteCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Friend Function Execute(ByVal connect As String, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Using cn As SqliteConnection = JetEngine.Connect(connect)
            Return Execute(cn, sql, values)
        End Using
    End Function

    Friend Function Query(ByVal connect As String, ByVal sql As String) As List(Of Object())
        Query = New List(Of Object())
        Using cn As SqliteConnection = JetEngine.Connect(connect), cmd As New SqliteCommand(sql, cn), r As SqliteDataReader = cmd.ExecuteReader()
            While r.Read()
                Dim row(r.FieldCount - 1) As Object
                r.GetValues(row)
                Query.Add(row)
            End While
        End Using
    End Function

    Friend Function SqlType(ByVal col As Column) As String
        Select Case col.Type
            Case DataTypeEnum.adSmallInt : Return "SMALLINT"
            Case DataTypeEnum.adInteger : Return "INTEGER"
            Case DataTypeEnum.adSingle : Return "SINGLE"
            Case DataTypeEnum.adBoolean : Return "BOOLEAN"
            Case DataTypeEnum.adNumeric : Return "NUMERIC(" & col.Precision & "," & col.NumericScale & ")"
            Case Else : Return "VARCHAR(" & col.DefinedSize & ")"
        End Select
    End Function

    Friend Function AdoType(ByVal declared As String) As DataTypeEnum
        declared = declared.ToUpperInvariant()
        If declared.StartsWith("SMALLINT") Then Return DataTypeEnum.adSmallInt
        If declared.StartsWith("INT") Then Return DataTypeEnum.adInteger
        If declared.StartsWith("SINGLE") Then Return DataTypeEnum.adSingle
        If declared.StartsWith("BOOLEAN") Then Return DataTypeEnum.adBoolean
        If declared.StartsWith("NUMERIC") Then Return DataTypeEnum.adNumeric
        Return DataTypeEnum.adVarWChar
    End Function

    ' A value as a field of this type holds it; like Jet, a value that does not convert is an error.
    Friend Function Coerce(ByVal value As Object, ByVal type As DataTypeEnum) As Object
        If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
        Select Case type
            Case DataTypeEnum.adSmallInt : Return CShort(value)
            Case DataTypeEnum.adInteger : Return CInt(value)
            Case DataTypeEnum.adSingle : Return CSng(value)
            Case DataTypeEnum.adBoolean : Return CBool(value)
            Case DataTypeEnum.adNumeric : Return CDec(value)
            Case Else : Return CStr(value)
        End Select
    End Function

    ' The error ADO and ADOX raise for a name that is not in a collection.
    Friend Function NotFound() As Exception
        Return New COMException("Item cannot be found in the collection corresponding to the requested name or ordinal.", &H800A0CC1)
    End Function

End Module
