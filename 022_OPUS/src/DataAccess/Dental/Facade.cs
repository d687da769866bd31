/*
 * Coordinates dental saves by passing DataSets to HealthModifier, RecordModifier, RecordFetcher,
 * TreatmentFetcher and DentalFetcher, each given this object's LoginInfo. The save methods split a
 * DataSet into a copy of its deleted rows and a copy of its added or modified rows. They send the
 * deletions first, then merge the returned copies back into the caller's DataSet, so values
 * written by the modifiers come back to the caller. UpdateRecordToSource creates a journal Record
 * row from treatment price data when no record exists yet, and links it to a booking row. The
 * invoicing methods work on a connection and transaction supplied by the caller, so that the
 * invoice number, the invoice and the record updates commit or roll back together.
 */
using System;
using System.Collections;
using System.Web;
using System.Data.SqlClient;
using System.Data;
using OPUS;
using OPUS.General;
using OPUS.Main;
using OPUS.Data.Dental;
using OPUS.DataAccess.Dental.Health;

namespace OPUS.DataAccess.Dental
{
	public class Facade : OPUS.DataAccess.Base
	{
		/// <summary>
		/// Deleted rows go to DeleteMedicament, then added and modified rows go to
		/// UpdateMedicament. If either call throws, the exception passes on before AcceptChanges
		/// runs, so the caller's pending changes are kept.
		/// </summary>
		public virtual DataSet SaveMedicament(DataSet dsToSave)
		{
			HealthModifier hm = new HealthModifier();
			hm.LoginInfo = this.LoginInfo;

			// GetChanges returns null when no row has the requested state; with both copies null,
			// the DataSet is returned untouched.
			DataSet dsUpdated = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
			DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

			if (dsUpdated != null || dsDeleted != null)
			{
				try
				{
					if (dsDeleted != null)
					{
						dsDeleted = hm.DeleteMedicament(dsDeleted);
					}
					
					if (dsUpdated != null)
					{
						dsUpdated = hm.UpdateMedicament(dsUpdated);
					}
				}
				catch
				{
					throw;
				}

				// The first AcceptChanges commits the original rows. The merges with
				// preserveChanges false then let the modifiers' returned values replace the
				// current ones, and the second AcceptChanges marks the merged result as unchanged.
				dsToSave.AcceptChanges();

				if (dsDeleted != null)
					dsToSave.Merge(dsDeleted, false);

				if (dsUpdated != null)
					dsToSave.Merge(dsUpdated, false);

				dsToSave.AcceptChanges();
			}
			return dsToSave;
		}

		/// <summary>
		/// Passes straight to the two-argument HealthModifier.UpdateHealthField; unlike the save
		/// methods, it does not split changes or call AcceptChanges.
		/// </summary>
		public DataSet UpdateHealthField(DataSet dsToSave, int employeeID)
		{
			HealthModifier hm = new HealthModifier { LoginInfo = this.LoginInfo };
			return hm.UpdateHealthField(dsToSave, employeeID);
		}

		/// <summary>
		/// Updates the dynamic health for both object custom methods
		/// </summary>
		/// <param name="updatedDataSet">Contains data for a Health, or a HealthField, or a HealthProp table</param>
		/// <returns>Updated dataset</returns>
		public virtual DataSet UpdateDynamicHealth(DataSet updatedDataSet)
		{
			// A null DataSet is returned as null. Otherwise each table is handled only if present
			// and non-empty, in the order Health, HealthField, HealthProp, UseOfMedicament, and
			// each call receives the DataSet returned by the call before it.
			if (updatedDataSet != null)
			{
				HealthModifier hm = new HealthModifier();
				hm.LoginInfo = this.LoginInfo;
				if (updatedDataSet.Tables.Contains("Health") && updatedDataSet.Tables["Health"].Rows.Count > 0)
				{

					updatedDataSet = hm.Update(updatedDataSet);
					// Only the first Health row's Patient_ID is passed to UpdateNBHealth, and the
					// unboxing cast throws if that value is DBNull.
					int patientID = (int)updatedDataSet.Tables["Health"].Rows[0]["Patient_ID"];
					hm.UpdateNBHealth(patientID);
				}

				if (updatedDataSet.Tables.Contains("HealthField") && updatedDataSet.Tables["HealthField"].Rows.Count > 0)
				{
					updatedDataSet = hm.UpdateHealthField(updatedDataSet);
				}

				if (updatedDataSet.Tables.Contains("HealthProp") && updatedDataSet.Tables["HealthProp"].Rows.Count > 0)
				{
					updatedDataSet = hm.UpdateHealthProp(updatedDataSet);
				}

                if (updatedDataSet.Tables.Contains("UseOfMedicament") && updatedDataSet.Tables["UseOfMedicament"].Rows.Count > 0)
                {
                    updatedDataSet = hm.UpdateMedicamentList(updatedDataSet);
                }
			}
			return updatedDataSet;
		}

