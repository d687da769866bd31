/*
 * Converts DataRecord objects into rows of a DSRecord dataset, sends them to the dental web
 * service, and opens patient dialogs. Both insert methods fill rows through SetRecord and pass
 * only the dataset's pending changes. The dialog methods act only when a patient is selected.
 */
using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.Dental.Health;

namespace OPUS.UI.Dental {
	public partial class UIDental : UI.General.BaseUI {

		public UIDental()
			: base() {
		}

		#region Record

		/// <summary>
		/// Builds a one-row dataset and returns whatever the service's InsertRecord returns.
		/// </summary>
		public DataSet InsertRecord(DataRecord objRecord) {
			DSRecord ds = new DSRecord();
			DSRecord.RecordRow dr = (DSRecord.RecordRow) ds.Record.NewRow();

			dr = SetRecord(dr, objRecord);

			ds.Record.AddRecordRow(dr);

			// GetChanges holds just the newly added row, so only that insert is sent.
			return OPUS.Global.OpusGlobal.Instance().DentalWebService.InsertRecord(ds.GetChanges());
		}

		/// <summary>
		/// Sends all records in one service call; it returns 1 whatever the service returns.
		/// </summary>
		public int InsertRecords(ArrayList objRecords) {
			DSRecord ds = new DSRecord();

			foreach (DataRecord rec in objRecords) {
				DSRecord.RecordRow dr = (DSRecord.RecordRow) ds.Record.NewRow();

				dr = SetRecord(dr, rec);

				ds.Record.AddRecordRow(dr);
			}

			OPUS.Global.OpusGlobal.Instance().DentalWebService.InsertRecord(ds.GetChanges());

			return 1;
		}

		/// <summary>
		/// Only fields that objRecord has set are copied, so other columns keep the row's defaults.
		/// </summary>
		public DSRecord.RecordRow SetRecord(DSRecord.RecordRow drRecord, DataRecord objRecord) {
			if (objRecord.CustomerID != null)
				drRecord["PID"] = objRecord.CustomerID;
			if (objRecord.EmployeeLicenseID != null)
				drRecord["BID"] = objRecord.EmployeeLicenseID;
			if (objRecord.BusinessLicenseID != null)
				drRecord["RID"] = objRecord.BusinessLicenseID;
			if (objRecord.Code != null)
				drRecord["Kode"] = objRecord.Code;
			if (objRecord.CodeX != null)
				drRecord["CodeX"] = objRecord.CodeX;
			if (objRecord.CodeY != null)
				drRecord["CodeY"] = objRecord.CodeY;
			if (objRecord.Invoiced != null)
				drRecord["Fakturert"] = objRecord.Invoiced;
			if (objRecord.Amount != null)
				drRecord["Hon"] = objRecord.Amount;
			// Text and status are copied only when they are not empty.
			if (objRecord.RecordText.Length > 0)
				drRecord["Tekst"] = objRecord.RecordText;
			if (objRecord.Status.Length > 0)
				drRecord["Status"] = objRecord.Status;
			if (objRecord.ReferencedID != null)
				drRecord["RefTBID"] = objRecord.ReferencedID;
			if (objRecord.TreatmentDate != null)
				drRecord["BehDato"] = objRecord.TreatmentDate;
			// These three columns are always 0, and the user column always comes from the active
			// user.
			drRecord["ForhojdErs"] = 0;
			drRecord["Garanti"] = 0;
			drRecord["TVR99"] = 0;
			drRecord["User_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
			if (objRecord.StudentActorId != null) {
				drRecord.StudentActor_ID = objRecord.StudentActorId.Value;
			}
			return drRecord;
		}
		#endregion

		/// <summary>
		/// The dialog opens modally.
		/// </summary>
		public void OpenLastCheckUps(Form mdiParent) {
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient)) {
				(new frmLastExamXRay()).ShowDialog();
			}
		}



		/// <summary>
		/// Passes the load type as a short, along with the invoice due date.
		/// </summary>
		public void OpenInitialBalance(Form mdiParent, OPUS.Main.BalanceLoadType loadType, DateTime invoiceDueDate) {
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient)) {
				(new OPUS.Original.Service()).OpenInitialBalance(mdiParent, (short)loadType, invoiceDueDate);
			}
		}

		/// <summary>
		/// Same as the overload above, but without a due date.
		/// </summary>
		public void OpenInitialBalance(Form mdiParent, OPUS.Main.BalanceLoadType loadType) {
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient)) {
				(new OPUS.Original.Service()).OpenInitialBalance(mdiParent, (short)loadType);
			}
		}
	}
}
