/*
 * Represents a national-register person record. It can be built empty, from a supplied DataRow, or
 * by fetching the first "NatReg" row for the given ssn through the main web service.
 */
namespace OPUS.Global
{
	// *** NatRegPerson
	public class NatRegPersonHandler : OPUS.Global.NatRegPersonHandlerBase
	{
		public NatRegPersonHandler() :base()
		{
		}

		public NatRegPersonHandler(System.Data.DataRow dr) : base(dr)
		{
			this._mainActor = new OPUS.Data.Main.NatRegPerson(dr);
		}

		public NatRegPersonHandler(string ssn)
		{
			System.Data.DataSet tmpdsNatReg = OpusGlobal.Instance().MainWebService.GetNatRegPersonBySSN(ssn);

			// If the service returns no NatReg table or an empty one, this constructor leaves
			// drActor and _mainActor unset.
			if(tmpdsNatReg.Tables.Contains("NatReg")==true && tmpdsNatReg.Tables["NatReg"].Rows.Count>0)
			{
				this.drActor =  tmpdsNatReg.Tables["NatReg"].Rows[0];
				this._mainActor = new OPUS.Data.Main.NatRegPerson(this.drActor);
			}
		}
	}
}