		/// <summary>
		/// Deletes the dynamic health for both object custom methods
		/// </summary>
		/// <param name="deletedDataSet">Contains data for a Health, or a HealthField, or a HealthProp table</param>
		/// <returns>Delete dataset</returns>
		public virtual DataSet DeleteDynamicHealth(DataSet deletedDataSet)
		{
			// Uses the same table order and the same present-and-non-empty rule as
			// UpdateDynamicHealth, chaining each returned DataSet into the next call.
			if (deletedDataSet != null)
			{
				HealthModifier hm = new HealthModifier();
				hm.LoginInfo = this.LoginInfo;
				if (deletedDataSet.Tables.Contains("Health") && deletedDataSet.Tables["Health"].Rows.Count > 0)
				{
					deletedDataSet = hm.Delete(deletedDataSet);
				}

				if (deletedDataSet.Tables.Contains("HealthField") && deletedDataSet.Tables["HealthField"].Rows.Count > 0)
				{
					deletedDataSet = hm.DeleteHealthField(deletedDataSet);
				}

				if (deletedDataSet.Tables.Contains("HealthProp") && deletedDataSet.Tables["HealthProp"].Rows.Count > 0)
				{
					deletedDataSet = hm.DeleteHealthProp(deletedDataSet);
				}

				if (deletedDataSet.Tables.Contains("UseOfMedicament") && deletedDataSet.Tables["UseOfMedicament"].Rows.Count > 0)
				{
                    deletedDataSet = hm.DeleteMedicamentList(deletedDataSet);
				}
			}
			return deletedDataSet;
		}

		/// <summary>
		/// Save function for a dynamic health dataset
		/// </summary>
		/// <param name="dsToSave">Dataset that contains the "Health" table with new or update rows</param>
		/// <returns>Dataset updated</returns>
		public virtual DataSet SaveDynamicHealth(DataSet dsToSave)
		{
			DataSet updatedDS = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
			DataSet deletedDS = dsToSave.GetChanges(DataRowState.Deleted);

			if (updatedDS != null || deletedDS != null)
			{
				// Deletions run before additions and modifications. With no try block here, an
				// exception leaves dsToSave with its pending changes.
				if (deletedDS != null)
				{
					deletedDS = DeleteDynamicHealth(deletedDS);
				}

				if (updatedDS != null)
				{
					updatedDS = UpdateDynamicHealth(updatedDS);
				}

				// Same accept, merge and accept sequence as SaveMedicament.
				dsToSave.AcceptChanges();
				if (deletedDS != null)
					dsToSave.Merge(deletedDS, false);

				if (updatedDS != null)
					dsToSave.Merge(updatedDS, false);

				dsToSave.AcceptChanges();
			}
			return dsToSave;
		}

		#region class TransactionVoucher

		#region TransactionVoucher public methods

