/*
 * A Windows Forms tool that compacts and repairs an Access .mdb database and keeps a dated backup
 * of the original. On load it reads a database name from an ini file under the user's
 * Documents\Bman folder to prefill the path, and the user can instead pick a file with a dialog.
 * Repair is enabled only for paths ending in .mdb. Clicking repair checks that the file exists and
 * is not in use, compacts it through the DAO engine into a .rep file, then swaps the compacted
 * copy in place of the original.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Reparera
{
	[DesignerGenerated()]
	public partial class frmRepair : Form
	{
		//Form overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				// The designer's component container may be null when no components were added, so
				// it is disposed only if present.
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private IContainer components;
		/// <summary>
		/// Base folder for the ini file and the Data subfolder, set before InitializeComponent
		/// runs.
		/// </summary>
		public string initialpath;

		public frmRepair()
		{
			Load += frmRepair_Load;
			initialpath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + @"\Bman";
			//This call is required by the Windows Form Designer.
			InitializeComponent();
		}

		private void frmRepair_Load(object sender, EventArgs e)
		{
			LblMsg.Text = "";
			string inifile = initialpath + @"\BmanSynk.ini";
			string mdbName = GetMDbName(inifile);
			// For example, an ini line "Prefid=bman" yields the path <initialpath>\Data\bman.mdb;
			// an empty name leaves the label blank.
			LblMdb.Text = mdbName.Length == 0 ? "" : initialpath + @"\Data\" + mdbName + ".mdb";
			if (LblMdb.Text.Length == 0)
			{
				// Repair stays disabled here because InitializeComponent sets ButRepair.Enabled to
				// false.
				LblMdb.Text = "Sök upp filen med Leta databas-knappen";
			}
			else if (LblMdb.Text.ToLower().EndsWith(".mdb"))
			{
				ButRepair.Enabled = true;
			}
			else
			{
				ButRepair.Enabled = false;
			}
		}

		private void ButGetMdb_Click(object sender, EventArgs e)
		{
			OpenFileDialog f = OpenDialogMdb;
			f.DefaultExt = "Mdb";
			f.InitialDirectory = initialpath + @"\" + "Data";
			f.ShowDialog();
			LblMdb.Text = f.FileName;
			// The repair button is enabled only when the chosen path ends in .mdb, ignoring case.
			if (LblMdb.Text.ToLower().EndsWith(".mdb"))
			{
				ButRepair.Enabled = true;
			}
			else
			{
				ButRepair.Enabled = false;
			}
		}

		private string GetMDbName(string IniFile)
		{
			string MdbName = "";
			try
			{
				if (File.Exists(IniFile))
				{
					string[] AllLines = File.ReadAllLines(IniFile);
					foreach (string Line in AllLines)
					{
						// Takes the first line containing "Prefid" and keeps everything after its
						// first seven characters, so "Prefid=abc" gives "abc". A missing file,
						// unreadable file or line shorter than seven characters leaves the result
						// empty.
						if (Line.IndexOf("Prefid") > -1)
						{
							MdbName = Line.Substring(7);
							break;
						}
					}
				}
			}

			catch (Exception)
			{
			}

			return MdbName;
		}

		private void ButRepair_Click(object sender, EventArgs e)
		{
			LblMsg.Text = "";
			try
			{
				string dbfile = LblMdb.Text;
				if (!File.Exists(dbfile))
				{
					LblMsg.Text = "Hittar inte filen " + dbfile + " avbryter..";
					return;
				}
				if (Path.GetExtension(dbfile).ToLower() != ".mdb")
				{
					LblMsg.Text = "Detta är inte en Access-databas ,avbryter..";
					return;
				}
				string ldbfile = Path.GetDirectoryName(dbfile) + @"\" + Path.GetFileNameWithoutExtension(dbfile) + ".ldb";
				// The .ldb lock file is named after the database and sits in the same folder.
				if (ChkLockedMdb(ldbfile))
				{
					LblMsg.Text = "Databasen verkar låst av en användare ,avbryter..";
					return;
				}
				// Backup name is the database name plus "_" and today's date as yyyyMMdd; an
				// existing backup from the same day is deleted first so File.Copy below does not
				// fail.
				string dbfileback = Path.GetDirectoryName(dbfile) + @"\" + Path.GetFileNameWithoutExtension(dbfile) + "_" + DateTime.Today.ToString("yyyyMMdd") + ".mdb";
				if (File.Exists(dbfileback))
				{
					File.Delete(dbfileback);
				}
				// The compacted output goes to a .rep file, which must not exist before
				// CompactDatabase runs.
				string reppath = Path.GetDirectoryName(dbfile) + @"\" + Path.GetFileNameWithoutExtension(dbfile) + ".rep";
				if (File.Exists(reppath))
				{
					File.Delete(reppath);
				}
				string dbPassword = "";
				// The database password is chosen by file name, compared without case.
				if (Path.GetFileName(dbfile).ToLower() == "bman.mdb" || Path.GetFileName(dbfile).ToLower() == "bmanacc.mdb")
				{
					dbPassword = "MAIN_DB_PASSWORD_PLACEHOLDER";
				}
				else
				{
					dbPassword = "OTHER_DB_PASSWORD_PLACEHOLDER";
				}
				LblMsg.Text = "Reparerar......";
				this.Cursor = Cursors.WaitCursor;
				object dbEngine = new object();
				// SetDBE is expected to replace dbEngine with the engine object that exposes
				// CompactDatabase.
				SetDBE(ref dbEngine);
				// Arguments are source, destination, two omitted optional ones, and a connect
				// string that carries the password.
				object[] Args = { dbfile, reppath, Type.Missing, Type.Missing, ";pwd=" + dbPassword };
				// CopyBack marks the first two arguments as by-reference, so LateCall writes any
				// changed values back into Args, which are read afterwards.
				bool[] CopyBack = { true, true, false, false, false };
				NewLateBinding.LateCall(dbEngine, null, "CompactDatabase", Args, null, null, CopyBack, true);
				if (CopyBack[0])
				{
					dbfile = Conversions.ToString(Args[0]);
				}
				if (CopyBack[1])
				{
					reppath = Conversions.ToString(Args[1]);
				}

				// Order matters: the original is backed up, deleted, replaced by the compacted
				// .rep copy, and the .rep file is then removed.
				LblMsg.Text = "Sparar backup......";
				File.Copy(dbfile, dbfileback);
				File.Delete(dbfile);
				File.Copy(reppath, dbfile);
				File.Delete(reppath);
				this.Cursor = Cursors.Default;
				LblMsg.Text = "Klart! Backup sparad som " + Path.GetFileName(dbfileback);
			}
			catch (Exception ex)
			{
				// Any failure, including from the engine or file operations, restores the cursor
				// and shows the exception message.
				this.Cursor = Cursors.Default;
				LblMsg.Text = "Fel uppstod, avbryter..." + ex.Message;
			}
		}

		/// <summary>
		/// Replaces dbEngine with the DAO database engine, whose CompactDatabase repairs the
		/// database.
		/// </summary>
		private void SetDBE(ref object dbEngine)
		{
			// Creates the COM object by its ProgID through late binding, so DAO 3.6 must be
			// registered on the machine.
			dbEngine = Interaction.CreateObject("DAO.DBEngine.36");
		}

		private bool ChkLockedMdb(string ldbfile)
		{
			// Starts as locked so any exception from deleting the lock file is reported as locked.
			bool LockedMdb = true;
			try
			{
				if (File.Exists(ldbfile))
				{
					// Deleting the .ldb fails while another process holds it open, which is taken
					// to mean the database is in use.
					File.Delete(ldbfile);
				}
				LockedMdb = false;
			}

			catch (Exception)
			{
			}

			return LockedMdb;
		}

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			Label1 = new Label();
			OpenDialogMdb = new OpenFileDialog();
			LblMdb = new Label();
			ButGetMdb = new Button();
			ButRepair = new Button();
			LblMsg = new Label();
			SuspendLayout();
			//Label1
			Label1.AutoSize = true;
			Label1.Font = new Font("Microsoft Sans Serif", 10.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
			Label1.Location = new Point(38, 27);
			Label1.Name = "Label1";
			Label1.Size = new Size(189, 17);
			Label1.TabIndex = 0;
			Label1.Text = "Databas som skall repareras";
			//LblMdb
			LblMdb.BackColor = SystemColors.Control;
			LblMdb.BorderStyle = BorderStyle.FixedSingle;
			LblMdb.Font = new Font("Microsoft Sans Serif", 10.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
			LblMdb.Location = new Point(41, 44);
			LblMdb.Name = "LblMdb";
			LblMdb.Size = new Size(500, 22);
			LblMdb.TabIndex = 1;
			//ButGetMdb
			ButGetMdb.Font = new Font("Microsoft Sans Serif", 9.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
			ButGetMdb.Location = new Point(548, 40);
			ButGetMdb.Name = "ButGetMdb";
			ButGetMdb.Size = new Size(90, 32);
			ButGetMdb.TabIndex = 2;
			ButGetMdb.Text = "Leta databas";
			ButGetMdb.UseVisualStyleBackColor = true;
			//ButRepair
			ButRepair.Enabled = false;
			ButRepair.Font = new Font("Microsoft Sans Serif", 9.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
			ButRepair.Location = new Point(236, 81);
			ButRepair.Name = "ButRepair";
			ButRepair.Size = new Size(90, 32);
			ButRepair.TabIndex = 3;
			ButRepair.Text = "Reparera";
			ButRepair.UseVisualStyleBackColor = true;
			//LblMsg
			LblMsg.BackColor = SystemColors.Control;
			LblMsg.Font = new Font("Microsoft Sans Serif", 9.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
			LblMsg.ForeColor = Color.Red;
			LblMsg.Location = new Point(12, 129);
			LblMsg.Name = "LblMsg";
			LblMsg.Size = new Size(529, 52);
			LblMsg.TabIndex = 4;
			LblMsg.Text = "LblMsg";
			LblMsg.TextAlign = ContentAlignment.MiddleCenter;
			//frmRepair
			AutoScaleDimensions = new SizeF(6.0f, 13.0f);
			AutoScaleMode = AutoScaleMode.Font;
			ClientSize = new Size(652, 190);
			Controls.Add(LblMsg);
			Controls.Add(ButRepair);
			Controls.Add(ButGetMdb);
			Controls.Add(LblMdb);
			Controls.Add(Label1);
			Name = "frmRepair";
			Text = "Reparera databas";
			ResumeLayout(false);
			PerformLayout();
		}

		internal virtual Label Label1
		{
			get
			{
				return _Label1;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label1 = value;
			}
		}
		[AccessedThroughProperty("Label1")]
		private Label _Label1;
		internal virtual OpenFileDialog OpenDialogMdb
		{
			get
			{
				return _OpenDialogMdb;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_OpenDialogMdb = value;
			}
		}
		[AccessedThroughProperty("OpenDialogMdb")]
		private OpenFileDialog _OpenDialogMdb;
		internal virtual Label LblMdb
		{
			get
			{
				return _LblMdb;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_LblMdb = value;
			}
		}
		[AccessedThroughProperty("LblMdb")]
		private Label _LblMdb;
		internal virtual Button ButGetMdb
		{
			get
			{
				return _ButGetMdb;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Replacing the button moves the Click handler from the old instance to the new
				// one, so the handler stays attached to whichever button is current.
				EventHandler handler = ButGetMdb_Click;
				Button temp = _ButGetMdb;
				if (temp != null)
				{
					temp.Click -= handler;
				}

				_ButGetMdb = value;
				temp = _ButGetMdb;
				if (temp != null)
				{
					temp.Click += handler;
				}
			}
		}
		[AccessedThroughProperty("ButGetMdb")]
		private Button _ButGetMdb;
		internal virtual Button ButRepair
		{
			get
			{
				return _ButRepair;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler handler = ButRepair_Click;
				Button temp = _ButRepair;
				if (temp != null)
				{
					temp.Click -= handler;
				}

				_ButRepair = value;
				temp = _ButRepair;
				if (temp != null)
				{
					temp.Click += handler;
				}
			}
		}
		[AccessedThroughProperty("ButRepair")]
		private Button _ButRepair;
		internal virtual Label LblMsg
		{
			get
			{
				return _LblMsg;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_LblMsg = value;
			}
		}
		[AccessedThroughProperty("LblMsg")]
		private Label _LblMsg;
	}
}
