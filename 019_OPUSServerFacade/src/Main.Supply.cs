// Main's special-function members, moved here unchanged from Main.cs: they call SupplyServices, which waits for
// 070 Supply's SpecialFunction* members (they copy the supply data into the database; nothing in the first commit tells
// how). Left out of the build until then.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Data.SqlClient;
using OPUS.General;
using static OPUS.General.OpusDelegates;
using OPUS.DataAccess.Main;
using System.Windows.Forms;
using System.Xml.Linq;
using System.Collections;
using OPUS.BusinessLogic.Entities;

namespace OPUS.Server.Facade
{
    public partial class Main : Base
    {
            /// <summary>
            /// Run specific delete in specific category
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="deleteOption">Specfic delete option within category</param>
            /// <returns>True (default) if delete (either normal delete or accelerated) run completed ok; otherwise false.</returns>
            public bool SpecialFunctionDelete(eSpecialFunctionCategory category, eSpecialFunctionDeleteOption deleteOption)
            {
                try
                {
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionDelete(category, deleteOption);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Run specific update in specific category
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="opusBuild">OpusBuild (including version) to update</param>
            /// <returns>True (default) if update ok; otherwise false.</returns>
            public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, OpusBuild opusBuild)
            {
                try
                {
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionUpdate(category, opusBuild);                
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Run specific update in specific category
            /// DataSet input from client
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="ds">DataSet to save input from client to source</param>           
            /// <returns>True (default) if update ok; otherwise false.</returns>
            public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, DataSet ds)
            {
                try
                {
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionUpdate(category, ds);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Run specific update in specific category
            /// With update option
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="opusBuild">OpusBuild (including version) to update</param>
            /// <param name="updateOption">Specfic update option within category</param>
            /// <returns>True (default) if update ok; otherwise false.</returns>
            public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, OpusBuild opusBuild, eSpecialFunctionUpdateOption updateOption)
            {
                try
                {
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionUpdate(category, opusBuild,  updateOption);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Run specific update in specific category
            /// With update option
            /// DataSet input from client
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="ds">DataSet to save input from client to source</param>
            /// <param name="updateOption">Specfic update option within category</param>        
            /// <returns>True (default) if update ok; otherwise false.</returns>
            public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, DataSet ds, eSpecialFunctionUpdateOption updateOption)
            {
                try
                {
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionUpdate(category, ds, updateOption);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }
    }
}
