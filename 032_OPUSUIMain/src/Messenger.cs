/*
 * Runs a messenger window that connects an OPUS.Main.Communication object, announces the active
 * user over it, and keeps checked lists of online participants up to date. The constructor must
 * build the controls first, then Translate replaces their captions, then InitApp connects and
 * subscribes. Received Text messages are appended to the incoming box. Register and Quit messages
 * add or remove entries in the list for the sender's participant type. Handlers for OpusGlobal's
 * active-user, employee and office change events send a Quit for the previously held id and a
 * Register for the new one. The _cur*ID fields keep the last id held for each kind, with 0 meaning
 * none.
 */
using System;
using System.IO;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

using OPUS.UI.General;

namespace OPUS.UI.Main
{
    /// <summary>
    /// A frmBase window whose participant lists are filled only by incoming Register messages and
    /// emptied by matching Quit messages. Nothing here loads them from a store.
    /// </summary>
    public class Messenger : frmBase
    {
        #region Private Control Variables
        private Label lblUser;
        private CheckedListBox _chkUser;
        private GroupBox _grpSend;
        private Label _lblEmployee;
        private CheckedListBox _chkEmployee;
        private CheckedListBox _chkOffice;
        private Label _lblOffice;
        private CheckedListBox _chkRoom;
        private Label _lblRoom;
        private CheckedListBox _chkComputer;
        private Label _lblComputer;
        private TextBox _txtMessageOut;
        private RichTextBox _rtbMessageIn;

        /// <summary>
        /// Created in InitApp; its received, logon and logoff events all route to
        /// communication_ReceivedMessage, and every outgoing Register or Quit goes through its
        /// SendMessage.
        /// </summary>
        private OPUS.Main.Communication communication;

        private OPUS.Global.OpusGlobal _opusGlobal;

        private RadioButton _rbtUser;
        private RadioButton _rbtEmployee;
        private RadioButton _rbtOffice;
        private RadioButton _rbtRoom;
        private RadioButton _rbtComputer;

        /// <summary>
        /// Each _cur*ID field holds the id the matching change handler last sent a Register for, or
        /// that InitApp took from OpusGlobal; the handlers send Quit for this value before
        /// replacing it, and reset it to 0 when the new active id is 0.
        /// </summary>
        private int _curUserID;
        private int _curEmpID;
        private int _curOfficeID;
        private int _curComputerID;
        private int _curTeamID;

        private int _curRoomID;
        private CheckedListBox _chkTeam;
        private Label _lblTeam;
        private RadioButton _rbtTeam;
        private OpusButton _cmdSend; 
        #endregion

        #region Constructors and Destructors
        /// <summary>
        /// The order matters: Translate and InitApp both write to controls that exist only after
        /// InitializeComponent has run.
        /// </summary>
        public Messenger()
        {

            InitializeComponent();
            Translate();
            InitApp();


        }

       

        #endregion
        #region Dispose
        protected override void OnClosed(EventArgs e)
        {
            base.OnClosed(e);
        }
        #endregion Dispose

        #region Messenger

        #region " InitializeComponent "
        /// <summary>
        /// Every radio button starts disabled and is enabled only by InitApp or a change handler
        /// once a matching active id exists. Only the team and computer lists check items on a
        /// single click.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(Messenger));
            this._rbtTeam = new System.Windows.Forms.RadioButton();
            this._rbtComputer = new System.Windows.Forms.RadioButton();
            this._rbtRoom = new System.Windows.Forms.RadioButton();
            this._rbtOffice = new System.Windows.Forms.RadioButton();
            this._rbtEmployee = new System.Windows.Forms.RadioButton();
            this._rbtUser = new System.Windows.Forms.RadioButton();
            this._grpSend = new System.Windows.Forms.GroupBox();
            this._cmdSend = new OpusButton();
            this._lblTeam = new System.Windows.Forms.Label();
            this._chkTeam = new System.Windows.Forms.CheckedListBox();
            this._rtbMessageIn = new System.Windows.Forms.RichTextBox();
            this._txtMessageOut = new System.Windows.Forms.TextBox();
            this._chkComputer = new System.Windows.Forms.CheckedListBox();
            this._lblComputer = new System.Windows.Forms.Label();
            this._chkRoom = new System.Windows.Forms.CheckedListBox();
            this._lblRoom = new System.Windows.Forms.Label();
            this._chkOffice = new System.Windows.Forms.CheckedListBox();
            this._lblOffice = new System.Windows.Forms.Label();
            this._chkEmployee = new System.Windows.Forms.CheckedListBox();
            this._lblEmployee = new System.Windows.Forms.Label();
            this._chkUser = new System.Windows.Forms.CheckedListBox();
            this.lblUser = new System.Windows.Forms.Label();

