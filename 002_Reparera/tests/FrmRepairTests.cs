/*
 * Drives the repair form through its exposed controls and checks both what it shows and what it
 * does to files. Each case works in its own temporary folder that has a Data subfolder. The case
 * sets the form's initialpath before showing the form, then reads LblMdb, ButRepair and LblMsg.
 * Repair skips the file dialog: it writes the path straight into the label and enables the button,
 * so the messages can be checked for any file.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Reparera;
using Xunit;

// Runs under xvfb-run -a with MONO_IOMAP=all, as the README's test command does.
public class FrmRepairTests
{
	private static string NewFolder()
	{
		string folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
		Directory.CreateDirectory(Path.Combine(folder, "Data"));
		return folder;
	}

	private static frmRepair ShowForm(string initialpath)
	{
		frmRepair form = new frmRepair();
		// This is set before Show because the first test expects the label to be filled as soon as
		// Show returns.
		form.initialpath = initialpath;
		form.Show();
		return form;
	}

	[Fact]
	public void StartShowsTheDatabaseNamedInTheIni()
	{
		string home = NewFolder();
		File.WriteAllLines(Path.Combine(home, "BmanSynk.ini"), new[] { "[Synk]", "Prefid=Kund7" });
		using (frmRepair form = ShowForm(home))
		{
			// With Prefid=Kund7 the expected text is home plus \Data\Kund7.mdb, joined with a
			// backslash on every platform.
			Assert.Equal(home + @"\Data\Kund7.mdb", form.LblMdb.Text);
			Assert.True(form.ButRepair.Enabled);
		}
		using (frmRepair form = ShowForm(NewFolder()))
		{
			Assert.Equal("Sök upp filen med Leta databas-knappen", form.LblMdb.Text);
			Assert.False(form.ButRepair.Enabled);
		}
	}

	// Clicks "Leta databas" and, from a timer inside the dialog's loop, types file into Mono's
	// open-file dialog and presses its Open button.
	private static void ChooseFile(frmRepair form, string file)
	{
		FileDialog dialog = form.OpenDialogMdb;
		Timer timer = new Timer { Interval = 200 };
		timer.Tick += (sender, e) =>
		{
			// The timer is stopped first so the dialog is filled and confirmed only once.
			timer.Stop();
			BindingFlags own = BindingFlags.NonPublic | BindingFlags.Instance;
			((ComboBox)typeof(FileDialog).GetField("fileNameComboBox", own).GetValue(dialog)).Text = file;
			((Button)typeof(FileDialog).GetField("openSaveButton", own).GetValue(dialog)).PerformClick();
		};
		// PerformClick blocks while the modal dialog runs, so the timer has to be started before
		// the click.
		timer.Start();
		form.ButGetMdb.PerformClick();
		timer.Dispose();
	}

	[Fact]
	public void LetaDatabasEnablesRepairOnlyForAnMdb()
	{
		string home = NewFolder();
		string mdb = Path.Combine(home, "Data", "Kund7.mdb");
		string text = Path.Combine(home, "Data", "Kund7.txt");
		File.WriteAllText(mdb, "db");
		File.WriteAllText(text, "text");
		using (frmRepair form = ShowForm(home))
		{
			ChooseFile(form, mdb);
			Assert.Equal(mdb, form.LblMdb.Text);
			Assert.True(form.ButRepair.Enabled);
			ChooseFile(form, text);
			Assert.Equal(text, form.LblMdb.Text);
			Assert.False(form.ButRepair.Enabled);
		}
	}

	private static string Repair(string dbfile)
	{
		using (frmRepair form = ShowForm(NewFolder()))
		{
			form.LblMdb.Text = dbfile;
			form.ButRepair.Enabled = true;
			form.ButRepair.PerformClick();
			return form.LblMsg.Text;
		}
	}

	[Fact]
	public void RepairCompactsTheDatabaseAndKeepsADatedBackup()
	{
		string data = Path.Combine(NewFolder(), "Data");
		string dbfile = Path.Combine(data, "Kund7.mdb");
		// The last of the first 300 bytes is (byte)300, which is 44 and not zero, and 4096 zero
		// bytes follow it. Compacting should therefore leave exactly the first 300 bytes.
		byte[] original = Enumerable.Range(1, 300).Select(n => (byte)n).Concat(new byte[4096]).ToArray();
		File.WriteAllBytes(dbfile, original);
		// The last assert expects this lock file to be gone after the repair.
		File.WriteAllText(Path.Combine(data, "Kund7.ldb"), "lås");
		string backup = "Kund7_" + DateTime.Today.ToString("yyyyMMdd") + ".mdb";

		Assert.Equal("Klart! Backup sparad som " + backup, Repair(dbfile));
		Assert.Equal(original, File.ReadAllBytes(Path.Combine(data, backup)));
		Assert.Equal(original.Take(300).ToArray(), File.ReadAllBytes(dbfile));
		// Ordinal order lists Kund7.mdb before the backup because '.' sorts before '_'.
		Assert.Equal(new[] { "Kund7.mdb", backup }, Directory.GetFiles(data).Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal));
	}

	[Fact]
	public void RepairStopsWithItsOwnMessage()
	{
		string data = Path.Combine(NewFolder(), "Data");
		string missing = Path.Combine(data, "Saknas.mdb");
		Assert.Equal("Hittar inte filen " + missing + " avbryter..", Repair(missing));

		string text = Path.Combine(data, "Kund7.txt");
		File.WriteAllText(text, "text");
		Assert.Equal("Detta är inte en Access-databas ,avbryter..", Repair(text));

		// A folder where the engine is to write its compacted copy makes the engine fail.
		string dbfile = Path.Combine(data, "Kund7.mdb");
		File.WriteAllText(dbfile, "db");
		Directory.CreateDirectory(Path.Combine(data, "Kund7.rep"));
		Assert.StartsWith("Fel uppstod, avbryter...", Repair(dbfile));
		// A failed repair must leave the database content untouched.
		Assert.Equal("db", File.ReadAllText(dbfile));
	}
}
