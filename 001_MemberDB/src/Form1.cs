/*
 * Shows the rows of a T_会員リスト table in a grid bound to a MemberDS dataset, and writes edits back
 * through one OleDbDataAdapter. InitializeComponent builds the adapter's four commands on a shared
 * OleDbConnection, binds DataGrid1 to MemberDS1 and styles four columns. The Load handler fills
 * MemberDS1, Button1 pushes pending changes back with Update, and Button2 offers to save unsaved
 * changes before exiting. All three steps use the same table name, and it must also match the
 * grid's DataMember and its table style's MappingName.
 */
namespace MemberDB
{
	using Microsoft.VisualBasic;
	using System;
	using System.ComponentModel;
	using System.Data;
	using System.Data.OleDb;
	using System.Diagnostics;
	using System.Drawing;
	using System.Runtime.CompilerServices;
	using System.Windows.Forms;
	public class Form1 : Form
	{
		[AccessedThroughProperty("DataGridTextBoxColumn2")]
		private DataGridTextBoxColumn _DataGridTextBoxColumn2;

		[AccessedThroughProperty("DataGridTextBoxColumn1")]
		private DataGridTextBoxColumn _DataGridTextBoxColumn1;

		[AccessedThroughProperty("MemberDS1")]
		private MemberDS _MemberDS1;

		[AccessedThroughProperty("DataGridTableStyle1")]
		private DataGridTableStyle _DataGridTableStyle1;

		[AccessedThroughProperty("OleDbDataAdapter1")]
		private OleDbDataAdapter _OleDbDataAdapter1;

		[AccessedThroughProperty("DataGrid1")]
		private DataGrid _DataGrid1;

		[AccessedThroughProperty("OleDbSelectCommand1")]
		private OleDbCommand _OleDbSelectCommand1;

		[AccessedThroughProperty("Button2")]
		private Button _Button2;

		[AccessedThroughProperty("Button1")]
		private Button _Button1;

		[AccessedThroughProperty("Label1")]
		private Label _Label1;

		[AccessedThroughProperty("OleDbConnection1")]
		private OleDbConnection _OleDbConnection1;

		[AccessedThroughProperty("OleDbDeleteCommand1")]
		private OleDbCommand _OleDbDeleteCommand1;

		[AccessedThroughProperty("OleDbUpdateCommand1")]
		private OleDbCommand _OleDbUpdateCommand1;

		[AccessedThroughProperty("DataGridTextBoxColumn4")]
		private DataGridTextBoxColumn _DataGridTextBoxColumn4;

		[AccessedThroughProperty("OleDbInsertCommand1")]
		private OleDbCommand _OleDbInsertCommand1;

		[AccessedThroughProperty("DataGridTextBoxColumn3")]
		private DataGridTextBoxColumn _DataGridTextBoxColumn3;

		private IContainer components;

		internal virtual OleDbCommand OleDbDeleteCommand1
		{
			get
			{
				return this._OleDbDeleteCommand1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._OleDbDeleteCommand1 != null)
				{
				}
				this._OleDbDeleteCommand1 = value;
				if (this._OleDbDeleteCommand1 != null)
				{
				}
			}
		}