            this._grpSend.SuspendLayout();
            this.SuspendLayout();


            // 
            // RbtTeam
            // 
            this._rbtTeam.Enabled = false;
            this._rbtTeam.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._rbtTeam.Location = new System.Drawing.Point(392, 184);
            this._rbtTeam.Name = "_rbtTeam";
            this._rbtTeam.Size = new System.Drawing.Size(120, 16);
            this._rbtTeam.TabIndex = 20;
            this._rbtTeam.Text = "ActiveTeam";
            // 
            // RbtComputer
            // 
            this._rbtComputer.Enabled = false;
            this._rbtComputer.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._rbtComputer.Location = new System.Drawing.Point(392, 152);
            this._rbtComputer.Name = "_rbtComputer";
            this._rbtComputer.Size = new System.Drawing.Size(120, 16);
            this._rbtComputer.TabIndex = 19;
            this._rbtComputer.Text = "ActiveComputer";
            // 
            // RbtRoom
            // 
            this._rbtRoom.Enabled = false;
            this._rbtRoom.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._rbtRoom.Location = new System.Drawing.Point(392, 120);
            this._rbtRoom.Name = "_rbtRoom";
            this._rbtRoom.Size = new System.Drawing.Size(120, 16);
            this._rbtRoom.TabIndex = 18;
            this._rbtRoom.Text = "ActiveRoom";
            // 
            // RbtOffice
            // 
            this._rbtOffice.Enabled = false;
            this._rbtOffice.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._rbtOffice.Location = new System.Drawing.Point(392, 88);
            this._rbtOffice.Name = "_rbtOffice";
            this._rbtOffice.Size = new System.Drawing.Size(120, 16);
            this._rbtOffice.TabIndex = 17;
            this._rbtOffice.Text = "ActiveOffice";
            // 
            // RbtEmployee
            // 
            this._rbtEmployee.Enabled = false;
            this._rbtEmployee.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._rbtEmployee.Location = new System.Drawing.Point(392, 56);
            this._rbtEmployee.Name = "_rbtEmployee";
            this._rbtEmployee.Size = new System.Drawing.Size(120, 16);
            this._rbtEmployee.TabIndex = 16;
            this._rbtEmployee.Text = "ActiveEmployee";
            // 
            // RbtUser
            // 
            this._rbtUser.Enabled = false;
            this._rbtUser.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._rbtUser.Location = new System.Drawing.Point(392, 24);
            this._rbtUser.Name = "_rbtUser";
            this._rbtUser.Size = new System.Drawing.Size(128, 16);
            this._rbtUser.TabIndex = 15;
            this._rbtUser.Text = "ActiveUser";
            // 
            // _grpSend
            // 
            this._grpSend.Controls.Add((Control) _cmdSend);
            this._grpSend.Controls.Add(this._lblTeam);
            this._grpSend.Controls.Add(this._chkTeam);
         
