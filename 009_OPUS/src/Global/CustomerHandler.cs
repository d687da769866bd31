namespace OPUS.Global
{
	using System;
	using System.Data;
	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;

	/// <summary>
	/// The Customerhandler now has two extra objects and there acompanying properties associated, these are used for populating off the full customer query.
	/// When this query is run it populates a CustomerSimple Object. This object can then be accessed through the CustomerHandler.DataSimple property. The CustomerHandler.Data property then becomes null.
	/// When the client then needs to retrieve the full customer then a new controller is created using the CustomerHandler.CustomerHandler(int actorID) constructor and the full customer query is run and works as normal, with the CustomerHandler.Data property then being accessed as normal.
	/// </summary>
	public class CustomerHandler : CustomerHandlerBase
	{
		internal bool _actorIsSimple;
		internal CustomerSimple _simpleActor;

		public CustomerHandler()
		{
			this._actorIsSimple = false;
			this._simpleActor = null;
		}

		public CustomerHandler(DataRow dr):base(dr)
		{
			this._actorIsSimple = false;
			this._simpleActor = null;
			_mainActor = new Customer(dr);
		}

		public CustomerHandler(int actorID)
		{
		    this._actorIsSimple = false;
			DataSet objDataSet = OpusGlobal.Instance().MainWebService.GetCustomerByID(actorID);
			if (objDataSet.Tables.Contains("Customer") && objDataSet.Tables["Customer"].Rows.Count > 0)
			{
				drActor = objDataSet.Tables["Customer"].Rows[0];
				_mainActor = new Customer(drActor);
			}
		}

		public CustomerHandler(int actorID, bool customerSimple)
		{
			this._actorIsSimple = customerSimple;

		    DataSet objDataSet = OpusGlobal.Instance().MainWebService.GetCustomerByID(actorID);
            if (objDataSet.Tables.Contains("Customer") && objDataSet.Tables["Customer"].Rows.Count > 0)
            {
                drActor = objDataSet.Tables["Customer"].Rows[0];
                if (this._actorIsSimple)
                {
                    _simpleActor = new CustomerSimple(drActor);
                }
                else
                {
                    _mainActor = new Customer(drActor);
                }
            }
		}

		public new Customer Data
		{
			set { _mainActor = value; }
			get
			{
			    if (this._actorIsSimple)
                {
                    return null;
                }

				if (_mainActor == null)
					_mainActor = new Customer(drActor);
				return (Customer)_mainActor;
			}
		}

		public ICustomerSimple DataSimple
		{
			set
			{
				if(this._actorIsSimple)
				{
					this._simpleActor = (CustomerSimple)value;
				}
			}
			get
			{
				if(this._actorIsSimple)
				{
					if (_simpleActor == null)
						_simpleActor = new CustomerSimple(drActor);
					return _simpleActor;
				}
				else
				{
					return null;
				}
			}
		}
	}
}
