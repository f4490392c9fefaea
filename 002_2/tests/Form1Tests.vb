Imports System.IO
Imports System.Reflection
Imports Xunit

Public Class Form1Tests

	<Fact>
	Public Sub LoadShowsSheet1OfTheWorkbookInTheGrid()
		' Sets the current directory to the test output folder, because OleDbConnection.Open opens
		' the workbook by its bare file name, which resolves against the current directory.
		Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
		Using form As New Form1()
			form.Show()
			Dim grid = CType(form.Controls("DataGrid1"), DataGrid)
			' The grid's DataSource is a DataSet, and DataMember names the table shown in it.
			Dim sheet = CType(grid.DataSource, DataSet).Tables(grid.DataMember)
			Assert.Equal("Sheet1", sheet.TableName)
			Assert.Equal({"商品名", "単価"}, sheet.Columns.Cast(Of DataColumn).Select(Function(column) column.ColumnName))
			Assert.Equal({"りんご|120", "みかん|80", "ぶどう|350.5"}, sheet.Select().Select(Function(row) String.Join("|", row.ItemArray)))
		End Using
	End Sub

	<Fact>
	Public Sub LoadFailsWhenTheFirstRowLacks単価()
		' The NoPrice folder holds a workbook of the same name whose first row has no 単価 column.
		Directory.SetCurrentDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NoPrice"))
		' Under Mono a Form whose Load throws prints the exception and is disposed, unshown.
		Using form As New Form1()
			form.Show()
			Assert.True(form.IsDisposed, "the form showed a grid")
			' Reads the private myCnec field by reflection to check that the connection was closed
			' even though Load failed.
			Dim connection = CType(GetType(Form1).GetField("myCnec", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), IDbConnection)
			Assert.Equal(ConnectionState.Closed, connection.State)
		End Using
	End Sub

End Class