            this._grpSend.Controls.Add(this._rtbMessageIn);
            this._grpSend.Controls.Add(this._txtMessageOut);
            this._grpSend.Controls.Add(this._chkComputer);
            this._grpSend.Controls.Add(this._lblComputer);
            this._grpSend.Controls.Add(this._chkRoom);
            this._grpSend.Controls.Add(this._lblRoom);
            this._grpSend.Controls.Add(this._chkOffice);
            this._grpSend.Controls.Add(this._lblOffice);
            this._grpSend.Controls.Add(this._chkEmployee);
            this._grpSend.Controls.Add(this._lblEmployee);
            this._grpSend.Controls.Add(this._chkUser);
            this._grpSend.Controls.Add(this.lblUser);
            this._grpSend.Location = new System.Drawing.Point(8, 8);
            this._grpSend.Name = "_grpSend";
            this._grpSend.Size = new System.Drawing.Size(376, 280);
            this._grpSend.TabIndex = 14;
            this._grpSend.TabStop = false;
            this._grpSend.Text = "Opus Messenger";
            // 
            // _cmdSend
            // 

            this._cmdSend.DockingControl = null;
            this._cmdSend.Location = new System.Drawing.Point(280, 224);
            this._cmdSend.Name = "_cmdSend";
            this._cmdSend.Size = new System.Drawing.Size(80, 24);
            this._cmdSend.TabIndex = 17;
            this._cmdSend.Text = "&Send";
            this._cmdSend.Click += new System.EventHandler(this._cmdSend_Click);
            // 
            // _lblTeam
            // 
            this._lblTeam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this._lblTeam.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._lblTeam.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._lblTeam.Location = new System.Drawing.Point(8, 216);
            this._lblTeam.Name = "_lblTeam";
            this._lblTeam.Size = new System.Drawing.Size(112, 16);
            this._lblTeam.TabIndex = 15;
            this._lblTeam.Text = "Teams";
            // 
            // _chkTeam
            // 
            this._chkTeam.CheckOnClick = true;
            this._chkTeam.Location = new System.Drawing.Point(8, 232);
            this._chkTeam.Name = "_chkTeam";
            this._chkTeam.Size = new System.Drawing.Size(112, 19);
            this._chkTeam.TabIndex = 14;
            // 
            // _rtbMessageIn
            // 
            this._rtbMessageIn.ForeColor = System.Drawing.Color.Navy;
            this._rtbMessageIn.Location = new System.Drawing.Point(128, 16);
            this._rtbMessageIn.Name = "_rtbMessageIn";
            this._rtbMessageIn.Size = new System.Drawing.Size(240, 168);
            this._rtbMessageIn.TabIndex = 13;
            this._rtbMessageIn.Text = "";
            // 
            // _txtMessageOut
            // 
            this._txtMessageOut.AutoSize = false;
            this._txtMessageOut.Location = new System.Drawing.Point(128, 192);
            this._txtMessageOut.Name = "_txtMessageOut";
            this._txtMessageOut.Size = new System.Drawing.Size(240, 24);
            this._txtMessageOut.TabIndex = 10;
            this._txtMessageOut.Text = "";
            // 
            // _chkComputer
            // 
            this._chkComputer.CheckOnClick = true;
            this._chkComputer.Location = new System.Drawing.Point(8, 192);
            this._chkComputer.Name = "_chkComputer";
            this._chkComputer.Size = new System.Drawing.Size(112, 19);
            this._chkComputer.TabIndex = 9;
            // 
            // _lblComputer
            // 
            this._lblComputer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this._lblComputer.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._lblComputer.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._lblComputer.Location = new System.Drawing.Point(8, 176);
            this._lblComputer.Name = "_lblComputer";
            this._lblComputer.Size = new System.Drawing.Size(112, 16);
            this._lblComputer.TabIndex = 8;
            this._lblComputer.Text = "Computers";
            // 
            // _chkRoom
            // 
            this._chkRoom.Location = new System.Drawing.Point(8, 152);
            this._chkRoom.Name = "_chkRoom";
            this._chkRoom.Size = new System.Drawing.Size(112, 19);
            this._chkRoom.TabIndex = 7;
            // 
            // _lblRoom
            // 
            this._lblRoom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this._lblRoom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._lblRoom.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._lblRoom.Location = new System.Drawing.Point(8, 136);
            this._lblRoom.Name = "_lblRoom";
            this._lblRoom.Size = new System.Drawing.Size(112, 16);
            this._lblRoom.TabIndex = 6;
            this._lblRoom.Text = "Rooms";
            // 
            // _chkOffice
            // 
            this._chkOffice.Location = new System.Drawing.Point(8, 112);
            this._chkOffice.Name = "_chkOffice";
            this._chkOffice.Size = new System.Drawing.Size(112, 19);
            this._chkOffice.TabIndex = 5;
            // 
            // _lblOffice
            // 
            this._lblOffice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this._lblOffice.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._lblOffice.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._lblOffice.Location = new System.Drawing.Point(8, 96);
            this._lblOffice.Name = "_lblOffice";
            this._lblOffice.Size = new System.Drawing.Size(112, 16);
            this._lblOffice.TabIndex = 4;
            this._lblOffice.Text = "Offices";
            // 
            // _chkEmployee
            // 
            this._chkEmployee.Location = new System.Drawing.Point(8, 72);
            this._chkEmployee.Name = "_chkEmployee";
            this._chkEmployee.Size = new System.Drawing.Size(112, 19);
            this._chkEmployee.TabIndex = 3;
            // 
            // _lblEmployee
            // 
            this._lblEmployee.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this._lblEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this._lblEmployee.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this._lblEmployee.Location = new System.Drawing.Point(8, 56);
            this._lblEmployee.Name = "_lblEmployee";
            this._lblEmployee.Size = new System.Drawing.Size(112, 16);
            this._lblEmployee.TabIndex = 2;
            this._lblEmployee.Text = "Employees";
            // 
            // _chkUser
            // 
            this._chkUser.Location = new System.Drawing.Point(8, 32);
            this._chkUser.Name = "_chkUser";
            this._chkUser.Size = new System.Drawing.Size(112, 19);
            this._chkUser.TabIndex = 1;
            // 
            // lblUser
            // 
            this.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblUser.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblUser.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblUser.Location = new System.Drawing.Point(8, 16);
            this.lblUser.Name = "lblUser";
            this.lblUser.Size = new System.Drawing.Size(112, 16);
            this.lblUser.TabIndex = 0;
            this.lblUser.Text = "Users";
            // 
            // Messenger
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(528, 278);
            this.Controls.Add(this._rbtTeam);
            this.Controls.Add(this._rbtComputer);
            this.Controls.Add(this._rbtRoom);
            this.Controls.Add(this._rbtOffice);
            this.Controls.Add(this._rbtEmployee);
            this.Controls.Add(this._rbtUser);

