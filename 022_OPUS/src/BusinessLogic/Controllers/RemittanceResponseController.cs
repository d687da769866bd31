// Written from its callers (Facade.RemittanceResponse, the message service, the response window):
// the controller of the remittance responses; Swedish responses follow the Swedish remittance rules.
using System.Xml.Linq;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Controllers
{
    public class RemittanceResponseController
    {
        private readonly bool _isSwedishRemittance;

        public RemittanceResponseController(bool isSwedishRemittance)
        {
            _isSwedishRemittance = isSwedishRemittance;
        }

        /// <summary>
        /// The receiving treater is known when the response carries an employee (as RemittanceController checks it).
        /// </summary>
        public bool CheckReceiverEmployeeExists(Entities.ExternalMessage message)
        {
            return message.Employee_ID != 0;
        }

        /// <summary>
        /// The receiving department is known when the response carries a business.
        /// </summary>
        public bool CheckReceiverCompanyExists(Entities.ExternalMessage message)
        {
            return message.Business_ID > 0;
        }

        /// <summary>
        /// The organisation number of the service provider of a response (the receiver it names), as for a remittance.
        /// </summary>
        public string GetOrganisationNumberFromXml(XDocument xml)
        {
            return new KITHDataMappingHelper().GetOrganisationNumberFromXml(xml, ServType.ServProvider);
        }

        /// <summary>
        /// The department of the service provider of a response: 0 - department number, 1 - department typeid.
        /// </summary>
        public string[] GetDepartmentNumberFromXml(XDocument xml)
        {
            return new KITHDataMappingHelper().GetDepartmentNumberFromXml(xml, ServType.ServProvider);
        }

        /// <summary>
        /// The employee of the service provider of a response: 0 - employee id, 1 - employee typeid.
        /// </summary>
        public string[] GetEmployeeIDFromXml(XDocument xml)
        {
            return new KITHDataMappingHelper().GetEmployeeIDFromXml(xml, ServType.ServProvider);
        }

        /// <summary>
        /// The response stored under this message GUID (062's rpt_HenvEpi and rpt_HenvEpiSE), read as
        /// RemittanceController.GetRemittance reads a remittance.
        /// </summary>
        public Entities.RemittanceResponse GetRemittanceResponse(System.Guid guid)
        {
            string sql = "select * from MessageCentral where MessageGUID = @guid";
            var parameters = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter>();
            parameters.Add(new System.Data.SqlClient.SqlParameter("guid", guid));
            var list = new Adapters.RemittanceResponseAdapter().ToBusiness(DA.DatabaseFactory.ExecuteDataSet(sql, null, parameters));
            if (list.Count > 0)
            {
                return list[0];
            }
            throw new System.Exception("GUID: " + guid.ToString() + " not found in table MessageCentral");
        }
    }
}
