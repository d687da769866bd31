/*
 * Bundles eleven integer ids and one string number into a single event argument object that
 * handlers can read and fill in. Each public property reads and writes its own private backing
 * field with no checks, so any int, including negative values, is accepted. A fresh instance
 * reports 0 for every id and null for the enterprise number.
 */
namespace OPUS.BusinessLogic.EventArg
{
    using System;

    public class OpusGlobalEventArgs : EventArgs
    {
        private int _activeEnterprise;
        /// <summary>
        /// Not set by the constructor, so it stays null until assigned.
        /// </summary>
        private string _activeEnterpriseNumber;
        private int _actveBusiness;
        /// <summary>
        /// Backs the ActiveBusinessBLID property, not a property named after the licence.
        /// </summary>
        private int _actveBusinessLicenceID;
        private int _activeEmployee;
        private int _activeEmployeeLicenceID;
        private int _activeCustomer;
        private int _activeUser;
        private int _activeTeam;
        private int _activeComputer;
        private int _activeRoom;
        private int _activeOffice;

        public int ActiveEnterpriseID
        {
            get { return this._activeEnterprise; }
            set { this._activeEnterprise = value; }
        }

        public string ActiveEnterpriseNumber
        {
            get { return this._activeEnterpriseNumber; }
            set { this._activeEnterpriseNumber = value; }
        }

        public int ActiveBusinessID
        {
            get { return this._actveBusiness; }
            set { this._actveBusiness = value; }
        }

        /// <summary>
        /// Reads and writes _actveBusinessLicenceID, so the BLID property and the licence field are
        /// the same value.
        /// </summary>
        public int ActiveBusinessBLID
        {
            get { return this._actveBusinessLicenceID; }
            set { this._actveBusinessLicenceID = value; }
        }

        public int ActiveEmployeeID
        {
            get { return this._activeEmployee; }
            set { this._activeEmployee = value; }
        }

        public int ActiveEmployeeLicenceID
        {
            get { return this._activeEmployeeLicenceID; }
            set { this._activeEmployeeLicenceID = value; }
        }

        public int ActiveCustomerID
        {
            get { return this._activeCustomer; }
            set { this._activeCustomer = value; }
        }

        public int ActiveUserID
        {
            get { return this._activeUser; }
            set { this._activeUser = value; }
        }

        public int ActiveTeamID
        {
            get { return this._activeTeam; }
            set { this._activeTeam = value; }
        }

        public int ActiveComputerID
        {
            get { return this._activeComputer; }
            set { this._activeComputer = value; }
        }

        public int ActiveRoomID
        {
            get { return this._activeRoom; }
            set { this._activeRoom = value; }
        }

        public int ActiveOfficeID
        {
            get { return this._activeOffice; }
            set { this._activeOffice = value; }
        }

        /// <summary>
        /// Zero is already the int default, so these assignments only make the starting state
        /// explicit; ActiveEnterpriseNumber is left out and stays null.
        /// </summary>
        public OpusGlobalEventArgs()
        {
            this.ActiveEnterpriseID = 0;
            this.ActiveBusinessID = 0;
            this.ActiveBusinessBLID = 0;
            this.ActiveEmployeeID = 0;
            this.ActiveEmployeeLicenceID = 0;
            this.ActiveCustomerID = 0;
            this.ActiveUserID = 0;
            this.ActiveTeamID = 0;
            this.ActiveComputerID = 0;
            this.ActiveRoomID = 0;
            this.ActiveOfficeID = 0;
        }
    }
}