            this.Controls.Add(this._grpSend);

            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "Messenger";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Messenger";
            this._grpSend.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion " Windows Form Designer generated code "

        #region InitApp
        /// <summary>
        /// Wires the communication events before Connect and RecieveLists, so any message raised by
        /// those calls already reaches the handler. It then registers the active user and enables
        /// the radio buttons for whichever active ids are set.
        /// </summary>
        public void InitApp()
        {
            communication = new OPUS.Main.Communication();
            // All three events share one handler, which tells them apart by the message's
            // MessageType, not by which event fired.
            communication.ReceivedMessage += new OPUS.Main.MessengerEventHandler(communication_ReceivedMessage);
            // The server's LOGON and LOGOFF (MessageType's Register and Quit) come on their own events.
            communication.LogOnMessage += new OPUS.Main.MessengerEventHandler(communication_ReceivedMessage);
            communication.LogOffMessage += new OPUS.Main.MessengerEventHandler(communication_ReceivedMessage);
            // Connect runs before RecieveLists and before the Register send below, so the requests
            // go over an opened connection.
            communication.Connect();
            communication.RecieveLists();

            _opusGlobal = OPUS.Global.OpusGlobal.Instance();
            // Only a positive UserID registers here. This Register carries the user's ShortName,
            // while ActiveUserChanged sends an empty name.
            if (_opusGlobal.ActiveUser.UserID > 0)
            {
                _curUserID = _opusGlobal.ActiveUser.UserID;
                _rbtUser.Enabled = true;
                communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(_opusGlobal.ActiveUser.UserID, OPUS.Data.Main.ParticipantType.User, _opusGlobal.ActiveUser.ShortName,OPUS.Data.Main.MessageType.Register));
            }
            // The employee id is stored and its radio button enabled, but no Register is sent
            // here. A later ActiveEmployeeChanged will still send Quit for this id, because the
            // field is non-zero.
            if (_opusGlobal.ActiveEmployee.ActorID > 0)
            {
                _curEmpID = _opusGlobal.ActiveEmployee.ActorID;
                _rbtEmployee.Enabled = true;
              
            }
            // Office ids are accepted when they are neither 0 nor -1, not by a positive test. For
            // example, an OfficeID of -2 passes and enables the office button.
            if (_opusGlobal.ActiveOffice.OfficeID != 0 && _opusGlobal.ActiveOffice.OfficeID != -1)
            {
                _curOfficeID = _opusGlobal.ActiveOffice.OfficeID;
                _rbtOffice.Enabled = true;
               
            }

