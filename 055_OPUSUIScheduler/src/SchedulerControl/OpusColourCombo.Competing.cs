/*
 * A combo box lists every value of OPUSColours.BGColour as a small colour swatch beside its name.
 * FillColourCombo builds one CboColourItemOpus per enum value and binds the list through
 * DataSource, DisplayMember and ValueMember. OnDrawItem then paints each bound item from its
 * stored ARGB value and display name. The three binding properties are declared again only to hide
 * them from the designer, so the list is built in code rather than stored with the form.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler.SchedulerControl
{
    [ToolboxBitmap(typeof(System.Windows.Forms.ComboBox))]
    public class OpusColourCombo : System.Windows.Forms.ComboBox
    {
        /// <summary>
        /// Browsable(false) keeps DataSource out of the property grid, and Hidden serialization
        /// stops the designer writing it into the form's generated code; get and set pass straight
        /// to the base combo box.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DefaultValue(null)]
        new public System.Object DataSource
        {
            get { return base.DataSource; }
            set { base.DataSource = value; }
        }
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DefaultValue("")]
        new public System.String DisplayMember
        {
            get { return base.DisplayMember; }
            set { base.DisplayMember = value; }
        }
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DefaultValue("")]
        new public System.String ValueMember
        {
            get { return base.ValueMember; }
            set { base.ValueMember = value; }
        }

        #region Constructor

        /// <summary>
        /// Outside design mode the list is filled as soon as the control is built, so callers need
        /// not call FillColourCombo first.
        /// </summary>
        public OpusColourCombo()
            : base()
        {
            if (!DesignMode)
            {
                FillColourCombo();
            }
        }

        #endregion

        #region Public Methods

        public void FillColourCombo()
        {
            // The below 3 members create problems when the control is 
            // in design mode since databinding is invalid.
            // Also the designer will retain any items added by the main form editor aswell.
            // Since it's copied to 'run-time resources'.

            DataSource = null;
            // Items.Clear() is only allowed while no DataSource is bound, which is why the binding
            // is dropped on the line before.
            Items.Clear();
            Text = "";


            List<CboColourItemOpus> items = new List<CboColourItemOpus>();

            foreach (OPUSColours.BGColour col in Enum.GetValues(typeof(OPUSColours.BGColour)))
            {
                Color c = OPUSColours.GetDarkColour(col);
                int ID;
                // The enum value's hash code becomes the item's ID, which is the value exposed
                // through ValueMember.
                ID = col.GetHashCode();
                string display;
                display = OPUSColours.GetBGColourName(col);
                string argbRGB;
                argbRGB = "";
                int argbColour;
                // The dark shade of each colour is stored as a packed ARGB int, and OnDrawItem
                // turns it back into a Color with Color.FromArgb.
                argbColour = c.ToArgb();

                CboColourItemOpus item = new CboColourItemOpus(ID, display, argbRGB, argbColour);
                items.Add(item);
            }

            // Binding the finished list replaces any earlier items, so calling this again rebuilds
            // the same entries; the two member names must match properties of CboColourItemOpus,
            // because binding looks them up by name.
            DataSource = items;
            DisplayMember = "DisplayedName";
            ValueMember = "ID";
        }

        #endregion

        #region Event Handlers

        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            try
            {
                // Index is -1 when there is no item to draw, such as an empty selection; then only
                // the background and focus rectangle are painted.
                int i = e.Index;
                e.DrawBackground();
                if (i != -1)
                {
                    // Draw the colour box
                    CboColourItemOpus item;
                    Color col = Color.White;
                    String str = "";
                    try
                    {
                        // If the item cannot be read, the swatch stays white and the text stays
                        // empty, and the error is only traced.
                        item = (CboColourItemOpus)Items[i];
                        try
                        {
                            col = Color.FromArgb(item.ArgbColour);
                            str = item.DisplayedName;
                        }
                        catch (Exception innerEx)
                        {
                            Trace.WriteLine("Exception: " + innerEx.Message);
                        }
                    }
                    catch (Exception itemEx)
                    {
                        Trace.WriteLine("Exception: " + itemEx.Message);
                    }

                    Rectangle newBound;
                    newBound = e.Bounds;

                    // For bounds of (0, 0, 200, 16) the swatch becomes (2, 2, 16, 12);
                    // DrawRectangle outlines one pixel past its width, so the frame ends at x 18
                    // and text starting at x 20 leaves a gap.
                    Rectangle rec;
                    rec = e.Bounds;
                    rec.X += 2;
                    rec.Y += 2;
                    rec.Width = 16;
                    rec.Height -= 4;
                    SolidBrush b = new SolidBrush(col);
                    e.Graphics.FillRectangle(b, rec);
                    // Only this brush is created here, so only it is disposed; the system pens and
                    // brushes are shared and must not be disposed.
                    b.Dispose();
                    e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, rec);

                    newBound.X += 20;
                    newBound.Width -= 20;

                    // Draw the item text
                    Brush textBrush;
                    if ((e.State & DrawItemState.Selected) == DrawItemState.Selected) // If the background item is the same as the text colour, invert to correct.
                    {
                        textBrush = SystemBrushes.HighlightText;
                    }
                    else
                    {
                        textBrush = SystemBrushes.ControlText;
                    }
                    e.Graphics.DrawString(str, e.Font, textBrush, newBound);
                }
                if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
                {
                    e.DrawFocusRectangle();
                }

            }
            catch (Exception ex)
            {
                // Any drawing error is traced and swallowed, so painting never throws out of the
                // control.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion
    }
}
