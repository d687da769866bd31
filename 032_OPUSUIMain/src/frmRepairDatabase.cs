/*
 * Offers three repair actions (views, stored procedures, and tables, relabelled SF in one mode),
 * each reporting progress on the shared progress bar. The constructor used picks the route. The
 * login constructor leaves _isServiceFunction false, so each click goes to the matching frmLogin
 * method. The service constructor stores the flag, and each click then builds a new DBManager and
 * calls its plain-text repair method. Errors on the service route go to HandleError.
 */
using System;
using System.Windows.Forms;
using OPUS.UI.General; 
using OPUS.Global;
using OPUS.DataAccess;

namespace OPUS.UI.Main
{
    public class frmRepairDatabase : OPUS.UI.General.frmBase 
    {
        private OpusButton cmdRepairViews;
        private OpusButton cmdRepairSP;
        private System.ComponentModel.IContainer components;
        private OpusButton cmdRepairDB;
        private ProgressBar progressBarControl1;
        
        private OpusGlobal _opusGlobal;
        /// <summary>
        /// Set only by the login constructor; the non-service branches call through it.
        /// </summary>
        private frmLogin _frmLogin;

        /// <summary>
        /// Stays false when the login constructor is used, which routes every click to frmLogin.
        /// </summary>
        private bool _isServiceFunction; 

      	public frmRepairDatabase(frmLogin frmLogin, OpusGlobal opusGlobal )
        {
            // Set before InitializeComponent; the designer code does not assign StartPosition, so
            // CenterParent stays in effect.
            this.StartPosition = FormStartPosition.CenterParent;
            InitializeComponent();
            _frmLogin = frmLogin;
            _opusGlobal = opusGlobal; 

        }


        public frmRepairDatabase(bool isServiceFunction, OpusGlobal opusGlobal, string title)
        {
            this.StartPosition = FormStartPosition.CenterParent;
            InitializeComponent();
            this.Text = title;
            // In service mode the Tables button gets this label, and its click handler then calls
            // RepairSFPlainText instead of frmLogin.RepairDatabase.
            cmdRepairDB.Text = "SF";
            
            _isServiceFunction = isServiceFunction;
            _opusGlobal = opusGlobal; 
        }

        private void cmdRepairViews_Click(object sender, EventArgs e)
        {
            if (_isServiceFunction )
            {
                try
                {
                    // A fresh DBManager is built for each click from the running product version,
                    // the application build and the current login info; nothing is kept between
                    // clicks.
                    OPUS.DataAccess.DBManager dbManager = new OPUS.DataAccess.DBManager(Application.ProductVersion, _opusGlobal.App.Build, _opusGlobal.LoginInfo);
                    dbManager.RepairViewsPlainText(progressBarControl1);
                }
                catch (Exception ex)
                {
                    // An exception stops the repair where it was reached and is passed to
                    // HandleError instead of leaving the click handler.
                    HandleError(ex); 
                }
                
            }
            else
            {
                // Delegates to the login form with the same progress bar; no exception is caught
                // on this route.
                _frmLogin.RepairViews(_opusGlobal, progressBarControl1);
            }
        }

        private void cmdRepairSP_Click(object sender, EventArgs e)
        {
            if (_isServiceFunction)
            {
                try
                {
                    OPUS.DataAccess.DBManager dbManager = new OPUS.DataAccess.DBManager(Application.ProductVersion, _opusGlobal.App.Build, _opusGlobal.LoginInfo);
                    dbManager.RepairSPPlainText(progressBarControl1);
                }
                catch (Exception ex)
                {
                    HandleError(ex); 
                }
            }
            else
            {
                _frmLogin.RepairSP(_opusGlobal, progressBarControl1);
            }
        }

        private void cmdRepairDB_Click(object sender, EventArgs e)
        {
            if (_isServiceFunction)
            {
                try
                {
                    OPUS.DataAccess.DBManager dbManager = new OPUS.DataAccess.DBManager(Application.ProductVersion, _opusGlobal.App.Build, _opusGlobal.LoginInfo);
                    dbManager.RepairSFPlainText(progressBarControl1);   
                }
                catch (Exception ex)
                {
                    HandleError(ex); 
                }
            }
            else
            {
                _frmLogin.RepairDatabase(_opusGlobal, progressBarControl1);
            }
        }

        #region Windows Forms Designer generated code
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.cmdRepairViews = new OPUS.UI.General.OpusButton();
            this.cmdRepairSP = new OPUS.UI.General.OpusButton();
            this.cmdRepairDB = new OPUS.UI.General.OpusButton();
            this.progressBarControl1 = new System.Windows.Forms.ProgressBar();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdRepairViews
            // 
            this.cmdRepairViews.BackColor = System.Drawing.Color.Transparent;
            this.cmdRepairViews.DockingControl = null;
            this.cmdRepairViews.Location = new System.Drawing.Point(13, 66);
            this.cmdRepairViews.Name = "cmdRepairViews";
            this.cmdRepairViews.Size = new System.Drawing.Size(75, 23);
            this.cmdRepairViews.TabIndex = 0;
            this.cmdRepairViews.Text = "Views";
            this.cmdRepairViews.UseVisualStyleBackColor = false;
            this.cmdRepairViews.Click += new System.EventHandler(this.cmdRepairViews_Click);
            // 
            // cmdRepairSP
            // 
            this.cmdRepairSP.BackColor = System.Drawing.Color.Transparent;
            this.cmdRepairSP.DockingControl = null;
            this.cmdRepairSP.Location = new System.Drawing.Point(94, 66);
            this.cmdRepairSP.Name = "cmdRepairSP";
            this.cmdRepairSP.Size = new System.Drawing.Size(75, 23);
            this.cmdRepairSP.TabIndex = 1;
            this.cmdRepairSP.Text = "SP";
            this.cmdRepairSP.UseVisualStyleBackColor = false;
            this.cmdRepairSP.Click += new System.EventHandler(this.cmdRepairSP_Click);
            // 
            // cmdRepairDB
            // 
            this.cmdRepairDB.BackColor = System.Drawing.Color.Transparent;
            this.cmdRepairDB.DockingControl = null;
            this.cmdRepairDB.Location = new System.Drawing.Point(175, 66);
            this.cmdRepairDB.Name = "cmdRepairDB";
            this.cmdRepairDB.Size = new System.Drawing.Size(75, 23);
            this.cmdRepairDB.TabIndex = 2;
            this.cmdRepairDB.Text = "Tables";
            this.cmdRepairDB.UseVisualStyleBackColor = false;
            this.cmdRepairDB.Click += new System.EventHandler(this.cmdRepairDB_Click);
            // 
            // progressBarControl1
            // 
            this.progressBarControl1.Location = new System.Drawing.Point(13, 27);
            this.progressBarControl1.Name = "progressBarControl1";
            this.progressBarControl1.Size = new System.Drawing.Size(234, 18);
            this.progressBarControl1.TabIndex = 3;
            // 
            // frmRepairDatabase
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(259, 101);
            this.Controls.Add(this.progressBarControl1);
            this.Controls.Add(this.cmdRepairDB);
            this.Controls.Add(this.cmdRepairSP);
            this.Controls.Add(this.cmdRepairViews);
            this.Name = "frmRepairDatabase";
            this.Text = "Repair database";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion

    }
}
