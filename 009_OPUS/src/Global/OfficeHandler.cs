/*
 * Wraps one office data row and exposes it as a lazily built Office object. The base class either
 * takes a supplied DataRow or looks one up by actor ID through the main web service. It keeps the
 * row in drActor and builds _office from it. Every base constructor then calls the virtual
 * RefreshData hook, which does nothing here. The derived handler's Data property hides the base
 * one with an Office-typed view over the same _office field.
 */
namespace OPUS.Global
{
	// *** Office
	public class OfficeHandler : OPUS.Global.OfficeHandlerBase
	{
		public OfficeHandler() :base()
		{
		}

		public OfficeHandler(System.Data.DataRow dr) : base(dr)
		{
			this._office = new OPUS.Data.Main.Office(dr);
		}

		public OfficeHandler(int actorID) : base(actorID)
		{
		}

		/// <summary>
		/// Hides the base Data, so callers holding an OfficeHandler get an Office directly. The
		/// cast throws InvalidCastException if _office was assigned an OfficeBase that is not an
		/// Office.
		/// </summary>
		public new OPUS.Data.Main.Office Data
		{
			get
			{
				if (this._office == null)
				{
					this._office = new OPUS.Data.Main.Office(this.drActor);
				}
				return (OPUS.Data.Main.Office) this._office ;
			}
			set { this._office = value; }
		}
	}


	// *** Office - Base class
	public class OfficeHandlerBase
	{
		private System.Data.DataRow _dr;

		protected OPUS.Data.Main.OfficeBase _office;

		public OfficeHandlerBase()
		{
			this.RefreshData();
		}

		public OfficeHandlerBase(System.Data.DataRow dr)
		{
			this.drActor = dr;
			this._office = new OPUS.Data.Main.Office(dr);
			this.RefreshData();
		}

		public OfficeHandlerBase(int actorID)
		{
			System.Data.DataSet tmpdsOffice = OpusGlobal.Instance().MainWebService.GetOfficeDynamicById(OPUS.Data.Main.OfficeDataSelection.AllData, actorID);
			// When the service returns no Office table or no rows, drActor and _office stay null.
			// A later Data read then builds an Office from a null row.
			if(tmpdsOffice.Tables.Contains("Office") == true && tmpdsOffice.Tables["Office"].Rows.Count > 0)
			{
				this.drActor = tmpdsOffice.Tables["Office"].Rows[0];
				this._office = new OPUS.Data.Main.Office(this.drActor);
			}
			this.RefreshData();
		}

		/// <summary>
		/// Called at the end of every base constructor, after drActor and _office are set. An
		/// override runs before the body of any derived constructor.
		/// </summary>
		public virtual void RefreshData()
		{
		}

		public System.Data.DataRow drActor
		{
			get{ return this._dr; }
			set{ this._dr = value; }
		}

		/// <summary>
		/// Builds the Office from drActor on first read if no constructor or setter has supplied
		/// one.
		/// </summary>
		public virtual OPUS.Data.Main.OfficeBase Data
		{
			get
			{
				if (this._office == null)
				{
					this._office = new OPUS.Data.Main.Office(this.drActor);
				}
				return this._office;
			}
			set { this._office = value; }
		}
	}
}