		/// <summary>
		/// Only Record rows with no existing journal record, and with a treatment found by their
		/// three GUIDs, get a new Record row. The input DataSet is returned with only its
		/// lnkBookingTreatment link rows possibly changed.
		/// </summary>
		public virtual DataSet UpdateRecordToSource(DataSet updatedDataSet)
		{
			if (updatedDataSet != null && updatedDataSet.Tables.Contains("Record") && updatedDataSet.Tables["Record"].Rows.Count > 0)
			{
				foreach (DataRow row in updatedDataSet.Tables["Record"].Rows)
				{
					RecordFetcher recordFetcher = new RecordFetcher();
					recordFetcher.LoginInfo = this.LoginInfo;

					// A DBNull RecordID is looked up as -1.
					int recordID = -1;
					if (row["RecordID"] != DBNull.Value)
						recordID = (int)row["RecordID"];

					DataSet recordDataSet = recordFetcher.GetRecordByRecordID(recordID);

					if (recordDataSet.Tables["Record"].Rows.Count == 0)
					{
						TreatmentFetcher tf = new TreatmentFetcher();
						tf.LoginInfo = this.LoginInfo;

						// Each GUID cast throws if its column is DBNull.
						DataSet treatmentDataSet = tf.GetTreatmentByTreatmentPriceInsuranceID((Guid)row["Treatment_GUID"], (Guid)row["PriceList_GUID"], (Guid)row["InsurancePriceList_GUID"]);
						if (treatmentDataSet.Tables["Treatment"].Rows.Count != 0)
						{
							DataRow newRow = recordDataSet.Tables["Record"].NewRow();

							// The input row supplies the user, customer (PID), employee licence
							// (BID), business licence (RID), amount (Hon) and price rate (Takst);
							// the treatment row supplies the codes, texts and price-list GUIDs.
							newRow["Status"] = "P";
							newRow["Fakturert"] = false;
							newRow["User_ID"] = row["User_ID"];
							newRow["PID"] = row["CustomerID"];
							newRow["BID"] = row["EmployeeLicenseID"];
							newRow["RID"] = row["BusinessLicenseID"];
							newRow["Hon"] = row["Amount"];
							newRow["Takst"] = row["PriceRate"];

							DataRow trowRow = treatmentDataSet.Tables["Treatment"].Rows[0];
							newRow["Kode"] = trowRow["TreatmentCode_ID"];
							newRow["Tekst"] = "[a] " + trowRow["Text"];
							newRow["UtskTekst"] = trowRow["PrintOutText"];
							newRow["TakstID"] = trowRow["InsuranceCode"];
							newRow["PriceCode"] = trowRow["PriceCode"];
							newRow["InternalCode"] = trowRow["InternalCode"];

							newRow["PriceList_GUID"] = trowRow["PriceListGUID"];
							newRow["Price_GUID"] = trowRow["Price_GUID"];
							newRow["InsuranceList_GUID"] = trowRow["InsPriceListGUID"];

							int iVal = (int)trowRow["TreatmentCode_ID"];

							// The listed treatment codes set CodeX to 1, and every other code sets
							// it to 0.
							switch (iVal)
							{
								case 24100:
								case 25200:
								case 25500:
								case 29330:
								case 29350:
								case 29393:
								case 29394:
								case 29395:
								case 29396:
									newRow["CodeX"] = 1;
									break;

								default:
									newRow["CodeX"] = 0;
									break;
							}

							newRow["ForhojdErs"] = 0;
							newRow["Garanti"] = 0;
							newRow["TVR99"] = 0;
							newRow["RefBel"] = 0;
							newRow["debitering"] = "D";

							// The trimmed insurance code is reduced to its digits, which replace
							// the raw TakstID set above when any exist. For example, " B12a "
							// gives "12" and TakstID 12, while a code with no digits keeps its raw
							// value. A digit string too long for Int32 makes Parse throw.
							string strInsuranceCode = trowRow["InsuranceCode"].ToString();
							string strVal = "";

							strInsuranceCode = strInsuranceCode.Trim();
							int stringLength = strInsuranceCode.Length;
							for (int i = 1; i <= stringLength; i++)
							{
								string strChar = strInsuranceCode.Substring(i - 1, 1);
								if (System.Text.RegularExpressions.Regex.IsMatch(strChar, "[0-9]"))
								{
									strVal = strVal + strChar;
								}
							}
							
							if (strVal.Length > 0)
							{
								newRow["TakstID"] = Int32.Parse(strVal);
							}
							
							newRow["TakstIDText"] = trowRow["InsuranceCode"];
							newRow["TakstIDRef"] = trowRow["InsuranceCode"];
							newRow["Fordeling"] = trowRow["InsuranceType"];

							decimal recordInsAmount = 0;
							decimal recordAmount = 0;
							if (row["Amount"] != DBNull.Value)
							{
								recordAmount = (decimal)row["Amount"];
							}
							
							if (trowRow["InsuranceType"] != DBNull.Value)
							{
								Convert.ToInt32(trowRow["InsuranceType"]);
							}

							// The price rate picks the insurance amount. "H" uses insRateHigh when
							// it is set and non-zero, otherwise insRate; "M" uses insRate; "L"
							// uses insRateLow; any other rate leaves it at 0. For example, rate H
							// with insRateHigh 0 and insRate 350 gives 350.
							string recordPriceRate = row["PriceRate"].ToString();

							if (recordPriceRate == "H")
							{
								if (trowRow["insRateHigh"] != DBNull.Value && (decimal)trowRow["insRateHigh"] != 0)
								{
									recordInsAmount = (decimal)trowRow["insRateHigh"];
								}
								else
								{
									if (trowRow["insRate"] != DBNull.Value)
										recordInsAmount = (decimal)trowRow["insRate"];
								}
							}
							else if (recordPriceRate == "M")
							{
								if (trowRow["insRate"] != DBNull.Value)
									recordInsAmount = (decimal)trowRow["insRate"];
							}
							else if (recordPriceRate == "L" && trowRow["insRateLow"] != DBNull.Value)
							{
								recordInsAmount = (decimal)trowRow["insRateLow"];
							}

							//Code 27500 og 29397 skal ikke ha egenandel
							if ((int)trowRow["TreatmentCode_ID"] == 27500 || (int)trowRow["TreatmentCode_ID"] == 29397)
								recordInsAmount = recordAmount;

							// With a non-zero amount, the insurance amount is capped at that
							// amount and written to FKHon2 only if it is positive. For example,
							// amount 300 with insRate 350 gives FKHon2 300. With a zero or DBNull
							// amount, FKHon2 is left unset.
							if (recordAmount != 0)
							{
								if (recordInsAmount > recordAmount)
								{
									recordInsAmount = recordAmount;
								}

								if (recordInsAmount > 0)
								{
									newRow["FKHon2"] = recordInsAmount;
								}
							}

							if (trowRow["insAmount"] != DBNull.Value)
								newRow["RefHon"] = trowRow["insAmount"];

							if (trowRow["insAmount"] != DBNull.Value)
								newRow["FkHon"] = trowRow["insAmount"];

							// RefBel, set to 0 above, is overwritten with insRate when insRate is
							// set.
							if (trowRow["insRate"] != DBNull.Value)
								newRow["RefBel"] = trowRow["insRate"];

							recordDataSet.Tables["Record"].Rows.Add(newRow);

							// The lnkBookingTreatment table must exist in the input. The new
							// record is saved only when a link row has this row's
							// lnkBookingTreatmentID; otherwise it stays unsaved in the local
							// record DataSet.
							DataRow[] lnkBTRows = updatedDataSet.Tables["lnkBookingTreatment"].Select("lnkBookingTreatmentID = " + (int)row["lnkBookingTreatmentID"]);
							if (lnkBTRows.Length != 0)
							{
								RecordModifier rm = new RecordModifier();
								rm.LoginInfo = this.LoginInfo;
								recordDataSet = rm.UpdateRecordToSource(recordDataSet);

								// The ID written to the link row's DentalRecord_ID comes from the
								// first Record row of the DataSet returned by the save.
								newRow = recordDataSet.Tables["Record"].Rows[0];
								lnkBTRows[0]["DentalRecord_ID"] = newRow["ID"];
							}
						}
					}
				}
			}
			return updatedDataSet;
		}

