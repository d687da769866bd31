/*
 * Provides data access for dental care contracts, claim messages, payment responses and patient
 * eligibility, mostly by forwarding each call to a TandenFetcher for reads or a TandenModifier for
 * writes, each created per call and given this facade's LoginInfo. The read wrappers catch every
 * exception and turn it into a sentinel result (null, 0, -1 or an empty DataSet, depending on the
 * method), while the write wrappers let exceptions propagate and pass the caller's SqlConnection
 * and SqlTransaction through by reference. Attachments and patient checks go to a web service
 * client built from UrlEndpoint and WSDefaultTimeout, with a client certificate chosen per
 * business. A patient check works out which identity to send, calls the service at most once per
 * 24 hours unless forced, and stores the answer as a SeFKPatientActor row. Record creation opens
 * its own connection and transaction and commits only when the record modifier returns a nonzero
 * result.
 */
using System;
using DSSeTVR2008 = OPUS.BusinessLogic.Migrated.OPUS.Data.Dental.DSSeTVR2008;
using log4net;
using System.Text;
using System.Text.RegularExpressions;
using System.Collections.Generic;
using System.Net;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;
using System.Data;
using System.Data.SqlClient;
using System.Web.Services.Protocols;
using OPUS.DataAccess;
using OPUS.Data.Dental;
using OPUS.DataAccess.Dental.TandenV2;

namespace OPUS.DataAccess.Dental {
    public partial class TandenFacade : Base {
        #region Methods
        #region TANDEN GETMETHOD
        /// <summary>
        /// Metod för att hämta ett tandvårdsavtal utifrån dess ID.
        /// </summary>
        /// <param name="ID">ID för tandvårdsavtalet</param>
        /// <returns>Returnerar en datastruktur med avtalet, eller null vid fel.</returns>
        public virtual DataSet GetSeDentalCareContractByID(int ID) {
            try {
                // A new fetcher is built on each call and takes only LoginInfo from the facade, so
                // no fetcher state carries over between calls.
                TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};

                DataSet tmpData = fetcher.GetSeDentalCareContractByID(ID);

                return tmpData;
            } catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// Metod för att hämta tandvårdsavtalen för en verksamhet.
        /// </summary>
        /// <param name="businessID">ID för verksamheten</param>
        /// <returns>Returnerar en datastruktur med avtalen, eller null vid fel.</returns>
        public virtual DataSet GetSeDentalCareContractByBusiness(int businessID) {
            try {
                TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};

                DataSet tmpData = fetcher.GetSeDentalCareContractByBusiness(businessID);

                return tmpData;
            } catch (Exception) {
                // Failure is again reported as null rather than as an exception.
                return null;
            }
        }

