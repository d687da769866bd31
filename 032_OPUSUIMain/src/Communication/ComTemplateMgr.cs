using System;
using System.Data;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using OPUS.UI.General;

using OPUS.Global;
using OPUS.General;
using OPUS.Main;

namespace OPUS.UI.Main.Communication
{
    /// <summary>
    /// Class for reteriving communication template information
    /// The purpose of this class is to separate the functionality so 
    /// the functionality for communication can be used by miuliple windows
    /// </summary>
    public class ComTemplateMgr
    {
        /// <summary>
        /// Fetched once per instance; the menu and combo lists are filtered from this copy and
        /// never refetched, so BusinessID and EmployeeID changes later have no effect on it.
        /// </summary>
        private DataSet _dsTemplates;

        public int BusinessID { get; set; }
        public int EmployeeID { get; set; }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="employeeID"></param>
        public ComTemplateMgr (int businessID, int employeeID)
        {
            _dsTemplates = OpusGlobal.Instance().MainWebService.GetCommunicationTemplatesList(businessID, employeeID, false);
            this.EmployeeID = employeeID;
            this.BusinessID = businessID;
        }


        /// <summary>
        /// Retuns the menu header
        /// </summary>
        /// <param name="context">the context</param>
        /// <returns></returns>
        public string GetMenuHeader(CommunicationTemplateType context)
        {
            switch (context)
            {
                case CommunicationTemplateType.SystemGenerated:
                    // System-generated templates have no menu header; callers must not request
                    // one.
                    throw new NotSupportedException();

                case CommunicationTemplateType.Standard:
                    return OPUS.UI.General.Properties.Resources.ResCommunication_TemplateTypeStandard;

                case CommunicationTemplateType.AccountsReceivable:
                    return OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeAR;
                
                case CommunicationTemplateType.BookingDay:
                    return OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeBook;

                default:
                    throw new NotSupportedException();
            }
        }

        /// <summary>
        /// Returns the menu to be shown to the user for the given template type
        /// </summary>
        /// <returns></returns>
        public MenuItem[] GetMenu(CommunicationTemplateType context)
        {
            // The filter runs twice, once to size the array and once to fill it; both must use the
            // same expression or the array will have gaps or overflow. No matches gives an empty
            // array.
            MenuItem[] menuitem = new MenuItem[_dsTemplates.Tables[0].Select("TemplateType = " + ((int) context).ToString()).Count()];

            int i = 0;
            // Table index 0 is used here, while the combo lists use the "CommunicationTemplate"
            // table by name; both assume it is the same table.
            foreach (DataRow dr in _dsTemplates.Tables[0].Select("TemplateType = " + ((int)context).ToString()))
            {
                menuitem[i] = new MenuItem(dr["TemplateName"].ToString());
                // The Tag holds the GUID as a string, whereas the combo items hold a Guid.
                menuitem[i].Tag = dr["CommunicationTemplateGUID"].ToString();
                i++;
            }

            return menuitem;
        }

        /// <summary>
        /// Returns a list for the combobox for the desiered Template format
        /// </summary>
        /// <param name="contextFormat">The format of the communication template</param>
        /// <param name="useNone">true if the list should include the "NONE" option</param>
        /// <returns></returns>
        public List<CboItemOpus> GetCboList(CommunicationTemplateFormat contextFormat, bool useNone)
        {
            //The result
            List<CboItemOpus> cboArList = new List<CboItemOpus>();

            //Convert the type to an int
            int format = (int)contextFormat;

            //Define some help varaibles
            DataRow dr = null;

            //Add the None option if the user wished it
            if (useNone)
            {
                // Guid.Empty marks the None choice, so a real template must never have an empty
                // GUID.
                cboArList.Add(new CboItemOpus(Guid.Empty, Properties.Resources.ResText_CommunicationTemplate_None));
            }

            //Itterate all the available rows and add them to the list if their Template format match
            //Columns are ("CommunicationTemplateGUID", "TemplateName", "TemplateFormat", "TemplateType", "Body")
            for (int i = 0; i < _dsTemplates.Tables["CommunicationTemplate"].Rows.Count; i++)
            {
                //Create a row representing the single data
                dr = _dsTemplates.Tables["CommunicationTemplate"].Rows[i];

                //Match the format
                if (int.Parse(dr["TemplateFormat"].ToString()) == format)
                {
                    //OK lets add the template to the list
                    cboArList.Add(new CboItemOpus(new Guid(dr["CommunicationTemplateGUID"].ToString()), Functions.NotDBNullString(dr["TemplateName"])));
                }
            }

            //Return the list
            return cboArList;
        }

        /// <summary>
        /// Returns a list for the combobox for the desiered Template type
        /// </summary>
        /// <param name="contextType">The type of the communication template (AR, BookingDay etc)</param>
        /// <param name="useNone">true if the list should include the "NONE" option</param>
        /// <returns></returns>
        public List<CboItemOpus> GetCboList(CommunicationTemplateType contextType, bool useNone)
        {
            //The result
            List<CboItemOpus> cboArList = new List<CboItemOpus>();

            //Convert the type to an int
            int type = (int)contextType;

            //Define some help varaibles
            DataRow dr = null;

            //Add the None option if the user wished it
            if (useNone)
            {
                // Same None marker as the format overload, placed first in the list.
                cboArList.Add(new CboItemOpus(Guid.Empty, Properties.Resources.ResText_CommunicationTemplate_None));
            }

            //Itterate all the available rows and add them to the list if their Template type match
            //Columns are ("CommunicationTemplateGUID", "TemplateName", "TemplateFormat", "TemplateType", "Body")
            for (int i = 0; i < _dsTemplates.Tables["CommunicationTemplate"].Rows.Count; i++)
            {
                //Create a row representing the single data
                dr = _dsTemplates.Tables["CommunicationTemplate"].Rows[i];

                //Match the template type
                if (int.Parse(dr["TemplateType"].ToString()) == type)
                {
                    //OK lets add the template to the list
                    cboArList.Add(new CboItemOpus(new Guid(dr["CommunicationTemplateGUID"].ToString()), Functions.NotDBNullString(dr["TemplateName"])));
                }
            }

            //Return the list
            return cboArList;
        }
    }
}
