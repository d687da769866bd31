/*
 * Decides whether two patients' recall setups fit together by loading each patient's recall data
 * and comparing their recall intervals pairwise. CheckPatientLink fetches both datasets and turns
 * the Recall table rows into interval and next-date arrays in row order. It then passes all four
 * arrays to IntervalDividable, whose result is returned unchanged.
 */
using System;
using OPUS.DataAccess.Scheduler;
using System.Data;

namespace OPUS.Server.Facade
{
	/// <summary>
	/// Summary description for RecallService.
	/// </summary>
	public class RecallService:BaseServices
	{
		private RecallFetcher _fetcher;

		/// <summary>
		/// Creates a new instance of RecallService
		/// </summary>
		public RecallService(){ }

		/// <summary>
		/// Recall Fetcher
		/// </summary>
		protected virtual RecallFetcher recallFetcher
		{
			get
			{
				if(_fetcher == null)
				{
					_fetcher = new RecallFetcher();
				}

				IniDataAccessor(_fetcher);
				
				return _fetcher;
			}
			set{_fetcher = value;}
		}
		public bool CheckPatientLink(int patientID, int linkPatientID)
        {
            DataSet dsPatient = recallFetcher.GetRecallSetupByPatientID(patientID);
			DataSet dsLinkPatient = recallFetcher.GetRecallSetupByPatientID(linkPatientID);

			int[] patientInterval = GetRecallIntervals(dsPatient);
			DateTime[] patientNextDates = GetNextRecallDates(dsPatient);

			int[] linkPatientInterval = GetRecallIntervals(dsLinkPatient);
			DateTime[] linkPatientNextDates = GetNextRecallDates(dsLinkPatient);
			
			if(IntervalDividable(patientInterval, linkPatientInterval, patientNextDates, linkPatientNextDates))
				return true;
			return false;			
        }

		/// <summary>
		/// Get Recall Intervals.
		/// </summary>
		/// <param name="ds"></param>
		/// <returns></returns>
		private int[] GetRecallIntervals(DataSet ds)
		{
			// Expects a Recall table. Each RecallInterval is read through ToString and int.Parse,
			// so a DBNull value (empty string) or non-numeric text throws FormatException.
			int[] intervals = new int[ds.Tables["Recall"].Rows.Count];

			int i = 0;
			foreach(DataRow row in ds.Tables["Recall"].Rows)
			{
				intervals[i++] = int.Parse(row["RecallInterval"].ToString());
			}
			return intervals;
		}

		/// <summary>
		/// Get Next Recall Dates.
		/// </summary>
		/// <param name="ds"></param>
		/// <returns></returns>
		private DateTime[] GetNextRecallDates(DataSet ds)
		{
			DateTime[] dates = new DateTime[ds.Tables["Recall"].Rows.Count];

			int i = 0;
			foreach(DataRow row in ds.Tables["Recall"].Rows)
			{
				// A DBNull NextRecall cannot be unboxed to DateTime and throws
				// InvalidCastException.
				dates[i++] = (DateTime)row["NextRecall"];
			}
			return dates;

		}

		/// <summary>
		/// Checks IntervalDevideablity.
		/// </summary>
		/// <param name="patientInterval"></param>
		/// <param name="linkPatientInterval"></param>
		/// <param name="patientNextDates"></param>
		/// <param name="linkPatientNextDates"></param>
		/// <returns></returns>
		private bool IntervalDividable(int[] patientInterval, int[] linkPatientInterval, DateTime[] patientNextDates, DateTime[] linkPatientNextDates)
		{
			// Returns true at the first pair where either interval divides the other. For example,
			// 6 and 12 match because 12 % 6 is 0, while 4 and 6 do not, since 4 % 6 is 4 and 6 % 4
			// is 2. An interval of 0 makes the modulo throw DivideByZeroException. If either
			// patient has no Recall rows, the loops never run and the result is false.
			foreach(int p in patientInterval)
			{
				foreach(int lp in linkPatientInterval)
				{
					if(p % lp == 0 || lp % p == 0)
						return true;
				}
			}
			return false;

		}
	}
}