        /// <summary>
        /// Forwards the clinic ID and business ID to the fetcher and returns its data set
        /// unchanged; any exception becomes null, so null means the lookup itself failed, not that
        /// it found nothing.
        /// </summary>
        public virtual DataSet CheckUniqueBusinessClinicID(string clinicID, int businessID) {
            try {
                TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};

                DataSet tmpData = fetcher.CheckUniqueBusinessClinicID(clinicID, businessID);

                return tmpData;
            } catch (Exception) {
                return null;
            }
        }

		/// <summary>
		/// Same forwarding pattern with an actor ID and a list of IDs; unlike the wrappers above,
		/// this method is not virtual, so a subclass cannot override it.
		/// </summary>
		public DataSet GetDentalConractInfoByID(int fkActorID, List<string> ID) {
			try {
				TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;
				DataSet tmpData = fetcher.GetDentalConractInfoByID(fkActorID, ID);	
			
				return tmpData;
			} 
			catch (Exception) {
				return null;
			}
		}

		/// <summary>
		/// Looks up owner information for one claim ID through the fetcher; errors become null.
		/// </summary>
		public DataSet GetSeClaimMessageOwnerInfo(string claimID) {
			try {
				TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};
				DataSet tmpData = fetcher.GetSeClaimMessageOwnerInfo(claimID);	
			
				return tmpData;
			} catch (Exception) {
				return null;
			}
		}

		/// <summary>
		/// Passes the actor ID and the whole list of claims to the fetcher in one call; errors
		/// become null.
		/// </summary>
		public DataSet GetClaimInvoiceInfoByID(int fkActorID, List<string> claims) {
			try {
				TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};
				DataSet tmpData = fetcher.GetClaimInvoiceInfoByID(fkActorID, claims);	
			
				return tmpData;
			} catch (Exception) {
				return null;
			}
		}

		/// <summary>
		/// Returns the fetcher's integer ID for the claim; any exception yields 0, which callers
		/// receive exactly as they would a 0 from the fetcher itself.
		/// </summary>
		public int GetSeClaimMessageIdByClaimID(string claimID) {
			try {
				TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};
				return fetcher.GetSeClaimMessageIdByClaimID(claimID);
			} catch (Exception) {
				return 0;
			}
		}

        /// <summary>
        /// Forwards the date range, claim type list and correction flag unchanged. On failure this
        /// returns a new empty DataSet instead of null, so an error looks to the caller like a
        /// search with no hits.
        /// </summary>
        public DataSet GetSeClaimMessageByPatient(int actorID, DateTime submittedFrom, DateTime submittedTo, List<Int16> claimTypes, bool includeCorrections) {
			try {
				TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};
				DataSet tmpData = fetcher.GetSeClaimMessageByPatient(actorID, submittedFrom, submittedTo, claimTypes, includeCorrections);	
			
				return tmpData;
			} catch (Exception) {
				return new DataSet();
			}
		}

		/// <summary>
		/// Failure yields -1 here, unlike the 0 used by GetSeClaimMessageIdByClaimID, so each ID
		/// lookup needs its own sentinel check.
		/// </summary>
		public int GetFaktIDByFKResponseMessageID(int SeFKResponseMessageID) {
			try {
				TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};
				return fetcher.GetFaktIDByFKResponseMessageID(SeFKResponseMessageID);
			} catch (Exception) {
				return -1;
			}
		}

        /// <summary>
        /// Metod för att hämta en riktigdatastruktur för att i 
        /// </summary>
        /// <param name="seClaimMessageID">Primärnyckel från tabellen SeClaimMessage</param>
        /// <returns>Datastruktur</returns>
		public DataSet GetCorrectionRowForStatusL(int seClaimMessageID, int fkActorID) {
			// Passes both the claim message key and the actor ID to the fetcher; errors become
			// null.
			try {
				TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};
				return fetcher.GetCorrectionRowForStatusL(seClaimMessageID, fkActorID);
			} catch (Exception) {
				return null;
			}
        }

        /// <summary>
        /// Forwards to the fetcher's GetSeDentalCareContractByPatientID with the creation type
        /// unchanged; failure yields an empty DataSet rather than null.
        /// </summary>
        public DataSet GetDentalCareContractBypatientID(int patientID, OPUS.Main.DentalCareContractCreationType type) {
            try {
                TandenFetcher fetcher = new TandenFetcher {LoginInfo = this.LoginInfo};
				return fetcher.GetSeDentalCareContractByPatientID(patientID, type);
			} catch (Exception) {
				return new DataSet();
			}
        }
		#endregion TANDEN GETMETHOD

		#region TANDEN SEND JOBB
        /// <summary>
        /// Sends one attachment to the web service and returns the service's receipt. It uses the
        /// XML wrapper client with MTOM turned on, so the byte content travels as a binary MIME
        /// part, and it attaches the business's certificate before the call. Exceptions, including
        /// SOAP faults, are not handled here and reach the caller.
        /// </summary>
        public ReceiptType FileSendAttachment(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content,
                                           string externalId, string transactionid, bool endflag, Guid requestId
                                           ) {

            ReceiptType returnValue = null;

            OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden.TandenServiceXmlWrapper WSclient = new OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden.TandenServiceXmlWrapper(this.UrlEndpoint, this.WSDefaultTimeout);

            try {
                WSclient.RequireMtom = true;

                // The certificate is looked up per businessID, so each call presents the
                // certificate of the business it sends for.
                WSclient.ClientCertificates.Add(GetTandenCertificate_V2(businessID));

                SendAttachmentRequest2Type sendAttachmentRequest = new SendAttachmentRequest2Type();
                base64Binary tmpAttachment = new base64Binary();
                                
                tmpAttachment.contentType = contentType;
                tmpAttachment.Value = base64Content;

                // The Guid is sent in its default string form, 32 hex digits in hyphen-separated
                // 8-4-4-4-12 groups.
                sendAttachmentRequest.requestid = requestId.ToString();
                sendAttachmentRequest.content = tmpAttachment;
                sendAttachmentRequest.filename = filename;
                sendAttachmentRequest.clinicid = clinicId;
                sendAttachmentRequest.endflag = endflag;
                sendAttachmentRequest.userid = userId;
                sendAttachmentRequest.externalid = externalId;                
                // Hyphens are removed from the organization number but spaces are kept, unlike
                // TandenCheckPatient_V2, which removes both.
                sendAttachmentRequest.organizationnumber = orgNumber.Replace("-", "");
                // The transaction ID is left-padded with zeros to ten characters, e.g. "42"
                // becomes "0000000042"; a value of ten or more characters is left as is.
                sendAttachmentRequest.transactionid = transactionid.PadLeft(10, '0');

                returnValue = WSclient.FKTVSendAttachmentv2(sendAttachmentRequest);
            
            } catch (System.Web.Services.Protocols.SoapException sEx) {
                throw sEx;
            } catch (Exception ex) {
                throw ex;
            }

            return returnValue;
        }
        
        public static void ProcessFiles(IAsyncResult result) {

        }
        #endregion TANDEN SEND JOBB

        #region TANDEN MODIFYMETHOD

        /// <summary>
        /// Metod för att uppdatera journalmeddelandetyperna för en patient i tabellen SeFKPatientActor
        /// </summary>
        /// <param name="patientID">ID för patienten som ska uppdateras</param>
        public void UpdateSeFkPatientActorRecordMessage_V2(int patientID, OPUS.Main.RecordMessageType recordMessageStartTreatment, OPUS.Main.RecordMessageType recordMessageHighCost) {
            // Builds a modifier per call and forwards the patient's two record message types;
            // unlike the read wrappers, exceptions are not caught.
            TandenModifier modifier = new TandenModifier {LoginInfo = this.LoginInfo};
            modifier.UpdateSeFkPatientActorRecordMessage_V2(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
		/// Metod för att aktivera eller deaktivera en rad i tabellen SeClaimMessage
		/// </summary>
		/// <param name="sqlConn">Nu aktuell SqlConnection</param>
		/// <param name="sqlTransaction">Nu aktuell SqlTransaction</param>
		/// <param name="seClaimMessageID">ClaimMessageID för raden vars felfunktion ska ändras</param>
		/// <param name="active">sant om felfunktionen ska aktivera felfunktionen, falskt om den ska deaktiveras</param>
        public void UpdateSeClaimMessageActive_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active) {
            // The connection and transaction are passed straight through by reference, so the
            // update runs in the caller's transaction and the caller sees any reassignment the
            // modifier makes; this wrapper neither commits nor closes them.
            TandenModifier modifier = new TandenModifier {LoginInfo = this.LoginInfo};
            modifier.UpdateSeClaimMessageActive_V2(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

		/// <summary>
		/// Metod för att markera sparad rad till "Is behandlad"
		/// </summary>
		/// <param name="sqlConn">Nu aktuell SqlConnection</param>
		/// <param name="sqlTransaction">Nu aktuell SqlTransaction</param>
		/// <param name="updatedDataSet">Datastrukturen med raderna som ska markeras</param>
        public void UpdateSeClaimMessageTreated_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet) {
            // The facade does no filtering of its own; the whole data set goes to the modifier
            // inside the caller's transaction.
            TandenModifier modifier = new TandenModifier {LoginInfo = this.LoginInfo};
            modifier.UpdateSeClaimMessageTreated_V2(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Takes a list of IDs rather than a data set; the list, even an empty one, is passed on as
        /// it is.
        /// </summary>
        public void UpdateSeContractMessageTreated_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate) {
            TandenModifier modifier = new TandenModifier {LoginInfo = this.LoginInfo};
            modifier.UpdateSeContractMessageTreated_V2(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
		/// Metod för att uppdatera inställningar för en faktura.
		/// </summary>
		/// <param name="sqlConn">Nu aktuell SqlConnection</param>
		/// <param name="sqlTransaction">Nu aktuell SqlTransaction</param>
		/// <param name="updatedDataSet">Datastrukturen som ska uppdateras</param>
		/// <param name="resetTreatments">Treatments ska bara nollställas när man går in och ändrar inställningar, inte när fakturan skrivs.</param>
        public void UpdateSeClaimMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments) {
            // Forwards to the modifier's SaveSEClaimMessage_V2, so this update and that save are
            // the same operation; resetTreatments is passed unchanged.
            TandenModifier modifier = new TandenModifier {LoginInfo = this.LoginInfo};
            modifier.SaveSEClaimMessage_V2(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Metod för att uppdatera SeDentalcareContractMessage med informationen i updatedDataSet.
        /// </summary>
        /// <param name="sqlConn">Instansen av SqlConnection som ska användas.</param>
        /// <param name="sqlTransaction">Instansen av SqlTransaction som ska användas.</param>
        /// <param name="updatedDataSet">Datastrukturen som ska uppdateras.</param>
		public void UpdateSeDentalcareContractMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet) {
			// Same pass-through as above, with LoginInfo set after construction instead of in an
			// initializer, which has the same effect.
			TandenModifier modifier = new TandenModifier();
			modifier.LoginInfo = this.LoginInfo;
            modifier.SaveSeDentalcareContractMessage_V2(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
		/// Metod för att korrigera värden i faltet CorrectionAmount i tabellen SeClaimMessage
		/// </summary>
		/// <param name="sqlConn">Instansen av SqlConnection som ska användas.</param>
		/// <param name="sqlTransaction">Instansen av SqlTransaction som ska användas.</param>
		/// <param name="seClaimMessageID">ID i tabellen seClaimMessage som felstatusen ska ändras i</param>
		/// <param name="correctionAmount">Det nya värdet i fältet corrrectionAmount som korrigeringen gäller.</param>
		/// <param name="correctionPATDR_ID">Det nya värdet i fältet CorrectionPATDR_ID som korrigeringen gäller.</param>
		///	<param name="correctionFKDR_ID">Det nya värdet i fältet CorrectionFKDR_ID som korrigeringen gäller.</param>
		/// <param name="correctionType">Det nya värdet i fältet CorrectionType som korrigeringen gäller..</param>
		public void UpdateSeClaimMessageCorrection(ref SqlConnection sqlConn,	ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, Int16 correctionType, bool setTreated
													) {

			// All correction fields and the setTreated flag are forwarded unchanged inside the
			// caller's transaction; the facade performs no checks on the amount or the type code.
			TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = this.LoginInfo;
            modifier.UpdateSeClaimMessageCorrection(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
		}		   
		#endregion TANDEN MODIFYMETHOD

		#region TANDEN DELETEMETHOD
		/// <summary>
		/// Metod för att ta bort utbetalningsinformation för en viss betalning i tabellerna SeFkResponseMessage, SeFkResponseClaim
		/// </summary>
		/// <param name="SeFkResponseMessageID">ID för rad i FkResponseMessage som ska tas bort</param>
		/// <returns>Sant om informationen uppdaterades, annars falskt.</returns>
		public bool DeletePaymentSpecificationByID_V2(int SeFkResponseMessageID) {

			// No connection or transaction is supplied here, unlike the updates above; the bool
			// comes straight from the modifier and exceptions propagate.
			TandenModifier modifier = new TandenModifier();
			modifier.LoginInfo = this.LoginInfo;
			return modifier.DeletePaymentSpecificationByID_V2(SeFkResponseMessageID);
		}

        /// <summary>
        /// Returns the modifier's result for the contract message ID as it is.
        /// </summary>
        public bool DeleteDentalContractMesssageByID_V2(int SeDentalCareContractMessageID) {
			TandenModifier modifier = new TandenModifier();
			modifier.LoginInfo = this.LoginInfo;
			return modifier.DeleteDentalContractMesssageByID_V2(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Passes the whole list of journal IDs in one call and returns the modifier's bool.
        /// </summary>
        public bool SetPatient100ByJournalID_V2(List<int> ID) {
            TandenModifier modifier = new TandenModifier {LoginInfo = this.LoginInfo};
            return modifier.SetPatient100ByJournalID_V2(ID);
        }

		/// <summary>
		/// Metod för att ändra ClaimID av ett fakturameddelande som är i Emottagen faktura.
		/// </summary>
		/// <param name="SeClaimMessageID">SeClaimMessageID på den rad som ska ändras.</param>
		/// <param name="newClaimID">Nya ClaimID:t som ska användas.</param>
		public bool UpdateClaimIDBySeClaimMessageID_V2(int SeClaimMessageID, string newClaimID) {
            // Forwards the message key and the new claim ID without checking the new value.
            TandenModifier modifier = new TandenModifier {LoginInfo = this.LoginInfo};
            return modifier.UpdateClaimIDBySeClaimMessageID_V2(SeClaimMessageID, newClaimID);
        }

        /// <summary>
		/// Metoden markerar FkMessages med status P som hanterade.
		/// </summary>
        public virtual void SaveHandledFKResponseMessages_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID) {
            // Acts on the messages identified by the given request GUIDs inside the caller's
            // transaction; the method is virtual, so a subclass can replace it.
            TandenModifier modifier = new TandenModifier {LoginInfo = this.LoginInfo};
            modifier.SaveHandledFKResponseMessages_V2(ref sqlConn, ref sqlTransaction, requestID);
        }        
        #endregion TANDEN DELETEMETHOD

        #region TANDEN POSTMETHOD
        #region POST METODER
        /// <summary>
        /// Metoden sätter en patient i statusen "Påbörjat dental vård i enlighet med behandlingsplan"
        /// </summary>
        public void CreateSeTVR2008StartTreatmentRecord_V2(int employeeLicenseID, int businessLicenseID, int customerID, int userID, 
                                                        DateTime dtmStartTreatmentDate, string recordText, int codeX){
            // The connection is opened and the transaction started before the try block, so a
            // failure there reaches the caller without a rollback. The connection is closed once
            // the try block ends.
            SqlTransaction trans = null;
			SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            trans = sqlConn.BeginTransaction();
			int tmp;
			try{
				// The record modifier works on this method's own connection and transaction; a
				// nonzero return commits and zero rolls back without raising an error, so the
				// method returns normally in both cases.
				tmp = (new RecordModifier { LoginInfo = this.LoginInfo }).CreateSeTVR2008StartTreatmentRecord(ref sqlConn, ref trans, employeeLicenseID, businessLicenseID,
                                                                                    customerID, userID, dtmStartTreatmentDate, recordText, codeX);
                if (tmp != 0){
                    trans.Commit();
                }
                else{
                    trans.Rollback();
                }
            }
            catch (Exception ex){
                // Any exception rolls back and is rethrown, so this method commits nothing from a
                // failed call.
                trans.Rollback();
                throw (ex);
            }
            finally{
                // Closing in finally releases the connection on every path through the try block,
                // including rollback and rethrow.
                sqlConn.Close();
            }
		}

        /// <summary>
        /// Metoden sätter en patient i statusen "Högkostnad"
        /// </summary>
        public void CreateSeTVR2008HighCostRecord_V2(int employeeLicenseID, int businessLicenseID, int customerID, int userID,
                                                DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state,
                                                decimal amount, int codeX) {

            // Uses the same connection, transaction and commit-on-nonzero pattern as
            // CreateSeTVR2008StartTreatmentRecord_V2, including opening the connection and
            // beginning the transaction before the try block.
            SqlTransaction trans = null;
			SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            trans = sqlConn.BeginTransaction();
            int tmp;
            try {
                tmp = (new RecordModifier { LoginInfo = this.LoginInfo }).CreateSeTVR2008HighCostRecord(ref sqlConn, ref trans, employeeLicenseID, businessLicenseID,
                                                                                    customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount,
                                                                                    codeX);
                // The high-cost amount, state and both dates are passed through unchecked; only
                // the modifier's integer result decides between commit and rollback.
                if (tmp != 0) {
                    trans.Commit();
                }
                else {
                    trans.Rollback();
                }
            }
            catch (Exception ex) {
                trans.Rollback();
                throw (ex);
            }
            finally {
                sqlConn.Close();
            }
        }
        #endregion POST METODER
        #region PRIVATAEMETODER
        /// <summary>
        /// Adapts the shared identity lookup to ItemChoiceType1. The incoming value of
        /// identityType1 is ignored and overwritten: a foreign identity number maps to foreign, and
        /// every other result maps to social security number.
        /// </summary>
        private string GetPatientIdentity_V2(int patientActorID, ref ItemChoiceType1 identityType1, string country, string displayedPersonalNo, string euCertificate, string passportNo) {
            ItemChoiceType myEnum = ItemChoiceType.foreignidentitynumber;
            string result = this.GetPatientIdentity_V2(patientActorID, ref myEnum, country, displayedPersonalNo, euCertificate, passportNo);

            if (myEnum == ItemChoiceType.foreignidentitynumber) {
                identityType1 = ItemChoiceType1.foreignidentitynumber;
                return result;
            }

            identityType1 = ItemChoiceType1.socialsecuritynumber;
            return result;
        }

        /// <summary>
        /// Same mapping as the ItemChoiceType1 overload, for ItemChoiceType2.
        /// </summary>
        private string GetPatientIdentity_V2(int patientActorID, ref ItemChoiceType2 identityType2, string country, string displayedPersonalNo, string euCertificate, string passportNo) {
            ItemChoiceType myEnum = ItemChoiceType.foreignidentitynumber;
            string result = this.GetPatientIdentity_V2(patientActorID, ref myEnum, country, displayedPersonalNo, euCertificate, passportNo);

            if (myEnum == ItemChoiceType.foreignidentitynumber) {
                identityType2 = ItemChoiceType2.foreignidentitynumber;
                return result;
            }

            identityType2 = ItemChoiceType2.socialsecuritynumber;
            return result;
        }

        /// <summary>
        /// Same mapping as the ItemChoiceType1 overload, for ItemChoiceType3.
        /// </summary>
        private string GetPatientIdentity_V2(int patientActorID, ref ItemChoiceType3 identityType3, string country, string displayedPersonalNo, string euCertificate, string passportNo) {
            ItemChoiceType myEnum = ItemChoiceType.foreignidentitynumber;
            string result = this.GetPatientIdentity_V2(patientActorID, ref myEnum, country, displayedPersonalNo, euCertificate, passportNo);

            if (myEnum == ItemChoiceType.foreignidentitynumber) {
                identityType3 = ItemChoiceType3.foreignidentitynumber;
                return result;
            }

            identityType3 = ItemChoiceType3.socialsecuritynumber;
            return result;
        }
        /// <summary>
        /// Same mapping as the ItemChoiceType1 overload, for ItemChoiceType4.
        /// </summary>
        private string GetPatientIdentity_V2(int patientActorID, ref ItemChoiceType4 identityType4, string country, string displayedPersonalNo, string euCertificate, string passportNo) {
            ItemChoiceType myEnum = ItemChoiceType.foreignidentitynumber;
            string result = this.GetPatientIdentity_V2(patientActorID, ref myEnum, country, displayedPersonalNo, euCertificate, passportNo);

            if (myEnum == ItemChoiceType.foreignidentitynumber) {
                identityType4 = ItemChoiceType4.foreignidentitynumber;
                return result;
            }

            identityType4 = ItemChoiceType4.socialsecuritynumber;
            return result;
        }
       

        /// <summary>
        /// Chooses which identity string to send and sets identityType to match. With country empty
        /// or "SE", a personal number that passes both IsSwedishSSNValid and the digit pattern is
        /// returned without hyphens as a social security number; otherwise, and for every other
        /// country, the EU certificate is returned if it is non-empty, else the passport number,
        /// both typed as foreign. A null country does not equal "" and so takes the foreign branch.
        /// </summary>
        private string GetPatientIdentity_V2(int patientActorID, ref ItemChoiceType identityType, string country, string displayedPersonalNo, string euCertificate, string passportNo) {
            try {
                // The pattern accepts only digits with at most one hyphen that has digits on both
                // sides, and needs at least two digits, e.g. "1234-5678" and "12" match while "1",
                // "-1234", "1234 5678" and "12-34-56" do not.
                Regex personalNumberPattern = new Regex("^[0-9]+[-]?[0-9]+$");

                // Saknas landskod eller är den SE, kontrollera om personnumret är ett giltigt svenskt personnummer.
                identityType = ItemChoiceType.foreignidentitynumber;
                if (country == "" || country == "SE") {
                    if (OPUS.General.Functions.IsSwedishSSNValid(displayedPersonalNo) && personalNumberPattern.IsMatch(displayedPersonalNo)) { //Det var ett svenskt personnummer.
                        identityType = ItemChoiceType.socialsecuritynumber;
                        // A valid number written with one hyphen is sent with the hyphen removed,
                        // so the service receives digits only.
                        return displayedPersonalNo.Replace("-", "");
                    }

                    // A null euCertificate throws here; the catch below then returns an empty
                    // string with identityType still foreignidentitynumber.
                    if (euCertificate.Length > 0) //Det var ett EU-bedömningsnr.
                        return euCertificate;

                    return passportNo; //Det är ett passpornr.
                } 

                if (euCertificate.Length > 0) //Det var ett EU-bedömningsnr.
                    return euCertificate;

                return passportNo; //Det är ett passpornr.
            }
            catch {
                return "";
            }
        }


        #endregion PRIVATAEMETODER

        /// <summary>
        /// Checks every patient row in the named table of ds, with one service call or stored-data
        /// lookup per row, and merges each result into one new DataSet. The caller supplies the
        /// column names, so any table with these five columns works. override24 is always false
        /// here, so rows checked within the last 24 hours are answered from stored data.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V2(string strUserSSN, int businessID, string orgNo, DataSet ds,
            string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo) {

                // Kontrollera patienterna i reeltidstjänsten
                int patientActorID;
				string country;
				string displayedPersonalNo;
				string euCetrificate;
				string passportNumber;
				ItemChoiceType identityType;
				string patientIdentity;

                DataSet newCheckedPatients = new DataSet();
                // If tableName is not in ds, Tables[tableName] is null and the loop throws outside
                // the per-row try, so the whole call fails.
                foreach (DataRow row in ds.Tables[tableName].Rows) {
                    try {
                        // The actor ID column must hold a boxed int; DBNull or another numeric
                        // type throws InvalidCastException, which the empty catch turns into a
                        // skipped row.
                        patientActorID = (int)row[columnNamePatientActorID];
                        country = row[columnNameCountry].ToString();
                        displayedPersonalNo = row[columnNameDisplayedPersonalNo].ToString();
                        euCetrificate = row[columnNameEuCertificate].ToString();
                        passportNumber = row[columnNamePassportNo].ToString();

                        // This initial identity type is always overwritten by
                        // GetPatientIdentity_V2.
                        identityType = ItemChoiceType.socialsecuritynumber;
                        patientIdentity = this.GetPatientIdentity_V2(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);

                        DataSet tmpCheckedPatient = this.TandenCheckPatient_V2(strUserSSN, businessID, patientActorID, patientIdentity, identityType, orgNo, false);                       
 
                        // Merge combines each patient's tables into the result by table name;
                        // because per-row errors are swallowed, a patient whose check failed is
                        // simply missing from the result.
                        newCheckedPatients.Merge(tmpCheckedPatient);
                    } catch (Exception) { }
                }

                    
                // The result is empty if every row failed, and no error reaches the caller in that
                // case.
                return newCheckedPatients;
        }

        /// <summary>
        /// Convenience overload that works out the identity from the raw fields and then runs the
        /// full check with the caller's override24 flag; its parameter order differs from the
        /// overload below, with orgNo third here.
        /// </summary>
        public virtual DataSet TandenCheckPatient_V2(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24) {
            ItemChoiceType identityType = ItemChoiceType.socialsecuritynumber;
            string patientIdentity = this.GetPatientIdentity_V2(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);

            return TandenCheckPatient_V2(strUserSSN, businessID, patientActorID, patientIdentity, identityType, orgNo, override24);
        }
        /// <summary>
        /// Checks one patient's eligibility and high-cost status with the web service and stores
        /// the outcome in SeFKPatientActor. It returns an empty typed data set when VerifyData_V2
        /// fails, the stored patient data when the last check is under 24 hours old and override24
        /// is false, and otherwise the data set produced by UpdateSeFkPatientActor_V2 from the
        /// fresh answer. Network, SOAP and other errors are raised as OpusException, except SOAP
        /// error code 221, which is treated as an empty patient answer.
        /// </summary>
        public virtual DataSet TandenCheckPatient_V2(string strUserSSN, int businessID, int patientActorID, string patientIdentity, ItemChoiceType identityType, string orgNo, bool override24) {

            DSSeTVR2008 tandenDataSet = new DSSeTVR2008();

            TandenService service = null;
            CheckPatientRequestType reqType = null;
            CheckPatientResponse2Type respType = null;
            ResponseType response = null;

            OPUS.General.OpusException opusException = null;

            DataSet externalDS = null;
            // The two literals are passed as given alongside orgNo and the user SSN; if
            // verification fails, no service call or database write happens.
            if (!this.VerifyData_V2(orgNo, strUserSSN, "33399699", "191212121212")) {
                // Om företaget inte är auktoriserat, returnera utan att göra något mer.																	
				return tandenDataSet;
			}

            try {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                service = new TandenService(this.UrlEndpoint, this.WSDefaultTimeout);
                reqType = new CheckPatientRequestType();

                service.ClientCertificates.Add(this.GetTandenCertificate_V2(businessID));

                // External contracts are fetched before the 24-hour check, so this query runs even
                // when the stored-data path returns early; the result is used later to decide
                // whether to delete an external contract.
                externalDS = fetcher.GetExternalClinicContractsByPatientID(patientActorID);

                reqType.ItemElementName = identityType;
                reqType.Item = patientIdentity;
                // The organization number loses hyphens and spaces, and the user ID loses hyphens,
                // before they are sent.
                reqType.organizationnumber = orgNo.Replace("-","");
                reqType.organizationnumber = reqType.organizationnumber.Replace(" ", "");
                reqType.productname = _productname;
                // Each request carries a fresh GUID as its request ID.
                reqType.requestid = System.Guid.NewGuid().ToString();
                reqType.userid = strUserSSN.Replace("-", "");
                reqType.vendorname = _vendorname;
                reqType.versionnumber = _productVersion;
                reqType.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv2;
                // Setting the Specified flag makes the XML serializer include the interface
                // element. In the check that follows, if the last check was 23 hours ago and
                // override24 is false, the stored row is returned without calling the service; at
                // 25 hours, or with override24 true, the service is called.
                reqType.shsinvokedinterfaceSpecified = true;

                //Om längre tid än 24h har passerat resp override24-flaggan satts sedan patienten senast kollades
                //(uppdatera endast informationen om för 24h sedan eller om override24 sätts)
                if (fetcher.GetCheckPatientDate_V2(patientActorID) < DateTime.Now.AddHours(-24) || override24)
                    response = service.FKTVCheckPatientv2(reqType);             
                else
                    return fetcher.GetSeFKPatientByActorID_V2(patientActorID);
            

                // A null response and an error response are only recorded here and are thrown
                // after the catch block, so they skip the exception-type mapping below.
                if (response == null)
                    opusException = new OPUS.General.OpusException("The webservice returned null-value!", OPUS.General.OpusExceptionType.WebService);
                else if(response.GetType() == typeof(ErrorResponseType)) {
                    opusException = this.GetOpusException_V2(((ErrorResponseType)response), true);
                }                
            } catch (Exception exc) {
            // Exception types are compared exactly with GetType(), so subclasses of WebException
            // or SoapException fall through to the final branch and are wrapped as ServerGeneral.
            if (exc.GetType() == typeof(WebException)) {
                    WebException wexc = ((WebException)exc);
                    throw new OPUS.General.OpusException("An error occured while trying to access the network", OPUS.General.OpusExceptionType.ServerGeneral, wexc);
                }
                if (exc.GetType() == typeof(SoapException)) {
                    SoapException soapException = (SoapException)exc;
                    // Only the first error code in the SOAP fault is inspected; every other code
                    // is converted to an OpusException and thrown.
                    if (GetFirstErrorMessageCode_V2(soapException) == 221) {
                        // Felkod 221: använd ett tomt patientsvar.
                        response = this.GetEmptyPatientResponseType_V2(DateTime.Today, orgNo);
                    } else {
                        throw this.GetOpusException_V2(((SoapException)exc), true);
                    }
                } else if (exc.GetType() == typeof(OPUS.General.OpusException)) {
                    // An OpusException raised inside the try is held and rethrown unchanged after
                    // the catch.
                    OPUS.General.OpusException opusExc = ((OPUS.General.OpusException)exc);
                    opusException = opusExc;
                } else
                    throw new OPUS.General.OpusException(exc.Message, OPUS.General.OpusExceptionType.ServerGeneral, exc);
            }

            // Getting past this point means either the service returned a patient response or code
            // 221 supplied the empty one.
            if (opusException != null)
                throw opusException;

            try {
                // If the response were null here, the cast would yield null, no row would be
                // written, and an empty data set would be returned.
                respType = ((CheckPatientResponse2Type)response);
                if (respType != null) {
                    DSSeTVR2008.SeFKPatientActorRow paRow = (DSSeTVR2008.SeFKPatientActorRow)tandenDataSet.SeFKPatientActor.NewRow();
                    paRow.PatientActorID = patientActorID;
                    // The new row starts with both record message types at 0 and takes eligibility
                    // and high-cost values straight from the response; a missing highcostdetails
                    // throws, and the outer catch rethrows it before anything is stored.
                    paRow.RecordMessageStartTreatment = 0;
                    paRow.RecordMessageHighCost = 0;
                    paRow.EligibilityStatus = respType.eligble;
                    paRow.HighCostAmount = respType.highcostdetails.amount;
                    paRow.HighCostEndDate = respType.highcostdetails.enddate;
                    paRow.HighCostStartDate = respType.highcostdetails.startdate;
                    // LastCheckedDate is set to the local time of this check, from the same
                    // DateTime.Now clock used in the 24-hour comparison above.
                    paRow.LastCheckedDate = System.DateTime.Now;
                    if (respType.highcostdetails.lasttreatmentdate != null) {
                        paRow.LastTreatmentDate = respType.highcostdetails.lasttreatmentdate;
                    }

                    // Ett tomt requestid innebär att patienten inte är registrerad.
                    if (respType.requestid == System.Guid.Empty.ToString()) {
                        paRow.FKRegistered = false;
                    } else {
                        paRow.FKRegistered = true;
                    }

                    // Defaults for both allowance slots are amount 0, used true, and a period from
                    // 1 July of the current year to 30 June of the next; on a day before July,
                    // this default period starts later in the same year rather than in the
                    // previous July.
                    paRow.Amount1 = 0;
                    paRow.Amount2 = 0;
                    paRow.StartDate1 = new DateTime(System.DateTime.Today.Year, 7, 1);
                    paRow.StartDate2 = new DateTime(System.DateTime.Today.Year, 7, 1);
                    paRow.EndDate1 = new DateTime(System.DateTime.Today.Year + 1, 6, 30);
                    paRow.EndDate2 = new DateTime(System.DateTime.Today.Year + 1, 6, 30);
                    paRow.Used1 = true;
                    paRow.Used2 = true;
                    ATBType[] atbs = respType.atb;

                    // Only the first two ATB entries are read, into slots 1 and 2; any further
                    // entries are ignored, and a missing second entry leaves slot 2 at its
                    // defaults.
                    if (atbs != null && atbs.Length > 0) {
                        ATBType atb = atbs[0];
                        // An empty amount string becomes 0; otherwise Convert.ToDecimal parses it
                        // with the current culture, so a format that culture rejects throws and
                        // ends the whole check.
                        paRow.Amount1 = atb.amount.Length > 0 ? System.Convert.ToDecimal(atb.amount) : 0;
                        paRow.EndDate1 = atb.enddate;
                        paRow.StartDate1 = atb.startdate;
                        paRow.Used1 = atb.used;

                        if (atbs.Length > 1)
                        {
                            atb = atbs[1];
                            paRow.Amount2 = atb.amount.Length > 0 ? System.Convert.ToDecimal(atb.amount) : 0;
                            paRow.EndDate2 = atb.enddate;
                            paRow.StartDate2 = atb.startdate;
                            paRow.Used2 = atb.used;
                        }
                    }

                    TandenModifier modifier = new TandenModifier();
                    modifier.LoginInfo = this.LoginInfo;

                    // The row is added before any contract handling, so the update below sees
                    // exactly this one row.
                    tandenDataSet.SeFKPatientActor.Rows.Add(paRow);
                   
                    // A subscription in the answer updates contract info using the organization
                    // number from the response. With no subscription and at least one stored
                    // external contract, the patient's external contract is deleted. externalDS
                    // must contain a SeDentalcareContract table, or the else branch throws.
                    if (respType.subscription != null) {
                        this.UpdateDentalCareContractInfo_V2(respType.subscription, patientActorID, respType.organizationnumber);
                    } else if (externalDS.Tables["SeDentalcareContract"].Rows.Count > 0) { //Borttag av egen förmån
						DataRow ExtRow = externalDS.Tables["SeDentalcareContract"].Rows[0];
                        modifier.DeleteExternalDentalContractByPatient(patientActorID);                            
                    }

                    // When the table and its new row are found, UpdateSeFkPatientActor_V2 writes
                    // them, and its returned data set replaces the local one and becomes the
                    // result.
                    if (tandenDataSet.Tables.Contains("SeFkPatientActor")) {                            
                        if (tandenDataSet.Tables["SeFkPatientActor"].Rows.Count > 0) {
                            //Modify SE FK PatientActor.													
                            tandenDataSet = (DSSeTVR2008)modifier.UpdateSeFkPatientActor_V2(tandenDataSet);
                        }
                    }
                }

                // The returned set holds the one patient row built here, or whatever the modifier
                // returned in its place.
                return tandenDataSet;
            } catch (Exception socEx) {
                // Errors from building or saving the row are rethrown as they are, not wrapped in
                // OpusException like the service errors above.
                throw socEx;
            }
        }


        #endregion TANDEN POSTMETHOD
        #endregion Methods
    } // TandenFacade
}
