' Reads the product name and unit price columns of the workbook's Sheet1 into a DataSet table when
' the form loads, then shows that table in the grid.
Option Strict

Imports System.Data.OleDb

Public Class Form1
	Inherits System.Windows.Forms.Form

	Dim myDa As New OleDbDataAdapter		' データアダプターオブジェクト
	Dim myCnec As New OleDbConnection		' Connectionオブジェクト
	Dim myCmd As New OleDbCommand			' Commandオブジェクト
	Dim myDs As New DataSet				' データセットオブジェクト

	Public Shared Sub Main()
		Application.Run(New Form1())
	End Sub

	Public Sub New()
		MyBase.New

		'
		' Windows フォーム設計サポートに必要です。
		'
		InitializeComponent()
	End Sub

	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Connectionのプロパティ設定
		myCnec.ConnectionString = "provider=Microsoft.jet.OLEDB.4.0;Data source=" & _
			"C:\Documents and Settings\dallarel\My Documents\ExSample.xls;Extended properties=Excel 8.0"
		' Connectionにコマンドオブジェクトを関連付け
		myCmd.Connection = myCnec
		' sql文の設定
		myCmd.CommandText = "SELECT 商品名,単価 FROM [Sheet1$]"
		' データアダプターにコマンドオブジェクトを関連付け
		myDa.SelectCommand = myCmd
		' データセットにテーブル定義を追加
		myDs.Tables.Add("Sheet1")
		' Opened here so the Finally below controls closing.
		myCnec.Open()
		Try
			' データアダプターにコマンドを実行させる
			myDa.Fill(myDs, "Sheet1")
		Finally
			' Runs even if Fill throws, so the workbook connection is always released.
			myCnec.Close()
		End Try
		' Binds to the table name Fill just populated.
		DataGrid1.SetDataBinding(myDs, "Sheet1")
	End Sub

End Class
