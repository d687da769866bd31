using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.DA.EF;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Structs;

namespace OPUS.BusinessLogic.Controllers
{   
    /// <summary>
    /// This is the redesigned Macro controller
    /// </summary>
    public class MacroController: IDisposable
    {
        private DA.EF.Entities db;
        private Delegates.GuidDelegate callback;

        /// <summary>
        /// Initializes a Macro Controller
        /// </summary>
        public MacroController()
        {
            // The EF context comes from FacadeDB.EF and is disposed in Dispose, so it must not be
            // used after this controller is disposed.
            db = FacadeDB.EF;
        }


        /// <summary>
        /// Disposes the entity framework
        /// </summary>
        public void Dispose()
        {
            if (db != null)
            {
                db.Dispose();
            }
        }

        /// <summary>
        /// Creates contextmenu
        /// </summary>
        /// <param name="treatmentListGuid">A list of treatment to base the macros on</param>
        /// <param name="group">the group to base the list on</param>
        /// <param name="callback">The callback to be called when clicked an item</param>
        public ContextMenu GetContextMenu(Guid treatmentListGuid, TreatmentGroupEnum group, Delegates.GuidDelegate callback)
        {
            // The callback is kept on the instance, so a later GetContextMenu call replaces it for
            // menus built earlier too.
            this.callback = callback;
            var contextMenu = new ContextMenu();
            var macros = GetTreatmentMacrosBy(treatmentListGuid, group);
            foreach (var m in macros)
            {
                var mitem = new MenuItem(m.MakroName);
                // The click handler reads the macro back from Tag to look up its treatments.
                mitem.Tag = m;
                mitem.Click += new System.EventHandler(item_Click);
                contextMenu.MenuItems.Add(mitem);
    
            }
            return contextMenu;
        }

        /// <summary>
        /// gets a list of treatment macros by a treatmentlist
        /// </summary>
        /// <param name="treatmentListGuid">treatment list to base the search on</param>
        /// <param name="group">the group to base the treatment macro on</param>
        /// <returns>a list of treatment macros</returns>
        private List<TreatmentMakro> GetTreatmentMacrosBy(Guid treatmentListGuid, TreatmentGroupEnum group)
        {
            var macrosWhere = GetMacrosByTreatmentGroup(treatmentListGuid, group).Tables[0].AsEnumerable();
            var dbRow = db.TreatmentMakro.AsEnumerable();
            // Rows are ordered by Priority, so the menu lists macros in that order; the GUIDs are
            // compared as strings because the DataRow value and the entity key have different
            // types.
            var q = macrosWhere.AsEnumerable().OrderBy(d => d["Priority"]);
            List<TreatmentMakro> makros = new List<TreatmentMakro>();


            foreach (DataRow item in q)
            {
                // Every stored macro is scanned for each row, so the cost grows with rows times
                // macros; a row with no matching macro is skipped.
                foreach (var getGuid in dbRow)
                {
                    if(item["TreatmentMakro_GUID"].ToString() == getGuid.TreatmentMakroGUID.ToString())
                    {
                        makros.Add(getGuid);    
                    }
                }
                
            }
            
            return makros;
        }

        /// <summary>
        /// Even handler for item_click events.
        /// </summary>
        private void item_Click(object sender, System.EventArgs e){
            // The cast assumes the sender is a MenuItem whose Tag was set in GetContextMenu.
            var tag = (sender as MenuItem).Tag as TreatmentMakro;
            var treatmentsDS = GetTreatmentsByMacro(tag.TreatmentMakroGUID);
            var treatments = GetTreatmentData(treatmentsDS);
            if (callback != null)
            {
                callback.Invoke(treatments);
            }
            else
            {
                // Reaching here means the menu was built with a null callback.
                throw new Exception("No callback found");
            }
        }


        /// <summary>
        /// get a list of treatment data based on a list.
        /// </summary>
        /// <param name="treatmentsDS">treatment dataset to generate the treatment data on. </param>
        /// <returns>list of macrotreatmentdata</returns>
        private List<MacroTreatmentData> GetTreatmentData(DataSet treatmentsDS)
        {
            var dataSet = treatmentsDS.Tables[0].AsEnumerable().OrderBy(dr => dr["Priority"]);
            List<MacroTreatmentData> treatmentList = new List<MacroTreatmentData>();
            int number;
            foreach (DataRow item in dataSet)
            {
                // An empty Number, which includes DBNull, counts as one treatment; a non-numeric
                // value makes int.Parse throw.
                if (item["Number"].ToString() == "")
                {
                    number = 1;
                }
                else
                {
                    number = int.Parse(item["Number"].ToString());
                }
                // Treatment_GUID and TreatmentCode_ID must be present and parseable or the whole
                // list fails.
                treatmentList.Add(new MacroTreatmentData(Guid.Parse(item["Treatment_GUID"].ToString()), int.Parse(item["TreatmentCode_ID"].ToString()), number));
            }

            return treatmentList;
        }

        /// <summary>
        /// Create a treatment macro with a name and the user ID
        /// </summary>
        /// <param name="name">name of the macrotreatment</param>
        /// <param name="userID">the user Id creating the macro treatment</param>
        /// <returns>the created TreatmentMakro</returns>
        public TreatmentMakro  CreateMacro(string name, int userID)
        {
            var tempTM = new TreatmentMakro();
            tempTM.MakroName = name;
            tempTM.CreatedByUser_ID = userID;
            tempTM.CreatedDate = DateTime.Now;
            tempTM.Active = true;
            // The new macro is saved at once and starts active, stamped with the local creation
            // time.
            db.TreatmentMakro.AddObject(tempTM);
            db.SaveChanges();
            return tempTM;

        }

