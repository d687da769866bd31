/*
 * Group box control that switches between two stored sizes. Focus entering the box, or a click on
 * its corner button, grows it and brings it to the front; focus leaving, or a second click,
 * shrinks it. The button's image (index 1 expanded, 0 collapsed) marks the state, and the button
 * is kept 25 pixels from the bottom-right corner on resize.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Infragistics.Win.Misc;

namespace OPUS.UI.General 
{
    /// <summary>
    /// Group box that expands on enter and collapses on leave.
    /// </summary>
    [ToolboxBitmap(typeof(GroupBox))]
    public class ExpandableGroupBox : System.Windows.Forms.GroupBox
    {
        private System.Windows.Forms.ImageList imageList1;
        /// <summary>
        /// Starts false, so the first Enter expands the box. Only Expand and Collapse change it.
        /// </summary>
        private bool expanded;
        private Size expandedSize = new System.Drawing.Size(100,250);
        private Size collapsedSize = new System.Drawing.Size(100,150);
        private Infragistics.Win.Misc.UltraButton btnExpandCollapse;
        private System.ComponentModel.IContainer components;
        
        public ExpandableGroupBox()
        {
            InitializeComponent();
            // InitializeComponent creates the button without adding it, so it is added here to
            // appear inside the box.
            this.Controls.Add(this.btnExpandCollapse);
        }


        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Infragistics.Win.Appearance appearance19 = new Infragistics.Win.Appearance();
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(ExpandableGroupBox));
            this.btnExpandCollapse = new Infragistics.Win.Misc.UltraButton();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            // 
            // btnExpandCollapse
            // 
            this.btnExpandCollapse.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            appearance19.Image = 0;
            appearance19.ImageHAlign = Infragistics.Win.HAlign.Center;
            appearance19.ImageVAlign = Infragistics.Win.VAlign.Middle;
            this.btnExpandCollapse.Appearance = appearance19;
            this.btnExpandCollapse.ImageList = this.imageList1;
            this.btnExpandCollapse.Location = new System.Drawing.Point(122, 17);
            this.btnExpandCollapse.Name = "btnExpandCollapse";
            this.btnExpandCollapse.Size = new System.Drawing.Size(20, 20);
            this.btnExpandCollapse.TabIndex = 0;
            this.btnExpandCollapse.Click += new System.EventHandler(this.ultraButton1_Click);
            // 
            // imageList1
            // 
            this.imageList1.ImageSize = new System.Drawing.Size(16, 16);
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            // 
            // ExpandableGroupBox
            // 
            this.BackColor = System.Drawing.Color.Transparent;
            this.Size = new System.Drawing.Size(100, 124);
            this.Text = "ExpandableGroupBox";
            this.SizeChanged += new System.EventHandler(this.ExpandIt_SizeChanged);
            this.Enter += new System.EventHandler(this.ExpandableGroupBox_Enter);
            this.Leave += new System.EventHandler(this.ExpandableGroupBox_Leave);

        }

        public void Collapse()
        {
            expanded = false;
            this.Size = collapsedSize;
            this.btnExpandCollapse.Appearance.Image = this.btnExpandCollapse.ImageList.Images[0];
            // Collapse has no early return, so it resets the size and image even when the box is
            // already collapsed.
            RepositionExpandCollapseButton();
        }

        public void Expand()
        {
            // Expand does not move the button itself. The SizeChanged handler does that when the
            // size actually changes.
            if (expanded) return;
            this.Size = expandedSize;
            expanded = true;
            this.btnExpandCollapse.Appearance.Image =this.btnExpandCollapse.ImageList.Images[1];
            this.BringToFront();
            
        }

        public Size SizeExpanded{
            get{return expandedSize;}
            set {expandedSize = value;}
        }
        
        public Size SizeCollapsed{
            get{return collapsedSize;}
            set {collapsedSize = value;}
        }

        private void RepositionExpandCollapseButton()
        {
            // Example: at the default collapsed size of 100 by 150, the button sits at (75, 125).
            this.btnExpandCollapse.Location = new Point(this.Size.Width - 25, this.Size.Height-25);
        }

        private void ultraButton1_Click(object sender, System.EventArgs e)
        {
            if (expanded)
            {
                Collapse();
            } 
            else
            {
                Expand();
            }
            
            // Repeats the positioning already done through Collapse and SizeChanged, covering
            // clicks where the size did not change.
            RepositionExpandCollapseButton();
            this.Invalidate();
        }

        private void ExpandIt_SizeChanged(object sender, System.EventArgs e)
        {
            RepositionExpandCollapseButton();
        }

        private void ExpandableGroupBox_Leave(object sender, System.EventArgs e)
        {
            Collapse();
        }

        private void ExpandableGroupBox_Enter(object sender, System.EventArgs e)
        {
            Expand();
        }
    }
}
