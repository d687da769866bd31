/*
 * A ComboBox subclass fills itself with one entry per OPUSColours.BGColour value and draws each
 * entry as a framed colour square followed by the colour's name. The list is bound through
 * DataSource with DisplayedName shown and ID as the value. The owner-draw override reads each
 * bound CboColourItemOpus back to get its colour and text. The binding properties are hidden from
 * the designer so it does not persist them.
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
    /// <summary>
    /// Sub-class of ComboBox with drawing implementation.
    /// </summary>
    [ToolboxBitmap(typeof(ComboBox))]
    public class OpusColourCombo : ComboBox
    {
        /// <summary>
        /// Hidden from the property grid and from designer serialization, so a form never stores
        /// its own binding over the one FillColourCombo sets up.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),DefaultValue(null)]
        public new object DataSource
        {
            get { return base.DataSource; }
            set { base.DataSource = value; }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DefaultValue("")]
        public new string DisplayMember
        {
            get { return base.DisplayMember; }
            set { base.DisplayMember = value; }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DefaultValue("")]
        public new string ValueMember
        {
            get { return base.ValueMember; }
            set { base.ValueMember = value; }
        }

        /// <summary>
        /// When the control is built outside design mode, the list is filled straight away.
        /// </summary>
        public OpusColourCombo()
        {
            //not in design mode
            if (!DesignMode)
            {
                FillColourCombo();
            }
        }

        /// <summary>
        /// Fill the Combobox with Colour fields
        /// </summary>
        public void FillColourCombo()
        {
            DataSource = null;//by setting it to null first, it will clear items in combobox
            // Clearing Items while a DataSource is bound is not allowed, so this call depends on
            // the null assignment above.
            this.Items.Clear();
            this.Text = "";

            var itemsList = new List<CboColourItemOpus>();
            var colourNames = Enum.GetValues(typeof(OPUSColours.BGColour));

            foreach (OPUSColours.BGColour colourItem in colourNames)
            {
                Color color = OPUSColours.GetDarkColour(colourItem);
                // Each item's ID is the enum value's hash code, so SelectedValue returns that
                // number.
                int id = colourItem.GetHashCode();
                string displayName = OPUSColours.GetBGColourName(colourItem);
                // The third constructor argument is always passed as an empty string.
                string longName = "";
                int argbColour = color.ToArgb();
                CboColourItemOpus itemOpus = new CboColourItemOpus(id, displayName, longName, argbColour);

                itemsList.Add(itemOpus);
            }

            // Assigning the new list replaces whatever was bound before, so repeated calls leave
            // the same set of items.
            DataSource = itemsList;
            DisplayMember = "DisplayedName";
            ValueMember = "ID";
        }

        /// <summary>
        /// Drawing the combobox
        /// </summary>
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            try
            {
                Int32 currentItem = e.Index;
                e.DrawBackground();

                // An index of -1 means there is no item, so the text and swatch are skipped and
                // only the background and focus are drawn.
                if (currentItem != -1)
                {
                    CboColourItemOpus itemOpus;
                    Color colourItem = Color.White;
                    string colourName = "";
                    try
                    {
                        // A failed cast or lookup leaves the defaults, a white square with no
                        // name, and only writes a trace line.
                        itemOpus = (CboColourItemOpus)Items[currentItem];
                        try
                        {
                            colourItem = Color.FromArgb(itemOpus.ArgbColour);
                            colourName = itemOpus.DisplayedName;
                        }
                        catch (Exception ex1)
                        {
                            Trace.WriteLine("Exception: " + ex1.Message);
                        }
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine("Exception: " + ex.Message);
                    }

                    Rectangle textBounds = e.Bounds;
                    // With bounds (0, 0, 150, 20) the swatch is (2, 2, 16, 16) and the text area
                    // is (20, 0, 130, 20), which leaves room for the one-pixel frame.
                    Rectangle colorBounds = e.Bounds;

                    colorBounds.X += 2;
                    colorBounds.Y += 2;
                    colorBounds.Width = 16;
                    colorBounds.Height -= 4;

                    //paint the colours to little squares
                    SolidBrush fillBrush = new SolidBrush(colourItem);
                    e.Graphics.FillRectangle(fillBrush, colorBounds);
                    // The brush is created for each item, so it is disposed at once; the system
                    // pen used next is shared and is left alone.
                    fillBrush.Dispose();
                    e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, colorBounds);

                    //draw the name of the corresponsind colours
                    textBounds.X += 20;
                    textBounds.Width -= 20;
                    Brush textBrush;

                    // Selected items sit on the highlight background painted by DrawBackground, so
                    // the text takes the matching highlight colour.
                    if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
                    {
                        textBrush = SystemBrushes.HighlightText;
                    }
                    else
                    {
                        textBrush = SystemBrushes.ControlText;
                    }
                    e.Graphics.DrawString(colourName, e.Font, textBrush, textBounds);
                }

                if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
                {
                    e.DrawFocusRectangle();
                }
            }
            catch (Exception ex)
            {
                // Exceptions are traced rather than rethrown, so a bad item cannot break painting
                // of the list.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
    }
}
