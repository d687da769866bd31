/*
 * Reads, writes and deletes setting values stored per owner, where the owner is either passed in
 * by the caller or taken from the active session context. Each call first looks up the setting's
 * metadata row by group code and setting code, then picks one or two owner IDs from that row's
 * setting type or from a requested type. It then hands the database work to a lazily created
 * SettingFetcher or SettingModifier. The first constructed controller loads the metadata list into
 * a static DataSet, and the save and delete paths of every later instance use that copy. The read
 * paths instead ask the fetcher for the list again on each call. Owner IDs from the context come
 * from GetOwnerIDFromSettingType, which posts a fresh message for every lookup.
 */
namespace OPUS.BusinessLogic.Controllers
{
    using static Facade;
    using OPUS.BusinessLogic.Coordinators;
    using OPUS.BusinessLogic.DA;
    using OPUS.BusinessLogic.EventArg;
    using OPUS.DataAccess.Main;
    using OPUS.General;
    using OPUS.Main;
    using System;
    using System.Data;
    using System.Diagnostics;

    public partial class SettingController
    {
        /// <summary>
        /// Metadata table "Setting" shared by all instances; it is loaded only by a constructor
        /// that finds it null, so the save and delete lookups see the list as it was at that first
        /// load.
        /// </summary>
        private static DataSet _dsSetting;
        private SettingFetcher _globalFet;
        private SettingModifier _globalMod;

        /// <summary>
        /// Created on first access. LoginInfo is copied from Connection.LoginInfo only at that
        /// moment, so this instance keeps the login that was current when it first fetched.
        /// </summary>
        private SettingFetcher GlobalFetcher
        {
            get
            {
                if (_globalFet == null)
                {
                    _globalFet = new SettingFetcher();
                    _globalFet.LoginInfo = Connection.LoginInfo;
                }
                return _globalFet;
            }
        }

        /// <summary>
        /// Same lazy pattern as GlobalFetcher; the modifier also keeps the LoginInfo current at its
        /// first use.
        /// </summary>
        private SettingModifier GlobalModifier
        {
            get
            {
                if (_globalMod == null)
                {
                    _globalMod = new SettingModifier();
                    _globalMod.LoginInfo = Connection.LoginInfo;
                }
                return _globalMod;
            }
        }

        /// <summary>
        /// Only the first instance pays for loading the metadata; later instances reuse the static
        /// DataSet.
        /// </summary>
        public SettingController()
        {
            if (_dsSetting == null)
            {
                _dsSetting = GlobalFetcher.GetSettingList(false);
            }
        }

        /// <summary>
        /// Passes straight to the modifier and returns its int result unchanged.
        /// </summary>
        public int CopyUserSettings(int fromUserId, int toUserId)
        {
            return GlobalModifier.CopyUserSettings(fromUserId, toUserId);
        }

        //-------------------------------------------
        // SaveSetting
        //-------------------------------------------

