/*
 * Defines the schemas of three import staging tables: trauma records, trauma charts and bookings.
 * Each method creates a Table, adds it to objDB.Tables, then adds its columns in order and returns
 * it. Every column is added with a Fields.Add call that takes a name, a type, an optional length,
 * one or two boolean flags, the version that introduces it, an order value and a description. Each
 * table keeps Old* columns next to its live id columns. The OpusDB attribute on each method gives
 * the table name, a number in the 29000 range, a version and the Import type.
 */
namespace OPUS.DataAccess {
	internal partial class OpusTables {
		
		// Import tables 29000 - 29999, for translating data between different versions

		// Trauma data export/import (old trauma)
		[OpusDB("TraumeDImport", 29024, OpusAppVer.Opus61, 0, OpusTableType.Import)]
		public Table TraumeDImport() {
			// Stays 0 throughout. It is passed to the Table constructor and, in the order
			// position, to every column added at the table's first version; only replacement
			// columns pass a different value there.
			short sOrderNum = 0;
			Table objTable = new Table("TraumeDImport", OpusAppVer.Opus61, sOrderNum, "Table for TraumeD, created and used when importing patient data.");
			// Takes the table's OrderNum from the enclosing class's OrderNum member; the local
			// sOrderNum of 0 given to the constructor is not used for this property.
			objTable.OrderNum = OrderNum;
			// The table is registered before any column is added; the rest of the method only adds
			// fields to this same objTable and returns it.
			objDB.Tables.Add(objTable);
			// ID is the only column in this table that passes two boolean flags; every other
			// column passes one, and in this table that flag is true for all of them.
			objTable.Fields.Add("ID", FieldType.opInt, false, false, OpusAppVer.Opus61, sOrderNum, "ID of row. May be the old exported ID or the new ID created at import, depending on where you are in the import.");
			// The single boolean after the type is the nullability flag (TraumeUImport's RefID,
			// described as NULL on page 1, passes true). BID, PID and RID are plain int columns,
			// and no link to other tables is declared here.
			objTable.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "Employee licence ID");
			objTable.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "Patient actor ID");
			objTable.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "Business licence ID");
			objTable.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Creation date of row.");
			// TDato keeps month and year as text in a varchar of 14, unlike the DateTime columns
			// around it, so the schema applies no date rule to it.
			objTable.Fields.Add("TDato", FieldType.opVarchar, 14, true, OpusAppVer.Opus61, sOrderNum, "Month/year of previous trauma. For example 08/2000.");
			objTable.Fields.Add("TTenner", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Teeth for previous trauma.");
			objTable.Fields.Add("NDato", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date of current trauma.");
			objTable.Fields.Add("NKlokke", FieldType.opVarchar, 5, true, OpusAppVer.Opus61, sOrderNum, "Time of current trauma.");
			// From here to Rontgen, each free-text column is declared twice under the same name.
			// The first is the Opus61 ntext column marked [Deprecated], with trailing Opus70 and
			// 1934. The second is an nvarchar of length 0 that starts at Opus70, with 1934 in the
			// order position. There are twenty such pairs, and every pair uses the same Opus70 and
			// 1934 values.
			objTable.Fields.Add("NSkadested", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("NSkadested", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Place of accident.");
			objTable.Fields.Add("NHendelse", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("NHendelse", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "What happened, sequence of events.");
			objTable.Fields.Add("FTekst", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("FTekst", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "First Aid description.");
			objTable.Fields.Add("ETekst1", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("ETekst1", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Extra alveolar time description.");
			objTable.Fields.Add("ETekst2", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("ETekst2", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Storage method description.");
			// Diagnose0 to Diagnose5 give six diagnosis texts, numbered from 0 like the six
			// examination groups further down.
			objTable.Fields.Add("Diagnose0", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Diagnose0", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Diagnose 0 description.");
			objTable.Fields.Add("Diagnose1", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Diagnose1", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Diagnose 1 description.");
			objTable.Fields.Add("Diagnose2", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Diagnose2", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Diagnose 2 description.");
			objTable.Fields.Add("Diagnose3", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Diagnose3", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Diagnose 3 description.");
			objTable.Fields.Add("Diagnose4", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Diagnose4", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Diagnose 4 description.");
			objTable.Fields.Add("Diagnose5", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Diagnose5", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Diagnose 5 description.");
			objTable.Fields.Add("Allmen", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Allmen", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "General condition description.");
			objTable.Fields.Add("Skader", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Skader", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Extra-/intraoral soft tissue damages description.");
			objTable.Fields.Add("Oklusjon", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Oklusjon", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Occlusion deviation description.");
			objTable.Fields.Add("Bittforhold", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Bittforhold", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Not used.");
			objTable.Fields.Add("BehKjOrt", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("BehKjOrt", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Consulting orthodontist.");
			objTable.Fields.Add("Spesiell", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Spesiell", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Special information.");
			objTable.Fields.Add("BehPlan", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("BehPlan", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Treatment plan description.");
			objTable.Fields.Add("Merknader", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Merknader", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Notes.");
			objTable.Fields.Add("Rontgen", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings.");
			// FDato and UDato are full DateTime values, while the time of the current trauma is
			// kept apart in the five-character NKlokke text column.
			objTable.Fields.Add("FDato", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "First Aid date.");
			objTable.Fields.Add("UDato", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Examination date.");
			// Six examination groups follow, numbered 0 to 5. Each has the same six varchar(2)
			// columns, for tooth, position change, mobility, knocking, colour and sensibility. A
			// group is read from the columns ending in its number; for example, Farge3 is the
			// colour for group 3. That makes 36 columns.
			objTable.Fields.Add("Tenner0", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 0 Tooth");
			objTable.Fields.Add("Lukasjon0", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 0 Position change");
			objTable.Fields.Add("SubLukasjon0", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 0 Mobility");
			objTable.Fields.Add("Perkusjon0", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 0 Sensitivity to knocking");
			objTable.Fields.Add("Farge0", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 0 Colour");
			objTable.Fields.Add("Sensibilitet0", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 0 Sensibility");
			objTable.Fields.Add("Tenner1", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 1 Tooth");
			objTable.Fields.Add("Lukasjon1", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 1 Position change");
			objTable.Fields.Add("SubLukasjon1", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 1 Mobility");
			objTable.Fields.Add("Perkusjon1", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 1 Sensitivity to knocking");
			objTable.Fields.Add("Farge1", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 1 Colour");
			objTable.Fields.Add("Sensibilitet1", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 1 Sensibility");
			objTable.Fields.Add("Tenner2", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 2 Tooth");
			objTable.Fields.Add("Lukasjon2", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 2 Position change");
			objTable.Fields.Add("SubLukasjon2", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 2 Mobility");
			objTable.Fields.Add("Perkusjon2", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 2 Sensitivity to knocking");
			objTable.Fields.Add("Farge2", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 2 Colour");
			objTable.Fields.Add("Sensibilitet2", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 2 Sensibility");
			objTable.Fields.Add("Tenner3", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 3 Tooth");
			objTable.Fields.Add("Lukasjon3", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 3 Position change");
			objTable.Fields.Add("SubLukasjon3", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 3 Mobility");
			objTable.Fields.Add("Perkusjon3", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 3 Sensitivity to knocking");
			objTable.Fields.Add("Farge3", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 3 Colour");
			objTable.Fields.Add("Sensibilitet3", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 3 Sensibility");
			objTable.Fields.Add("Tenner4", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 4 Tooth");
			objTable.Fields.Add("Lukasjon4", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 4 Position change");
			objTable.Fields.Add("SubLukasjon4", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 4 Mobility");
			objTable.Fields.Add("Perkusjon4", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 4 Sensitivity to knocking");
			objTable.Fields.Add("Farge4", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 4 Colour");
			objTable.Fields.Add("Sensibilitet4", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 4 Sensibility");
			objTable.Fields.Add("Tenner5", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 5 Tooth");
			objTable.Fields.Add("Lukasjon5", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 5 Position change");
			objTable.Fields.Add("SubLukasjon5", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 5 Mobility");
			objTable.Fields.Add("Perkusjon5", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 5 Sensitivity to knocking");
			objTable.Fields.Add("Farge5", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 5 Colour");
			objTable.Fields.Add("Sensibilitet5", FieldType.opVarchar, 2, true, OpusAppVer.Opus61, sOrderNum, "Ex 5 Sensibility");
			// Prognose0 to Prognose5 stay in the schema beside their PStatus replacements, so
			// imported rows can still carry values for them.
			objTable.Fields.Add("Prognose0", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Not used any more, replaced with PStatus.");
			objTable.Fields.Add("Prognose1", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Not used any more, replaced with PStatus.");
			objTable.Fields.Add("Prognose2", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Not used any more, replaced with PStatus.");
			objTable.Fields.Add("Prognose3", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Not used any more, replaced with PStatus.");
			objTable.Fields.Add("Prognose4", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Not used any more, replaced with PStatus.");
			objTable.Fields.Add("Prognose5", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Not used any more, replaced with PStatus.");
			// For tooth prognosis, the PStatus number is not the group number. Group n keeps its
			// pulp prognosis in PStatus n and its tooth prognosis in PStatus n+6. For example,
			// group 2 uses PStatus2 and PStatus8, and group 5 uses PStatus5 and PStatus11.
			objTable.Fields.Add("PStatus0", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 0 Prognosis for pulp.");
			objTable.Fields.Add("PStatus1", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 1 Prognosis for pulp.");
			objTable.Fields.Add("PStatus2", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 2 Prognosis for pulp.");
			objTable.Fields.Add("PStatus3", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 3 Prognosis for pulp.");
			objTable.Fields.Add("PStatus4", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 4 Prognosis for pulp.");
			objTable.Fields.Add("PStatus5", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 5 Prognosis for pulp.");
			objTable.Fields.Add("PStatus6", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 0 Prognosis for tooth.");
			objTable.Fields.Add("PStatus7", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 1 Prognosis for tooth.");
			objTable.Fields.Add("PStatus8", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 2 Prognosis for tooth.");
			objTable.Fields.Add("PStatus9", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 3 Prognosis for tooth.");
			objTable.Fields.Add("PStatus10", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 4 Prognosis for tooth.");
			objTable.Fields.Add("PStatus11", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Ex 5 Prognosis for tooth.");
			// Pairs with ID, which per its description holds either the exported or the new id
			// during import; OldID keeps the exported value.
			objTable.Fields.Add("OldID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "ID of row when it was exported.");
			// Returns the same Table instance that was added to objDB.Tables at the start.
			return objTable;
		}

		// Trauma chart export/import (old trauma)
		[OpusDB("TraumeUImport", 29025, OpusAppVer.Opus61, 0, OpusTableType.Import)]
		public Table TraumeUImport() {
			// Built in the same steps as TraumeDImport: local order 0, OrderNum from the class,
			// registration in objDB.Tables, then the columns in order.
			short sOrderNum = 0;
			Table objTable = new Table("TraumeUImport", OpusAppVer.Opus61, sOrderNum, "Table for TraumeU charts, created and used when importing patient data.");
			objTable.OrderNum = OrderNum;
			objDB.Tables.Add(objTable);
			// As in TraumeDImport, ID alone passes two boolean flags; every other column in this
			// table passes true.
			objTable.Fields.Add("ID", FieldType.opInt, false, false, OpusAppVer.Opus61, sOrderNum, "ID of row. May be the old exported ID or the new ID created at import, depending on where you are in the import.");
			objTable.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "Employee licence ID");
			objTable.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "Patient actor ID");
			objTable.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "Business licence ID");
			objTable.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Creation date of row.");
			// Dato0 to Dato7 line up with Rontgen0 to Rontgen7, one date and one X-ray text per
			// minichart, for eight minicharts. Dato8 and Dato9 are separate dates with no
			// minichart.
			objTable.Fields.Add("Dato0", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date for minichart 0, originally set to same as creation date.");
			objTable.Fields.Add("Dato1", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date for minichart 1, originally set to same as creation date.");
			objTable.Fields.Add("Dato2", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date for minichart 2, originally set to same as creation date.");
			objTable.Fields.Add("Dato3", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date for minichart 3, originally set to same as creation date.");
			objTable.Fields.Add("Dato4", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date for minichart 4, originally set to same as creation date.");
			objTable.Fields.Add("Dato5", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date for minichart 5, originally set to same as creation date.");
			objTable.Fields.Add("Dato6", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date for minichart 6, originally set to same as creation date.");
			objTable.Fields.Add("Dato7", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Date for minichart 7, originally set to same as creation date.");
			objTable.Fields.Add("Dato8", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Traume examination date.");
			objTable.Fields.Add("Dato9", FieldType.opDateTime, true, OpusAppVer.Opus61, sOrderNum, "Medical certificate issue date.");
			// Uses the same deprecate-and-replace pairing as TraumeDImport for each of the eight
			// Rontgen columns. First comes the Opus61 ntext column marked [Deprecated] with Opus70
			// and 1934, then an Opus70 nvarchar of length 0 under the same name.
			objTable.Fields.Add("Rontgen0", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen0", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings for minichart 0.");
			objTable.Fields.Add("Rontgen1", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen1", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings for minichart 1.");
			objTable.Fields.Add("Rontgen2", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen2", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings for minichart 2.");
			objTable.Fields.Add("Rontgen3", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen3", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings for minichart 3.");
			objTable.Fields.Add("Rontgen4", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen4", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings for minichart 4.");
			objTable.Fields.Add("Rontgen5", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen5", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings for minichart 5.");
			objTable.Fields.Add("Rontgen6", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen6", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings for minichart 6.");
			objTable.Fields.Add("Rontgen7", FieldType.opNtext, true, OpusAppVer.Opus61, sOrderNum, "[Deprecated]", OpusAppVer.Opus70, 1934);
			objTable.Fields.Add("Rontgen7", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "X-ray findings for minichart 7.");
			// FSelskap, a varchar(50), and YrkesSkade, a bit, are single columns for the whole
			// row, with no minichart number.
			objTable.Fields.Add("FSelskap", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, sOrderNum, "Insurance company of patient.");
			objTable.Fields.Add("YrkesSkade", FieldType.opBit, true, OpusAppVer.Opus61, sOrderNum, "Occupational accident.");
			// Each of these six columns packs every box of one kind into one string. At 2
			// characters per box, 96 characters give 48 boxes, so one row has 48 tooth boxes, 48
			// position change boxes and so on.
			objTable.Fields.Add("Tenner", FieldType.opVarchar, 96, true, OpusAppVer.Opus61, sOrderNum, "2 characters for each Tooth box, in total 96 characters.");
			objTable.Fields.Add("Lukasjon", FieldType.opVarchar, 96, true, OpusAppVer.Opus61, sOrderNum, "2 characters for each Position change box, in total 96 characters.");
			objTable.Fields.Add("SubLukasjon", FieldType.opVarchar, 96, true, OpusAppVer.Opus61, sOrderNum, "2 characters for each Mobility box, in total 96 characters.");
			objTable.Fields.Add("Perkusjon", FieldType.opVarchar, 96, true, OpusAppVer.Opus61, sOrderNum, "2 characters for each Sensitivity to knocking box, in total 96 characters.");
			objTable.Fields.Add("Farge", FieldType.opVarchar, 96, true, OpusAppVer.Opus61, sOrderNum, "2 characters for each Colour box, in total 96 characters.");
			objTable.Fields.Add("Sensibilitet", FieldType.opVarchar, 96, true, OpusAppVer.Opus61, sOrderNum, "2 characters for each Sensibility box, in total 96 characters.");
			// Because every save writes two rows, one chart is a pair of rows: the Side 1 row and
			// the Side 2 row, whose RefID holds the first row's ID.
			objTable.Fields.Add("Side", FieldType.opSmallInt, true, OpusAppVer.Opus61, sOrderNum, "Always 1 or 2. Two data rows, one per page, are created when the traume U chart is saved. Even if only side 1 is used.");
			// RefID is the only column in this table that points at another row of the same table.
			objTable.Fields.Add("RefID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "For page 2: reference to the ID of page 1. Otherwise undefined (NULL).");
			// OldID and OldRefID keep the exported ID and RefID. A page 2 row can be matched to
			// its page 1 row by comparing its OldRefID with that row's OldID, whatever new IDs are
			// assigned.
			objTable.Fields.Add("OldID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "Old ID, used when importing the chart.");
			objTable.Fields.Add("OldRefID", FieldType.opInt, true, OpusAppVer.Opus61, sOrderNum, "Old RefID, used when importing the chart.");
			// Returns the same Table instance registered in objDB.Tables above.
			return objTable;
		}
		
		// booking import for import of old bookings
		[OpusDB("BookingImport", 29026, OpusAppVer.Opus62, 0, OpusTableType.Import)]
         public Table BookingImport()
		{
			// Follows the same steps as the two trauma methods: local order 0, OrderNum from the
			// class, registration, then columns. Every column here passes Opus60 as its version.
			short sOrderNum = 0;
			// The description argument is just the table name, and many columns below pass an
			// empty description.
			Table objTable = new Table("BookingImport", OpusAppVer.Opus62, sOrderNum, "BookingImport");
			objTable.OrderNum = OrderNum;
			objDB.Tables.Add(objTable);
			// Unlike the trauma tables, the id column here passes a single flag, false, so it is
			// declared non-nullable like the other columns that pass false.
			objTable.Fields.Add("BookingID", FieldType.opInt, false, OpusAppVer.Opus60, sOrderNum, "");
			// TS_Booking is a non-nullable timestamp column. If opTimestamp maps to SQL Server's
			// timestamp (rowversion) type, the server fills it on every insert and update, and
			// import code cannot set it.
			objTable.Fields.Add("TS_Booking", FieldType.opTimestamp, false, OpusAppVer.Opus60, sOrderNum, "Timestamp");
			objTable.Fields.Add("Business_ID", FieldType.opInt, false, OpusAppVer.Opus60, sOrderNum, "");
			// Three columns use the uniqueidentifier type: BookingCategory_GUID, Recall_GUID and
			// RecallBatch_GUID. All three pass true and may be NULL.
			objTable.Fields.Add("BookingCategory_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("RegByUser_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "Which user was logged in when row was created");
			// RegDate is required, while RevDate passes true, so a booking that has never been
			// revised can leave RevDate empty.
			objTable.Fields.Add("RegDate", FieldType.opDateTime, false, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("RevDate", FieldType.opDateTime, true, OpusAppVer.Opus60, sOrderNum, "");
			// Duration, Start and End are all required, but the schema sets no rule linking
			// Duration to the gap between Start and End.
			objTable.Fields.Add("Duration", FieldType.opInt, false, OpusAppVer.Opus60, sOrderNum, "");
			// Every bit column in this table is non-nullable. AllDayEvent, IsRecurring, Busy,
			// Private, SetToBeCalled, Called and QuickCallSystem each pass false, so each row must
			// supply them.
			objTable.Fields.Add("AllDayEvent", FieldType.opBit, false, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("IsRecurring", FieldType.opBit, false, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Description", FieldType.opVarchar, 300, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("BookingCode", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Busy", FieldType.opBit, false, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Private", FieldType.opBit, false, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Actor_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			// RespEmployee_ID is required, unlike Actor_ID and Resource_ID on either side of it,
			// so every imported booking needs a responsible employee id.
			objTable.Fields.Add("RespEmployee_ID", FieldType.opInt, false, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Resource_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Start", FieldType.opDateTime, false, OpusAppVer.Opus60, sOrderNum, "");
			// End is a reserved word in T-SQL, so the name is given in square brackets, the SQL
			// Server way of quoting an identifier.
			objTable.Fields.Add("[End]", FieldType.opDateTime, false, OpusAppVer.Opus60, sOrderNum, "");
			// Status is a required smallint; this method does not define which values it may take.
			objTable.Fields.Add("Status", FieldType.opSmallInt, false, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("SetToBeCalled", FieldType.opBit, false, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Called", FieldType.opBit, false, OpusAppVer.Opus60, sOrderNum, "");
			// AnnouncedDidNotTurnedUp and PatientHasArrived are nullable DateTime columns rather
			// than bits. NULL means the event has not been recorded, and a value records when it
			// happened.
			objTable.Fields.Add("AnnouncedDidNotTurnedUp", FieldType.opDateTime, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("PatientHasArrived", FieldType.opDateTime, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("BookingDuration_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Meeting_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			// OriginalBookingID is an ordinary booking column, not one of the import's Old*
			// columns, and it is set independently of OldBookingID.
			objTable.Fields.Add("OriginalBookingID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("Recall_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("RecallBatch_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("QuickCallSystem", FieldType.opBit, false, OpusAppVer.Opus60, sOrderNum, "");
			// DeliveryMessageType is a non-nullable tinyint, which in SQL Server holds 0 to 255.
			objTable.Fields.Add("DeliveryMessageType", FieldType.opTinyInt, false, OpusAppVer.Opus60, sOrderNum, "");
			// The default is set through the Fields indexer by column name, so it must come after
			// the Add above. It is given as the string "0" and supplies a value for this
			// non-nullable column when a row omits it.
			objTable.Fields["DeliveryMessageType"].Default = "0";
			// The five Old* columns mirror BookingID, Actor_ID, Business_ID, RespEmployee_ID and
			// Resource_ID. All five pass true, so they may stay NULL while the live columns are
			// filled, as with OldID in the trauma tables.
			objTable.Fields.Add("OldBookingID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("OldActor_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("OldBusiness_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("OldRespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			objTable.Fields.Add("OldResource_ID", FieldType.opInt, true, OpusAppVer.Opus60, sOrderNum, "");
			// Returns the same Table instance that was registered in objDB.Tables before its
			// columns were added.
			return objTable;
		}
	}
}
