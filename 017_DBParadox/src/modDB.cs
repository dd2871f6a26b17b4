/*
 * Treats a directory of Paradox files as a database. modDB holds shared helpers (null defaults,
 * comma lists, SQL layout, date masks), and clsDB opens the directory through the Jet OLE DB
 * Paradox driver but handles most table work directly on the files. Existence, renaming and
 * listing of tables are file-system checks on "<DataSource>\<name>.db" and its sibling files.
 * Import and export skip SQL for the row data and use modParadox's binary header, block and record
 * routines. Import goes through a scratch table named Temp_Import that is either appended into the
 * target or renamed to it, and is dropped afterwards.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Runtime.InteropServices;
using System.Globalization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace DBParadox
{
    /// <summary>
    /// Static helpers with no state of their own apart from the constants and the temp path below.
    /// </summary>
    internal static class modDB
    {
        /// <summary>
        /// Also used as the name of the application's folder under the system temp directory.
        /// </summary>
        internal const string REGAPP = "WRDB";

        /// <summary>
        /// Win32 call that writes the 8.3 short form of path into shortname, whose capacity is
        /// given by maxlen; it returns the length written, the size needed if the buffer is too
        /// small, or 0 on failure.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint="GetShortPathName", CharSet=CharSet.Auto, SetLastError=true)]
        internal static extern int GetShortPathName([MarshalAs(UnmanagedType.VBByRefStr)] ref string path, StringBuilder shortname, int maxlen);

        /// <summary>
        /// Computed once, when the class is first used; for a temp folder of C:\Temp it gives
        /// C:\Temp\WRDB.
        /// </summary>
        internal static string TempPath = string.Format("{0}\\" + REGAPP, My.MyProject.Computer.FileSystem.SpecialDirectories.Temp);

        /// <summary>
        /// DBNull, null and the empty string all count as missing and give DefaultValue; any other
        /// value, including whitespace or zero, is returned unchanged.
        /// </summary>
        internal static object TestNull(object Value, object DefaultValue)
        {
            if (Information.IsDBNull(Value) || Information.IsNothing(Value) || (Value is string && Operators.ConditionalCompareObjectEqual(Value, "", false)) == true)
				return DefaultValue;

			return Value;
        }

        /// <summary>
        /// Joins the trimmed items with commas and puts no comma before the first item, so {" a",
        /// "b "} gives "a,b" and an empty array gives "". The comma test looks at the text built so
        /// far, so {"", "b"} gives "b" and not ",b".
        /// </summary>
        internal static string ArrayToCSV(string[] ar)
        { 
            string M_result = "";
            foreach (string X in ar)
				M_result = (string)(M_result + (Interaction.IIf(Microsoft.VisualBasic.CompilerServices.Operators.CompareString(M_result, "", false) == 0, "", ",")) + X.Trim());
            return M_result;
        }
        /// <summary>
        /// Same as the array overload; the list is copied to an array first.
        /// </summary>
        internal static string ArrayToCSV(List<string> List)
        {
            return ArrayToCSV(List.ToArray());
        }

        /// <summary>
        /// Inserts the two characters backslash and n, not real line breaks, before each keyword,
        /// followed by indentation spaces. Matching is case-sensitive and needs a space on both
        /// sides, so " from " or a keyword at the start of the string is left alone.
        /// </summary>
        internal static string FormatSQL(string Sql)
        {
            return Sql
                .Replace(" FROM ", "\\n  FROM ")
                .Replace(" WHERE ", "\\n  WHERE ")
                .Replace(" AND ", "\\n    AND ")
                .Replace(" ORDER ", "\\n  ORDER ")
                .Replace(" GROUP ", "\\n  GROUP ")
                .Replace(" LEFT OUTER JOIN ", "\\n  LEFT OUTER JOIN ")
                .Replace(" UNION ", "\\nUNION\\n");
        }

        /// <summary>
        /// Culture date mask plus 24-hour time, e.g. "MM/dd/yyyy HH:mm" under en-US.
        /// </summary>
        internal static string MyDateTimeFormat()
        {
            DateTimeFormatInfo myDateFormat = My.MyProject.Application.Culture.DateTimeFormat;
            return MyDateFormat() + " HH:mm";
        }

        internal static string MyDateFormat()
        {
            //' generate the date format mask 
            DateTimeFormatInfo myDateFormat = My.MyProject.Application.Culture.DateTimeFormat;
            // en-US is pinned to four-digit years; any other culture uses its own ShortDatePattern
            // as it stands.
            return Conversions.ToString(Interaction.IIf(Microsoft.VisualBasic.CompilerServices.Operators.CompareString(My.MyProject.Application.Culture.Name, "en-US", false) == 0, "MM/dd/yyyy", myDateFormat.ShortDatePattern));
        }
    }

    /// <summary>
    /// Database class for Paradox tables stored as files in a directory
    /// </summary>
    public class clsDB : DBBase.clsDBOleDB
    {
        /// <summary>
        /// Setting DatabaseType can throw; any failure is reported as a missing Borland Database
        /// Engine, with the original exception passed on.
        /// </summary>
        public clsDB()
        {
            // requires the Borland Database Engine
            try
            {
                DatabaseType = enumDBType.Paradox;
            }
            catch (Exception ex)
            {
				throw new DBBase.DbSqlException("Unable to ascertain whether Borland Database Engine is already installed; if you don't see the BDE Administrator icon in your Control Panel, then it has not been installed. Please run the BDE setup program on the installation disk.", ref ex);
            }
        }

        /// <summary>
        /// Create and initialize the DBConnection based on the Paradox provider and data source name (directory)
        /// </summary>
        public override void CreateConnection()
        {
            // Only builds the connection object and does not open it; DataSource is the directory
            // that holds the .db files, not a single file.
            System.Data.OleDb.OleDbConnectionStringBuilder oConnStr = new System.Data.OleDb.OleDbConnectionStringBuilder();

			oConnStr.Provider = "Microsoft.Jet.OLEDB.4.0";
			oConnStr["Extended Properties"] = "Paradox 7.x";
			oConnStr.DataSource = DataSource;

			Connection = new System.Data.OleDb.OleDbConnection(oConnStr.ConnectionString);
			oConnStr = null;
        }

        /// <summary>
        /// Checks only the file system, so a table exists exactly when
        /// "&lt;DataSource&gt;\&lt;name&gt;.db" exists, with brackets removed from the name first.
        /// </summary>
        public override bool TableExists(string TableName)
        {
            return DBParadox.My.MyProject.Computer.FileSystem.FileExists(string.Format("{0}\\{1}.db", DataSource, RemoveBrackets(TableName)));
        }

		/// <summary>
		/// Returns false without changes if NewName already exists or OldName does not.
		/// </summary>
		public override bool RenameTable(string OldName, string NewName, System.Data.DataTable dtTemplate = null)
		{
            if (TableExists(NewName) || TableExists(OldName) == false)
                return false;

            // Renames every top-level file matching "OldName.*" and keeps whatever follows the old
            // name. For Old "Sites" and New "Stations", Sites.db becomes Stations.db and Sites.PX
            // becomes Stations.PX.
            foreach (string sFile in DBParadox.My.MyProject.Computer.FileSystem.GetFiles(DataSource, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, RemoveBrackets(OldName) + ".*"))
                DBParadox.My.MyProject.Computer.FileSystem.RenameFile(sFile, RemoveBrackets(NewName) + System.IO.Path.GetFileName(sFile).Substring(RemoveBrackets(OldName).Length));

			return true;
		}

        /// <summary>
        /// Does nothing and always reports failure.
        /// </summary>
        public override bool CreateDatabase(ref string DatabaseName)
        {
            return false;
        }

        public override void RepairDatabase(bool Interactive = false)
        {
            // Changes the working directory of the whole process, so the relative name Pdxrbld.exe
            // below resolves in the folder of this assembly.
            System.Environment.CurrentDirectory = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);

            string sUtilityFullPath, sLogFile;
            sUtilityFullPath = "Pdxrbld.exe";
            sLogFile = "Pdxrbld.log";

            if (My.MyProject.Computer.FileSystem.FileExists(sUtilityFullPath) == false)
            {
                throw new ApplicationException(string.Format("The required utility could not be found: {0}", sUtilityFullPath));
            }

            // Interactive mode starts the utility minimized and returns at once; otherwise the
            // call waits until the utility exits.
            if (Interactive == true)
            {
                Microsoft.VisualBasic.Interaction.Shell(sUtilityFullPath, AppWinStyle.MinimizedFocus);
            }
            else
            {
                // Passes the data directory as a short path, which has no spaces and so stays one
                // command-line token after /F.
                Microsoft.VisualBasic.Interaction.Shell(string.Format("{0} /F{1} -R1 -L+ -Q+", sUtilityFullPath, GetShortName(DataSource)), Microsoft.VisualBasic.AppWinStyle.NormalFocus, true);
            }
        }

        /// <summary>
        /// Lists only top-level "*.db" files, giving each name without its extension in proper
        /// case, e.g. SITES.DB gives "Sites".
        /// </summary>
        public override List<string> GetTableList()
        {
            try
            {
                List<string> list = new List<string>();
                IEnumerable<string> tables = My.MyProject.Computer.FileSystem.GetFiles(DataSource, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, new[] { "*.db" });
                foreach (string s in tables)
                    list.Add(Proper(Path.GetFileNameWithoutExtension(s)));
                return list;
            }
            catch (Exception ex)
            {
                // Rethrows with the original stack trace, so callers see the file-system exception
                // itself.
                throw;
            }
        }


        /// <summary>
        /// Imports a tab delimited file into a Paradox table.
        /// </summary>
		public override bool ImportTable(ref string TableName, string ImportFileName, System.Data.DataTable dtTemplate, bool Append_Update = false, bool AppendOnly = false, bool MustBeUpdateable = true)
		{
			//  TableName is IN-OUT argument: it is replaced by a valid table name, which is returned to the caller.
			int AutoIncStart;
			// Scratch table that receives the raw text import; it lives as Temp_Import.db in the
			// data directory and is dropped in the finally block however the import ends.
			string sTable = "Temp_Import";

			try
			{
                string PDoxFileName;
                int NumRec = 0, i, StartTime;

				// Reset here so that a cancel from an earlier run does not stop this one at its
				// first record.
				Cancelled = false;
				if (! DBParadox.My.MyProject.Computer.FileSystem.FileExists(ImportFileName))
					return false;

				// The name may change here; the caller gets the adjusted name back through the ref
				// argument.
				TableName = GetValidTableName(TableName, false);

				if (string.IsNullOrEmpty(TableName))
					return false;

				StartTime = My.MyProject.Computer.Clock.TickCount;

                // Replace mode drops and recreates the target. Append mode creates it, with
                // MustBeUpdateable set to true, only if it is missing.
                if (Append_Update == false)
				{
					DropTable(TableName);
					//' create the new table
					if (CreateTable(ref TableName, dtTemplate, MustBeUpdateable) == false)
						return false;
				}

				else
				{
					if (TableExists(TableName) == false)
                        CreateTable(ref TableName, dtTemplate, true);
				}

				// ' create temporary table 
				AutoIncStart = 1;
				RaiseProgress(0, 100, string.Format("Importing data into {0}...", TableName));
				//' ******* Full Access via Update/Append queries needs a separate table to import into! Then transfer
				i = 0;
				// Full path of the scratch table's file, which ImportFromText writes to as raw
				// Paradox data.
				PDoxFileName = string.Format("{0}\\{1}.db", DataSource, sTable);

				// Removes any scratch table left over before making a fresh one from the same
				// template.
				DropTable(sTable);
				
				// ImportFromText is then given i, which is 0, as AutoIncStart, so the first field
				// is not numbered during the text import.
				if (CreateTable(ref sTable, dtTemplate, false) == false)
					return false;

				//' import the text file  
				if (ImportFromText(PDoxFileName, ImportFileName, ref NumRec, i) == false)
					return false;


				// Append, or an updateable target, copies rows from the scratch table with
				// AppendTable; if that throws, the base-class import runs instead. Otherwise the
				// scratch table's files are renamed to the target name.
				if (Append_Update == true || MustBeUpdateable == true)
				{
					RaiseProgress(0, 100, string.Format("Appending to table {0}...", TableName));
					try
					{
						return AppendTable(TableName, sTable);
                    }
					catch (Exception ex)
					{
                        // if appending fails, fall back to the standard import
						return base.ImportTable(ref TableName, ImportFileName, dtTemplate, Append_Update, AppendOnly, MustBeUpdateable);
					}
				}

				else
				{ 
					if (RenameTable(sTable, TableName) == false)
						return false;
				}
				return true;
			}
			catch (Exception ex)
			{
				// Any failure, including one from the drop or create steps, reaches the caller as
				// this module's DbSqlException.
				throw new DbSqlException("Error occurred while trying to import to Paradox.", ref ex);
			}
			finally
			{
                // After a successful rename no Temp_Import file remains, so this drop covers the
                // other paths.
                DropTable(sTable);

				RaiseProgress(100, 100, "");
			}
		}

		//' imports a TAB delimited file
		private bool ImportFromText(string PDoxFileName, string ImportFileName, ref int NumRec, int AutoIncStart = 0)
		{
			System.IO.BinaryReader brPDox;
			System.IO.BinaryWriter bwPDox;
            System.IO.FileStream fsPDox = null;

			brPDox = null;
			bwPDox = null;
			modParadox.PDoxHeader aPDox = new modParadox.PDoxHeader();
			modParadox.PDoxHeader2 aPDox2 = new modParadox.PDoxHeader2();
			System.IO.StreamReader txtIn = null;

			NumRec = 0;


			string[] MyLine;
			modParadox.PDoxDataBlock aPDoxBlock;
			int nSeek;
			int[] FieldOrder;
			string[] KeyFieldBuf;
            int i, j;

            try
            {
                string FLine = "";

                // The reader and writer share this one stream and so one position; modParadox
                // routines move it between header and data blocks.
                fsPDox = new System.IO.FileStream(PDoxFileName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Write, 1024);

                brPDox = new System.IO.BinaryReader(fsPDox);
                bwPDox = new System.IO.BinaryWriter(fsPDox);

                txtIn = new System.IO.StreamReader(ImportFileName);


                //    ' read the Paradox header
                if (modParadox.GetHeader(ref brPDox, ref aPDox, ref aPDox2) == false)
					return false;

				//' read and store the TAB header
                FLine = txtIn.ReadLine();
                //' split the header into fields
                MyLine = FLine.Split('\t');
				// Paradox field names are upper-cased in place so matching with the text header
				// ignores case.
				for (i = 0; i <= aPDox2.fieldName.Length - 1; i++)
					aPDox2.fieldName[i] = aPDox2.fieldName[i].ToUpper();

				//' truncate & upper-case the TAB field names
				for (i = 0; i <= MyLine.Length - 1; i++)
				{
                    // Header names are cut to 25 characters before matching, so a longer name
                    // matches only a field whose stored name equals its first 25 characters.
                    if (MyLine[i].Length > 25)
						MyLine[i] = MyLine[i].Substring(0, 25);
					MyLine[i] = MyLine[i].ToUpper();
				}


				// FieldOrder[i] is the Paradox field index for text column i, or -1. Header
				// "B\tX\tA" against fields [A, B] gives {1, -1, 0}, and column X is dropped.
				FieldOrder = new int[MyLine.Length - 1 + 1];
				//' need to map Paradox fields to import fields: some don't match up; -1 if no match
				for (i = 0; i <= FieldOrder.Length - 1; i++)
					FieldOrder[i] = Array.IndexOf(aPDox2.fieldName, MyLine[i]);

                aPDoxBlock = new modParadox.PDoxDataBlock();
				nSeek = 0;

				// One slot per Paradox field, in field order; it is cleared for each line so
				// fields with no matching column stay null.
				KeyFieldBuf = new string[aPDox2.fieldName.Length - 1 + 1];

				NumRec = 0;
				// Reads until end of file. If PutNextRecord fails the loop stops early, but the
				// partly filled block and the header are still written after it.
				while (txtIn.Peek() >= 0)
                {

                    Array.Clear(KeyFieldBuf, 0, KeyFieldBuf.Length);

					FLine = txtIn.ReadLine();
                    //' split the line into fields
                    MyLine = FLine.Split('\t');

					//' recompile the delimited fields into ordered KeyFieldBuf
					for (j = 0; j <= MyLine.Length - 1; j++)
						if (j <= FieldOrder.Length - 1 && FieldOrder[j] != -1)
							KeyFieldBuf[FieldOrder[j]] = MyLine[j];

					//' set the autoincrement field
					if (AutoIncStart != 0)
					{
						// With numbering on, field 0 is overwritten with a running counter: a
						// start of 1 gives 1, 2, 3 for the lines in turn.
						KeyFieldBuf[0] = Conversions.ToString(AutoIncStart);
						AutoIncStart += 1;
                    }

					//' add a record to the current DATA block, or if needed, create a new data block.
					if (modParadox.PutNextRecord(ref bwPDox, ref aPDox, ref aPDox2, ref aPDoxBlock, ref nSeek, KeyFieldBuf) == false)
						break;

                    // Counts records passed to PutNextRecord; the count returns through the ref
                    // argument.
                    NumRec++;
					// A cancel returns before the final block and header are written, so the
					// file's header does not reflect these records.
					if (Cancelled == true)
						return false;
					RaiseProgress(50, 100, string.Format("Importing record {0}...", NumRec));
				}

				// EOF - no more data, write the current data block to disk.
				if (!(aPDoxBlock.fileData == null))
                    modParadox.WriteBlock(ref bwPDox, ref aPDox, ref aPDoxBlock, (aPDox.fileBlocks + 1), true);

				//' always need to save whatever is changed, otherwise number of records will be wrong
				modParadox.PutHeader(ref bwPDox, ref aPDox, ref aPDox2);
                return true;
            }
            catch (Exception ex)
            {
				// Any exception, including a missing first line in the text file, is wrapped and
				// names the text file, not the Paradox file.
				throw new DbSqlException(string.Format("Unable to import to Paradox file ({0}); the file may be corrupted.", ImportFileName), ref ex);
			}
			finally
			{
				// Readers and streams are closed on every path, including early returns and
				// cancel.
				if (!(txtIn == null))
				{
					txtIn.Close();
                    txtIn.Dispose();
				}
				if (!(brPDox == null))
					brPDox.Close();
				if (!(bwPDox == null))
					bwPDox.Close();
				if (!(fsPDox == null))
				{
                    fsPDox.Close();
                    fsPDox.Dispose();
				}
				aPDox = new modParadox.PDoxHeader();
				aPDox2 = new modParadox.PDoxHeader2();
				RaiseProgress(100, 100, "");
			}
		}

		//' This routine takes a Paradox file and outputs it into a tab delimited file.
		public override bool ExportTable(string TableName, ref string ExportFileName, string SQLString = "")
		{
			// Given a query, export goes through the base class; only a whole-table export reads
			// the Paradox file directly.
			if (!string.IsNullOrEmpty(SQLString))
			{
				return base.ExportTable(TableName, ref ExportFileName, SQLString);
			}

			else
			{
				System.IO.BinaryReader brPDox;
                System.IO.FileStream fsPDox = null;

				brPDox = null;
				modParadox.PDoxHeader pdxHdr = new modParadox.PDoxHeader();
				modParadox.PDoxHeader2 pdxHdr2 = new modParadox.PDoxHeader2();
				long nRecords;
                long nTotalRecords = GetRecordCount(TableName);
				// The path comes from the open connection's DataSource.
				string PDxFileName = this.Connection.DataSource + "\\" + RemoveBrackets(TableName) + ".db";
				System.IO.StreamWriter txtOut = null;

				try
				{
					Cancelled = false;
					if (DBParadox.My.MyProject.Computer.FileSystem.FileExists(PDxFileName) == false)
						throw new System.IO.FileNotFoundException("File not found", PDxFileName);

					fsPDox = new System.IO.FileStream(PDxFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read, 1024);
					brPDox = new System.IO.BinaryReader(fsPDox);

					// Without a name a temp file is used, and its path goes back to the caller
					// through the ref argument.
					if (string.IsNullOrEmpty(ExportFileName) == true)
						ExportFileName = My.MyProject.Computer.FileSystem.GetTempFileName();

					// Overwrites any existing file.
					txtOut = new System.IO.StreamWriter(ExportFileName, false);

					if (modParadox.GetHeader(ref brPDox, ref pdxHdr, ref pdxHdr2) == false)
						return false;

					//' need to get header first to read field names
					for (int i = 0, loopTo = pdxHdr.numFields - 1; i <= loopTo; i++)
					{
						// Header row of field names, tab-separated, in the order they are stored
						// in the file.
						if (i > 0) txtOut.Write("\t");
						txtOut.Write(pdxHdr2.fieldName[i]);
					}
					txtOut.WriteLine();

					//' read every record from database and write into TAB delimited file
					modParadox.PDoxDataBlock BlockBuf;
					int nSeek;
					BlockBuf = new modParadox.PDoxDataBlock();
					nSeek = 0;
					nRecords = 0;

					// A table with no data blocks skips reading and leaves a file with only the
					// header row. The values for each row are taken from modParadox.mItems after
					// each GetNextRecord call.
					while (pdxHdr.fileBlocks > 0 && modParadox.GetNextRecord(ref brPDox, ref pdxHdr, pdxHdr2, ref BlockBuf, ref nSeek) == true)
					{
						for (int i = 0, loopTo1 = modParadox.mItems.Count - 1; i <= loopTo1; i++)
						{
							if (i > 0) txtOut.Write("\t");
							// Dates are always written as MM/dd/yyyy HH:mm, whatever the culture;
							// booleans are written as 1 or 0; other values use their default text,
							// and null writes nothing.
							if (modParadox.mItems[i] is DateTime)
								txtOut.Write(string.Format("{0:MM/dd/yyyy HH:mm}", modParadox.mItems[i]));
							else if (modParadox.mItems[i] is bool)
								txtOut.Write(Interaction.IIf(Conversions.ToBoolean(modParadox.mItems[i]), "1", "0"));
							else
								txtOut.Write(modParadox.mItems[i]);
						}
						txtOut.WriteLine();

						nRecords += 1;
						// Reports progress against the record count from the header, narrowed to
						// int.
						RaiseProgress((int)nRecords, (int)pdxHdr.numRecords, string.Format("Exporting record {0} of {1} from {2}...", nRecords, pdxHdr.numRecords, TableName));

						// On cancel the rows written so far stay in the output file.
						if (this.Cancelled == true)
							return false;
					}

					return true;
				}
				catch (Exception ex)
				{
					// Failures are wrapped in an ApplicationException that names the Paradox file.
					throw new ApplicationException(string.Format("Unable to export from Paradox file ({0}); the file may be corrupted.", PDxFileName), ex);
				}
				finally
				{
					if (!(txtOut == null))
					{
						txtOut.Close();
                        txtOut.Dispose();
					}
					if (!(brPDox == null))
						brPDox.Close();
					if (!(fsPDox == null))
					{
						fsPDox.Close();
						fsPDox.Dispose();
					}
					pdxHdr = new modParadox.PDoxHeader();
					pdxHdr2 = new modParadox.PDoxHeader2();
				}
			}
		}

		/// <summary>
		/// Returns the number of records in a table
		/// </summary>
		/// <remarks>
		/// The count is read from the header of the Paradox table file.
		/// </remarks>
        public override int GetRecordCount(string TableName, int CommandTimeout = 10)
        {
            string servpath = this.Connection.DataSource;
            // Adds a separator only when one is missing, so "C:\Data" and "C:\Data\" give the same
            // path.
            if (! servpath.EndsWith("\\")) servpath += "\\";
            // The count comes from the table file's header, not from a query.
            return modParadox.NumRecords(string.Format("{0}{1}.db", servpath, RemoveBrackets(TableName)));
        }

        /// <summary>
        /// Returns list of all field names for a Paradox table.
        /// </summary>
        public override List<string> GetColumnList(string TableName)
        {
            System.IO.BinaryReader brPDox;
            System.IO.FileStream fsPDox;

            long nTotalRecords = GetRecordCount(TableName);
            string PDxFileName = this.Connection.DataSource + "\\" + RemoveBrackets(TableName) + ".db";

            brPDox = null;
            fsPDox = null;
            modParadox.PDoxHeader pdxHdr = new modParadox.PDoxHeader();
            modParadox.PDoxHeader2 pdxHdr2 = new modParadox.PDoxHeader2();

            List<string> ColumnList = new List<string>();
            int i;
            try
            {
                if (My.MyProject.Computer.FileSystem.FileExists(PDxFileName) == false)
                    throw new System.IO.FileNotFoundException("File not found", PDxFileName);

                // If the header cannot be read, the method returns null rather than an empty list.
                fsPDox = new System.IO.FileStream(PDxFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read, 1024);
                brPDox = new System.IO.BinaryReader(fsPDox);

                //    ' read the Paradox header
                if (modParadox.GetHeader(ref brPDox, ref pdxHdr, ref pdxHdr2) == false)
                    return null;


                //' note that fieldnames are stored in ordinal order
                for (i = 0; i <= pdxHdr.numFields - 1; i++)
                    ColumnList.Add(pdxHdr2.fieldName[i].ToUpper());
                // Names are upper-cased and follow the file's field order.
                return ColumnList;
            }
            catch (Exception ex)
            {
				throw new ApplicationException(string.Format("Unable to export from Paradox file ({0}); the file may be corrupted.", PDxFileName), ex);

            }
            finally
            {
                // Every path runs this cleanup, including the return of null after a bad header.
                if (!(brPDox == null))
                {
                    brPDox.Close();
                    fsPDox.Close();
                    fsPDox.Dispose();
                }
                pdxHdr = new modParadox.PDoxHeader();
                pdxHdr2 = new modParadox.PDoxHeader2();
            }
        }

        /// <summary>
        /// Converts a string to proper case: the first letter and each letter following a space, pipe, backslash, semicolon, underscore or parenthesis are upper-cased, all others lower-cased.
        /// </summary>
        /// <param name="s">The string to convert.</param>
        /// <returns>The string in proper case.</returns>
        public string Proper(string s)
        {
            // Example: "SITE_DATA(raw)" gives "Site_Data(Raw)". An empty string gives an empty
            // string, because the loop never runs.
            char[] ch = s.ToLower().ToCharArray();
            for (int i = 0; i <= ch.Length - 1; i++)
            {
                if (i == 0 || " |\\;_(".Contains(ch[i - 1].ToString()))
                    ch[i] = System.Char.ToUpper(ch[i]);
            }
            return new System.String(ch);
        }
    }
}
