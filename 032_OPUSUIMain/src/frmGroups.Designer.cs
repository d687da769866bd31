namespace OPUS.UI.Main
{
    partial class frmGroups
    {
        private OPUS.UI.General.OpusButton _cmdOk;
        private OPUS.UI.General.OpusButton _cmdCancel;
        private OPUS.UI.General.OpusCheckedListBox otherCategoryListBox;
        private OPUS.UI.General.OpusLabel _lblToothRelated;
        private OPUS.UI.General.OpusLabel _lblOther;
        private OPUS.UI.General.OpusCheckedListBox toothCategoryListBox;
        private OPUS.UI.General.OpusCheckedListBox orthoCategoryListBox;
        private OPUS.UI.General.OpusLabel _lblOrtho;
        private OPUS.UI.General.OpusCheckedListBox surfaceCategoryListBox;
        private OPUS.UI.General.OpusLabel _lblSurfaceRelated;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this._cmdOk = new OPUS.UI.General.OpusButton();
            this._cmdCancel = new OPUS.UI.General.OpusButton();
            this.toothCategoryListBox = new OPUS.UI.General.OpusCheckedListBox();
            this.surfaceCategoryListBox = new OPUS.UI.General.OpusCheckedListBox();
            this.otherCategoryListBox = new OPUS.UI.General.OpusCheckedListBox();
            this._lblToothRelated = new OPUS.UI.General.OpusLabel();
            this._lblSurfaceRelated = new OPUS.UI.General.OpusLabel();
            this._lblOther = new OPUS.UI.General.OpusLabel();
            this.orthoCategoryListBox = new OPUS.UI.General.OpusCheckedListBox();
            this._lblOrtho = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // _cmdOk
            // 
            this._cmdOk.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this._cmdOk.BackColor = System.Drawing.Color.Transparent;
            this._cmdOk.DockingControl = null;
            this._cmdOk.Location = new System.Drawing.Point(535, 405);
            this._cmdOk.Name = "_cmdOk";
            this._cmdOk.Size = new System.Drawing.Size(80, 32);
            this._cmdOk.TabIndex = 8;
            this._cmdOk.Text = "OK";
            this._cmdOk.UseVisualStyleBackColor = false;
            this._cmdOk.Click += new System.EventHandler(this._cmdOk_Click);
            // 
            // _cmdCancel
            // 
            this._cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this._cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this._cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this._cmdCancel.DockingControl = null;
            this._cmdCancel.Location = new System.Drawing.Point(621, 405);
            this._cmdCancel.Name = "_cmdCancel";
            this._cmdCancel.Size = new System.Drawing.Size(80, 32);
            this._cmdCancel.TabIndex = 9;
            this._cmdCancel.Text = "Cancel";
            this._cmdCancel.UseVisualStyleBackColor = false;
            this._cmdCancel.Click += new System.EventHandler(this._cmdCancel_Click);
            // 
            // toothCategoryListBox
            // 
            this.toothCategoryListBox.CheckOnClick = true;
            this.toothCategoryListBox.Location = new System.Drawing.Point(176, 32);
            this.toothCategoryListBox.Name = "toothCategoryListBox";
            this.toothCategoryListBox.Size = new System.Drawing.Size(176, 364);
            this.toothCategoryListBox.Sorted = true;
            this.toothCategoryListBox.TabIndex = 3;
            // 
            // surfaceCategoryListBox
            // 
            this.surfaceCategoryListBox.CheckOnClick = true;
            this.surfaceCategoryListBox.Location = new System.Drawing.Point(0, 32);
            this.surfaceCategoryListBox.Name = "surfaceCategoryListBox";
            this.surfaceCategoryListBox.Size = new System.Drawing.Size(176, 364);
            this.surfaceCategoryListBox.Sorted = true;
            this.surfaceCategoryListBox.TabIndex = 1;
            // 
            // otherCategoryListBox
            // 
            this.otherCategoryListBox.CheckOnClick = true;
            this.otherCategoryListBox.Location = new System.Drawing.Point(352, 32);
            this.otherCategoryListBox.Name = "otherCategoryListBox";
            this.otherCategoryListBox.Size = new System.Drawing.Size(176, 364);
            this.otherCategoryListBox.Sorted = true;
            this.otherCategoryListBox.TabIndex = 5;
            // 
            // _lblToothRelated
            // 
            this._lblToothRelated.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._lblToothRelated.Location = new System.Drawing.Point(176, 8);
            this._lblToothRelated.Name = "_lblToothRelated";
            this._lblToothRelated.Size = new System.Drawing.Size(176, 24);
            this._lblToothRelated.TabIndex = 2;
            this._lblToothRelated.Text = "Tooth related:";
            // 
            // _lblSurfaceRelated
            // 
            this._lblSurfaceRelated.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._lblSurfaceRelated.Location = new System.Drawing.Point(0, 8);
            this._lblSurfaceRelated.Name = "_lblSurfaceRelated";
            this._lblSurfaceRelated.Size = new System.Drawing.Size(176, 24);
            this._lblSurfaceRelated.TabIndex = 0;
            this._lblSurfaceRelated.Text = "Surface related:";
            // 
            // _lblOther
            // 
            this._lblOther.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._lblOther.Location = new System.Drawing.Point(352, 8);
            this._lblOther.Name = "_lblOther";
            this._lblOther.Size = new System.Drawing.Size(176, 24);
            this._lblOther.TabIndex = 4;
            this._lblOther.Text = "Other:";
            // 
            // orthoCategoryListBox
            // 
            this.orthoCategoryListBox.CheckOnClick = true;
            this.orthoCategoryListBox.Location = new System.Drawing.Point(529, 32);
            this.orthoCategoryListBox.Name = "orthoCategoryListBox";
            this.orthoCategoryListBox.Size = new System.Drawing.Size(176, 364);
            this.orthoCategoryListBox.Sorted = true;
            this.orthoCategoryListBox.TabIndex = 7;
            // 
            // _lblOrtho
            // 
            this._lblOrtho.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._lblOrtho.Location = new System.Drawing.Point(525, 8);
            this._lblOrtho.Name = "_lblOrtho";
            this._lblOrtho.Size = new System.Drawing.Size(176, 24);
            this._lblOrtho.TabIndex = 6;
            this._lblOrtho.Text = "Ortho:";
            // 
            // frmGroups
            // 
            this.AcceptButton = this._cmdOk;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackColor = System.Drawing.SystemColors.Control;
            this.CancelButton = this._cmdCancel;
            this.ClientSize = new System.Drawing.Size(707, 445);
            this.Controls.Add(this._lblOrtho);
            this.Controls.Add(this.orthoCategoryListBox);
            this.Controls.Add(this._lblOther);
            this.Controls.Add(this._lblSurfaceRelated);
            this.Controls.Add(this._lblToothRelated);
            this.Controls.Add(this.otherCategoryListBox);
            this.Controls.Add(this.surfaceCategoryListBox);
            this.Controls.Add(this.toothCategoryListBox);
            this.Controls.Add(this._cmdCancel);
            this.Controls.Add(this._cmdOk);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Name = "frmGroups";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Choose treatment category";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
