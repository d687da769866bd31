using System;
using System.Linq;
using System.Linq.Expressions;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using OPUS.BusinessLogic.DA.EF;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;

namespace OPUS.BusinessLogic.Helpers
{
    /// <summary>
    /// This helper class will request information from the MessageBroker to return appropriate values for the requested field. 
    /// </summary>
    public class OpusInformation
    {
        /// <summary>
        /// This static constructor ensures the consumer application version is known to the helper class.       
        /// </summary>
        static OpusInformation()
        {
            opusVersion = new RequestOpusVersionEventArgs();
            UpdateRequestOpusVersionEventArgs();
        }

        /// <summary>
        /// Internal EventArgs container.
        /// </summary>
        private static RequestOpusVersionEventArgs opusVersion { get; set; }

        /// <summary>
        /// Gets a value indicating whether this instance is university.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is university; otherwise, <c>false</c>.
        /// </value>
        public static bool IsUniversity { get { return opusVersion.Version == Main.MinorApplicationType.University; } }

        /// <summary>
        /// Gets a value indicating whether this instance is military.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is military; otherwise, <c>false</c>.
        /// </value>
        public static bool IsMilitary { get { return opusVersion.Version == Main.MinorApplicationType.Military; } }

        /// <summary>
        /// Gets the type of the minor application.
        /// </summary>
        /// <value>
        /// The type of the minor application.
        /// </value>
        public static Main.MinorApplicationType MinorApplicationType { get { return opusVersion.Version; } }

        /// <summary>
        /// Gets the type of the economy.
        /// </summary>
        /// <value>
        /// The type of the economy.
        /// </value>
        public static Main.EconomyType EconomyType { get { return opusVersion.EconomyType; } }

        /// <summary>
        /// Gets the active business AD id.
        /// </summary>
        /// <value>
        /// The active business_ AD id.
        /// </value>
        public static int ActiveBusiness_ActorID
        {
            get { return GetFreshRequestUserIDsEventArgs().Business_ID; }
        }

        /// <summary>
        /// Gets the active customer AD id.
        /// </summary>
        /// <value>
        /// The active customer_ AD id.
        /// </value>
        public static int ActiveCustomer_ActorID
        {
            get { return GetFreshRequestUserIDsEventArgs().Customer_ID; }
        }

        /// <summary>
        /// Gets the active employee AD id.
        /// </summary>
        /// <value>
        /// The active employee_ AD id.
        /// </value>
        public static int ActiveEmployee_ActorID
        {
            get { return GetFreshRequestUserIDsEventArgs().Employee_ID; }
        }

        /// <summary>
        /// Gets the active user-id.
        /// </summary>
        /// <value>
        /// The active user-id.
        /// </value>
        public static int ActiveUser_UserID
        {
            get { return GetFreshRequestUserIDsEventArgs().User_ID; }
        }

        /// <summary>
        /// Gets the active business_ business license.
        /// </summary>
        /// <value>
        /// The active business_ business license.
        /// </value>
        public static int ActiveBusiness_BusinessLicense
        {
            get { return GetFreshOpusGlobalEventArgs().ActiveBusinessBLID; }
        }

        /// <summary>
        /// Gets the active enterprice_ id.
        /// </summary>
        /// <value>
        /// The active enterprice_ id.
        /// </value>
        public static int ActiveEnterprice_ActorID
        {
            get { return GetFreshOpusGlobalEventArgs().ActiveEnterpriseID; }
        }

        /// <summary>
        /// Gets the active employee_ licence id.
        /// </summary>
        /// <value>
        /// The active employee_ licence id.
        /// </value>
        public static int ActiveEmployee_LicenceID
        {
            get { return GetFreshOpusGlobalEventArgs().ActiveEmployeeLicenceID; }
        }

        /// <summary>
        /// Gets the active team_ id.
        /// </summary>
        /// <value>
        /// The active team_ id.
        /// </value>
        public static int ActiveTeam_TeamID
        {
            get { return GetFreshOpusGlobalEventArgs().ActiveTeamID; }
        }

        /// <summary>
        /// Gets the active computer_ id.
        /// </summary>
        /// <value>
        /// The active computer_ id.
        /// </value>
        public static int ActiveComputer_ComputerID
        {
            get { return GetFreshOpusGlobalEventArgs().ActiveComputerID; }
        }

        /// <summary>
        /// Gets the active room_ id.
        /// </summary>
        /// <value>
        /// The active room_ id.
        /// </value>
        public static int ActiveRoom_RoomID
        {
            get { return GetFreshOpusGlobalEventArgs().ActiveRoomID; }
        }

        /// <summary>
        /// Gets the active office_ id.
        /// </summary>
        /// <value>
        /// The active office_ id.
        /// </value>
        public static int ActiveOffice_OfficeID
        {
            get { return GetFreshOpusGlobalEventArgs().ActiveOfficeID; }
        }

        /// <summary>
        /// Internal property accessor. Gets a lightweight RequestUserIDsEventArgs instance to return updated values to the caller.
        /// </summary>
        /// <returns></returns>
        internal static RequestUserIDsEventArgs GetFreshRequestUserIDsEventArgs()
        {
            RequestUserIDsEventArgs e = new RequestUserIDsEventArgs();
            MessageBroker.Instance().PostMessage(null, e);
            return e;
        }

        /// <summary>
        /// Internal property accessor. Gets a lightweight OpusGlobalEventArgs instance to return updated values to the caller.
        /// </summary>
        /// <returns></returns>
        internal static OpusGlobalEventArgs GetFreshOpusGlobalEventArgs()
        {
            OpusGlobalEventArgs e = new OpusGlobalEventArgs();
            MessageBroker.Instance().PostMessage(null, e);
            return e;
        }

        /// <summary>
        /// Internal property accessor. Updates the RequestOpusVersionEventArgs instance and returns it to the caller.
        /// </summary>
        /// <returns></returns>
        internal static RequestOpusVersionEventArgs UpdateRequestOpusVersionEventArgs()
        {
            MessageBroker.Instance().PostMessage(null, opusVersion);
            return opusVersion;
        }
    }
}
