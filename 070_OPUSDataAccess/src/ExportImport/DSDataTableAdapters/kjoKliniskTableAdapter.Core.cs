// The core of the generated export table adapter kjoKliniskTableAdapter, whose Insert/Update/Delete pieces fill
// its commands' parameters by position: the commands name their parameters
// in the order the pieces fill them (the WHERE clause of Update and Delete compares the original values,
// a nullable one by its IsNull_ flag); the connection as BusinessTableAdapter's (the export's file).
using System.Data;
using System.Data.Common;
using System.Data.OleDb;

namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters
{
	public partial class kjoKliniskTableAdapter
	{
		/// <summary>
		/// The one data adapter behind this table adapter. It is created on the first read of
		/// Adapter and then kept, so all later work shares the same table mapping, commands and
		/// parameter objects that InitAdapter built.
		/// </summary>
		private OleDbDataAdapter _adapter;
		/// <summary>
		/// The connection the commands run on. It stays null until the Connection getter or setter
		/// runs. Once InitAdapter has built the commands, each command keeps the connection object
		/// it was constructed with, so replacing this field afterwards does not change the
		/// connection those commands use.
		/// </summary>
		private OleDbConnection _connection;

		/// <summary>
		/// Lazy accessor. The first read runs InitAdapter, which itself reads Connection, so the
		/// first read of Adapter is what fixes which connection object the insert and update
		/// commands are bound to.
		/// </summary>
		private OleDbDataAdapter Adapter
		{
			get
			{
				// InitAdapter runs only while _adapter is still null. As long as the field stays
				// set, the commands and their parameters are built once and reused on every later
				// read.
				if (_adapter == null)
					InitAdapter();
				return _adapter;
			}
		}

		/// <summary>
		/// Internal, so code elsewhere in this assembly can read the connection or hand in another
		/// one. That hand-over has to come before the first read of Adapter, or the existing
		/// commands keep the old connection.
		/// </summary>
		internal OleDbConnection Connection
		{
			get
			{
				// With nothing assigned, a new OleDbConnection is built from the
				// OPUSExportConnectionString application setting. Constructing it does not open
				// it. DbDataAdapter.Update opens a closed connection for the duration of the
				// update and closes it again, so no open call is needed here.
				if (_connection == null)
					_connection = new OleDbConnection(OPUS.DataAccess.Properties.Settings.Default.OPUSExportConnectionString);
				// The cached object is returned on every later read. Both OleDbCommand
				// constructors in InitAdapter therefore receive this same instance.
				return _connection;
			}
			// Assigning only swaps the field. The commands built earlier by InitAdapter keep the
			// connection passed to their constructors, so an assignment after the first read of
			// Adapter reaches neither the insert nor the update. Assigning null makes the next
			// read of the getter create a fresh connection from the setting.
			set { _connection = value; }
		}

		/// <summary>
		/// Builds the adapter in a fixed order: first the table mapping, then the INSERT with one
		/// parameter per placeholder, then the UPDATE with its Current-version parameters, its
		/// Original-version parameters and a final ID parameter. It reads Connection twice, and
		/// both reads return the same cached object, created from settings if none was assigned.
		/// </summary>
		private void InitAdapter()
		{
			// A new OleDbDataAdapter starts with no commands and no mappings. Everything it knows
			// about kjoKlinisk comes from the steps that follow in this method.
			_adapter = new OleDbDataAdapter();
			// "Table" is the name DbDataAdapter gives the first result set when Fill is called
			// without a table name. This mapping sends that result into the dataset table
			// kjoKlinisk. Each column mapping below pairs a source column with a dataset column of
			// the same name.
			DataTableMapping tableMapping = new DataTableMapping("Table", "kjoKlinisk");
			// A DataColumnMapping carries names only. Column types come from the dataset table and
			// from the OleDbType given to each command parameter further down. The mapping list
			// runs in the same column order as the INSERT column list, so a renamed column has to
			// change here, in both SQL texts and in the matching AddParameter source columns.
			tableMapping.ColumnMappings.Add("RID", "RID");
			tableMapping.ColumnMappings.Add("PID", "PID");
			tableMapping.ColumnMappings.Add("BID", "BID");
			tableMapping.ColumnMappings.Add("Dato", "Dato");
			// Hoverbitt1 and Hoverbitt2 share a prefix but not a type. The commands bind the first
			// as SmallInt and the second as VarWChar. The Voverbitt columns below likewise
			// alternate between SmallInt and VarWChar.
			tableMapping.ColumnMappings.Add("Hoverbitt1", "Hoverbitt1");
			tableMapping.ColumnMappings.Add("Hoverbitt2", "Hoverbitt2");
			tableMapping.ColumnMappings.Add("Voverbitt1", "Voverbitt1");
			tableMapping.ColumnMappings.Add("Voverbitt2", "Voverbitt2");
			tableMapping.ColumnMappings.Add("Voverbitt3", "Voverbitt3");
			tableMapping.ColumnMappings.Add("KryssSaks", "KryssSaks");
			tableMapping.ColumnMappings.Add("Midtlinje1", "Midtlinje1");
			tableMapping.ColumnMappings.Add("Midtlinje2", "Midtlinje2");
			tableMapping.ColumnMappings.Add("Midtlinje3", "Midtlinje3");
			tableMapping.ColumnMappings.Add("Midtlinje4", "Midtlinje4");
			tableMapping.ColumnMappings.Add("Tvang0", "Tvang0");
			tableMapping.ColumnMappings.Add("Tvang1", "Tvang1");
			tableMapping.ColumnMappings.Add("Tvang2", "Tvang2");
			tableMapping.ColumnMappings.Add("Tvang3", "Tvang3");
			tableMapping.ColumnMappings.Add("Poverkjeve1", "Poverkjeve1");
			tableMapping.ColumnMappings.Add("Poverkjeve2", "Poverkjeve2");
			tableMapping.ColumnMappings.Add("Punderkjeve1", "Punderkjeve1");
			tableMapping.ColumnMappings.Add("Punderkjeve2", "Punderkjeve2");
			// LeppeSmil is bound as VarWChar and LeppeSmil2 as SmallInt. The suffix does not mean
			// the second column is a variant of the same kind of value.
			tableMapping.ColumnMappings.Add("LeppeSmil", "LeppeSmil");
			tableMapping.ColumnMappings.Add("LeppeSmil2", "LeppeSmil2");
			tableMapping.ColumnMappings.Add("LeppeLukking", "LeppeLukking");
			tableMapping.ColumnMappings.Add("PusteVane", "PusteVane");
			tableMapping.ColumnMappings.Add("Profil", "Profil");
			tableMapping.ColumnMappings.Add("PerioForhold", "PerioForhold");
			tableMapping.ColumnMappings.Add("Koop", "Koop");
			tableMapping.ColumnMappings.Add("Hyg", "Hyg");
			tableMapping.ColumnMappings.Add("Karies", "Karies");
			tableMapping.ColumnMappings.Add("TidlTraume", "TidlTraume");
			tableMapping.ColumnMappings.Add("PasientVane", "PasientVane");
			tableMapping.ColumnMappings.Add("PasientVane2", "PasientVane2");
			tableMapping.ColumnMappings.Add("Psyke", "Psyke");
			tableMapping.ColumnMappings.Add("KjeveProb", "KjeveProb");
			tableMapping.ColumnMappings.Add("TidlOrt", "TidlOrt");
			tableMapping.ColumnMappings.Add("AndreFam", "AndreFam");
			tableMapping.ColumnMappings.Add("SubBeh", "SubBeh");
			// Annet is mapped, inserted and set by the UPDATE, but it is the one mapped column
			// that the UPDATE's WHERE clause does not test. No Original_Annet parameter is added
			// either.
			tableMapping.ColumnMappings.Add("Annet", "Annet");
			tableMapping.ColumnMappings.Add("Ovf0", "Ovf0");
			tableMapping.ColumnMappings.Add("Ovf1", "Ovf1");
			tableMapping.ColumnMappings.Add("Ovf2", "Ovf2");
			tableMapping.ColumnMappings.Add("Ovf3", "Ovf3");
			tableMapping.ColumnMappings.Add("Ovf4", "Ovf4");
			tableMapping.ColumnMappings.Add("Ovf5", "Ovf5");
			tableMapping.ColumnMappings.Add("Ovf6", "Ovf6");
			tableMapping.ColumnMappings.Add("Ovf7", "Ovf7");
			tableMapping.ColumnMappings.Add("Ovf8", "Ovf8");
			tableMapping.ColumnMappings.Add("Ovf9", "Ovf9");
			tableMapping.ColumnMappings.Add("Ovf10", "Ovf10");
			tableMapping.ColumnMappings.Add("Ovf11", "Ovf11");
			tableMapping.ColumnMappings.Add("Ovf12", "Ovf12");
			tableMapping.ColumnMappings.Add("Ovf13", "Ovf13");
			tableMapping.ColumnMappings.Add("Ovf14", "Ovf14");
			tableMapping.ColumnMappings.Add("Ovf15", "Ovf15");
			tableMapping.ColumnMappings.Add("Ovf16", "Ovf16");
			// Profil0 and PerioForhold0 are separate columns from Profil and PerioForhold above.
			// These two are bound as SmallInt, while the earlier pair is bound as VarWChar.
			tableMapping.ColumnMappings.Add("Profil0", "Profil0");
			tableMapping.ColumnMappings.Add("PerioForhold0", "PerioForhold0");
			tableMapping.ColumnMappings.Add("AngleCL1", "AngleCL1");
			tableMapping.ColumnMappings.Add("AngleCL2", "AngleCL2");
			// TannRel0 to TannRel3 are bound as OleDbType.Integer. Apart from RID, PID, BID and
			// ID, they are the only Integer columns. Every other numeric column is SmallInt.
			tableMapping.ColumnMappings.Add("TannRel0", "TannRel0");
			tableMapping.ColumnMappings.Add("TannRel1", "TannRel1");
			tableMapping.ColumnMappings.Add("TannRel2", "TannRel2");
			tableMapping.ColumnMappings.Add("TannRel3", "TannRel3");
			tableMapping.ColumnMappings.Add("KryssSaksText", "KryssSaksText");
			// Poverkjeve3/4 and Punderkjeve3/4 sit here, after KryssSaksText, not beside
			// Poverkjeve1/2. This follows the INSERT column list, which the mapping order repeats.
			tableMapping.ColumnMappings.Add("Poverkjeve3", "Poverkjeve3");
			tableMapping.ColumnMappings.Add("Poverkjeve4", "Poverkjeve4");
			tableMapping.ColumnMappings.Add("Punderkjeve3", "Punderkjeve3");
			tableMapping.ColumnMappings.Add("Punderkjeve4", "Punderkjeve4");
			// PasientVane3 to PasientVane7 close the list. PasientVane itself is VarWChar, and
			// these five, like PasientVane2, are SmallInt.
			tableMapping.ColumnMappings.Add("PasientVane3", "PasientVane3");
			tableMapping.ColumnMappings.Add("PasientVane4", "PasientVane4");
			tableMapping.ColumnMappings.Add("PasientVane5", "PasientVane5");
			tableMapping.ColumnMappings.Add("PasientVane6", "PasientVane6");
			tableMapping.ColumnMappings.Add("PasientVane7", "PasientVane7");
			// The mapping is added only after all column mappings are filled in. The adapter looks
			// it up by the source name "Table" when filling. During Update it also uses the
			// mapping to resolve each parameter's SourceColumn to a dataset column.
			_adapter.TableMappings.Add(tableMapping);
			// The INSERT names 75 columns and has 75 placeholders, and ID is not among the columns
			// it writes. Placeholders are positional: for a text command the OleDb provider
			// ignores parameter names and binds the n-th parameter added to the n-th question
			// mark. The calls below must therefore stay in this statement's column order. For
			// example, the fourth call, Dato, fills the fourth ?, which is the Dato column.
			_adapter.InsertCommand = new OleDbCommand("INSERT INTO `kjoKlinisk` (`RID`, `PID`, `BID`, `Dato`, `Hoverbitt1`, `Hoverbitt2`, `Voverbitt1`, `Voverbitt2`, `Voverbitt3`, `KryssSaks`, `Midtlinje1`, `Midtlinje2`, `Midtlinje3`, `Midtlinje4`, `Tvang0`, `Tvang1`, `Tvang2`, `Tvang3`, `Poverkjeve1`, `Poverkjeve2`, `Punderkjeve1`, `Punderkjeve2`, `LeppeSmil`, `LeppeSmil2`, `LeppeLukking`, `PusteVane`, `Profil`, `PerioForhold`, `Koop`, `Hyg`, `Karies`, `TidlTraume`, `PasientVane`, `PasientVane2`, `Psyke`, `KjeveProb`, `TidlOrt`, `AndreFam`, `SubBeh`, `Annet`, `Ovf0`, `Ovf1`, `Ovf2`, `Ovf3`, `Ovf4`, `Ovf5`, `Ovf6`, `Ovf7`, `Ovf8`, `Ovf9`, `Ovf10`, `Ovf11`, `Ovf12`, `Ovf13`, `Ovf14`, `Ovf15`, `Ovf16`, `Profil0`, `PerioForhold0`, `AngleCL1`, `AngleCL2`, `TannRel0`, `TannRel1`, `TannRel2`, `TannRel3`, `KryssSaksText`, `Poverkjeve3`, `Poverkjeve4`, `Punderkjeve3`, `Punderkjeve4`, `PasientVane3`, `PasientVane4`, `PasientVane5`, `PasientVane6`, `PasientVane7`) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Connection);
			// Every insert parameter reads DataRowVersion.Current, the value the added row holds
			// now. The parameter name only repeats the column name as a label, since binding is by
			// position.
			AddParameter(_adapter.InsertCommand, "RID", OleDbType.Integer, "RID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PID", OleDbType.Integer, "PID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "BID", OleDbType.Integer, "BID", DataRowVersion.Current, false);
			// Dato is the only Date parameter. A DateTime in the row is sent as an OLE DB date
			// value.
			AddParameter(_adapter.InsertCommand, "Dato", OleDbType.Date, "Dato", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Hoverbitt1", OleDbType.SmallInt, "Hoverbitt1", DataRowVersion.Current, false);
			// This is the first VarWChar parameter. AddParameter passes size 0, so the length is
			// taken from each string value when it is sent. Any length limit is left to the
			// database.
			AddParameter(_adapter.InsertCommand, "Hoverbitt2", OleDbType.VarWChar, "Hoverbitt2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Voverbitt1", OleDbType.SmallInt, "Voverbitt1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Voverbitt2", OleDbType.VarWChar, "Voverbitt2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Voverbitt3", OleDbType.SmallInt, "Voverbitt3", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "KryssSaks", OleDbType.SmallInt, "KryssSaks", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Midtlinje1", OleDbType.SmallInt, "Midtlinje1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Midtlinje2", OleDbType.SmallInt, "Midtlinje2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Midtlinje3", OleDbType.SmallInt, "Midtlinje3", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Midtlinje4", OleDbType.SmallInt, "Midtlinje4", DataRowVersion.Current, false);
			// Tvang0 and Tvang1 are the two Boolean parameters. Tvang2 and Tvang3 next to them are
			// SmallInt and VarWChar, so the Tvang prefix does not tell the type.
			AddParameter(_adapter.InsertCommand, "Tvang0", OleDbType.Boolean, "Tvang0", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Tvang1", OleDbType.Boolean, "Tvang1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Tvang2", OleDbType.SmallInt, "Tvang2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Tvang3", OleDbType.VarWChar, "Tvang3", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Poverkjeve1", OleDbType.SmallInt, "Poverkjeve1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Poverkjeve2", OleDbType.VarWChar, "Poverkjeve2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Punderkjeve1", OleDbType.SmallInt, "Punderkjeve1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Punderkjeve2", OleDbType.VarWChar, "Punderkjeve2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "LeppeSmil", OleDbType.VarWChar, "LeppeSmil", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "LeppeSmil2", OleDbType.SmallInt, "LeppeSmil2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "LeppeLukking", OleDbType.SmallInt, "LeppeLukking", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PusteVane", OleDbType.SmallInt, "PusteVane", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Profil", OleDbType.VarWChar, "Profil", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PerioForhold", OleDbType.VarWChar, "PerioForhold", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Koop", OleDbType.SmallInt, "Koop", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Hyg", OleDbType.SmallInt, "Hyg", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Karies", OleDbType.SmallInt, "Karies", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "TidlTraume", OleDbType.VarWChar, "TidlTraume", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PasientVane", OleDbType.VarWChar, "PasientVane", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PasientVane2", OleDbType.SmallInt, "PasientVane2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Psyke", OleDbType.VarWChar, "Psyke", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "KjeveProb", OleDbType.VarWChar, "KjeveProb", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "TidlOrt", OleDbType.VarWChar, "TidlOrt", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "AndreFam", OleDbType.VarWChar, "AndreFam", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "SubBeh", OleDbType.VarWChar, "SubBeh", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Annet", OleDbType.VarWChar, "Annet", DataRowVersion.Current, false);
			// Ovf0 to Ovf16 are seventeen consecutive SmallInt parameters. Swapping two of them
			// would exchange their values without any error, because the types agree. Dropping one
			// would leave the count short of the placeholders.
			AddParameter(_adapter.InsertCommand, "Ovf0", OleDbType.SmallInt, "Ovf0", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf1", OleDbType.SmallInt, "Ovf1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf2", OleDbType.SmallInt, "Ovf2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf3", OleDbType.SmallInt, "Ovf3", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf4", OleDbType.SmallInt, "Ovf4", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf5", OleDbType.SmallInt, "Ovf5", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf6", OleDbType.SmallInt, "Ovf6", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf7", OleDbType.SmallInt, "Ovf7", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf8", OleDbType.SmallInt, "Ovf8", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf9", OleDbType.SmallInt, "Ovf9", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf10", OleDbType.SmallInt, "Ovf10", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf11", OleDbType.SmallInt, "Ovf11", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf12", OleDbType.SmallInt, "Ovf12", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf13", OleDbType.SmallInt, "Ovf13", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf14", OleDbType.SmallInt, "Ovf14", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf15", OleDbType.SmallInt, "Ovf15", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Ovf16", OleDbType.SmallInt, "Ovf16", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Profil0", OleDbType.SmallInt, "Profil0", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PerioForhold0", OleDbType.SmallInt, "PerioForhold0", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "AngleCL1", OleDbType.VarWChar, "AngleCL1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "AngleCL2", OleDbType.VarWChar, "AngleCL2", DataRowVersion.Current, false);
			// TannRel uses Integer rather than SmallInt. A value such as 40000 fits here, but it
			// lies outside the SmallInt range of -32768 to 32767 used by the columns around it.
			AddParameter(_adapter.InsertCommand, "TannRel0", OleDbType.Integer, "TannRel0", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "TannRel1", OleDbType.Integer, "TannRel1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "TannRel2", OleDbType.Integer, "TannRel2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "TannRel3", OleDbType.Integer, "TannRel3", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "KryssSaksText", OleDbType.VarWChar, "KryssSaksText", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Poverkjeve3", OleDbType.SmallInt, "Poverkjeve3", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Poverkjeve4", OleDbType.SmallInt, "Poverkjeve4", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Punderkjeve3", OleDbType.SmallInt, "Punderkjeve3", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Punderkjeve4", OleDbType.SmallInt, "Punderkjeve4", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PasientVane3", OleDbType.SmallInt, "PasientVane3", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PasientVane4", OleDbType.SmallInt, "PasientVane4", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PasientVane5", OleDbType.SmallInt, "PasientVane5", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PasientVane6", OleDbType.SmallInt, "PasientVane6", DataRowVersion.Current, false);
			// This is the 75th and last insert parameter, pairing with the 75th ?. The number of
			// AddParameter calls and the number of placeholders have to stay equal.
			AddParameter(_adapter.InsertCommand, "PasientVane7", OleDbType.SmallInt, "PasientVane7", DataRowVersion.Current, false);
			// The UPDATE has 76 placeholders in SET (the 75 inserted columns plus ID) and 75 in
			// WHERE (ID plus 74 columns, since Annet is not tested), 151 in all. That matches the
			// 151 AddParameter calls that follow. If the WHERE clause matches no row, the
			// statement affects zero rows, and DbDataAdapter.Update reports that as a
			// DBConcurrencyException unless ContinueUpdateOnError is set.
			_adapter.UpdateCommand = new OleDbCommand("UPDATE `kjoKlinisk` SET `RID` = ?, `PID` = ?, `BID` = ?, `Dato` = ?, `Hoverbitt1` = ?, `Hoverbitt2` = ?, `Voverbitt1` = ?, `Voverbitt2` = ?, `Voverbitt3` = ?, `KryssSaks` = ?, `Midtlinje1` = ?, `Midtlinje2` = ?, `Midtlinje3` = ?, `Midtlinje4` = ?, `Tvang0` = ?, `Tvang1` = ?, `Tvang2` = ?, `Tvang3` = ?, `Poverkjeve1` = ?, `Poverkjeve2` = ?, `Punderkjeve1` = ?, `Punderkjeve2` = ?, `LeppeSmil` = ?, `LeppeSmil2` = ?, `LeppeLukking` = ?, `PusteVane` = ?, `Profil` = ?, `PerioForhold` = ?, `Koop` = ?, `Hyg` = ?, `Karies` = ?, `TidlTraume` = ?, `PasientVane` = ?, `PasientVane2` = ?, `Psyke` = ?, `KjeveProb` = ?, `TidlOrt` = ?, `AndreFam` = ?, `SubBeh` = ?, `Annet` = ?, `Ovf0` = ?, `Ovf1` = ?, `Ovf2` = ?, `Ovf3` = ?, `Ovf4` = ?, `Ovf5` = ?, `Ovf6` = ?, `Ovf7` = ?, `Ovf8` = ?, `Ovf9` = ?, `Ovf10` = ?, `Ovf11` = ?, `Ovf12` = ?, `Ovf13` = ?, `Ovf14` = ?, `Ovf15` = ?, `Ovf16` = ?, `Profil0` = ?, `PerioForhold0` = ?, `AngleCL1` = ?, `AngleCL2` = ?, `TannRel0` = ?, `TannRel1` = ?, `TannRel2` = ?, `TannRel3` = ?, `KryssSaksText` = ?, `Poverkjeve3` = ?, `Poverkjeve4` = ?, `Punderkjeve3` = ?, `Punderkjeve4` = ?, `PasientVane3` = ?, `PasientVane4` = ?, `PasientVane5` = ?, `PasientVane6` = ?, `PasientVane7` = ?, `ID` = ? WHERE ((`ID` = ?) AND (`RID` = ?) AND (`PID` = ?) AND (`BID` = ?) AND (`Dato` = ?) AND (`Hoverbitt1` = ?) AND (`Hoverbitt2` = ?) AND (`Voverbitt1` = ?) AND (`Voverbitt2` = ?) AND (`Voverbitt3` = ?) AND (`KryssSaks` = ?) AND (`Midtlinje1` = ?) AND (`Midtlinje2` = ?) AND (`Midtlinje3` = ?) AND (`Midtlinje4` = ?) AND (`Tvang0` = ?) AND (`Tvang1` = ?) AND (`Tvang2` = ?) AND (`Tvang3` = ?) AND (`Poverkjeve1` = ?) AND (`Poverkjeve2` = ?) AND (`Punderkjeve1` = ?) AND (`Punderkjeve2` = ?) AND (`LeppeSmil` = ?) AND (`LeppeSmil2` = ?) AND (`LeppeLukking` = ?) AND (`PusteVane` = ?) AND (`Profil` = ?) AND (`PerioForhold` = ?) AND (`Koop` = ?) AND (`Hyg` = ?) AND (`Karies` = ?) AND (`TidlTraume` = ?) AND (`PasientVane` = ?) AND (`PasientVane2` = ?) AND (`Psyke` = ?) AND (`KjeveProb` = ?) AND (`TidlOrt` = ?) AND (`AndreFam` = ?) AND (`SubBeh` = ?) AND (`Ovf0` = ?) AND (`Ovf1` = ?) AND (`Ovf2` = ?) AND (`Ovf3` = ?) AND (`Ovf4` = ?) AND (`Ovf5` = ?) AND (`Ovf6` = ?) AND (`Ovf7` = ?) AND (`Ovf8` = ?) AND (`Ovf9` = ?) AND (`Ovf10` = ?) AND (`Ovf11` = ?) AND (`Ovf12` = ?) AND (`Ovf13` = ?) AND (`Ovf14` = ?) AND (`Ovf15` = ?) AND (`Ovf16` = ?) AND (`Profil0` = ?) AND (`PerioForhold0` = ?) AND (`AngleCL1` = ?) AND (`AngleCL2` = ?) AND (`TannRel0` = ?) AND (`TannRel1` = ?) AND (`TannRel2` = ?) AND (`TannRel3` = ?) AND (`KryssSaksText` = ?) AND (`Poverkjeve3` = ?) AND (`Poverkjeve4` = ?) AND (`Punderkjeve3` = ?) AND (`Punderkjeve4` = ?) AND (`PasientVane3` = ?) AND (`PasientVane4` = ?) AND (`PasientVane5` = ?) AND (`PasientVane6` = ?) AND (`PasientVane7` = ?))", Connection);
			// The first 75 update parameters repeat the insert parameters one for one, with the
			// same names, types and Current version. They carry the row's edited values.
			AddParameter(_adapter.UpdateCommand, "RID", OleDbType.Integer, "RID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PID", OleDbType.Integer, "PID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "BID", OleDbType.Integer, "BID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Dato", OleDbType.Date, "Dato", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Hoverbitt1", OleDbType.SmallInt, "Hoverbitt1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Hoverbitt2", OleDbType.VarWChar, "Hoverbitt2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Voverbitt1", OleDbType.SmallInt, "Voverbitt1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Voverbitt2", OleDbType.VarWChar, "Voverbitt2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Voverbitt3", OleDbType.SmallInt, "Voverbitt3", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "KryssSaks", OleDbType.SmallInt, "KryssSaks", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Midtlinje1", OleDbType.SmallInt, "Midtlinje1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Midtlinje2", OleDbType.SmallInt, "Midtlinje2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Midtlinje3", OleDbType.SmallInt, "Midtlinje3", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Midtlinje4", OleDbType.SmallInt, "Midtlinje4", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Tvang0", OleDbType.Boolean, "Tvang0", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Tvang1", OleDbType.Boolean, "Tvang1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Tvang2", OleDbType.SmallInt, "Tvang2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Tvang3", OleDbType.VarWChar, "Tvang3", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Poverkjeve1", OleDbType.SmallInt, "Poverkjeve1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Poverkjeve2", OleDbType.VarWChar, "Poverkjeve2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Punderkjeve1", OleDbType.SmallInt, "Punderkjeve1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Punderkjeve2", OleDbType.VarWChar, "Punderkjeve2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "LeppeSmil", OleDbType.VarWChar, "LeppeSmil", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "LeppeSmil2", OleDbType.SmallInt, "LeppeSmil2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "LeppeLukking", OleDbType.SmallInt, "LeppeLukking", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PusteVane", OleDbType.SmallInt, "PusteVane", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Profil", OleDbType.VarWChar, "Profil", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PerioForhold", OleDbType.VarWChar, "PerioForhold", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Koop", OleDbType.SmallInt, "Koop", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Hyg", OleDbType.SmallInt, "Hyg", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Karies", OleDbType.SmallInt, "Karies", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "TidlTraume", OleDbType.VarWChar, "TidlTraume", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PasientVane", OleDbType.VarWChar, "PasientVane", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PasientVane2", OleDbType.SmallInt, "PasientVane2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Psyke", OleDbType.VarWChar, "Psyke", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "KjeveProb", OleDbType.VarWChar, "KjeveProb", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "TidlOrt", OleDbType.VarWChar, "TidlOrt", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "AndreFam", OleDbType.VarWChar, "AndreFam", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "SubBeh", OleDbType.VarWChar, "SubBeh", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Annet", OleDbType.VarWChar, "Annet", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf0", OleDbType.SmallInt, "Ovf0", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf1", OleDbType.SmallInt, "Ovf1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf2", OleDbType.SmallInt, "Ovf2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf3", OleDbType.SmallInt, "Ovf3", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf4", OleDbType.SmallInt, "Ovf4", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf5", OleDbType.SmallInt, "Ovf5", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf6", OleDbType.SmallInt, "Ovf6", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf7", OleDbType.SmallInt, "Ovf7", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf8", OleDbType.SmallInt, "Ovf8", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf9", OleDbType.SmallInt, "Ovf9", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf10", OleDbType.SmallInt, "Ovf10", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf11", OleDbType.SmallInt, "Ovf11", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf12", OleDbType.SmallInt, "Ovf12", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf13", OleDbType.SmallInt, "Ovf13", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf14", OleDbType.SmallInt, "Ovf14", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf15", OleDbType.SmallInt, "Ovf15", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Ovf16", OleDbType.SmallInt, "Ovf16", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Profil0", OleDbType.SmallInt, "Profil0", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PerioForhold0", OleDbType.SmallInt, "PerioForhold0", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "AngleCL1", OleDbType.VarWChar, "AngleCL1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "AngleCL2", OleDbType.VarWChar, "AngleCL2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "TannRel0", OleDbType.Integer, "TannRel0", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "TannRel1", OleDbType.Integer, "TannRel1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "TannRel2", OleDbType.Integer, "TannRel2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "TannRel3", OleDbType.Integer, "TannRel3", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "KryssSaksText", OleDbType.VarWChar, "KryssSaksText", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Poverkjeve3", OleDbType.SmallInt, "Poverkjeve3", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Poverkjeve4", OleDbType.SmallInt, "Poverkjeve4", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Punderkjeve3", OleDbType.SmallInt, "Punderkjeve3", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Punderkjeve4", OleDbType.SmallInt, "Punderkjeve4", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PasientVane3", OleDbType.SmallInt, "PasientVane3", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PasientVane4", OleDbType.SmallInt, "PasientVane4", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PasientVane5", OleDbType.SmallInt, "PasientVane5", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PasientVane6", OleDbType.SmallInt, "PasientVane6", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PasientVane7", OleDbType.SmallInt, "PasientVane7", DataRowVersion.Current, false);
			// From here on the parameters read DataRowVersion.Original: the values the row held
			// when it was loaded or when AcceptChanges last ran, not the edited ones. The
			// Original_ prefix keeps them apart from the Current parameters of the same column.
			// This first one reads the original value of ID.
			AddParameter(_adapter.UpdateCommand, "Original_ID", OleDbType.Integer, "ID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_RID", OleDbType.Integer, "RID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PID", OleDbType.Integer, "PID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_BID", OleDbType.Integer, "BID", DataRowVersion.Original, false);
			// Each Original_ parameter keeps the type of its Current twin. Changing a column's
			// type therefore means changing it in three AddParameter calls: the insert one, the
			// Current update one and this Original one.
			AddParameter(_adapter.UpdateCommand, "Original_Dato", OleDbType.Date, "Dato", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Hoverbitt1", OleDbType.SmallInt, "Hoverbitt1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Hoverbitt2", OleDbType.VarWChar, "Hoverbitt2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Voverbitt1", OleDbType.SmallInt, "Voverbitt1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Voverbitt2", OleDbType.VarWChar, "Voverbitt2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Voverbitt3", OleDbType.SmallInt, "Voverbitt3", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_KryssSaks", OleDbType.SmallInt, "KryssSaks", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Midtlinje1", OleDbType.SmallInt, "Midtlinje1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Midtlinje2", OleDbType.SmallInt, "Midtlinje2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Midtlinje3", OleDbType.SmallInt, "Midtlinje3", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Midtlinje4", OleDbType.SmallInt, "Midtlinje4", DataRowVersion.Original, false);
			// Original_Tvang0 and Original_Tvang1 stay Boolean like their Current twins. This
			// keeps the compared original values the same type as the values written.
			AddParameter(_adapter.UpdateCommand, "Original_Tvang0", OleDbType.Boolean, "Tvang0", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Tvang1", OleDbType.Boolean, "Tvang1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Tvang2", OleDbType.SmallInt, "Tvang2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Tvang3", OleDbType.VarWChar, "Tvang3", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Poverkjeve1", OleDbType.SmallInt, "Poverkjeve1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Poverkjeve2", OleDbType.VarWChar, "Poverkjeve2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Punderkjeve1", OleDbType.SmallInt, "Punderkjeve1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Punderkjeve2", OleDbType.VarWChar, "Punderkjeve2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_LeppeSmil", OleDbType.VarWChar, "LeppeSmil", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_LeppeSmil2", OleDbType.SmallInt, "LeppeSmil2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_LeppeLukking", OleDbType.SmallInt, "LeppeLukking", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PusteVane", OleDbType.SmallInt, "PusteVane", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Profil", OleDbType.VarWChar, "Profil", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PerioForhold", OleDbType.VarWChar, "PerioForhold", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Koop", OleDbType.SmallInt, "Koop", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Hyg", OleDbType.SmallInt, "Hyg", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Karies", OleDbType.SmallInt, "Karies", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_TidlTraume", OleDbType.VarWChar, "TidlTraume", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PasientVane", OleDbType.VarWChar, "PasientVane", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PasientVane2", OleDbType.SmallInt, "PasientVane2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Psyke", OleDbType.VarWChar, "Psyke", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_KjeveProb", OleDbType.VarWChar, "KjeveProb", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_TidlOrt", OleDbType.VarWChar, "TidlOrt", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_AndreFam", OleDbType.VarWChar, "AndreFam", DataRowVersion.Original, false);
			// Original_SubBeh is followed directly by Original_Ovf0. Annet has no Original_
			// parameter, just as it has no test in the WHERE clause, so this run holds 74 column
			// parameters after Original_ID.
			AddParameter(_adapter.UpdateCommand, "Original_SubBeh", OleDbType.VarWChar, "SubBeh", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf0", OleDbType.SmallInt, "Ovf0", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf1", OleDbType.SmallInt, "Ovf1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf2", OleDbType.SmallInt, "Ovf2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf3", OleDbType.SmallInt, "Ovf3", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf4", OleDbType.SmallInt, "Ovf4", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf5", OleDbType.SmallInt, "Ovf5", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf6", OleDbType.SmallInt, "Ovf6", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf7", OleDbType.SmallInt, "Ovf7", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf8", OleDbType.SmallInt, "Ovf8", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf9", OleDbType.SmallInt, "Ovf9", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf10", OleDbType.SmallInt, "Ovf10", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf11", OleDbType.SmallInt, "Ovf11", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf12", OleDbType.SmallInt, "Ovf12", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf13", OleDbType.SmallInt, "Ovf13", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf14", OleDbType.SmallInt, "Ovf14", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf15", OleDbType.SmallInt, "Ovf15", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Ovf16", OleDbType.SmallInt, "Ovf16", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Profil0", OleDbType.SmallInt, "Profil0", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PerioForhold0", OleDbType.SmallInt, "PerioForhold0", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_AngleCL1", OleDbType.VarWChar, "AngleCL1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_AngleCL2", OleDbType.VarWChar, "AngleCL2", DataRowVersion.Original, false);
			// The original TannRel values keep the Integer type, like the Current TannRel
			// parameters above.
			AddParameter(_adapter.UpdateCommand, "Original_TannRel0", OleDbType.Integer, "TannRel0", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_TannRel1", OleDbType.Integer, "TannRel1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_TannRel2", OleDbType.Integer, "TannRel2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_TannRel3", OleDbType.Integer, "TannRel3", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_KryssSaksText", OleDbType.VarWChar, "KryssSaksText", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Poverkjeve3", OleDbType.SmallInt, "Poverkjeve3", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Poverkjeve4", OleDbType.SmallInt, "Poverkjeve4", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Punderkjeve3", OleDbType.SmallInt, "Punderkjeve3", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Punderkjeve4", OleDbType.SmallInt, "Punderkjeve4", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PasientVane3", OleDbType.SmallInt, "PasientVane3", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PasientVane4", OleDbType.SmallInt, "PasientVane4", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PasientVane5", OleDbType.SmallInt, "PasientVane5", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PasientVane6", OleDbType.SmallInt, "PasientVane6", DataRowVersion.Original, false);
			// This is the last Original-version parameter. With Original_ID, these make 75
			// parameters reading the row's original values.
			AddParameter(_adapter.UpdateCommand, "Original_PasientVane7", OleDbType.SmallInt, "PasientVane7", DataRowVersion.Original, false);
			// The Current-version ID parameter is added last, as the 151st parameter, after every
			// original value. It reads the row's present ID value.
			AddParameter(_adapter.UpdateCommand, "ID", OleDbType.Integer, "ID", DataRowVersion.Current, false);
		}

		/// <summary>
		/// Wraps the long OleDbParameter constructor so each call above names only what varies:
		/// parameter name, OLE DB type, source column and row version. The nullMapping argument
		/// becomes SourceColumnNullMapping and is false in every call in this file. Direction is
		/// Input, size, precision and scale are 0, and no value is set, because the adapter fills
		/// Value from the source column and version of each row as it processes it.
		/// </summary>
		private static void AddParameter(OleDbCommand command, string name, OleDbType type, string column, DataRowVersion version, bool nullMapping)
		{
			// Position in the collection follows call order, and for OleDb that position is the
			// only link between a parameter and its question mark. An OleDbParameter cannot belong
			// to two parameter collections at once, so each call creates a new object instead of
			// sharing one between the insert and update commands.
			command.Parameters.Add(new OleDbParameter(name, type, 0, ParameterDirection.Input, 0, 0, column, version, nullMapping, null));
		}
	}
}
