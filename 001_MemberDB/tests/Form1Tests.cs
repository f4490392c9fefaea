/*
 * Tests Form1 through its grid and two buttons against a member database that is seeded fresh in a
 * temporary directory for each test. After each action, the tests read the table back to check
 * what was saved. Message-box answers come from a timer that closes the modal box a click opened.
 */
namespace MemberDB.Tests
{
	using System;
	using System.Data;
	using System.IO;
	using System.Windows.Forms;
	using Mono.Data.Sqlite;
	using Xunit;

	public class Form1Tests : IDisposable
	{
		/// <summary>
		/// Text rendering of the seeded rows: fields are joined by | in column order and rows by ";
		/// ", with 002's NULL phone shown as an empty field.
		/// </summary>
		private const string Loaded = "001|山田太郎|090-1111-2222|yamada@example.jp; 002|佐藤花子||sato@example.jp";

		private readonly string directory = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());

		private readonly SqliteConnection database;

		public Form1Tests()
		{
			string schema = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"));
			Directory.CreateDirectory(this.directory);
			// The current directory is process-wide, and making the fresh one current puts the
			// relative Data Source below inside it.
			Directory.SetCurrentDirectory(this.directory);
			this.database = new SqliteConnection("Data Source=会員管理.mdb");
			this.database.Open();
			this.Execute(schema + "INSERT INTO [T_会員リスト] VALUES ('001', '山田太郎', '090-1111-2222', 'yamada@example.jp'), ('002', '佐藤花子', NULL, 'sato@example.jp');");
		}

		public void Dispose()
		{
			this.database.Dispose();
			Directory.Delete(this.directory, true);
		}

		[Fact]
		public void LoadShowsTheDatabaseRowsInTheGrid()
		{
			Form1 form = Start();
			Assert.Equal(Loaded, Text(Members(form).Select()));
			form.Close();
		}

		[Fact]
		public void UpdateWritesAddedChangedAndDeletedRows()
		{
			Form1 form = Start();
			DataTable members = Members(form);
			members.Rows.Add("003", "鈴木一郎", "080-3333-4444", null);
			members.Rows.Find("002")["携帯番号"] = "090-5555-6666";
			members.Rows.Find("001").Delete();
			Click(form, "Button1");
			// 001 is gone, 002 carries its new phone, and 003 is added with its null address shown
			// as a trailing empty field.
			Assert.Equal("002|佐藤花子|090-5555-6666|sato@example.jp; 003|鈴木一郎|080-3333-4444|", this.Saved());
			form.Close();
		}

		[Fact]
		public void UpdateRefusesARowChangedInTheDatabaseSinceTheLoad()
		{
			Form1 form = Start();
			// Changes 001 in the database after the form loaded it, so the form's copy of that row
			// is stale.
			this.Execute("UPDATE [T_会員リスト] SET 氏名 = '山田次郎' WHERE 会員NO = '001'");
			Members(form).Rows.Find("001")["携帯番号"] = "090-5555-6666";
			Assert.Throws<DBConcurrencyException>(() => Click(form, "Button1"));
			// The refused update leaves 001 with the direct edit's name and its original phone.
			Assert.Equal(Loaded.Replace("山田太郎", "山田次郎"), this.Saved());
			form.Close();
		}

		[Theory]
		[InlineData(DialogResult.Yes, "001|山田次郎|090-1111-2222|yamada@example.jp; 002|佐藤花子||sato@example.jp", true)]
		[InlineData(DialogResult.No, Loaded, true)]
		[InlineData(DialogResult.Cancel, Loaded, false)]
		public void ExitWithEditsAsksAndDoesWhatWasAnswered(DialogResult answer, string saved, bool closed)
		{
			Form1 form = Start();
			Members(form).Rows.Find("001")["氏名"] = "山田次郎";
			Timer box = Answer(answer);
			Click(form, "Button2");
			// The timer stops only once it has answered a modal box, so a running timer means no
			// question was asked.
			Assert.False(box.Enabled, "編集内容を更新しますか was not asked");
			Assert.Equal(saved, this.Saved());
			Assert.Equal(closed, form.IsDisposed);
			form.Close();
		}

		[Fact]
		public void ExitWithoutEditsClosesWithoutAsking()
		{
			Form1 form = Start();
			Timer box = Answer(DialogResult.Cancel);
			Click(form, "Button2");
			Assert.True(box.Enabled, "a message box was shown");
			Assert.True(form.IsDisposed);
			box.Dispose();
		}

		private static Form1 Start()
		{
			// Takes the quit that an earlier test's Application.Exit left posted; it would end the next message box at once.
			Application.DoEvents();
			Form1 form = new Form1();
			form.Show();
			return form;
		}

		private static DataTable Members(Form1 form)
		{
			DataGrid grid = (DataGrid)form.Controls["DataGrid1"];
			return ((DataSet)grid.DataSource).Tables[grid.DataMember];
		}

		private static void Click(Form1 form, string button)
		{
			((Button)form.Controls[button]).PerformClick();
		}

		// Answers the next modal message box while the click that shows it waits for it.
		private static Timer Answer(DialogResult answer)
		{
			// Polls every 100 ms; a Windows Forms timer ticks on the UI thread, whose messages the
			// modal box's own loop keeps pumping.
			Timer timer = new Timer { Interval = 100 };
			timer.Tick += (sender, e) =>
			{
				// Once the message box shows, it is the newest open form; the Modal check skips
				// the main form until then.
				Form box = Application.OpenForms[Application.OpenForms.Count - 1];
				if (box.Modal)
				{
					timer.Stop();
					box.DialogResult = answer;
				}
			};
			timer.Start();
			return timer;
		}

		private static string Text(DataRow[] rows)
		{
			// A DBNull field becomes an empty string in the joined text.
			return string.Join("; ", Array.ConvertAll(rows, row => string.Join("|", row.ItemArray)));
		}

		private string Saved()
		{
			DataTable table = new DataTable();
			// ORDER BY makes the comparison independent of the order in which rows are stored.
			new SqliteDataAdapter("SELECT * FROM [T_会員リスト] ORDER BY 会員NO", this.database).Fill(table);
			return Text(table.Select());
		}

		private void Execute(string sql)
		{
			using (SqliteCommand command = new SqliteCommand(sql, this.database))
			{
				command.ExecuteNonQuery();
			}
		}
	}
}