		#endregion TransactionVoucher public methods
		#endregion class TransactionVoucher

		#region gatherd invoising
		/// <summary>
		/// Reads the business licence's actor and last invoice number inside the caller's
		/// transaction, adds one, stores the new number back in the same transaction and returns
		/// it. With no BusinessActor row, or a DBNull InvoiceNo, counting starts from 0, so the
		/// first number is 1; with no row, the actor ID passed on is 0.
		/// </summary>
		private int GetNewInvoiceNumber(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int businessLicenseID)
		{
			int retInvoiceNumber = 0;
			
			int actorID = 0;
			RecordFetcher rf = new RecordFetcher();
			rf.LoginInfo = this.LoginInfo;
			DataSet invoiceNumbeerDS = rf.GetLastInvoiceNumberByBusinessLicenseID(ref sqlConn, ref sqlTransaction, businessLicenseID);
			if (invoiceNumbeerDS.Tables["BusinessActor"].Rows.Count != 0)
			{
				DataRow invoiceNumberRow = invoiceNumbeerDS.Tables["BusinessActor"].Rows[0];
				actorID = (int)invoiceNumberRow["ActorID"];
				if (invoiceNumberRow["InvoiceNo"] != DBNull.Value)
				{
					retInvoiceNumber = (int)invoiceNumberRow["InvoiceNo"];
				}
			}

			retInvoiceNumber++; //Opp trinnet...

			RecordModifier rm = new RecordModifier();
			rm.LoginInfo = this.LoginInfo;
			rm.UpdateInvoiceNumber(ref sqlConn, ref sqlTransaction, actorID, retInvoiceNumber);
			return retInvoiceNumber;
        }

