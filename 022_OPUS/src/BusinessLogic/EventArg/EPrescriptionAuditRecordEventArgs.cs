/*
 * Carries a prescription and an integer record id to event handlers; the constructor sets both,
 * and either can be reassigned later.
 */
namespace OPUS.BusinessLogic.EventArg
{
	using System;

	using OPUS.BusinessLogic.Entities.Eprescription;

	public class EPrescriptionAuditRecordEventArgs : EventArgs
		{
		public Prescription PrescriptionItem { get; set; }
		public int RecordID { get; set; }
		
		public EPrescriptionAuditRecordEventArgs(Prescription prescriptionItem, int recordID)
			{
			this.PrescriptionItem = prescriptionItem;
			this.RecordID = recordID;
			}
		}
	}
