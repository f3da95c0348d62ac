// Stand-in for the DAO database engine (Jet), a Windows COM component these machines lack.
// It holds only the member that frmRepair calls late-bound: CompactDatabase. It does not read
// the Jet file format; it compacts by leaving out the free (all-zero) space at the file's end.
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace DAO
{
	[ProgId("DAO.DBEngine.36")]
	public class DBEngine
	{
		/// <summary>
		/// Writes the compacted copy of source to destination. Like the engine, it fails when the
		/// source is missing or the destination already exists. locale, options and password are
		/// taken and not used.
		/// </summary>
		public void CompactDatabase(string source, string destination, object locale = null, object options = null, object password = null)
		{
			byte[] data = File.ReadAllBytes(source);
			int length = data.Length;
			while (length > 0 && data[length - 1] == 0)
			{
				length--;
			}
			using (FileStream target = new FileStream(destination, FileMode.CreateNew))
			{
				target.Write(data, 0, length);
			}
		}
	}
}
