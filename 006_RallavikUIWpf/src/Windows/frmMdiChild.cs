/*
 * A WinForms MDI child form that hosts a WPF page inside an ElementHost through a UcPageWrapper.
 * LoadContent records the page type, copies the page's title and minimum size, and installs the
 * wrapper; the Shown and Resize handlers then copy the form's size onto the page. The host stays
 * hidden from construction until Load, where the close button text is also translated. When the
 * form closes while hosting frmMessageCentral, an audit record is written for the active employee
 * and business.
 */
using System;
using System.Data.SqlClient;
using System.ComponentModel;
using System.Drawing;
using OPUS.UI.General;
using System.Windows.Forms.Integration;
using Rallavik.UI.Wpf.UserControls;

namespace Rallavik.UI.Wpf.Windows
{
    public class frmMdiChild : frmBase
    {

        /// <summary>
        /// Set by LoadContent to the runtime type of the hosted page; it stays null until content
        /// is loaded.
        /// </summary>
        public System.Type childtype;

        private System.ComponentModel.IContainer components;

        private ElementHost elementHost1;
        private OpusButton btnClose;

        public frmMdiChild()
        {
            this.InitializeComponent();
            // Load makes the host visible again, after Translate has run.
            this.elementHost1.Visible = false;
            this.Load += new EventHandler(frmMdiChild_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(frmMdiChild_FormClosing);
            this.Resize += new EventHandler(frmMdiChild_Resize);
            this.Shown += new EventHandler(frmMdiChild_Shown);
        }

        void frmMdiChild_Shown(object sender, EventArgs e)
        {
            this.ResizeChildForm();
        }

        void frmMdiChild_Load(object sender, EventArgs e)
        {
            this.Translate();
            this.elementHost1.Visible = true;
        }

        void frmMdiChild_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            this.AuditClose();
        }

        private void Translate()
        {
            this.btnClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
        }

        void frmMdiChild_Resize(object sender, EventArgs e)
        {
            this.ResizeChildForm();
        }

        /// <summary>
        /// Does nothing until LoadContent has set a wrapper. The frame content must be a pageBase
        /// for the cast to succeed. It copies the form's outer Width and Height, not its client
        /// size.
        /// </summary>
        public void ResizeChildForm()
        {
            Rallavik.UI.Wpf.UserControls.UcPageWrapper ucWrapper = (UcPageWrapper)this.elementHost1.Child;

            if (ucWrapper != null)
            {
                Rallavik.UI.Wpf.Base.pageBase page = (Rallavik.UI.Wpf.Base.pageBase)ucWrapper.Frame1.Content;
                if (page != null)
                {
                    page.Width = this.Width;
                    page.Height = this.Height;
                }
            }
        }

        public void LoadContent(System.Windows.Controls.Page page)
        {
            childtype = page.GetType();
            this.Text = page.Title;
            // The double minimums are truncated to int, so a MinWidth of 300.7 becomes 300.
            this.MinimumSize = new Size((int)page.MinWidth, (int)page.MinHeight);
            Rallavik.UI.Wpf.UserControls.UcPageWrapper frame = new Rallavik.UI.Wpf.UserControls.UcPageWrapper();
            frame.LoadContent(page);
            this.elementHost1.Child = frame;
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Called from FormClosing, so the audit entry is written before the form closes, whichever
        /// way it was closed.
        /// </summary>
        private void AuditClose()
        {
            Rallavik.UI.Wpf.UserControls.UcPageWrapper ucWrapper = (UcPageWrapper)this.elementHost1.Child;

            if (ucWrapper != null)
            {
                Rallavik.UI.Wpf.Base.pageBase page = (Rallavik.UI.Wpf.Base.pageBase)ucWrapper.Frame1.Content;
                if (page.GetType() == typeof(Rallavik.UI.Wpf.Windows.frmMessageCentral))
                {
                    // Writes an eToClose audit entry with marked severity against the diary table,
                    // using the current employee's and business's ActorIDs.
                    OPUS.Global.OpusGlobal.Instance().AuditAddRecord(null, new OPUS.Global.OpusAuditEventArgs(OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID, OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, 0, OPUS.Main.AuditTable.tDiary, 0, 0, OPUS.Main.AuditType.tText, OPUS.Main.AuditEvent.eToClose, OPUS.Main.AuditSeverity.sMarked, "Close message central", false));
                }
            }

        }

        /// <summary>
        /// Nettoyage des ressources utilisées.
        /// </summary>
        /// <param name="disposing">true si les ressources managées doivent être supprimées ; sinon, false.</param>
        protected override void Dispose(bool disposing)
        {
            // Releases the designer container's components only when called from Dispose, then
            // lets the base class release its own resources.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Code généré par le Concepteur Windows Form


        /// Méthode requise pour la prise en charge du concepteur - ne modifiez pas
        /// le contenu de cette méthode avec l'éditeur de code.
        private void InitializeComponent()
        {
            this.elementHost1 = new System.Windows.Forms.Integration.ElementHost();
            this.btnClose = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // elementHost1
            // 
            this.elementHost1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.elementHost1.Location = new System.Drawing.Point(0, 0);
            this.elementHost1.Name = "elementHost1";
            this.elementHost1.Size = new System.Drawing.Size(784, 562);
            this.elementHost1.TabIndex = 0;
            this.elementHost1.Text = "elementHost1";
            this.elementHost1.Child = null;
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(697, 520);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 30);
            this.btnClose.TabIndex = 1;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // frmMdiChild
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(784, 562);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.elementHost1);
            this.DoubleBuffered = true;
            this.Name = "frmMdiChild";
            this.Text = "Form1";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
