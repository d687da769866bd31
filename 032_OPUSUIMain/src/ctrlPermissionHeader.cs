/*
 * A white, fixed-size header control whose only content is a bold label. Callers set HeaderName to
 * show a title.
 */
namespace OPUS.UI.Main
{
    #region Using Directives

    using System.Drawing;
    using System.Windows.Forms;

    using OPUS.UI;
    using General;
    using OPUS.BusinessLogic;

    #endregion



    public class ctrlPermissionHeader  : ctrlBase
    {
		#region Members

        private OpusLabel lblName;

		#endregion


        public ctrlPermissionHeader()
        {
            InitializeComponent();
           
        }

        #region Methodes


        /// <summary>
        /// Reads and writes the label text directly, so the placeholder "&lt;lblName&gt;" shows
        /// until a value is set.
        /// </summary>
        public string HeaderName
        {
            set
            {
                this.lblName .Text  = value;
            }
            get
            {
                return this.lblName.Text;
            }
        }


        #endregion


        /// <summary>
        /// Builds the label and sizes the control to 424 by 30.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblName = new OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // lblName
            // 
            this.lblName.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.lblName.Location = new Point(8, 8);
            this.lblName.Name = "lblName";
            this.lblName.Size = new Size(248, 16);
            this.lblName.TabIndex = 0;
            this.lblName.Text = "<lblName>";
            // 
            // ctrlPermissionHeader
            // 
            this.BackColor = Color.White;
            this.Controls.Add(this.lblName);
            this.Name = "ctrlPermissionHeader";
            this.Size = new Size(424, 30);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
