/*
 * Wraps an enterprise actor as an Enterprise, built from a DataRow or fetched by ID from the web
 * service. It loads no permissions.
 */
namespace OPUS.Global
{
	using System;
	using System.Data;
	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;


	public class EnterpriseHandlerBase : MainActorHandler
	{
		public EnterpriseHandlerBase()
		{
		}

		public EnterpriseHandlerBase(DataRow dr):base(dr)
		{
			_mainActor = new Enterprise(dr);
		}

		public EnterpriseHandlerBase(int actorID)
		{
			DataSet objDataSet = OpusGlobal.Instance().MainWebService.GetEnterpriseByID(actorID);
			// If no Enterprise row comes back, drActor and the actor stay null, and RefreshData
			// still runs.
			if (objDataSet.Tables.Contains("Enterprise") && objDataSet.Tables["Enterprise"].Rows.Count > 0)
			{
				drActor = objDataSet.Tables["Enterprise"].Rows[0];
				_mainActor = new Enterprise(drActor);
			}
			RefreshData();
		}

		public new Enterprise Data
		{
			set { _mainActor = value; }
			get
			{
				if (_mainActor == null)
					_mainActor = new Enterprise(drActor);
				return (Enterprise)_mainActor;
			}
		}
	}
}
