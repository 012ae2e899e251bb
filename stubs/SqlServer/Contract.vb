' SQL Server stand-in (not the real server): the contract between the TDS layer (Tds*.vb, Program.vb)
' and the T-SQL engine on DuckDB (Engine*.vb). One Session per client connection.

''' <summary>SQL Server column and parameter types that reach the client.</summary>
Public Enum SqlKind
    Int
    BigInt
    SmallInt
    TinyInt
    Bit
    [Decimal]
    Float
    Real
    Money
    VarChar
    NVarChar
    [Char]
    NChar
    Text
    NText
    DateTime
    [Date]
    VarBinary
    Image
    UniqueIdentifier
End Enum

''' <summary>A column of a result set, or the declared type of an RPC parameter.</summary>
Public Class ColumnInfo
    Public Name As String
    Public Kind As SqlKind
    Public Precision As Byte
    Public Scale As Byte
    ''' <summary>Length in characters or bytes; -1 for (MAX).</summary>
    Public Length As Integer
End Class

''' <summary>An sp_executesql parameter: Name with its @, the declared type, and the value (DBNull.Value for NULL).</summary>
Public Class SqlParam
    Public Name As String
    Public Type As ColumnInfo
    Public Value As Object
End Class

''' <summary>One reply item of a batch, in order: a result set, a row count, a PRINT message, or an error.</summary>
Public Class BatchItem
    ''' <summary>Set for a statement that returns rows (SELECT); its count is not an affected-row count.</summary>
    Public Columns As List(Of ColumnInfo)
    Public Rows As List(Of Object())
    ''' <summary>Affected rows of INSERT, UPDATE, DELETE, MERGE, SELECT INTO; -1 when the statement has none.</summary>
    Public RowCount As Integer = -1
    ''' <summary>PRINT text or error message.</summary>
    Public Message As String
    ''' <summary>0 for a result, a count or a PRINT; a SQL Server error number (e.g. 208, 911, 50000) for an error.</summary>
    Public ErrorNumber As Integer
End Class

''' <summary>An error the client must see as a SqlException.</summary>
Public Class SqlServerError
    Inherits Exception
    Public ReadOnly Number As Integer
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class