		/// <summary>
		/// Opens its own connection and transaction around a single CreateSeContractATBRecord call.
		/// It returns true after the commit; if that call throws, it rolls back and returns false
		/// without passing the exception on. The connection is closed in every case.
		/// </summary>
		public bool CreateSeSubscriptionATBRecord(int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextContract, int userID, int noOfATB, decimal atbAmount, int SeDentalCareContractMessageID, int AbonnementID, decimal stbAmount)
		{
			SqlTransaction sqlTransaction;
			SqlConnection sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
			RecordModifier rm = new RecordModifier();
			rm.LoginInfo = this.LoginInfo;

			sqlConn.Open();
			sqlTransaction = sqlConn.BeginTransaction();

			try
			{
				rm.CreateSeContractATBRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextContract, userID, noOfATB, atbAmount, SeDentalCareContractMessageID, AbonnementID, stbAmount);
				sqlTransaction.Commit();
				return true;
			}
			catch (Exception)
			{
				sqlTransaction.Rollback();
				return false;
			}
			finally
			{
				sqlConn.Close();
			}
		}

        /// <summary>
        /// Takes the next invoice number and totals Hon over the listed records. It then creates
        /// the payment entry, marks each listed record as invoiced, adds a difference record when
        /// the invoice amount differs from that total, and adds the invoice journal record. It
        /// returns the records' total, not the invoice amount. Commit and rollback are left to the
        /// caller.
        /// </summary>
        public virtual decimal CreateGatheredInvoice(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int employeeLicenseID, int businessLicenseID, int customerID, string recordText, string recordDiffExtraChargeText, string recordDiffLessChargeText, int userID,
                                                 ArrayList recordsToSetInvoicedWithRecordID, DateTime dueDate, DateTime nextReminderDate, decimal invoiceAmount, int seFKResponseMessageID, string paymentIDText)
        {
            decimal totalOutStandingRecordsAmount = 0;
            DataSet newInvoiceDS = new DataSet();


            int newInvoiceNumber = GetNewInvoiceNumber(ref sqlConn, ref sqlTransaction, businessLicenseID);
            RecordModifier rm = new RecordModifier();
            rm.LoginInfo = this.LoginInfo;

            RecordFetcher rf = new RecordFetcher();
            rf.LoginInfo = this.LoginInfo;

            string recordsReceiptNo = "";
            // The record IDs are joined into one string for CheckTVRRecords; for example, 101, 102
            // and 105 become "101, 102, 105".
            if (recordsToSetInvoicedWithRecordID.Count != 0)
            {
                foreach (int recordID in recordsToSetInvoicedWithRecordID)
                {
                    if (recordsReceiptNo.Length == 0)
                    {
                        recordsReceiptNo = recordID.ToString();
                    }
                    else
                    {
                        recordsReceiptNo = recordsReceiptNo + ", " + recordID.ToString();
                    }
                }
                foreach (DataRow recordRow in rf.CheckTVRRecords(ref sqlConn, ref sqlTransaction, recordsReceiptNo).Tables["Journal"].Rows)
                {
                    totalOutStandingRecordsAmount = totalOutStandingRecordsAmount + OPUS.General.Functions.NotDBNullDecimal(recordRow["Hon"]);
                }
            }
            // Payment journal -1 is fetched to get a DataSet with Betaling and Journal tables. One
            // empty row is added to each for CreateInvoicePaymentGatheredInvoice to fill.
            newInvoiceDS = rf.GetPaymentJournalByID(ref sqlConn, ref sqlTransaction, -1);
            DataRow RPFEntry;
            RPFEntry = newInvoiceDS.Tables["Betaling"].NewRow();
            newInvoiceDS.Tables["Betaling"].Rows.Add(RPFEntry);
            DataRow RPFEntryResult;
            RPFEntryResult = newInvoiceDS.Tables["Journal"].NewRow();
            newInvoiceDS.Tables["Journal"].Rows.Add(RPFEntryResult);

            newInvoiceDS = rm.CreateInvoicePaymentGatheredInvoice(ref sqlConn, ref sqlTransaction, newInvoiceDS, employeeLicenseID, businessLicenseID, customerID, newInvoiceNumber, invoiceAmount, dueDate, nextReminderDate, paymentIDText);

            // When no Betaling row comes back, the invoice number has still been taken, but no
            // records are marked and no invoice record is written.
            if (newInvoiceDS.Tables["Betaling"].Rows.Count != 0)
            {
                int invoiceID = (int)newInvoiceDS.Tables["Betaling"].Rows[0]["ID"];

                if (recordsToSetInvoicedWithRecordID.Count != 0)
                {
                    foreach (int recordID in recordsToSetInvoicedWithRecordID)
                    {
                        rm.SetRecordInvoiced(ref sqlConn, ref sqlTransaction, invoiceID, recordID);
                    }
                }

                // A positive difference uses the extra-charge text and a negative one uses the
                // less-charge text. For example, an invoice of 1200 against records totalling 1000
                // gives a +200 record with recordDiffExtraChargeText.
                if (invoiceAmount != totalOutStandingRecordsAmount)
                {
                    decimal recordAmount = invoiceAmount - totalOutStandingRecordsAmount;
                    string recordDiffText = "";
                    if (recordAmount > 0)
                    {
                        recordDiffText = recordDiffExtraChargeText;
                    }
                    else
                    {
                        recordDiffText = recordDiffLessChargeText;
                    }

                    rm.CreateInvoicePaymentDiffRecord(ref sqlConn, ref sqlTransaction, newInvoiceDS, employeeLicenseID, businessLicenseID, customerID, recordDiffText, userID, recordAmount, invoiceID);
                }

                // recordText is a format string: {0} receives the new invoice number and {1} the
                // invoice amount.
                recordText = String.Format(recordText, newInvoiceNumber, invoiceAmount);
                newInvoiceDS = rm.CreateInvoiceRecord(ref sqlConn, ref sqlTransaction, newInvoiceDS, employeeLicenseID, businessLicenseID, customerID, invoiceID, recordText, "U", invoiceAmount, userID, seFKResponseMessageID);
            }
            else
            {
                return totalOutStandingRecordsAmount;
            }
            return totalOutStandingRecordsAmount;
        }
		#endregion gatherd invoising

		#region Fylkesinvoicing / invoising
		/// <summary>
		/// Passes all arguments straight to DentalFetcher.ExportReceiptsToFile.
		/// </summary>
		public virtual DataSet ExportReceiptsToFile(int lngFaktID, double faktPrice, DateTime faktDate, OPUS.Main.eInvoiceExportType type, string countyCareModel, int countyActorId, bool isSymfoni)
		{
            DentalFetcher df = new DentalFetcher();
            df.LoginInfo = this.LoginInfo;
			return df.ExportReceiptsToFile(lngFaktID, faktPrice, faktDate, type, countyCareModel, countyActorId, isSymfoni);
		}
		#endregion Frykesinvoicing / invoising

        /// <summary>
        /// Passes straight to RecordModifier.InsertPatientLockedText and returns its result.
        /// </summary>
        public virtual int InsertPatientLockedText(int employeeLicenseID, int businessLicenseID, int customerID, string recordText, int userID)
        {
            RecordModifier rm = new RecordModifier();
            rm.LoginInfo = this.LoginInfo;
            return rm.InsertPatientLockedText(employeeLicenseID, businessLicenseID, customerID, recordText, userID);
        }
    }
}