        /// <summary>
        /// Save a setting value to the database for the currently active owner.
        /// </summary>
        /// <param name="groupCode">Group code for the setting</param>
        /// <param name="settingCode">The setting code</param>
        /// <param name="settingValue">The setting value to be saved in the database</param>
        /// <exception cref="OpusException">
        /// Thrown when the setting is of a group setting type.
        /// </exception>
        public void SaveSetting(int groupCode, byte settingCode, object settingValue)
        {
            try
            {
                // Both codes are numeric, so the DataTable filter needs no quoting; for example
                // group 3 and setting 7 give "SettingGroupCode = 3 and SettingCode = 7".
                string filter = "SettingGroupCode = " + groupCode.ToString() + " and SettingCode = " + settingCode.ToString();
                DataRow[] dr = _dsSetting.Tables["Setting"].Select(filter);

                // An unknown group and setting pair matches no row, and the method then returns
                // without saving and without an error. When several rows match, only the first is
                // used.
                if (dr.Length > 0)
                {
                    // Set correct datatype on the setting value
                    string dataType = dr[0]["SettingDataType"].ToString();
                    // The value is converted to the type named in the metadata before it is stored
                    // as a string, which both checks and normalizes it: the string "true" for a
                    // Boolean setting becomes true and is stored as "True", while "abc" for an
                    // Int32 setting throws FormatException.
                    settingValue = SetDataTypeOnObject(settingValue, dataType);
                    int settingId = (int)dr[0]["SettingID"];
                    string defaultValue = dr[0]["DefaultValue"].ToString();
                    // The column value must be a boxed byte; unboxing it to byte throws
                    // InvalidCastException for any other stored type.
                    SettingType settingType = (SettingType)(byte)dr[0]["SettingType"];

                    switch (settingType)
                    {
                        case SettingType.Application:
                        case SettingType.User:
                        case SettingType.Employee:
                        case SettingType.Team:
                        case SettingType.Business:
                        case SettingType.Enterprise:
                        case SettingType.Computer:
                        case SettingType.Room:
                        case SettingType.Office:
                            // Single-owner types take their owner from the active context, so the
                            // same call saves for whichever user, computer or other owner is
                            // active at that moment.
                            int ownerID = GetOwnerIDFromSettingType(settingType);
                            GlobalModifier.SaveRegSetting(ownerID, settingId, settingType, settingValue.ToString());
                            break;
                        case SettingType.EmployeeBusiness:
                            // Combined types need two owner IDs, and each lookup posts its own
                            // context message.
                            int employeeID = GetOwnerIDFromSettingType(SettingType.Employee);
                            int businessID = GetOwnerIDFromSettingType(SettingType.Business);
                            GlobalModifier.SaveRegSetting(employeeID, businessID, settingId, settingType, settingValue.ToString());
                            break;
                        case SettingType.UserComputer:
                            int userID = GetOwnerIDFromSettingType(SettingType.User);
                            int computerID = GetOwnerIDFromSettingType(SettingType.Computer);
                            GlobalModifier.SaveRegSetting(userID, computerID, settingId, settingType, settingValue.ToString());
                            break;
                        // Reached by GroupEconomic, GroupLocation and any unlisted value, so
                        // group-level settings cannot be saved through this overload.
                        default:
                            Trace.WriteLine(String.Format("Wrong SettingType '{0}'", settingType));
                            throw new OpusException("Wrong SettingType");
                    }
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// The caller supplies both owners, and the settingType argument, not the stored type,
        /// decides the path. Only the two combined types are accepted, and an unknown setting is
        /// ignored without an error.
        /// </summary>
        public void SaveSetting(int groupCode, byte settingCode, int ownerId1, int ownerId2, SettingType settingType,
                string settingValue)
        {
            string filter = "SettingGroupCode = " + groupCode.ToString() + " and SettingCode = " + settingCode.ToString();
            DataRow[] dr = _dsSetting.Tables["Setting"].Select(filter);

            if (dr.Length > 0 && dr[0] != null)
            {
                int settingId = (int)dr[0]["SettingId"];

                if (settingType == SettingType.EmployeeBusiness || settingType == SettingType.UserComputer)
                {
                    GlobalModifier.SaveRegSetting(ownerId1, ownerId2, settingId, settingType, settingValue);
                }
                else
                {
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", settingType));
                    throw new OpusException("Wrong SettingType");
                }
            }
        }

        /// <summary>
        /// The caller supplies the owner. Any type other than the two combined ones is passed to
        /// the modifier together with that owner, and an unknown setting is ignored.
        /// </summary>
        public void SaveSetting(int groupCode, byte settingCode, int ownerId, SettingType settingType, string settingValue)
        {
            string filter = "SettingGroupCode = " + groupCode.ToString() + " and SettingCode = " + settingCode.ToString();
            DataRow[] dr = _dsSetting.Tables["Setting"].Select(filter);

            if (dr.Length > 0 && dr[0] != null)
            {
                int settingId = (int)dr[0]["SettingId"];

                if (settingType != SettingType.EmployeeBusiness && settingType != SettingType.UserComputer)
                {
                    GlobalModifier.SaveRegSetting(ownerId, settingId, settingType, settingValue);
                }
                else
                {
                    throw new OpusException("Wrong SettingType");
                }
            }
        }

        /// <summary>
        /// Works from an already built Setting, so no metadata lookup happens here. Nothing is
        /// written unless Modified is set, and the setting's own type picks the owners from the
        /// active context.
        /// </summary>
        public void SaveSetting(Setting setting)
        {
            if (setting.Modified)
            {
                switch (setting.SettingType)
                {
                    case SettingType.GroupEconomic:
                    case SettingType.GroupLocation:
                        Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    case SettingType.EmployeeBusiness:
                        GlobalModifier.SaveRegSetting(GetOwnerIDFromSettingType(SettingType.Employee),
                                                                GetOwnerIDFromSettingType(SettingType.Business), setting.SettingId,
                                                                setting.SettingType, setting.ValueToString());
                        break;
                    case SettingType.UserComputer:
                        GlobalModifier.SaveRegSetting(GetOwnerIDFromSettingType(SettingType.User),
                                                                GetOwnerIDFromSettingType(SettingType.Computer), setting.SettingId,
                                                                setting.SettingType, setting.ValueToString());
                        break;
                    // Covers every single-owner type; Application resolves to owner 0.
                    default:
                        GlobalModifier.SaveRegSetting(GetOwnerIDFromSettingType(setting.SettingType), setting.SettingId, setting.SettingType,
                                                                setting.ValueToString());
                        break;
                }
            }
        }

        /// <summary>
        /// Uses the caller's owner and rejects group and combined types, because those need more
        /// than one owner ID.
        /// </summary>
        public void SaveSetting(Setting setting, int ownerId)
        {
            if (setting.Modified)
            {
                switch (setting.SettingType)
                {
                    case SettingType.GroupEconomic:
                    case SettingType.EmployeeBusiness:
                    case SettingType.GroupLocation:
                    case SettingType.UserComputer:
                        Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    default:
                        GlobalModifier.SaveRegSetting(ownerId, setting.SettingId, setting.SettingType, setting.ValueToString());
                        break;
                }
            }
        }

        /// <summary>
        /// An unknown setting is ignored. The combined-type check runs only after a metadata row
        /// has been found, so an unknown setting with a combined type does not throw.
        /// </summary>
        public void DeleteSetting(int groupCode, byte settingCode, int ownerId, SettingType settingType)
        {
            string filter = string.Format("SettingGroupCode = {0} and SettingCode = {1}", groupCode, settingCode);
            DataRow[] dr = _dsSetting.Tables["Setting"].Select(filter);

            if (dr.Length > 0 && dr[0] != null)
            {
                int settingId = (int)dr[0]["SettingId"];

                if (settingType == SettingType.EmployeeBusiness || settingType == SettingType.UserComputer)
                {
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", settingType));
                    throw new OpusException("Wrong SettingType");
                }

                GlobalModifier.DeleteRegSetting(ownerId, settingId, settingType);
            }
        }

        /// <summary>
        /// Pair version: only combined types are accepted, and both owner IDs come from the caller.
        /// </summary>
        public void DeleteSetting(int groupCode, byte settingCode, int ownerId1, int ownerId2, SettingType settingType)
        {
            string filter = "SettingGroupCode = " + groupCode.ToString() + " and SettingCode = " + settingCode.ToString();
            DataRow[] dr = _dsSetting.Tables["Setting"].Select(filter);

            if (dr.Length > 0 && dr[0] != null)
            {
                int settingId = (int)dr[0]["SettingId"];

                if (settingType == SettingType.EmployeeBusiness || settingType == SettingType.UserComputer)
                {
                    GlobalModifier.DeleteRegSetting(ownerId1, ownerId2, settingId, settingType);
                }
                else
                {
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", settingType));
                    throw new OpusException("Wrong SettingType");
                }
            }
        }

        /// <summary>
        /// Each setting goes through SaveSetting(Setting), so unmodified entries are skipped. A
        /// group-type entry throws and stops the loop, and the loop does not undo the entries it
        /// has already saved.
        /// </summary>
        public void SaveSettingGroup(GroupSetting groupSetting)
        {
            foreach (Setting setting in groupSetting.Values)
            {
                SaveSetting(setting);
            }
        }

        /// <summary>
        /// Same loop with one explicit owner for all entries; any group-type or combined-type entry
        /// throws partway through.
        /// </summary>
        public void SaveSettingGroup(GroupSetting groupSetting, int ownerID)
        {
            foreach (Setting setting in groupSetting.Values)
            {
                SaveSetting(setting, ownerID);
            }
        }

        /// <summary>
        /// Fetch a setting value from the database based on the active owner.
        /// </summary>
        /// <param name="groupCode">The group code for the setting</param>
        /// <param name="settingCode">The setting code</param>
        public object GetSetting(int groupCode, byte settingCode)
        {
            // CreateSetting returns null when no metadata row matches the codes.
            Setting setting = CreateSetting(groupCode, settingCode);
            SettingType _settingType = setting.SettingType;
            object returnValue = null;

            // The stored type of the setting decides which owners from the active context are
            // sent, so the caller needs no knowledge of the owner.
            switch (_settingType)
            {
                // Group types pass all three levels of their hierarchy to the fetcher; this takes
                // three separate context lookups, and each one posts a message.
                case SettingType.GroupEconomic:
                    returnValue = GlobalFetcher.GetRegSettingGroupEconomic(GetOwnerIDFromSettingType(SettingType.Enterprise),
                                                GetOwnerIDFromSettingType(SettingType.Business),
                                                GetOwnerIDFromSettingType(SettingType.Employee),
                                                setting.SettingId);
                    break;
                case SettingType.GroupLocation:
                    returnValue = GlobalFetcher.GetRegSettingGroupLocation(GetOwnerIDFromSettingType(SettingType.Office),
                                                GetOwnerIDFromSettingType(SettingType.Room),
                                                GetOwnerIDFromSettingType(SettingType.Computer),
                                                setting.SettingId);
                    break;
                case SettingType.EmployeeBusiness:
                    returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(SettingType.Employee),
                                                GetOwnerIDFromSettingType(SettingType.Business), setting.SettingId,
                                                _settingType);
                    break;
                case SettingType.UserComputer:
                    returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(SettingType.User),
                                                GetOwnerIDFromSettingType(SettingType.Computer), setting.SettingId,
                                                _settingType);
                    break;
                // Behaves exactly like the default branch.
                case SettingType.User:
                    returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(_settingType), setting.SettingId,
                                                _settingType);
                    break;
                default:
                    returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(_settingType), setting.SettingId,
                                                _settingType);
                    break;
            }
            // Fetch the setting based on the information loaded from the Setting table
            setting.DBValue = returnValue;