            // The team id is stored and its button enabled, but no change handler for teams is
            // subscribed below.
            if (_opusGlobal.ActiveTeam.TeamID > 0)
            {
                _curTeamID = _opusGlobal.ActiveTeam.TeamID;
                _rbtTeam.Enabled = true;
            }
            // Only user, employee and office changes are subscribed. Each handler re-registers
            // with communication whenever OpusGlobal reports a change.
            _opusGlobal.ActiveUserChanged += new EventHandler(ActiveUserChanged);
            _opusGlobal.ActiveEmployeeChanged += new EventHandler(ActiveEmployeeChanged);
            _opusGlobal.ActiveOfficeChanged += new EventHandler(ActiveOfficeChanged);
        }

        /// <summary>
        /// Builds the manifest resource name by prefixing "OPUS.UI.Main.Images." to the given name.
        /// For example, "send.png" becomes "OPUS.UI.Main.Images.send.png".
        /// GetManifestResourceStream returns null when no embedded resource has that exact name.
        /// </summary>
        private static Stream GetImageStream(string resourceName)
        {
            return Assembly.GetExecutingAssembly().GetManifestResourceStream("OPUS.UI.Main.Images." + resourceName);

            


        }
        #endregion

        #region Public Properties
        /// <summary>
        /// Each setter only replaces the field; the control already placed in _grpSend stays on the
        /// form. The receive handler adds and removes items on whichever control the field then
        /// points to.
        /// </summary>
        public CheckedListBox UserListBox
        {
            get
            {
                return this._chkUser;
            }
            set
            {
                this._chkUser = value;
            }
        }
        public CheckedListBox EmployeeListBox
        {
            get
            {
                return this._chkEmployee;
            }
            set
            {
                this._chkEmployee = value;
            }
        }
        public CheckedListBox OfficeListBox
        {
            get
            {
                return this._chkOffice;
            }
            set
            {
                this._chkOffice = value;
            }
        }
        public CheckedListBox RoomListBox
        {
            get
            {
                return this._chkRoom;
            }
            set
            {
                this._chkRoom = value;
            }
        }
        public CheckedListBox ComputerListBox
        {
            get
            {
                return this._chkComputer;
            }
            set
            {
                this._chkComputer = value;
            }
        }
        public OpusButton SendButton
        {
            get
            {
                return this._cmdSend;
            }
            set
            {
                this._cmdSend = value;
            }
        }
        public TextBox MessageOutTextBox
        {
            get
            {
                return this._txtMessageOut;
            }
            set
            {
                this._txtMessageOut = value;
            }
        }
        public RichTextBox MessageInTextBox
        {
            get
            {
                return this._rtbMessageIn;
            }
            set
            {
                this._rtbMessageIn = value;
            }
        } 
        #endregion

      
        /// <summary>
        /// Has the EventHandler signature so it can be attached to a menu item's Click; it shows
        /// this form, and the connection made in the constructor is already live.
        /// </summary>
        public void MessengerItem_Click(object sender, EventArgs e)
        {

            this.Show();
        }


