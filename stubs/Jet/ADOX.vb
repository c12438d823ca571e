' Stands in for ADOX (Microsoft ADO Ext. 2.x for DDL and Security) over the Jet 4.0 provider: the
' catalog, tables, columns and keys modSettings uses to create and upgrade sdmsp.mdb, doing the
' DDL on the SQLite file of JetEngine. Column properties (Description, Jet validation rule and
' text, Default, Nullable) are kept on the column object only; AutoIncrement makes the column
' SQLite's INTEGER PRIMARY KEY AUTOINCREMENT.
Imports System.Collections.ObjectModel

Namespace ADOX

    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adBoolean = 11
        adNumeric = 131
        adVarWChar = 202
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog
        Private m_Connection As ADODB.Connection
        Private m_Tables As Tables

        ' Makes a new, empty database; Jet refuses a file that already exists.
        Public Function Create(ByVal ConnectString As String) As Object
            If IO.File.Exists(DataSource(ConnectString)) Then Throw New Runtime.InteropServices.COMException("Database already exists.", &H80040E17)
            Using cn As Mono.Data.Sqlite.SqliteConnection = NewConnection(ConnectString, True)
                cn.Open()
            End Using
            ActiveConnection = ConnectString
            Return m_Connection
        End Function

        ' Setting the connection opens the database, so a missing file fails here. Reading it
        ' gives the Connection object, as ADOX does.
        Public Property ActiveConnection As Object
            Get
                Return m_Connection
            End Get
            Set(ByVal value As Object)
                JetEngine.Connect(CStr(value)).Dispose()
                m_Connection = New ADODB.Connection With {.ConnectionString = CStr(value)}
                m_Tables = Nothing
            End Set
        End Property

        Friend ReadOnly Property ConnectString As String
            Get
                Return m_Connection.ConnectionString
            End Get
        End Property

        Public Sub let_ActiveConnection(ByVal pVal As String)
            ActiveConnection = pVal
        End Sub

        Public ReadOnly Property Tables As Tables
            Get
                If m_Tables Is Nothing Then m_Tables = New Tables(Me)
                Return m_Tables
            End Get
        End Property
    End Class

    ' Tables("x") throws when the database has no table x, as ADOX does.
    Public Class Tables
        Inherits KeyedCollection(Of String, Table)
        Private ReadOnly m_Catalog As Catalog

        Friend Sub New(ByVal cat As Catalog)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            m_Catalog = cat
            For Each name As Object() In Query(cat.ConnectString, "SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%'")
                Dim t As New Table With {.Name = CStr(name(0)), .ParentCatalog = cat, .Owner = cat}
                For Each col As Object() In Query(cat.ConnectString, "PRAGMA table_info([" & t.Name & "])")
                    t.Columns.Add(New Column With {.Name = CStr(col(1)), .Type = AdoType(CStr(col(2)))})
                Next
                Add(t)
            Next
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As Table) As String
            Return item.Name
        End Function

        Public Sub Append(ByVal Item As Object)
            Dim t As Table = Item
            Dim defs As New List(Of String)
            For Each col As Column In t.Columns
                defs.Add(col.Definition())
            Next
            ' SQLite's AUTOINCREMENT column is the primary key itself.
            If Not t.Columns.Any(Function(c) c.IsAutoIncrement) Then
                For Each k As Key In t.Keys
                    defs.Add("CONSTRAINT [" & k.Name & "] PRIMARY KEY (" & String.Join(", ", k.Columns.Select(Function(c) "[" & c.Name & "]")) & ")")
                Next
            End If
            Execute(m_Catalog.ConnectString, "CREATE TABLE [" & t.Name & "] (" & String.Join(", ", defs) & ")")
            t.Owner = m_Catalog
            Add(t)
        End Sub
    End Class

    Public Class Table
        Public Property Name As String
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Keys As New Keys
        ' The catalog whose database holds this table; Nothing until Tables.Append.
        Friend Owner As Catalog

        Public Sub New()
            Columns = New Columns(Me)
        End Sub
    End Class

    ' Columns("x") throws when the table has no column x. Once the table is in the database, Append
    ' and Delete change it there at once.
    Public Class Columns
        Inherits KeyedCollection(Of String, Column)
        Private ReadOnly m_Table As Table

        Friend Sub New(ByVal table As Table)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            m_Table = table
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As Column) As String
            Return item.Name
        End Function

        Public Sub Append(ByVal Item As Object, Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal DefinedSize As Integer = 0)
            Dim col As New Column With {.Name = CStr(Item), .Type = Type, .DefinedSize = DefinedSize}
            If m_Table IsNot Nothing AndAlso m_Table.Owner IsNot Nothing Then
                Execute(m_Table.Owner.ConnectString, "ALTER TABLE [" & m_Table.Name & "] ADD COLUMN " & col.Definition())
            End If
            Add(col)
        End Sub

        Public Sub Delete(ByVal Item As Object)
            Dim col As Column = Me.Item(CStr(Item))
            If m_Table.Owner IsNot Nothing Then
                Execute(m_Table.Owner.ConnectString, "ALTER TABLE [" & m_Table.Name & "] DROP COLUMN [" & col.Name & "]")
            End If
            Remove(col.Name)
        End Sub
    End Class

    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property DefinedSize As Integer
        Public Property Precision As Integer
        Public Property NumericScale As Integer
        Public ReadOnly Property Properties As New Properties

        Friend Function IsAutoIncrement() As Boolean
            Return Equals(Properties("AutoIncrement").Value, True)
        End Function

        Friend Function Definition() As String
            If IsAutoIncrement() Then Return "[" & Name & "] INTEGER PRIMARY KEY AUTOINCREMENT"
            Return "[" & Name & "] " & SqlType(Me)
        End Function
    End Class

    Public Class Properties
        Private ReadOnly m_Items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal Index As String) As [Property]
            Get
                If Not m_Items.ContainsKey(Index) Then m_Items(Index) = New [Property]
                Return m_Items(Index)
            End Get
        End Property
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    Public Class Keys
        Inherits Collection(Of Key)

        Public Sub Append(ByVal Item As Object, Optional ByVal Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary)
            Add(Item)
        End Sub
    End Class

    Public Class Key
        Public Property Name As String
        Public Property Type As KeyTypeEnum
        Public ReadOnly Property Columns As New Columns(Nothing)
    End Class

End Namespace