		internal virtual OleDbCommand OleDbUpdateCommand1
		{
			get
			{
				return this._OleDbUpdateCommand1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._OleDbUpdateCommand1 != null)
				{
				}
				this._OleDbUpdateCommand1 = value;
				if (this._OleDbUpdateCommand1 != null)
				{
				}
			}
		}

		internal virtual DataGridTextBoxColumn DataGridTextBoxColumn3
		{
			get
			{
				return this._DataGridTextBoxColumn3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._DataGridTextBoxColumn3 != null)
				{
				}
				this._DataGridTextBoxColumn3 = value;
				if (this._DataGridTextBoxColumn3 != null)
				{
				}
			}
		}

		internal virtual DataGridTextBoxColumn DataGridTextBoxColumn1
		{
			get
			{
				return this._DataGridTextBoxColumn1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._DataGridTextBoxColumn1 != null)
				{
				}
				this._DataGridTextBoxColumn1 = value;
				if (this._DataGridTextBoxColumn1 != null)
				{
				}
			}
		}

		internal virtual DataGrid DataGrid1
		{
			get
			{
				return this._DataGrid1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._DataGrid1 != null)
				{
				}
				this._DataGrid1 = value;
				if (this._DataGrid1 != null)
				{
				}
			}
		}

		internal virtual OleDbCommand OleDbInsertCommand1
		{
			get
			{
				return this._OleDbInsertCommand1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._OleDbInsertCommand1 != null)
				{
				}
				this._OleDbInsertCommand1 = value;
				if (this._OleDbInsertCommand1 != null)
				{
				}
			}
		}

		internal virtual DataGridTableStyle DataGridTableStyle1
		{
			get
			{
				return this._DataGridTableStyle1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._DataGridTableStyle1 != null)
				{
				}
				this._DataGridTableStyle1 = value;
				if (this._DataGridTableStyle1 != null)
				{
				}
			}
		}

		internal virtual MemberDS MemberDS1
		{
			get
			{
				return this._MemberDS1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._MemberDS1 != null)
				{
				}
				this._MemberDS1 = value;
				if (this._MemberDS1 != null)
				{
				}
			}
		}

		internal virtual OleDbConnection OleDbConnection1
		{
			get
			{
				return this._OleDbConnection1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._OleDbConnection1 != null)
				{
				}
				this._OleDbConnection1 = value;
				if (this._OleDbConnection1 != null)
				{
				}
			}
		}

		internal virtual Button Button2
		{
			get
			{
				return this._Button2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Unhooking Button2_Click from the old instance first means a replaced button
				// stops triggering it, and the handler is never attached twice to the same button.
				if (this._Button2 != null)
				{
					this._Button2.Click -= new EventHandler(this.Button2_Click);
				}
				this._Button2 = value;
				if (this._Button2 != null)
				{
					this._Button2.Click += new EventHandler(this.Button2_Click);
				}
			}
		}

		internal virtual Button Button1
		{
			get
			{
				return this._Button1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Same swap as Button2: detach from the old button, then attach to the new one, so
				// each click runs Button1_Click once.
				if (this._Button1 != null)
				{
					this._Button1.Click -= new EventHandler(this.Button1_Click);
				}
				this._Button1 = value;
				if (this._Button1 != null)
				{
					this._Button1.Click += new EventHandler(this.Button1_Click);
				}
			}
		}

		internal virtual OleDbCommand OleDbSelectCommand1
		{
			get
			{
				return this._OleDbSelectCommand1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._OleDbSelectCommand1 != null)
				{
				}
				this._OleDbSelectCommand1 = value;
				if (this._OleDbSelectCommand1 != null)
				{
				}
			}
		}

		internal virtual Label Label1
		{
			get
			{
				return this._Label1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._Label1 != null)
				{
				}
				this._Label1 = value;
				if (this._Label1 != null)
				{
				}
			}
		}

		internal virtual DataGridTextBoxColumn DataGridTextBoxColumn2
		{
			get
			{
				return this._DataGridTextBoxColumn2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._DataGridTextBoxColumn2 != null)
				{
				}
				this._DataGridTextBoxColumn2 = value;
				if (this._DataGridTextBoxColumn2 != null)
				{
				}
			}
		}

		/// <summary>
		/// Windows Forms needs a single-threaded COM apartment for dialogs such as the MsgBox used
		/// on exit.
		/// </summary>
		[STAThread]
		public static void Main()
		{
			Application.Run(new Form1());
		}

		internal virtual OleDbDataAdapter OleDbDataAdapter1
		{
			get
			{
				return this._OleDbDataAdapter1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._OleDbDataAdapter1 != null)
				{
				}
				this._OleDbDataAdapter1 = value;
				if (this._OleDbDataAdapter1 != null)
				{
				}
			}
		}

		internal virtual DataGridTextBoxColumn DataGridTextBoxColumn4
		{
			get
			{
				return this._DataGridTextBoxColumn4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (this._DataGridTextBoxColumn4 != null)
				{
				}
				this._DataGridTextBoxColumn4 = value;
				if (this._DataGridTextBoxColumn4 != null)
				{
				}
			}
		}

		public Form1()
		{
			// Subscribing before InitializeComponent is fine because Load fires only when the form
			// is first shown, after construction.
			base.Load += new EventHandler(this.Form1_Load);
			this.InitializeComponent();
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (this.components != null)
				{
					this.components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// The OLE DB commands fill each ? by parameter order, not by name. UPDATE binds four
		/// current values, then seven original values in the same order as its WHERE clause, and
		/// DELETE binds only those seven. Each nullable column is bound twice: once for "col = ?"
		/// and once for "? IS NULL". So if a row's original 携帯番号 was null, the first test fails and
		/// the IS NULL pair matches. If the stored row no longer equals its original values, no row
		/// is affected and Update throws DBConcurrencyException.
		/// </summary>
		[DebuggerStepThrough]
		private void InitializeComponent()
		{
			this.OleDbDataAdapter1 = new OleDbDataAdapter();
			this.OleDbDeleteCommand1 = new OleDbCommand();
			this.OleDbConnection1 = new OleDbConnection();
			this.OleDbInsertCommand1 = new OleDbCommand();
			this.OleDbSelectCommand1 = new OleDbCommand();
			this.OleDbUpdateCommand1 = new OleDbCommand();
			this.Label1 = new Label();
			this.Button1 = new Button();
			this.Button2 = new Button();
			this.DataGrid1 = new DataGrid();
			this.MemberDS1 = new MemberDS();
			this.DataGridTableStyle1 = new DataGridTableStyle();
			this.DataGridTextBoxColumn1 = new DataGridTextBoxColumn();
			this.DataGridTextBoxColumn2 = new DataGridTextBoxColumn();
			this.DataGridTextBoxColumn3 = new DataGridTextBoxColumn();
			this.DataGridTextBoxColumn4 = new DataGridTextBoxColumn();
			((ISupportInitialize)this.DataGrid1).BeginInit();
			((ISupportInitialize)this.MemberDS1).BeginInit();
			base.SuspendLayout();
			this.OleDbDataAdapter1.DeleteCommand = this.OleDbDeleteCommand1;
			this.OleDbDataAdapter1.InsertCommand = this.OleDbInsertCommand1;
			this.OleDbDataAdapter1.SelectCommand = this.OleDbSelectCommand1;
			this.OleDbDataAdapter1.TableMappings.AddRange(new System.Data.Common.DataTableMapping[] { new System.Data.Common.DataTableMapping("Table", "T_会員リスト", new System.Data.Common.DataColumnMapping[] { new System.Data.Common.DataColumnMapping("会員NO", "会員NO"), new System.Data.Common.DataColumnMapping("氏名", "氏名"), new System.Data.Common.DataColumnMapping("携帯番号", "携帯番号"), new System.Data.Common.DataColumnMapping("メールアドレス", "メールアドレス") }) });
			this.OleDbDataAdapter1.UpdateCommand = this.OleDbUpdateCommand1;
			this.OleDbDeleteCommand1.CommandText = "DELETE FROM [T_会員リスト] WHERE (会員NO = ?) AND ([メールアドレス] = ? OR ? IS NULL AND [メールアドレス] IS NULL) AND (携帯番号 = ? OR ? IS NULL AND 携帯番号 IS NULL) AND (氏名 = ? OR ? IS NULL AND 氏名 IS NULL)";
			this.OleDbDeleteCommand1.Connection = this.OleDbConnection1;
			this.OleDbDeleteCommand1.Parameters.Add(new OleDbParameter("Original_会員NO", OleDbType.VarChar, 10, ParameterDirection.Input, false, 0, 0, "会員NO", DataRowVersion.Original, null));
			this.OleDbDeleteCommand1.Parameters.Add(new OleDbParameter("Original_メールアドレス", OleDbType.VarChar, 50, ParameterDirection.Input, false, 0, 0, "メールアドレス", DataRowVersion.Original, null));
			this.OleDbDeleteCommand1.Parameters.Add(new OleDbParameter("Original_メールアドレス1", OleDbType.VarChar, 50, ParameterDirection.Input, false, 0, 0, "メールアドレス", DataRowVersion.Original, null));
			this.OleDbDeleteCommand1.Parameters.Add(new OleDbParameter("Original_携帯番号", OleDbType.VarChar, 50, ParameterDirection.Input, false, 0, 0, "携帯番号", DataRowVersion.Original, null));
			this.OleDbDeleteCommand1.Parameters.Add(new OleDbParameter("Original_携帯番号1", OleDbType.VarChar, 50, ParameterDirection.Input, false, 0, 0, "携帯番号", DataRowVersion.Original, null));
			this.OleDbDeleteCommand1.Parameters.Add(new OleDbParameter("Original_氏名", OleDbType.VarChar, 20, ParameterDirection.Input, false, 0, 0, "氏名", DataRowVersion.Original, null));
			this.OleDbDeleteCommand1.Parameters.Add(new OleDbParameter("Original_氏名1", OleDbType.VarChar, 20, ParameterDirection.Input, false, 0, 0, "氏名", DataRowVersion.Original, null));
			this.OleDbConnection1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Password=\"\";User ID=Admin;Data Source=C:\\Documents and Settings\\user01\\My Documents\\会員管理.mdb;Mode=Share Deny None;Extended Properties=\"\";Jet OLEDB:System database=\"\";Jet OLEDB:Registry Path=\"\";Jet OLEDB:Database Password=\"\";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Locking Mode=1;Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Global Bulk Transactions=1;Jet OLEDB:New Database Password=\"\";Jet OLEDB:Create System Database=False;Jet OLEDB:Encrypt Database=False;Jet OLEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;Jet OLEDB:SFP=False";
			this.OleDbInsertCommand1.CommandText = "INSERT INTO [T_会員リスト] (会員NO, 氏名, 携帯番号, [メールアドレス]) VALUES (?, ?, ?, ?)";
			this.OleDbInsertCommand1.Connection = this.OleDbConnection1;
			this.OleDbInsertCommand1.Parameters.Add(new OleDbParameter("会員NO", OleDbType.VarChar, 10, "会員NO"));
			this.OleDbInsertCommand1.Parameters.Add(new OleDbParameter("氏名", OleDbType.VarChar, 20, "氏名"));
			this.OleDbInsertCommand1.Parameters.Add(new OleDbParameter("携帯番号", OleDbType.VarChar, 50, "携帯番号"));
			this.OleDbInsertCommand1.Parameters.Add(new OleDbParameter("メールアドレス", OleDbType.VarChar, 50, "メールアドレス"));
			this.OleDbSelectCommand1.CommandText = "SELECT 会員NO, 氏名, 携帯番号, [メールアドレス] FROM [T_会員リスト]";
			this.OleDbSelectCommand1.Connection = this.OleDbConnection1;
			this.OleDbUpdateCommand1.CommandText = "UPDATE [T_会員リスト] SET 会員NO = ?, 氏名 = ?, 携帯番号 = ?, [メールアドレス] = ? WHERE (会員NO = ?) AND ([メールアドレス] = ? OR ? IS NULL AND [メールアドレス] IS NULL) AND (携帯番号 = ? OR ? IS NULL AND 携帯番号 IS NULL) AND (氏名 = ? OR ? IS NULL AND 氏名 IS NULL)";
			this.OleDbUpdateCommand1.Connection = this.OleDbConnection1;
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("会員NO", OleDbType.VarChar, 10, "会員NO"));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("氏名", OleDbType.VarChar, 20, "氏名"));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("携帯番号", OleDbType.VarChar, 50, "携帯番号"));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("メールアドレス", OleDbType.VarChar, 50, "メールアドレス"));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("Original_会員NO", OleDbType.VarChar, 10, ParameterDirection.Input, false, 0, 0, "会員NO", DataRowVersion.Original, null));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("Original_メールアドレス", OleDbType.VarChar, 50, ParameterDirection.Input, false, 0, 0, "メールアドレス", DataRowVersion.Original, null));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("Original_メールアドレス1", OleDbType.VarChar, 50, ParameterDirection.Input, false, 0, 0, "メールアドレス", DataRowVersion.Original, null));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("Original_携帯番号", OleDbType.VarChar, 50, ParameterDirection.Input, false, 0, 0, "携帯番号", DataRowVersion.Original, null));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("Original_携帯番号1", OleDbType.VarChar, 50, ParameterDirection.Input, false, 0, 0, "携帯番号", DataRowVersion.Original, null));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("Original_氏名", OleDbType.VarChar, 20, ParameterDirection.Input, false, 0, 0, "氏名", DataRowVersion.Original, null));
			this.OleDbUpdateCommand1.Parameters.Add(new OleDbParameter("Original_氏名1", OleDbType.VarChar, 20, ParameterDirection.Input, false, 0, 0, "氏名", DataRowVersion.Original, null));
			this.Label1.Font = new Font("ＭＳ ゴシック", 12.0f, FontStyle.Bold, GraphicsUnit.Point, (byte)128);
			this.Label1.Location = new Point(32, 16);
			this.Label1.Name = "Label1";
			this.Label1.Size = new Size(104, 16);
			this.Label1.TabIndex = 0;
			this.Label1.Text = "会員リスト";
			this.Button1.Font = new Font("MS UI Gothic", 11.25f, FontStyle.Regular, GraphicsUnit.Point, (byte)128);
			this.Button1.Location = new Point(24, 48);
			this.Button1.Name = "Button1";
			this.Button1.Size = new Size(72, 32);
			this.Button1.TabIndex = 1;
			this.Button1.Text = "更新";
			this.Button2.Font = new Font("MS UI Gothic", 11.25f, FontStyle.Regular, GraphicsUnit.Point, (byte)128);
			this.Button2.Location = new Point(376, 48);
			this.Button2.Name = "Button2";
			this.Button2.Size = new Size(72, 32);
			this.Button2.TabIndex = 1;
			this.Button2.Text = "終了";
			this.DataGrid1.DataMember = "T_会員リスト";
			this.DataGrid1.DataSource = this.MemberDS1;
			this.DataGrid1.HeaderForeColor = SystemColors.ControlText;
			this.DataGrid1.Location = new Point(24, 88);
			this.DataGrid1.Name = "DataGrid1";
			this.DataGrid1.Size = new Size(424, 144);
			this.DataGrid1.TabIndex = 2;
			this.DataGrid1.TableStyles.AddRange(new DataGridTableStyle[] { this.DataGridTableStyle1 });
			this.MemberDS1.DataSetName = "MemberDS";
			this.MemberDS1.Locale = new System.Globalization.CultureInfo("ja-JP");
			this.MemberDS1.Namespace = "http://www.tempuri.org/MemberDS.xsd";
			this.DataGridTableStyle1.DataGrid = this.DataGrid1;
			this.DataGridTableStyle1.GridColumnStyles.AddRange(new DataGridColumnStyle[] { this.DataGridTextBoxColumn1, this.DataGridTextBoxColumn2, this.DataGridTextBoxColumn3, this.DataGridTextBoxColumn4 });
			this.DataGridTableStyle1.HeaderForeColor = SystemColors.ControlText;
			this.DataGridTableStyle1.MappingName = "T_会員リスト";
			this.DataGridTextBoxColumn1.Format = "";
			this.DataGridTextBoxColumn1.FormatInfo = null;
			this.DataGridTextBoxColumn1.HeaderText = "会員NO";
			this.DataGridTextBoxColumn1.MappingName = "会員NO";
			this.DataGridTextBoxColumn1.Width = 50;
			this.DataGridTextBoxColumn2.Format = "";
			this.DataGridTextBoxColumn2.FormatInfo = null;
			this.DataGridTextBoxColumn2.HeaderText = "氏名";
			this.DataGridTextBoxColumn2.MappingName = "氏名";
			this.DataGridTextBoxColumn2.Width = 75;
			this.DataGridTextBoxColumn3.Format = "";
			this.DataGridTextBoxColumn3.FormatInfo = null;
			this.DataGridTextBoxColumn3.HeaderText = "携帯番号";
			this.DataGridTextBoxColumn3.MappingName = "携帯番号";
			this.DataGridTextBoxColumn3.Width = 105;
			this.DataGridTextBoxColumn4.Format = "";
			this.DataGridTextBoxColumn4.FormatInfo = null;
			this.DataGridTextBoxColumn4.HeaderText = "メールアドレス";
			this.DataGridTextBoxColumn4.MappingName = "メールアドレス";
			this.DataGridTextBoxColumn4.Width = 120;
			this.AutoScaleBaseSize = new Size(5, 12);
			base.ClientSize = new Size(472, 266);
			this.Controls.AddRange(new Control[] { this.DataGrid1, this.Button1, this.Label1, this.Button2 });
			base.Name = "Form1";
			this.Text = "会員管理";
			((ISupportInitialize)this.DataGrid1).EndInit();
			((ISupportInitialize)this.MemberDS1).EndInit();
			base.ResumeLayout(false);
		}

		private void Form1_Load(object sender, EventArgs e)
		{
			// Fill opens the closed connection itself and closes it again. Loaded rows start as
			// Unchanged, so HasChanges stays false until the user edits the grid.
			this.OleDbDataAdapter1.Fill(this.MemberDS1, "T_会員リスト");
		}

		private void Button1_Click(object sender, EventArgs e)
		{
			// Only Added, Modified or Deleted rows are sent, each through its matching command.
			// Changes are accepted on success, so a second click sends nothing. A failing row
			// throws, and nothing here catches it.
			this.OleDbDataAdapter1.Update(this.MemberDS1, "T_会員リスト");
		}

		private void Button2_Click(object sender, EventArgs e)
		{
			// True once any row has been added, edited or deleted since the last Fill or
			// successful Update.
			if (this.MemberDS1.HasChanges())
			{
				// There are three outcomes: Yes saves and exits, No exits without saving, Cancel
				// keeps the form open.
				MsgBoxResult dialogResult = Interaction.MsgBox("編集内容を更新しますか", MsgBoxStyle.YesNoCancel, null);
				if (dialogResult == MsgBoxResult.Yes)
				{
					// If Update throws here, the Application.Exit below is not reached.
					this.OleDbDataAdapter1.Update(this.MemberDS1, "T_会員リスト");
				}
				else
				{
					// Only Cancel returns. No falls through to Application.Exit, and the pending
					// edits are discarded.
					if (dialogResult == MsgBoxResult.Cancel)
					{
						return;
					}
				}
				Application.Exit();
			}
			else
			{
				// With nothing to save, the form exits without prompting.
				Application.Exit();
			}
		}
	}
}