        #region CCash Events
        /// <summary>
        /// Swaps the registered user. For example, with _curUserID 5 and a new active UserID 7, it
        /// sends Quit(5), then Register(7), and stores 7. With a new UserID of 0, it sends Quit(5),
        /// disables the button and stores 0.
        /// </summary>
        private void ActiveUserChanged(object sender, EventArgs e)
        {
            try
            {

                // A Quit goes out only when an id was held, so a first login after 0 sends just a
                // Register.
                if (this._curUserID != 0)
                {
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._curUserID, OPUS.Data.Main.ParticipantType.User, "", OPUS.Data.Main.MessageType.Quit));
                }
                // This test is != 0, whereas InitApp requires > 0, so a negative UserID registers
                // here but not at start-up.
                if (this._opusGlobal.ActiveUser.UserID != 0)
                {
                    this._rbtUser.Enabled = true;
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._opusGlobal.ActiveUser.UserID, OPUS.Data.Main.ParticipantType.User, "", OPUS.Data.Main.MessageType.Register));
                    // The id is stored only after the send returns. If SendMessage throws, the
                    // empty catch swallows it and _curUserID keeps the old id, although the button
                    // has already been enabled.
                    this._curUserID = this._opusGlobal.ActiveUser.UserID;
                }
                else
                {
                    this._rbtUser.Enabled = false;
                    this._curUserID = 0;

                }

            }

            catch
            {
            }

        }

        /// <summary>
        /// Same Quit-then-Register swap as ActiveUserChanged, keyed on ActiveEmployee.ActorID and
        /// ParticipantType.Employee. Any exception is swallowed, leaving _curEmpID at its old
        /// value.
        /// </summary>
        private void ActiveEmployeeChanged(object sender, EventArgs e)
        {
            try
            {
                if (this._curEmpID != 0)
                {
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._curEmpID, OPUS.Data.Main.ParticipantType.Employee, "", OPUS.Data.Main.MessageType.Quit));
                }
                if (this._opusGlobal.ActiveEmployee.ActorID != 0)
                {
                    this._rbtEmployee.Enabled = true;
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._opusGlobal.ActiveEmployee.ActorID, OPUS.Data.Main.ParticipantType.Employee, "", OPUS.Data.Main.MessageType.Register));
                    this._curEmpID = this._opusGlobal.ActiveEmployee.ActorID;
                }
                else
                {
                    this._rbtEmployee.Enabled = false;
                    this._curEmpID = 0;

                }

            }
            catch
            {
            }
        }

        /// <summary>
        /// Same swap for offices, with two different tests. Quit is sent only for a positive held
        /// id, while Register accepts any id except 0 and -1.
        /// </summary>
        private void ActiveOfficeChanged(object sender, EventArgs e)
        {
            try
            {
                if (this._curOfficeID > 0)
                {
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._curOfficeID, OPUS.Data.Main.ParticipantType.Office, "", OPUS.Data.Main.MessageType.Quit));
                }
                // Mirrors the InitApp test, so 0 and -1 both mean no active office and clear
                // _curOfficeID to 0.
                if (this._opusGlobal.ActiveOffice.OfficeID != 0 && this._opusGlobal.ActiveOffice.OfficeID != -1)
                {
                    this._rbtOffice.Enabled = true;

                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._opusGlobal.ActiveOffice.OfficeID, OPUS.Data.Main.ParticipantType.Office, "", OPUS.Data.Main.MessageType.Register));
                    this._curOfficeID = this._opusGlobal.ActiveOffice.OfficeID;
                }
                else
                {
                    this._rbtOffice.Enabled = false;
                    this._curOfficeID = 0;

                }

            }
            catch
            {
            }
        }

        /// <summary>
        /// Same swap for computers, reading OpusGlobal.ActiveComputer.ComputerID and using
        /// ParticipantType.Computer.
        /// </summary>
        private void ActiveComputerChanged(object sender, EventArgs e)
        {
            try
            {

                if (this._curComputerID != 0)
                {
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._curComputerID, OPUS.Data.Main.ParticipantType.Computer, "", OPUS.Data.Main.MessageType.Quit));
                }
                if (this._opusGlobal.ActiveComputer.ComputerID != 0)
                {
                    this._rbtComputer.Enabled = true;
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._opusGlobal.ActiveComputer.ComputerID, OPUS.Data.Main.ParticipantType.Computer, "", OPUS.Data.Main.MessageType.Register));
                    this._curComputerID = this._opusGlobal.ActiveComputer.ComputerID;
                }
                else
                {
                    this._rbtComputer.Enabled = false;
                    this._curComputerID = 0;

                }

            }

            catch
            {
            }
        }

        /// <summary>
        /// Same swap for rooms, reading OpusGlobal.ActiveRoom.RoomID and using
        /// ParticipantType.Room.
        /// </summary>
        private void ActiveRoomChanged(object sender, EventArgs e)
        {
            try
            {

                if (this._curRoomID != 0)
                {
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._curRoomID, OPUS.Data.Main.ParticipantType.Room, "", OPUS.Data.Main.MessageType.Quit));
                }
                if (this._opusGlobal.ActiveRoom.RoomID != 0)
                {
                    this._rbtRoom.Enabled = true;
                    communication.SendMessage(new OPUS.Data.Main.OpusMessengerObject(this._opusGlobal.ActiveRoom.RoomID, OPUS.Data.Main.ParticipantType.Room, "", OPUS.Data.Main.MessageType.Register));
                    this._curRoomID = this._opusGlobal.ActiveRoom.RoomID;
                }
                else
                {
                    this._rbtRoom.Enabled = false;
                    this._curRoomID = 0;

                }

            }

            catch
            {
            }
        }
        #endregion
        private void _cmdSend_Click(object sender, EventArgs e)
        {

        }

        #region Translate
        /// <summary>
        /// Captions come from two sources: generated Resources properties and frmBase's GetString
        /// with a key and default text. If any lookup throws, the empty catch stops the rest, and
        /// the remaining controls keep their InitializeComponent text.
        /// </summary>
        private void Translate()
        {
            try
            {
                this._rbtTeam.Text = OPUS.UI.Main.Properties.Resources.Messenger_rbtTeam_Text;
                this._rbtComputer.Text = OPUS.UI.Main.Properties.Resources.Messenger_rbtComputer_Text;
                this._rbtRoom.Text = OPUS.UI.Main.Properties.Resources.Messenger_rbtRoom_Text;
                this._rbtOffice.Text = OPUS.UI.Main.Properties.Resources.Messenger_rbtOffice_Text;
                this._rbtEmployee.Text = OPUS.UI.Main.Properties.Resources.Messenger_rbtEmployee_Text;
                this._rbtUser.Text = OPUS.UI.Main.Properties.Resources.Messenger_rbtUser_Text;
                this._grpSend.Text = OPUS.UI.Main.Properties.Resources.Messenger_grpSend_Text;
                this._cmdSend.Text = GetString("cmdSend_Text", "&Send", false);
                this._lblTeam.Text = OPUS.UI.Main.Properties.Resources.Messenger_lblTeam_Text;
                this._lblComputer.Text = GetString("ResText_Computers", "Computers", false);
                this._lblRoom.Text = OPUS.UI.Main.Properties.Resources.Messenger_lblRoom_Text;
                this._lblOffice.Text = OPUS.UI.Main.Properties.Resources.Messenger_lblOffice_Text;
                this._lblEmployee.Text = GetString("ResText_Employees", "Employees", false);
                this.lblUser.Text = GetString("ResText_Users", "Users", false);
                this.Text = OPUS.UI.Main.Properties.Resources.Messenger_Text;
            }
            catch
            {
            }
        }
        #endregion Translate

        /// <summary>
        /// Dispatches on MessageType. Text appends to the incoming box, Register adds the whole
        /// message object to a list, and Quit removes the first list entry with the same SenderID.
        /// Other types are ignored.
        /// </summary>
        private void communication_ReceivedMessage(object sender, OPUS.Main.MessageArgs e)
        {

            OPUS.Data.Main.OpusMessengerObject oMsg = e.OpusMessengerObject;
            switch (oMsg.MessageType)
            {
                case OPUS.Data.Main.MessageType.Text:

                        // A newline is written only between messages, so the box never starts with
                        // an empty line. Each entry reads "From : sender To : receiver ::
                        // message".
                        if (this._rtbMessageIn.Text == "")
                        {
                            this._rtbMessageIn.AppendText("From : " + oMsg.SenderDisplayedName + " To : " + oMsg.ReceiverDisplayedName +
                            " :: " + oMsg.Message);
                        }
                        else
                        {
                            this._rtbMessageIn.AppendText(System.Environment.NewLine);
                            this._rtbMessageIn.AppendText("From : " + oMsg.SenderDisplayedName + " To : " + oMsg.ReceiverDisplayedName +
                            " :: " + oMsg.Message);
                        }

                    break;
                case OPUS.Data.Main.MessageType.Register:
                    // Sender types not listed here, such as Team, fall through, so no list ever
                    // receives them. The team list is not filled by this handler.
                    switch (oMsg.SenderType)
                    {
                        case OPUS.Data.Main.ParticipantType.User:
                            // The message object itself becomes the list item, so the list shows
                            // its ToString(). The Quit branch later relies on every item being an
                            // OpusMessengerObject when it casts.
                            this._chkUser.Items.Add(oMsg);
                            break;
                        case OPUS.Data.Main.ParticipantType.Computer:
                            this._chkComputer.Items.Add(oMsg);
                            break;
                        case OPUS.Data.Main.ParticipantType.Employee:
                            this._chkEmployee.Items.Add(oMsg);
                            break;
                        case OPUS.Data.Main.ParticipantType.Office:
                            this._chkOffice.Items.Add(oMsg);
                            break;
                        case OPUS.Data.Main.ParticipantType.Room:
                            this._chkRoom.Items.Add(oMsg);
                            break;
                    }
                    break;
                case OPUS.Data.Main.MessageType.Quit:

                    // Starts with a new, empty list, so a sender type with no case gives a count
                    // of 0 and the removal loop does nothing.
                    CheckedListBox _cbn = new CheckedListBox();
                    switch (oMsg.SenderType)
                    {
                        case OPUS.Data.Main.ParticipantType.User:
                            _cbn = this._chkUser;
                            break;
                        case OPUS.Data.Main.ParticipantType.Computer:
                            _cbn = this._chkComputer;
                            break;
                        case OPUS.Data.Main.ParticipantType.Employee:
                            _cbn = this._chkEmployee;
                            break;
                        case OPUS.Data.Main.ParticipantType.Office:
                            _cbn = this._chkOffice;
                            break;
                        case OPUS.Data.Main.ParticipantType.Room:
                            _cbn = this._chkRoom;
                            break;
                    }

                    // The count is read once. This is safe only because the loop breaks right
                    // after RemoveAt, before the shortened list is indexed again.
                    int _count = _cbn.Items.Count;
                    for (int i = 0; i < _count; i++)
                    {
                        // Matches on SenderID alone and removes only the first hit. For example,
                        // with ids [3, 5, 5] and a Quit from 5, index 1 is removed, leaving [3,
                        // 5].
                        if (((OPUS.Data.Main.OpusMessengerObject)_cbn.Items[i]).SenderID == oMsg.SenderID)
                        {
                            _cbn.Items.RemoveAt(i);
                            break;
                        }
                    }

                    break;

            }
        }

        #endregion

    }

}
