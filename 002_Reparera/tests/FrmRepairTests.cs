using System.IO;
using Reparera;
using Xunit;

public class FrmRepairTests
{
	[Fact]
	public void StartShowsTheDatabaseNamedInTheIni()
	{
		string home = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
		Directory.CreateDirectory(home);
		File.WriteAllLines(Path.Combine(home, "BmanSynk.ini"), new[] { "[Synk]", "Prefid=Kund7" });
		using (frmRepair form = new frmRepair())
		{
			form.initialpath = home;
			form.Show();
			Assert.Equal(home + @"\Data\Kund7.mdb", form.LblMdb.Text);
			Assert.True(form.ButRepair.Enabled);
		}
	}
}