            // The raw database result is stored in DBValue, and the caller receives the Setting's
            // Value property, not the raw result.
            return setting.Value;
        }

        /// <summary>
        /// Builds a Setting from the first metadata row that matches, or returns null when none
        /// matches. It reads the list through the fetcher on every call instead of using the static
        /// copy.
        /// </summary>
        private Setting CreateSetting(int groupCode, byte settingCode)
        {
            Setting setting = null;
            DataTable dt = GlobalFetcher.GetSettingList(false).Tables["Setting"];

            string filter = string.Format("SettingGroupCode = {0} and SettingCode = {1}", groupCode, settingCode);
            DataRow[] dr = dt.Select(filter);

            if (dr.Length > 0)
            {
                setting = new Setting(dr[0]);
            }
            else
            {
                DataRow row = dt.NewRow();
                setting = null;
            }
            return setting;
        }

        /// <summary>
        /// Always returns a non-null GroupSetting with GroupCode set. The group's type comes from
        /// its first metadata row only; with no rows, or no SettingType column, the type stays at
        /// the GroupSetting default.
        /// </summary>
        private GroupSetting CreateGroupSetting(int groupCode)
        {
            GroupSetting groupSetting = null;
            DataTable dt = GlobalFetcher.GetSettingList(false).Tables["Setting"];

            string filter = string.Format("SettingGroupCode = {0}", groupCode);
            DataRow[] dr = dt.Select(filter);


            groupSetting = new GroupSetting();
            groupSetting.GroupCode = groupCode;

            if (dr.Length > 0)
            {
                DataRow row = dr[0];
                if (row.Table.Columns.Contains("SettingType"))
                    groupSetting.SettingType = (SettingType)((byte)row["SettingType"]);
            }

            return groupSetting;
        }

