/*
 * Wraps one DataRow of a dental claim message treatment and exposes its columns as typed
 * properties. Each getter reads its column by name through NotDBNull, and each setter writes the
 * value straight back into the same row, so every change lands in the row's DataTable.
 * TreatmentCode can be read but not set through this class.
 */
using System.Data;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.Main;

namespace OPUS.BusinessLogic.Migrated.OPUS.Data.Dental{
	public class SEClaimMessageTreatment
	{
		public DataRow Row { get; set; }

		public SEClaimMessageTreatment(DataRow row)
		{
			this.Row = row;
		}
		public Jaw Jaw
		{
			get{ return Row.NotDBNull<Jaw>("Jaw"); }
			set{ Row["Jaw"] = value; }
		}
		
		public System.DateTime PlannedTreatmentDate
		{
			get{ return Row.NotDBNull<System.DateTime>("PlannedTreatmentDate"); }
			set{ Row["PlannedTreatmentDate"] = value; }
		}
		
		public string Position
		{
			get{ return Row.NotDBNull<string>("Position"); }
			set{ Row["Position"] = value; }
		}
		
		public int PreAssessmentPlannedRecord_ID
		{
			get{ return Row.NotDBNull<int>("PreAssessmentPlannedRecord_ID"); }
			set{ Row["PreAssessmentPlannedRecord_ID"] = value; }
		}
		
		public decimal Price
		{
			// The column is read as a plain object and converted afterwards, so any numeric
			// storage type is accepted; Convert.ToDecimal turns a null object into 0.
			get{ return System.Convert.ToDecimal( Row.NotDBNull<object>("Price")); }
			set{ Row["Price"] = value; }
		}
		
		public int Record_ID
		{
			get{ return Row.NotDBNull<int>("Record_ID"); }
			set{ Row["Record_ID"] = value; }
		}
		
		public int SeClaimMessage_Id
		{
			get{ return Row.NotDBNull<int>("SeClaimMessage_Id"); }
			set{ Row["SeClaimMessage_Id"] = value; }
		}
		
		public int SeClaimMessageTreatmentsID
		{
			get{ return Row.NotDBNull<int>("SeClaimMessageTreatmentsID"); }
			set{ Row["SeClaimMessageTreatmentsID"] = value; }
		}
		
		public string Tooth
		{
			get{ return Row.NotDBNull<string>("Tooth"); }
			set{ Row["Tooth"] = value; }
		}
		
		public System.DateTime TreatmentDate
		{
			get{ return Row.NotDBNull<System.DateTime>("TreatmentDate"); }
			set{ Row["TreatmentDate"] = value; }
		}
		
		public string ValidationResult
		{
			get{ return Row.NotDBNull<string>("ValidationResult"); }
			set{ Row["ValidationResult"] = value; }
		}
		
		public string TreatmentCode
		{
			// There is no setter, so TreatmentCode can only be changed by writing
			// Row["TreatmentCode"] directly.
			get{ return Row.NotDBNull<string>("TreatmentCode"); }
		}

		public decimal ReferencePrice
		{
			// Uses the same object-then-convert read as Price.
			get{ return System.Convert.ToDecimal( Row.NotDBNull<object>("ReferencePrice")); }
			set{ Row["ReferencePrice"] = value; }
		}

		public int SubsidyType
		{
			get{ return Row.NotDBNull<int>("SubsidyType"); }
			set{ Row["SubsidyType"] = value; }
		}
	}
}
