/*
 * Refreshes a Customer with its remember notes, whether it has a free-text record, and its invoice
 * and reminder state, all fetched from the main web service. RefreshData runs the base refresh
 * first and then these three lookups in that order. The invoice refresh ends by asking the global
 * object to refresh its own customer invoice state.
 */
namespace OPUS.Global
{
	using System;
	using System.Data;
	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;

	public class CustomerHandlerBase : MainActorHandler
	{
		public CustomerHandlerBase()
		{
		}

		public CustomerHandlerBase(DataRow dr):base(dr)
		{
			_mainActor = new Customer(dr);
		}

		#region Overrides
		public override void RefreshData()
		{
			base.RefreshData ();
			this.RefreshActorRememberNotes();
			this.RefreshActorTextRecord();
			OpusGlobal.Instance();
			this.RefreshHasInvoice();
		}
		#endregion

		public new OPUS.Data.Main.Customer Data
		{
			set { _mainActor = value; }
			get
			{
				if (_mainActor == null)
					_mainActor = new Customer(drActor);
				return (OPUS.Data.Main.Customer)_mainActor;
			}
		}

		#region Server side methods

		/// <summary>
		/// Adds one entry, led by two spaces, for each non-empty phone, in the order work, home,
		/// mobile. For example, if only the work and mobile phones are set, the result is "
		/// &lt;work label&gt; &lt;work number&gt;  &lt;mobile label&gt; &lt;mobile number&gt;". If
		/// none is set, the result is an empty string.
		/// </summary>
		public virtual string DisplayedPhoneInCustomerList
		{
			get 
			{ 
				string returnValue="";
				OpusGlobal opusGlobal = OpusGlobal.Instance();
				if (Data.PhoneWork != "")
					returnValue += String.Format("  {0} {1}", OPUS.Global.Properties.Resources.ResText_PhoneWork, Data.PhoneWork);
				if (Data.PhoneHome != "")
					returnValue += String.Format("  {0} {1}", OPUS.Global.Properties.Resources.ResText_PhoneHome, Data.PhoneHome);
				if (Data.PhoneMobile != "")
					returnValue += String.Format("  {0} {1}", OPUS.Global.Properties.Resources.ResText_PhoneMobile, Data.PhoneMobile);
				return returnValue;
			}
		}
		#endregion

		#region Client side methods
		public void RefreshActorRememberNotes()
		{
			OpusGlobal opusGlobal = OpusGlobal.Instance();
			Data.RememberNotes = opusGlobal.MainWebService.GetRememberNotes(Data.ActorID);
			// The popup flag is fetched only when notes exist. Otherwise it is forced to false, so
			// an earlier true cannot remain.
			if(Data.HasRememberNotes)
			{
				Data.PopupRememberNotes = opusGlobal.MainWebService.GetPopupRememberNotes(Data.ActorID);
			}
			else
			{
				Data.PopupRememberNotes = false;
			}
		}

		public void RefreshActorTextRecord()
		{                
			// The flag is reset first, so a null result or an empty table leaves it false.
			Data.HasTextRecord = false;
			OpusGlobal opusGlobal = OpusGlobal.Instance();
			DataSet objDataSet = opusGlobal.MainWebService.GetPatientHasTextRecord(Data.ActorID);            

			if (objDataSet != null && objDataSet.Tables["ActorFreeTextRecord"].Rows.Count != 0)
			{	
				Data.HasTextRecord = true;	                
			}
		}

		public void RefreshHasInvoice()
		{                
			Data.HasInvoice = false;
			Data.HasReminder = false;

			OpusGlobal opusGlobal = OpusGlobal.Instance();
			DataSet objDataSet = opusGlobal.MainWebService.GetPatientHasInvoice(Data.ActorID, 0);
			if (objDataSet != null && objDataSet.Tables["Betaling"].Rows.Count != 0)
			{
			    DataRow drBetalingSummary = objDataSet.Tables["Betaling"].Rows[0];
			    // Only the first row's SumRestBel decides whether there is an open invoice. If
			    // that value is DBNull or zero, both flags stay false whatever the later rows
			    // hold.
			    if (drBetalingSummary["SumRestBel"] != DBNull.Value && (double) drBetalingSummary["SumRestBel"] != 0)
			    {
                    Data.HasInvoice = true;
			        // Any row whose NestePurring is strictly before today marks a reminder, and
			        // the loop stops at the first match. A date of yesterday sets the flag; a date
			        // of today does not.
			        foreach (DataRow dr in objDataSet.Tables["Betaling"].Rows)
			        {
			            if (dr["NestePurring"] != DBNull.Value && DateTime.Compare((DateTime) dr["NestePurring"], DateTime.Today) < 0)
			            {
			                Data.HasReminder = true;
			                break;
			            }
			        }
			    }
			}                

			//global variable
			if (Data.ActorID != 0)
				opusGlobal.RefreshCustomerHasInvoice(null);
		}
		#endregion
	}
}