        /// <summary>The setting of an area (its group), as 007's Notatblokk asks for it (SettingArea.cs).</summary>
        public object GetSetting(OPUS.Master.Settings setting, OPUS.Setup.SettingArea area)
        {
            // The area's enum value becomes the group code and the setting's enum value the
            // setting code, and then the context-based lookup runs.
            return GetSetting((int)area, (byte)setting);
        }

        /// <summary>
        /// The requested type picks the owner, and the stored type must be the group that contains
        /// it. For example, stored GroupEconomic with requested Business reads with the active
        /// business ID, while stored GroupLocation with requested Business throws.
        /// </summary>
        public object GetSetting(int groupCode, byte settingCode, SettingType settingType)
        {
            Setting setting = CreateSetting(groupCode, settingCode);
            SettingType stype = setting.SettingType;
            object returnValue = null;

            switch (settingType)
            {
                case SettingType.EmployeeBusiness:
                    if (stype == SettingType.GroupEconomic)
                    {
                        returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(SettingType.Employee),
                                                    GetOwnerIDFromSettingType(SettingType.Business), setting.SettingId,
                                                    settingType);
                    }
                    else
                    {
                        Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    }
                    break;
                case SettingType.Business:
                case SettingType.Enterprise:
                    if (stype == SettingType.GroupEconomic)
                    {
                        returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(settingType), setting.SettingId,
                                                settingType);
                    }
                    else
                    {
                        Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    }
                    break;
                case SettingType.GroupEconomic:
                case SettingType.GroupLocation:
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
                case SettingType.Computer:
                case SettingType.Room:
                case SettingType.Office:
                    if (stype == SettingType.GroupLocation)
                    {
                        returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(settingType), setting.SettingId,
                                                settingType);
                    }
                    else
                    {
                        Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    }
                    break;
                // User and Application are read without any check against the stored type.
                case SettingType.User:
                    returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(settingType), setting.SettingId,
                                            settingType);
                    break;
                case SettingType.Application:
                    returnValue = GlobalFetcher.GetRegSetting(GetOwnerIDFromSettingType(settingType), setting.SettingId,
                                            settingType);
                    break;
                // Employee, Team, UserComputer and any other value are rejected. The trace message
                // shows the stored type, not the requested one.
                default:
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
            }
            setting.DBValue = returnValue;

            return setting.Value;
        }

        /// <summary>
        /// Returns the whole Setting with DBValue filled. Only a stored combined type is accepted,
        /// and both owners come from the caller.
        /// </summary>
        public Setting GetSetting(int groupCode, byte settingCode, int owner_ID_1, int owner_ID_2)
        {
            Setting setting = CreateSetting(groupCode, settingCode);
            switch (setting.SettingType)
            {
                case SettingType.EmployeeBusiness:
                case SettingType.UserComputer:
                    setting.DBValue = GlobalFetcher.GetRegSetting(owner_ID_1, owner_ID_2, setting.SettingId,
                                            setting.SettingType);
                    return setting;
                default:
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
            }
        }

        /// <summary>
        /// Unlike the overload above, this checks the requested type instead of the stored type,
        /// and it returns only the Value.
        /// </summary>
        public object GetSetting(int groupCode, byte settingCode, int owner_ID_1, int owner_ID_2, SettingType settingType)
        {
            Setting setting = CreateSetting(groupCode, settingCode);
            switch (settingType)
            {
                case SettingType.EmployeeBusiness:
                case SettingType.UserComputer:
                    setting.DBValue = GlobalFetcher.GetRegSetting(owner_ID_1, owner_ID_2, setting.SettingId,
                                            settingType);
                    return setting.Value;
                default:
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
            }
        }

        /// <summary>
        /// Rejects Application as well as the group and combined types, so application-level values
        /// cannot be read through an explicit owner. All other types are read with the stored type.
        /// </summary>
        public Setting GetSetting(int groupCode, byte settingCode, int ownerID)
        {
            Setting setting = CreateSetting(groupCode, settingCode);
            switch (setting.SettingType)
            {
                case SettingType.Application:
                case SettingType.GroupEconomic:
                case SettingType.EmployeeBusiness:
                case SettingType.GroupLocation:
                case SettingType.UserComputer:
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
                default:
                    setting.DBValue = GlobalFetcher.GetRegSetting(ownerID, setting.SettingId, setting.SettingType);
                    return setting;
            }
        }

        /// <summary>
        /// The stored type decides whether the call is allowed, but the requested type is what the
        /// fetcher receives.
        /// </summary>
        public object GetSetting(int groupCode, byte settingCode, int ownerID, SettingType settingType)
        {
            Setting setting = CreateSetting(groupCode, settingCode);
            switch (setting.SettingType)
            {
                case SettingType.Application:
                case SettingType.GroupEconomic:
                case SettingType.EmployeeBusiness:
                case SettingType.GroupLocation:
                case SettingType.UserComputer:
                    Trace.WriteLine(String.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
                default:
                    setting.DBValue = GlobalFetcher.GetRegSetting(ownerID, setting.SettingId, settingType);
                    return setting.Value;
            }
        }

        /// <summary>
        /// The owner comes from the group's type, so groups whose first row is GroupEconomic or
        /// GroupLocation are read with owner -1. The overload builds its own GroupSetting again, so
        /// the metadata is queried twice.
        /// </summary>
        public GroupSetting GetSettingGroup(int groupCode)
        {
            GroupSetting groupSetting = CreateGroupSetting(groupCode);
            return GetSettingGroup(groupSetting.GroupCode, GetOwnerIDFromSettingType(groupSetting.SettingType));
        }

        /// <summary>
        /// Every row of the first returned table becomes one Setting in the group; an empty result
        /// gives a group with no settings.
        /// </summary>
        public GroupSetting GetSettingGroup(int groupCode, int ownerID)
        {
            GroupSetting groupSetting = CreateGroupSetting(groupCode);

            // Fetch user settings based on groupcode from database
            DataSet ds = GlobalFetcher.GetRegSettingGroup(ownerID, groupSetting.GroupCode, groupSetting.SettingType);

            // Fill UserSetting fields
            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                Setting setting = new Setting(dr);
                groupSetting.Add(setting);
            }

            return groupSetting;
        }

        /// <summary>
        /// The requested type replaces the group's stored type for the fetch, while the returned
        /// GroupSetting still carries the type taken from the metadata.
        /// </summary>
        public GroupSetting GetSettingGroup(int groupCode, int ownerID, SettingType settingType)
        {
            GroupSetting groupSetting = CreateGroupSetting(groupCode);

            // Fetch user settings based on groupcode from database
            DataSet ds = GlobalFetcher.GetRegSettingGroup(ownerID, groupSetting.GroupCode, settingType);

            // Fill UserSetting fields
            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                Setting setting = new Setting(dr);
                groupSetting.Add(setting);
            }

            return groupSetting;
        }

        /// <summary>
        /// Returns 0 for Application and for unlisted types, and -1 for both group types. The other
        /// types read the matching active ID from the event argument.
        /// </summary>
        private int GetOwnerIDFromSettingType(SettingType settingType)
        {
            int ownerID = 0;
            var evtArg = new OpusGlobalEventArgs();
            // The Active properties are read only after PostMessage returns, so each call sees the
            // context as it is at that moment, and nothing is cached between calls.
            MessageBroker.Instance().PostMessage(this, evtArg);

            switch (settingType)
            {
                case SettingType.Application:
                    ownerID = 0;
                    break;
                case SettingType.User:
                    ownerID = evtArg.ActiveUserID;
                    break;
                case SettingType.GroupEconomic:
                    ownerID = -1;
                    break;
                case SettingType.Employee:
                    ownerID = evtArg.ActiveEmployeeID;
                    break;
                case SettingType.Team:
                    ownerID = evtArg.ActiveTeamID;
                    break;
                case SettingType.Business:
                    ownerID = evtArg.ActiveBusinessID;
                    break;
                case SettingType.Enterprise:
                    ownerID = evtArg.ActiveEmployeeID;
                    break;
                case SettingType.GroupLocation:
                    ownerID = -1;
                    break;
                case SettingType.Computer:
                    ownerID = evtArg.ActiveComputerID;
                    break;
                case SettingType.Room:
                    ownerID = evtArg.ActiveRoomID;
                    break;
                case SettingType.Office:
                    ownerID = evtArg.ActiveOfficeID;
                    break;
                default:
                    ownerID = 0;
                    break;
            }
            return ownerID;
        }

        /// <summary>
        /// Maps a type name stored in the metadata to the matching Convert method. An unknown name
        /// throws ArgumentOutOfRangeException, and Convert itself can throw FormatException,
        /// InvalidCastException or OverflowException; for example "Byte" with 300 overflows.
        /// </summary>
        private object SetDataTypeOnObject(object objObject, string datatype)
        {
            try
            {
                switch (datatype)
                {
                    case "Boolean":
                        return Convert.ToBoolean(objObject);
                    case "Byte":
                        return Convert.ToByte(objObject);
                    case "Char":
                        return Convert.ToChar(objObject);
                    case "DateTime":
                        return Convert.ToDateTime(objObject);
                    case "Decimal":
                        return Convert.ToDecimal(objObject);
                    case "Double":
                        return Convert.ToDouble(objObject);
                    case "Int16":
                        return Convert.ToInt16(objObject);
                    case "Int32":
                        return Convert.ToInt32(objObject);
                    case "Int64":
                        return Convert.ToInt64(objObject);
                    case "SByte":
                        return Convert.ToSByte(objObject);
                    case "Singel":
                        return Convert.ToSingle(objObject);
                    case "String":
                        return Convert.ToString(objObject);
                    case "UInt16":
                        return Convert.ToUInt16(objObject);
                    case "UInt32":
                        return Convert.ToUInt32(objObject);
                    case "UInt64":
                        return Convert.ToUInt64(objObject);
                    default:
                        throw new System.ArgumentOutOfRangeException("datatype", datatype,
                            "The datatype does not exist in System.TypeCode");
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
