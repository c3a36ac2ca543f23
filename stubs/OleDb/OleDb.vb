' Stand-in for the Microsoft ACE OLE DB provider behind System.Data.OleDb, which Mono does not
' implement: only what clsSQLProc.GetDataset calls. The adapter's Fill opens the workbook that the
' connection string's Data Source names (.xlsx or .xls) with ExcelDataReader, loads each sheet into
' an in-memory SQLite database as the table that Excel SQL names [Sheet$], with the first row as
' column names and every cell as text (what the program's HDR=YES; IMEX=1 asks), then runs the
' command text there for real and fills the DataSet with its result. A missing file, an unknown
' sheet or column and bad SQL come back as exceptions with their message.
' The classes stand in the global namespace: where the program references this library (not on
' Windows), Visual Basic binds its names to them before the ones that Imports System.Data.OleDb brings.
Imports System.Data.Common
Imports System.Globalization
Imports ExcelDataReader
Imports Mono.Data.Sqlite

Public Class OleDbConnection
    Public Property ConnectionString As String

    Public Sub New(ByVal connectionString As String)
        Me.ConnectionString = connectionString
    End Sub

    ''' <summary>Loads every sheet of the workbook into a new in-memory SQLite database.</summary>
    Friend Function Open() As SqliteConnection
        Dim builder As New DbConnectionStringBuilder
        builder.ConnectionString = ConnectionString
        Dim db As New SqliteConnection("Data Source=:memory:")
        db.Open()
        Try
            Using stream As FileStream = File.Open(CStr(builder("Data Source")), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        LoadSheet(db, reader)
                    Loop While reader.NextResult()
                End Using
            End Using
        Catch
            db.Dispose()
            Throw
        End Try
        Return db
    End Function

    Private Shared Sub LoadSheet(ByVal db As SqliteConnection, ByVal reader As IExcelDataReader)
        If Not reader.Read() Then Return
        Dim columns As New List(Of String)
        Dim values As New List(Of String)
        For i As Integer = 0 To reader.FieldCount - 1
            Dim name As Object = Cell(reader.GetValue(i))
            columns.Add(Quote(If(IsDBNull(name), "F" & (i + 1), name)) & " TEXT")
            values.Add("@p" & i)
        Next
        Dim table As String = Quote(reader.Name & "$")
        Using create As New SqliteCommand("CREATE TABLE " & table & " (" & String.Join(", ", columns) & ")", db)
            create.ExecuteNonQuery()
        End Using
        Using insert As New SqliteCommand("INSERT INTO " & table & " VALUES (" & String.Join(", ", values) & ")", db)
            While reader.Read()
                insert.Parameters.Clear()
                For i As Integer = 0 To reader.FieldCount - 1
                    insert.Parameters.AddWithValue("@p" & i, Cell(reader.GetValue(i)))
                Next
                insert.ExecuteNonQuery()
            End While
        End Using
    End Sub

    ''' <summary>A cell as text, or NULL when it is empty.</summary>
    Private Shared Function Cell(ByVal value As Object) As Object
        If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
        Return Convert.ToString(value, CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Quote(ByVal name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function
End Class

Public Class OleDbCommand
    Public Property Connection As OleDbConnection
    Public Property CommandText As String
    Public Property CommandType As CommandType
End Class

Public Class OleDbDataAdapter
    Public Property SelectCommand As OleDbCommand

    Public Function Fill(ByVal dataSet As DataSet) As Integer
        Using db As SqliteConnection = SelectCommand.Connection.Open()
            Using adapter As New SqliteDataAdapter(SelectCommand.CommandText, db)
                Return adapter.Fill(dataSet)
            End Using
        End Using
    End Function
End Class
