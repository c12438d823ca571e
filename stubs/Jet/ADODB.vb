' Stands in for ADODB (Microsoft ActiveX Data Objects 2.x) with a static client cursor over the Jet
' 4.0 provider: the Recordset modSettings opens on a table of sdmsp.mdb (the SQLite file of
' JetEngine), with Find, the Move methods, AddNew, Update, Delete and batch writes through
' UpdateBatch. A text command (adCmdText) runs a statement that returns no rows, which leaves the
' recordset closed.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite
Imports ADOX

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockBatchOptimistic = 4
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
        adCmdTable = 2
    End Enum

    Public Enum AffectEnum
        adAffectCurrent = 1
        adAffectAllChapters = 4
    End Enum

    Public Enum SearchDirectionEnum
        adSearchForward = 1
    End Enum

    Public Enum BookmarkEnum
        adBookmarkFirst = 1
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum EditModeEnum
        adEditNone = 0
        adEditAdd = 2
    End Enum

    ' The connection of a catalog, which ActiveConnection gives and Catalog.Create hands back; each
    ' statement here opens and closes its own.
    Public Class Connection
        Public ConnectionString As String
        Public State As ObjectStateEnum = ObjectStateEnum.adStateOpen

        ''' <summary>
        ''' Close only marks the state closed and releases nothing, since this class holds no
        ''' database connection, unlike ADO's Connection.Close, which closes the open connection.
        ''' </summary>
        Public Sub Close()
            State = ObjectStateEnum.adStateClosed
        End Sub
    End Class

    Public Class Recordset
        Private Class Row
            Public Id As Object          ' the SQLite rowid; Nothing until the row is written
            Public Values() As Object
            Public Changed As Boolean
            Public Deleted As Boolean
        End Class

        Private m_Connect As String
        Private m_Table As String
        Private m_ReadOnly As Boolean
        Private m_Names As New List(Of String)
        Private m_Types As New List(Of DataTypeEnum)
        Private m_Rows As List(Of Row)
        Private m_Pos As Integer

        Public Sub Open(ByVal Source As Object, ByVal ActiveConnection As Object, Optional ByVal CursorType As CursorTypeEnum = -1, Optional ByVal LockType As LockTypeEnum = -1, Optional ByVal Options As CommandTypeEnum = -1)
            If m_Rows IsNot Nothing Then Throw New COMException("Operation is not allowed when the object is open.", &H800A0E79)
            ' A text command is executed and nothing more, so even a SELECT leaves the recordset
            ' closed with no rows, whereas ADO would open it on the rows returned.
            If Options = CommandTypeEnum.adCmdText Then
                Execute(CStr(ActiveConnection), JetSql(Source))
                Exit Sub
            End If
            m_Connect = ActiveConnection
            m_Table = Source
            m_ReadOnly = (LockType = LockTypeEnum.adLockReadOnly)
            m_Rows = New List(Of Row)
            Using cn As SqliteConnection = Connect(m_Connect), cmd As New SqliteCommand("SELECT _rowid_, * FROM [" & m_Table & "]", cn), r As SqliteDataReader = cmd.ExecuteReader()
                For i As Integer = 1 To r.FieldCount - 1
                    m_Names.Add(r.GetName(i))
                    m_Types.Add(AdoType(r.GetDataTypeName(i)))
                Next
                While r.Read()
                    Dim row As New Row With {.Id = r.GetValue(0), .Values = New Object(m_Names.Count - 1) {}}
                    For i As Integer = 0 To m_Names.Count - 1
                        row.Values(i) = Coerce(r.GetValue(i + 1), m_Types(i))
                    Next
                    m_Rows.Add(row)
                End While
            End Using
            m_Pos = 0
        End Sub

        Public Sub Close()
            m_Rows = Nothing
            m_Names.Clear()
            m_Types.Clear()
        End Sub

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(m_Rows Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        ' A row added with AddNew is being edited until UpdateBatch writes it.
        Public ReadOnly Property EditMode As EditModeEnum
            Get
                Return If(Not EOF AndAlso m_Rows(m_Pos).Id Is Nothing AndAlso m_Rows(m_Pos).Changed, EditModeEnum.adEditAdd, EditModeEnum.adEditNone)
            End Get
        End Property

        ''' <summary>
        ''' This only drops a row added with AddNew; field changes to an existing row stay in place,
        ''' unlike ADO, whose CancelUpdate also discards edits made to the current row.
        ''' </summary>
        Public Sub CancelUpdate()
            If EditMode = EditModeEnum.adEditAdd Then m_Rows.RemoveAt(m_Pos)
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return m_Pos >= m_Rows.Count
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return m_Rows.Where(Function(r) Not r.Deleted).Count()
            End Get
        End Property

        Public Sub MoveFirst()
            m_Pos = 0
            SkipDeleted()
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New COMException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.", &H800A0BCD)
            m_Pos += 1
            SkipDeleted()
        End Sub

        Private Sub SkipDeleted()
            While Not EOF AndAlso m_Rows(m_Pos).Deleted
                m_Pos += 1
            End While
        End Sub

        ' ADO criteria "[Column] = 'text'" or "[Column] = number". Without Start the search begins at
        ' the current row; a failed search leaves the recordset at EOF.
        Public Sub Find(ByVal Criteria As String, Optional ByVal SkipRecords As Integer = 0, Optional ByVal SearchDirection As SearchDirectionEnum = SearchDirectionEnum.adSearchForward, Optional ByVal Start As Object = Nothing)
            Dim m As Match = Regex.Match(Criteria, "^\s*\[?(.+?)\]?\s*=\s*(.*?)\s*$")
            If Not m.Success Then Throw New COMException("Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.", &H800A0BB9)
            Dim col As Integer = Index(m.Groups(1).Value)
            Dim text As String = m.Groups(2).Value
            ' Any Start value at all restarts the search at the first row, whereas ADO starts at
            ' the bookmark passed; only the "=" operator is accepted, not ADO's other comparisons
            ' or LIKE.
            If Start IsNot Nothing Then m_Pos = 0
            m_Pos += SkipRecords
            Do Until EOF
                Dim v As Object = m_Rows(m_Pos).Values(col)
                If Not m_Rows(m_Pos).Deleted AndAlso Not IsDBNull(v) Then
                    If text.StartsWith("'") Then
                        If String.Equals(CStr(v), text.Substring(1, text.Length - 2).Replace("''", "'"), StringComparison.OrdinalIgnoreCase) Then Exit Sub
                    ElseIf CDbl(v) = Val(text) Then
                        Exit Sub
                    End If
                End If
                m_Pos += 1
            Loop
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Friend Function Index(ByVal name As String) As Integer
            Index = m_Names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If Index < 0 Then Throw NotFound()
        End Function

        Friend Property Value(ByVal col As Integer) As Object
            Get
                Return m_Rows(m_Pos).Values(col)
            End Get
            Set(ByVal v As Object)
                CheckUpdatable()
                m_Rows(m_Pos).Values(col) = Coerce(v, m_Types(col))
                m_Rows(m_Pos).Changed = True
            End Set
        End Property

        Private Sub CheckUpdatable()
            If m_ReadOnly Then Throw New COMException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.", &H800A0CB3)
        End Sub

        Public Sub AddNew()
            CheckUpdatable()
            m_Rows.Add(New Row With {.Values = Enumerable.Repeat(Of Object)(DBNull.Value, m_Names.Count).ToArray(), .Changed = True})
            m_Pos = m_Rows.Count - 1
        End Sub

        Public Sub Update(ByVal Fields As Object, ByVal Values As Object)
            Value(Index(CStr(Fields))) = Values
        End Sub

        Public Sub Delete()
            CheckUpdatable()
            m_Rows(m_Pos).Deleted = True
            m_Rows(m_Pos).Changed = True
        End Sub

        ' Writes the pending rows (only the current one for adAffectCurrent) to the table.
        Public Sub UpdateBatch(Optional ByVal AffectRecords As AffectEnum = 3)
            Dim names As String = String.Join(", ", m_Names.Select(Function(n) "[" & n & "]"))
            Dim params As String = String.Join(", ", m_Names.Select(Function(n, i) "@p" & i))
            Dim sets As String = String.Join(", ", m_Names.Select(Function(n, i) "[" & n & "] = @p" & i))
            Using cn As SqliteConnection = Connect(m_Connect)
                For i As Integer = 0 To m_Rows.Count - 1
                    Dim row As Row = m_Rows(i)
                    If Not row.Changed OrElse (AffectRecords = AffectEnum.adAffectCurrent AndAlso i <> m_Pos) Then Continue For
                    If row.Deleted Then
                        If row.Id IsNot Nothing Then Execute(cn, "DELETE FROM [" & m_Table & "] WHERE _rowid_ = @p0", row.Id)
                    ElseIf row.Id Is Nothing Then
                        Execute(cn, "INSERT INTO [" & m_Table & "] (" & names & ") VALUES (" & params & ")", row.Values)
                        row.Id = New SqliteCommand("SELECT last_insert_rowid()", cn).ExecuteScalar()
                    Else
                        Execute(cn, "UPDATE [" & m_Table & "] SET " & sets & " WHERE _rowid_ = @p" & m_Names.Count, row.Values.Concat({row.Id}).ToArray())
                    End If
                    row.Changed = False
                Next
            End Using
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly m_Recordset As Recordset

        Friend Sub New(ByVal rs As Recordset)
            m_Recordset = rs
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                ' The index is always looked up as a column name, so Fields(0) looks for a column
                ' named "0" and fails, unlike ADO, which also accepts an ordinal position.
                Return New Field(m_Recordset, m_Recordset.Index(CStr(Index)))
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly m_Recordset As Recordset
        Private ReadOnly m_Col As Integer

        Friend Sub New(ByVal rs As Recordset, ByVal col As Integer)
            m_Recordset = rs
            m_Col = col
        End Sub

        Public Property Value As Object
            Get
                Return m_Recordset.Value(m_Col)
            End Get
            Set(ByVal v As Object)
                m_Recordset.Value(m_Col) = v
            End Set
        End Property
    End Class

End Namespace
