using System;
using System.IO;
using System.Data;
using System.Collections.Generic;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using OPUS.Main;

namespace OPUS.DataAccess.Dental {
	
	public partial class TandenFacade {
		
		public virtual DataSet GetClaimMessageByClinicID_V4(string clinicID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetClaimMessageByClinicID_V3(clinicID);
			}
			catch (Exception ){
				return null;
			}
		}

		public DataSet GetClaimMessageInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
			}
			catch(Exception ){
				return null;
			}
		}

		public DataSet GetSubscriptionInfoByClinicID_V4(String clinicID, int fkActorID, bool includeTreated) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated, false);
			}
			catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetUnHandledClaimMessageByClinicID_V4(string clinicID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetUnHandledClaimMessageByClinicID_V3(clinicID);
			}
			catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetDentalCareContractsByClinicID_V4(string clinicID, List<short> treated){
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetDentalCareContractsByClinicID_V3(clinicID, treated);
			}
			catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetClaimMessageByID_V4(int ID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetClaimMessageByID_V3(ID);
			}
			catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetClaimMessageByRecordID_V4(List<int> recordID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetClaimMessageByRecordID_V3(recordID);
			} catch(Exception ){
				return null;
			}
		}

		public virtual DataSet GetNewClaimMessageByRecordID_V4(List<int> recordID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetNewClaimMessageByRecordID_V3(recordID);
			} catch(Exception ){
				return null;
			}
		}

		public int CountPreviousClaims_V4(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
			}
			catch(Exception ){
				return 0;
			}
		}

		public virtual DataSet GetDentalExaminationById_V4(int ExaminationID) {
			try {
				TandenFetcher tfF = new TandenFetcher();
				tfF.LoginInfo = LoginInfo;
				return tfF.GetDentalExaminationById_V3(ExaminationID);
			}
			catch(Exception ){
				return null;
			}
		}

	}
}
