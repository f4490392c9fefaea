' Stand-in for the System.Data.OleDb members that 002_2/src/Form1.vb calls. Mono does not implement OleDb and
' the Jet OLE DB 4.0 provider can't be had here. As Jet does with an Excel 8.0 workbook, Open reads the workbook
' whose file name ends the connection string's Data Source, looked up in the current directory, through
' ExcelDataReader, and serves each sheet as the table [name$], its first row giving the column names. The
' command's SQL runs on those tables in an in-memory SQLite database, through Mono.Data.Sqlite.
Imports System.Data.Common
Imports System.IO
Imports ExcelDataReader
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

	Public NotInheritable Class OleDbConnection
		Inherits DbConnection

		Friend ReadOnly Sqlite As New SqliteConnection("Data Source=:memory:")

		Public Overrides Property ConnectionString As String

		Public Overrides ReadOnly Property Database As String
			Get
				Return Sqlite.Database
			End Get
		End Property

		Public Overrides ReadOnly Property DataSource As String
			Get
				Return Sqlite.DataSource
			End Get
		End Property

		Public Overrides ReadOnly Property ServerVersion As String
			Get
				Return Sqlite.ServerVersion
			End Get
		End Property

		Public Overrides ReadOnly Property State As ConnectionState
			Get
				Return Sqlite.State
			End Get
		End Property

		Public Overrides Sub Open()
			' Only the Data Source key is read, so Provider and Extended Properties are ignored,
			' unlike the real OleDbConnection, which hands them to the OLE DB provider.
			Dim source As String = New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}("Data Source")
			Sqlite.Open()
			Using workbook = File.OpenRead(source.Substring(source.LastIndexOf("\"c) + 1)),
				sheet = ExcelReaderFactory.CreateBinaryReader(workbook)
				Do
					If sheet.Read() Then
						Dim names(sheet.FieldCount - 1) As String, markers(sheet.FieldCount - 1) As String
						For i = 0 To sheet.FieldCount - 1
							names(i) = "[" & sheet.GetValue(i) & "]"
							markers(i) = "?"
						Next
						Dim table = "[" & sheet.Name & "$]"
						Using create As New SqliteCommand("CREATE TABLE " & table & " (" & String.Join(", ", names) & ")", Sqlite),
							insert As New SqliteCommand("INSERT INTO " & table & " VALUES (" & String.Join(", ", markers) & ")", Sqlite)
							create.ExecuteNonQuery()
							While sheet.Read()
								insert.Parameters.Clear()
								For i = 0 To sheet.FieldCount - 1
									insert.Parameters.Add(New SqliteParameter With {.Value = If(sheet.GetValue(i), DBNull.Value)})
								Next
								insert.ExecuteNonQuery()
							End While
						End Using
					End If
				Loop While sheet.NextResult()
			End Using
		End Sub

		Public Overrides Sub Close()
			Sqlite.Close()
		End Sub

		Public Overrides Sub ChangeDatabase(databaseName As String)
			Sqlite.ChangeDatabase(databaseName)
		End Sub

		Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
			Return Sqlite.BeginTransaction(isolationLevel)
		End Function

		Protected Overrides Function CreateDbCommand() As DbCommand
			Return New OleDbCommand With {.Connection = Me}
		End Function

	End Class

	Public NotInheritable Class OleDbCommand
		Inherits DbCommand

		Private ReadOnly sqlite As New SqliteCommand
		Private oleDbConnection As OleDbConnection

		Public Overrides Property CommandText As String
			Get
				Return sqlite.CommandText
			End Get
			Set(value As String)
				sqlite.CommandText = value
			End Set
		End Property

		Public Overrides Property CommandTimeout As Integer
			Get
				Return sqlite.CommandTimeout
			End Get
			Set(value As Integer)
				sqlite.CommandTimeout = value
			End Set
		End Property

		Public Overrides Property CommandType As CommandType
			Get
				Return sqlite.CommandType
			End Get
			Set(value As CommandType)
				sqlite.CommandType = value
			End Set
		End Property

		Public Overrides Property DesignTimeVisible As Boolean
			Get
				Return sqlite.DesignTimeVisible
			End Get
			Set(value As Boolean)
				sqlite.DesignTimeVisible = value
			End Set
		End Property

		Public Overrides Property UpdatedRowSource As UpdateRowSource
			Get
				Return sqlite.UpdatedRowSource
			End Get
			Set(value As UpdateRowSource)
				sqlite.UpdatedRowSource = value
			End Set
		End Property

		Protected Overrides Property DbConnection As DbConnection
			Get
				Return oleDbConnection
			End Get
			Set(value As DbConnection)
				oleDbConnection = value
				sqlite.Connection = oleDbConnection?.Sqlite
			End Set
		End Property

		Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
			Get
				Return sqlite.Parameters
			End Get
		End Property

		Protected Overrides Property DbTransaction As DbTransaction
			Get
				Return sqlite.Transaction
			End Get
			Set(value As DbTransaction)
				sqlite.Transaction = value
			End Set
		End Property

		Public Overrides Sub Cancel()
			sqlite.Cancel()
		End Sub

		Public Overrides Function ExecuteNonQuery() As Integer
			Return sqlite.ExecuteNonQuery()
		End Function

		Public Overrides Function ExecuteScalar() As Object
			Return sqlite.ExecuteScalar()
		End Function

		Public Overrides Sub Prepare()
			sqlite.Prepare()
		End Sub

		Protected Overrides Function CreateDbParameter() As DbParameter
			Return sqlite.CreateParameter()
		End Function

		Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
			Return sqlite.ExecuteReader(behavior)
		End Function

	End Class

	''' <summary>
	''' Only the parameterless constructor inherited from DbDataAdapter exists here, unlike the real
	''' OleDbDataAdapter, which also has constructors taking a select command or SQL text with a
	''' connection.
	''' </summary>
	Public NotInheritable Class OleDbDataAdapter
		Inherits DbDataAdapter
	End Class

End Namespace
