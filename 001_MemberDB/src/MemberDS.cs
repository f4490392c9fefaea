/*
 * Builds a dataset with one member table of four string columns, keyed on 会員NO so that Rows.Find
 * can look rows up.
 */
namespace MemberDB
{
	using System.Data;
	public class MemberDS : DataSet
	{
		public MemberDS()
		{
			DataTable table = this.Tables.Add("T_会員リスト");
			DataColumn key = table.Columns.Add("会員NO", typeof(string));
			table.Columns.Add("氏名", typeof(string));
			table.Columns.Add("携帯番号", typeof(string));
			table.Columns.Add("メールアドレス", typeof(string));
			table.PrimaryKey = new DataColumn[] { key };
		}
	}
}
