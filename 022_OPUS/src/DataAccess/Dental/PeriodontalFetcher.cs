/*
 * Loads periodontal examination data and works out the deepest pocket of each tooth.
 * GetPeriodontalDeepestPocketByPatientID fills DataSetToUse through a stored procedure whose two
 * result sets become the PeriodontalEx and Journal tables. CreateDeepestPocketDataSet then decodes
 * the first examination's Pocket string into Tooth rows at or above a depth filter, and drops
 * teeth according to their journal codes. GetPeriodontalByPatientID runs a text query for several
 * patients instead. Both methods set the shared base fields afresh before calling GetData.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.Data;
using OPUS.Data.Dental;
using OPUS.General;
using OPUS.DataAccess;
using OPUS.DataAccess.General;
using System.Collections.Generic;
using System.Text;

namespace OPUS.DataAccess.Dental
{
	public class PeriodontalFetcher : OPUSFetcher
	{
		#region Public methods

		public PeriodontalFetcher()
		{
		}

		#endregion Public methods

		#region Protected methods

		#region GetPeriodontalByPatientID methods

		protected virtual void SetSelectParams(int patientID)
		{
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add( new SqlParameter("@PatientID", patientID) );
		}

		/// <summary>
		/// CreateDeepestPocketDataSet reads the tables by these names, so the procedure's first
		/// result set must be the examinations and its second the journal rows.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			this.tableMapArray = new ArrayList();
			this.tableMapArray.Add( new DataTableMapping("Table", "PeriodontalEx") );
			this.tableMapArray.Add( new DataTableMapping("Table1", "Journal") );
		}

		#endregion GetPeriodontalByPatientID methods

		#region SetDataSetRelations

		/// <summary>
		/// Marks PeriodontalExID as the key of PeriodontalEx and turns off constraint checking on
		/// the filled DataSet.
		/// </summary>
		protected virtual void SetDataSetRelations()
		{
			//  Primary Keys
			this.SetPrimaryKeyConstraint( this.DataSetToUse, "PeriodontalEx", "PeriodontalExID", true, -1, -1 );

			//  Relations
			this.DataSetToUse.EnforceConstraints = false;
		}

		#endregion SetDataSetRelations

		#endregion Protected methods

		#region Public DataAccess methods

		#region GetPeriodontalByPatientID methods

		public virtual PeriodontalDeepestPocket GetPeriodontalDeepestPocketByPatientID(int patientID, int filterDeep )
		{
			this.DataSetToUse = new DataSet();
			this.SelectString = "SelectPeriodontalDeepestPocketByPatientID";

			this.SetSelectParams(patientID);
			this.SetTableMapArray();

			this.UpdRowSource = UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;
			this.GetData();

			// The relations are set after GetData, once DataSetToUse holds the filled tables.
			this.SetDataSetRelations();
			return CreateDeepestPocketDataSet(filterDeep);
		}

		public virtual DataSet GetPeriodontalByPatientID(List<int> patientID)
		{
			StringBuilder pIDString = new StringBuilder();
			DataSetToUse = new DataSet();

			for (int i = 0; i < patientID.Count; i++)
			{
				if (pIDString.Length > 0)
				{
					pIDString.Append(", " + patientID[i].ToString());
				}
				else
				{
					pIDString.Append(patientID[i].ToString());
				}
			}
			// The patient IDs are joined into an IN list; for example, 4, 7 and 9 give "IN(4, 7,
			// 9)".
			this.SelectString = "SELECT * from PeriodontalEx WHERE Customer_ID IN(" + pIDString.ToString() +")";
			this.selectParamsArrList = new ArrayList();
			this.tableMapArray = new ArrayList();
			this.tableMapArray.Add(new DataTableMapping("Table", "PeriodontalEx"));

			this.UpdRowSource = UpdateRowSource.Both;
			this.CmdType = CommandType.Text;
			this.GetData();
			return DataSetToUse;
		}

		#endregion GetPeriodontalByPatientID methods

		#endregion Public DataAccess methods

		#region DataSet methods

		/// <summary>
		/// Builds one Periodontal row from the first examination row. For each of its 32 teeth, it
		/// adds a Tooth row with the deepest surface when that depth reaches filterDeep. The result
		/// is empty when there is no examination row.
		/// </summary>
		private PeriodontalDeepestPocket CreateDeepestPocketDataSet(int filterDeep)
		{
			PeriodontalDeepestPocket ds = new PeriodontalDeepestPocket();

			// Tooth numbers run 11–18, 21–28, 31–38 and 41–48: after 18 the counter jumps to 21,
			// and likewise after 28 and 38, so the 32 blocks map to those numbers in order.
			int toothNo = 11;
			if (DataSetToUse.Tables["PeriodontalEx"].Rows.Count != 0)
			{
				DataRow periodontalRow = DataSetToUse.Tables["PeriodontalEx"].Rows[0];
				if (periodontalRow != null)
				{
					PeriodontalDeepestPocket.PeriodontalRow newPeriodontalRow = ds.Periodontal.NewPeriodontalRow();
					newPeriodontalRow.PeriodontalExID = (int)periodontalRow["PeriodontalExID"];
					newPeriodontalRow.RegDate = (DateTime)periodontalRow["PDate"];
					ds.Periodontal.Rows.Add(newPeriodontalRow);

					string lngTemp = "";
					if (periodontalRow["Pocket"] != DBNull.Value)
					{
						lngTemp = periodontalRow["Pocket"].ToString();
					}
					else
					{
						lngTemp = "";
					}
					lngTemp = lngTemp.PadRight(256);

					for (int j = 1; j <= 32; j++)
					{
						// Each tooth takes 8 characters, one per surface. A space counts as 0, A,
						// B and C stand for 10, 11 and 12, and any other character must be a
						// single digit. A null or short Pocket string is padded with spaces, so
						// missing surfaces count as 0.
						string str = lngTemp.Substring(0, 8);
						short lng = 0;
						eSurface surface = eSurface.DB;

						short lngTempTemp;
						for (int i = 0; i < 8; i++)
						{
							lngTempTemp = 0;

							if (str.Substring(i, 1) != " ")
							{
								if (str.Substring(i, 1) == "A")
								{
									lngTempTemp = 10;
								}
								else if (str.Substring(i, 1) == "B")
								{
									lngTempTemp = 11;
								}
								else if (str.Substring(i, 1) == "C")
								{
									lngTempTemp = 12;
								}

								else
								{
									lngTempTemp = Convert.ToInt16(str.Substring(i, 1));
								}
							}

							// Only a strictly deeper value moves the surface, so on a tie the
							// first surface index is kept, and an all-zero tooth keeps DB. For
							// example, the block "  3 5 5 " gives depth 5 at index 4.
							if (lngTempTemp > lng)
							{
								lng = lngTempTemp;
								surface = (eSurface)i;
							}
						}
						
						// With a filterDeep of 0 or less, every tooth gets a row, even at depth 0.
						if (lng >= filterDeep)
						{
							PeriodontalDeepestPocket.ToothRow toothRow = ds.Tooth.NewToothRow();
							toothRow.PeriodontalEx_ID = (int)periodontalRow["PeriodontalExID"];
							toothRow.ToothNo = toothNo;
							toothRow.Deep = lng;
							toothRow.Surface = (short)(int)surface;
							ds.Tooth.Rows.Add(toothRow);
						}

						lngTemp = lngTemp.Remove(0, 8);
						toothNo++;

						if (toothNo == 19) toothNo = 21;
						else if (toothNo == 29) toothNo = 31;
						else if (toothNo == 39) toothNo = 41;
					}

					// Journal teeth above 48 are shifted down by 40; for example, 55 becomes 15.
					// The journal rows with the shifted number are then scanned in table order:
					// 28000 sets the removal mark, and a later 28200 clears it. So the tooth's
					// rows are removed only when its last 28000 is not followed by a 28200.
					if (DataSetToUse.Tables["Journal"].Rows.Count != 0)
					{
						foreach (DataRow rTemp in new DataView(DataSetToUse.Tables["Journal"]).ToTable(true, "Tann").Select("Tann > 0"))
						{
							bool kill = false;
							int tAnn = Int32.Parse(rTemp[0].ToString());
							if (tAnn > 48) tAnn -= 40;
							foreach (DataRow pTemp in DataSetToUse.Tables["Journal"].Select("Tann = " + tAnn.ToString()))
							{
								int kode = Int32.Parse(pTemp["Kode"].ToString());
								if (kode == 28000)
									kill = true;
								else if (kode == 28200 & kill)
									kill = false;
							}
							if (kill)
							{
								foreach (DataRow k in ds.Tables["Tooth"].Select("toothNo = " + tAnn.ToString()))
								{
									ds.Tables["Tooth"].Rows.Remove(k);
								}
							}
						}
					}
				}
			}
			// Marks every built row as unchanged, so GetChanges on the result finds nothing
			// pending.
			ds.AcceptChanges();

			return ds;
		}

		#endregion DataSet methods
	}
}