        /// <summary>
        /// Updates the name of a treatment macro
        /// </summary>
        /// <param name="tm">the macro holding the new name</param>
        /// <returns>the updated macro</returns>
        public TreatmentMakro UpdateMacro(TreatmentMakro tm)
        { 
               
            var q = from m in db.TreatmentMakro
                         where m.TreatmentMakroGUID == tm.TreatmentMakroGUID
                         select m;

            // Single throws if no macro or more than one macro has this GUID; only the name is
            // copied over.
            var old = q.Single();
            old.MakroName = tm.MakroName;
            db.SaveChanges();
            return old;
        }
        /// <summary>
        /// Deletes a treatment Macro
        /// </summary>
        public void DeleteMacro(TreatmentMakro tm)
        {
            var parms = new object[] { new SqlParameter("@TreatmentMakro_GUID", tm.TreatmentMakroGUID) };
            var parms1 = new object[] { new SqlParameter("@TreatmentMakro_GUID", tm.TreatmentMakroGUID) };
             // The link rows are deleted first, so no lnkTreatmentMakroTreatment or
             // lnkTreatmentMakroTreatmentList row still points at the macro when it is removed.
             db.ExecuteStoreCommand("Delete from lnkTreatmentMakroTreatment WHERE TreatmentMakro_GUID = @TreatmentMakro_GUID", parms);
             db.ExecuteStoreCommand("Delete from lnkTreatmentMakroTreatmentList WHERE TreatmentMakro_GUID = @TreatmentMakro_GUID", parms1);
            // DeleteObject expects tm to be tracked by this same context, as returned by its own
            // queries.
            db.TreatmentMakro.DeleteObject(tm);
            db.SaveChanges();
        }


        /// <summary>
        /// GetMacroByGuid
        /// </summary>
        /// <param name="guid">Guid that represents the Treatment macro </param>
        /// <returns>the macro to get by guid</returns>
        public List<TreatmentMakro> GetMacroByGUID(Guid guid)
        {
            List<TreatmentMakro> tms=null;
            //if the guid is null, get all macros.
            if (guid == Guid.Empty)
            {
                tms = (from m in db.TreatmentMakro select m).ToList();
                    
            }
            else
            {
                   tms = (from m in db.TreatmentMakro
                         where m.TreatmentMakroGUID == guid
                         select m).ToList();
            }



            return tms;
        }
        private object GetTreatmentListBymacro(TreatmentMakro tm)
        {
            var res = from t in db.TreatmentMakro
                      where t.TreatmentMakroGUID == tm.TreatmentMakroGUID
                        join u in db.User
                        on t.CreatedByUser_ID equals u.UserID
                        select new
                        {
                            t,
                            u.Username
                        };
            return new {tm = new TreatmentMakro(), username = ""};
        }

        /// <summary>
        /// Gets treatment data by the treatmentmakro guid
        /// </summary>
        /// <param name="treatmentMacroGUID">the guid of the treatment macro</param>
        /// <returns>returns a set with data</returns>
        public DataSet GetTreatmentsByMacro(Guid treatmentMacroGUID)
        {
            return FacadeDB.TreatmentMacroAccessor.GetTreatmentsByMacro(treatmentMacroGUID);
        }


        /// <summary>
        /// Gets treatments in a set
        /// </summary>
        /// <param name="treatmentMacroGUID">Guid to use as parameter for the select query.</param>
        /// <returns>a set of treatments</returns>
        public DataSet GetTreatmentListsByMacro(Guid treatmentMacroGUID)
        {
            return FacadeDB.TreatmentMacroAccessor.GetTreatmentListsByMacro(treatmentMacroGUID);
        }



        /// <summary>
        /// Gets a list of Macros by treatment group
        /// </summary>
        /// <param name="treatmentListGuid">Guid to use to get lnkTreatmentMakroTreatmentList table by</param>
        /// <param name="treatmentGroup">Guid to use to get on, so we know what group to filer on</param>
        /// <returns>The dataset which was retrieved from the database.</returns>
        private DataSet GetMacrosByTreatmentGroup(Guid treatmentListGuid, TreatmentGroupEnum treatmentGroup)
        {
          return FacadeDB.TreatmentMacroAccessor.GetMacrosByTreatmentGroup(treatmentListGuid, treatmentGroup);
        }
        public DataSet UpdateLnkTreatmentMacro(DataSet dsToUpdate)
        {
            return FacadeDB.TreatmentMacroAccessor.UpdateMacroTreatment(dsToUpdate);
          
        }
     

        /// <summary>
        ///  Updates the @lnkTreatmentMakroTreatmentList table
        /// </summary>
        /// <param name="dsToUpdate">The DataSet that we will ave changes to</param>
        /// <returns>Returns the changed DataSet</returns>
        public DataSet UpdateLnkTreatmentMacroList(DataSet dsToUpdate)
        {
            return FacadeDB.TreatmentMacroAccessor.UpdateMacroTreatmentList(dsToUpdate);
        }      
  

        /// <summary>
        /// Gets treatment code id from treatment_guid
        /// </summary>
        /// <param name="treatmentCode_ID">the treatment guid</param>
        public int GetTreatmentCodeIDTreatmentGUID(Guid treatmentCode_ID)
        {
            return FacadeDB.TreatmentMacroAccessor.GetTreatmentCodeIDTreatmentGUID(treatmentCode_ID);
        }
    }
}
