/*
 * Paints one scheduler time slot into a grid column. Fill, hatching, text and stamps are chosen by
 * the slot's runtime type (WorkingHour, PreBlock or any other TimeSlot) and by whether it belongs
 * to the current employee and business. OpusPaintBooking wraps this for a Booking: it opens a
 * graphics container, can clip to the visible rows and move the origin to the column, then hands
 * the booking to OpusPaintTimeSlot and restores the graphics state. OpusPaintTimeSlot makes three
 * passes over one rectangle: a background fill, a style overlay, then text and stamps, finishing
 * with a black border where no earlier return stops it. It reads the shared fields _employeeID,
 * _businessID, _columnsPerDay and _fontBooking and the ObjUI.bShowAllMyWorkHours flag.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using OPUS.BusinessLogic;
using OPUS.UI.General;
using OPUS.UI.Main;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using System.Drawing.Printing;
using System.Drawing.Design;
using OPUS.Global;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.Printing;


namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : ctrlBase
    {
        #region events
        #endregion

        #region public methods
        #endregion

        #region protected methods

        /// <summary>
        /// Draws on grfx in whatever clip and coordinates the caller has set. The rectangle comes
        /// from GetRectangleFromTimeSlot, not directly from colRect, and only colRect's width is
        /// used here.
        /// </summary>
        private void OpusPaintTimeSlot(bool bPrint, Rectangle colRect, TimeSlot _timeslot, Graphics grfx)
        {
            // A pre-block in the first column of a day gets a one-pixel shift; the _columnsPerDay
            // > 0 test keeps the modulo from dividing by zero.
            int shift = 0;
            if(_timeslot is PreBlock && _columnsPerDay > 0)
            {
                // With 3 columns per day, Col 0 and Col 3 give (Col+1)%3 == 1 and are shifted, Col
                // 1 gives 2 and is not; with 1 column per day the modulo is always 0, hence the
                // separate test.
                if((_timeslot.Col + 1) % _columnsPerDay == 1 || _columnsPerDay == 1)
                {
                    shift = 1;
                }
            }

            // The shift is also taken off the width, so for a 100-pixel column and shift 1 the
            // width passed is 99.
            Rectangle rectTimeSlot = this.GetRectangleFromTimeSlot(_timeslot, shift, 0, colRect.Width - shift);

            HatchBrush hb;
            // Starts empty because the pre-block branch appends to it.
            string strTxt = "";

            if (_timeslot is WorkingHour)
            {
                // This test comes first, so another employee's hour is shaded this way whatever
                // its business; it applies only to the normal drawing style.
                if (_employeeID != _timeslot.RespEmployeeID && _timeslot.Style == eDrawingStyle.dsNormal)
                {
                    grfx.FillRectangle(new SolidBrush(Color.FromArgb(100, _timeslot.OwnerColor)), rectTimeSlot);
                    hb = new HatchBrush(HatchStyle.DottedGrid, Color.FromArgb(50, _timeslot.OwnerColor), Color.Transparent);
                    grfx.FillRectangle(hb, rectTimeSlot);

                    hb = new HatchBrush(HatchStyle.ForwardDiagonal, Color.DarkGray, Color.Transparent);
                    grfx.FillRectangle(hb, rectTimeSlot);
                    hb.Dispose();
                }
                else if (_businessID != _timeslot.BusinessID && _timeslot.Style == eDrawingStyle.dsNormal && _timeslot.BusinessID != 0)
                {
                    // With the flag off nothing is drawn here, and the text and border steps skip
                    // the same hour, so it stays fully blank.
                    if (this.ObjUI.bShowAllMyWorkHours)
                    {
                        grfx.FillRectangle(new SolidBrush(Color.FromArgb(100, _timeslot.OwnerColor)), rectTimeSlot);
                        hb = new HatchBrush(HatchStyle.DottedGrid, Color.FromArgb(50, _timeslot.OwnerColor), Color.Transparent);
                        grfx.FillRectangle(hb, rectTimeSlot);

                        hb = new HatchBrush(HatchStyle.ForwardDiagonal, Color.DarkGray, Color.Transparent);
                        grfx.FillRectangle(hb, rectTimeSlot);
                        hb.Dispose();
                    }
                }
                else
                {
                    // Reached for the current employee's own hour in the current business or with
                    // no business, and for any hour with a non-normal style.
                    grfx.FillRectangle(new SolidBrush(_timeslot.OwnerColor), rectTimeSlot);

                    //// mark recall stamp if AcceptRecall of this working hour is true
                    if (((WorkingHour)_timeslot).AcceptRecall)
                    {
                        string strStamp = OPUS.UI.Scheduler.SchedulerControl.ResOPUSApp.strRecallStampOnWorkingHour;
                        // The container saves clip and transform; the stamp is clipped to the slot
                        // and drawn around its centre, rotated 30 degrees, and EndContainer puts
                        // both back before later drawing.
                        GraphicsContainer container = grfx.BeginContainer();
                        grfx.SetClip(rectTimeSlot);
                        grfx.TranslateTransform(rectTimeSlot.Location.X + rectTimeSlot.Width / 2, rectTimeSlot.Location.Y + rectTimeSlot.Height / 2);
                        grfx.RotateTransform(30);

                        // if text is on multiple lines, center each line
                        StringFormat strformat = new StringFormat();
                        strformat.Alignment = StringAlignment.Center;
                        strformat.LineAlignment = StringAlignment.Center;
                        SizeF szString = grfx.MeasureString(strStamp, new Font("Ariel", 14));

                        // Centres the text box on the new origin: a measured 80.6 by 21.3 gives x
                        // -40, y -10, and since ToSize truncates, width 81 and height 22.
                        Rectangle rect = new Rectangle(Convert.ToInt32((int)szString.Width / 2 * -1), Convert.ToInt32((int)szString.Height / 2 * -1), szString.ToSize().Width + 1, szString.ToSize().Height + 1);

                        // The Percent10 hatch has a transparent fore colour over a black back
                        // colour, so the letters come out black with small transparent gaps.
                        grfx.DrawString(strStamp, new Font("Ariel",14), new HatchBrush(HatchStyle.Percent10, Color.Transparent, Color.Black), rect, strformat);
                        grfx.EndContainer(container);
                    }

                }

            }
            else if (_timeslot is PreBlock)
            {
                // A pre-block with a nonzero Deleted_ID gets no fill or text; only the style
                // overlay below can still mark it.
                if (((PreBlock)_timeslot).Deleted_ID == 0)
                {
                    grfx.FillRectangle(new SolidBrush(Color.FromArgb(100,_timeslot.Colour)), rectTimeSlot);
                    hb = new HatchBrush(HatchStyle.DottedGrid, Color.FromArgb(50, _timeslot.Colour), Color.Transparent);

                    grfx.FillRectangle(hb, rectTimeSlot);


                    hb = new HatchBrush(HatchStyle.ForwardDiagonal, Color.DarkGray, Color.Transparent);
                    grfx.FillRectangle(hb, rectTimeSlot);
                    hb.Dispose();
                }
            }
            else
            {
                // Any other slot type, including the Booking passed by OpusPaintBooking, gets a
                // solid fill in its own Colour.
                grfx.FillRectangle(new SolidBrush(_timeslot.Colour), rectTimeSlot);
            }

            // The overlay goes over the background already painted; dsNormal and any style without
            // a case add nothing.
            switch (_timeslot.Style)
            {
                case eDrawingStyle.dsChess:
                    hb = new HatchBrush(HatchStyle.Cross, Color.Gray, Color.Transparent);
                    grfx.FillRectangle(hb, rectTimeSlot);
                    hb.Dispose();
                    break;
                case eDrawingStyle.dsDottedLine:
                    hb = new HatchBrush(HatchStyle.BackwardDiagonal, Color.Gray, Color.Transparent);
                    grfx.FillRectangle(hb, rectTimeSlot);
                    hb.Dispose();
                    break;
                case eDrawingStyle.dsGrayTransparent:
                    hb = new HatchBrush(HatchStyle.Percent50, Color.Transparent, Color.Gray);
                    grfx.FillRectangle(hb, rectTimeSlot);
                    hb.Dispose();
                    break;
            }
            
            // The text follows the same three cases as the background, so a slot's label matches
            // its shading.
            if (_timeslot is WorkingHour) 
            {
                if (_employeeID != _timeslot.RespEmployeeID && _timeslot.Style == eDrawingStyle.dsNormal)
                {
                    // Label format is employee number, space, start and end times, a newline, then
                    // the slot's Text.
                    strTxt = ((WorkingHour)_timeslot).EmployeeNo + " ";
                    strTxt = strTxt + _timeslot.StartTime.ToString() + " - " + _timeslot.EndTime.ToString() + "\n" + _timeslot.Text;
                    grfx.DrawString(strTxt, _fontBooking, Brushes.Black, rectTimeSlot);
                }
                else if (_businessID != _timeslot.BusinessID && _timeslot.Style == eDrawingStyle.dsNormal && _timeslot.BusinessID != 0)
                {
                    if (this.ObjUI.bShowAllMyWorkHours)
                    {
                        strTxt = ((WorkingHour)_timeslot).EmployeeNo + " ";
                        strTxt = strTxt + _timeslot.StartTime.ToString() + " - " + _timeslot.EndTime.ToString();
                        // Text is followed directly by the business label below, with no newline
                        // added between them.
                        strTxt = strTxt + "\n" + _timeslot.Text;

                        //// show branch and employee name that the working hour belongs to
                        strTxt = strTxt 
                            + OPUS.UI.Scheduler.Properties.Resources.Business 
                            + ": " 
                            + OpusGlobal.Instance().DSControlFiller.GetBusinessDisplayedNameByBusinessID(_timeslot.BusinessID)
                            + "\n";

                        // The business and employee names are looked up by ID through the global
                        // DSControlFiller, each ending with a newline.
                        strTxt = strTxt 
                            + OPUS.UI.Scheduler.Properties.Resources.Employee 
                            + ": " 
                            + OpusGlobal.Instance().DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(_timeslot.RespEmployeeID)
                            + "\n";

                        grfx.DrawString(strTxt, _fontBooking, Brushes.Black, rectTimeSlot);

                    }
                }
                else
                {
                    strTxt = ((WorkingHour)_timeslot).EmployeeNo + " ";
                    strTxt = strTxt + _timeslot.StartTime.ToString() + " - " + _timeslot.EndTime.ToString() + "\n" + _timeslot.Text;
                    grfx.DrawString(strTxt, _fontBooking, Brushes.Black, rectTimeSlot);
                }
            }
            else if (_timeslot is PreBlock)
            {
                PreBlock preBlock = (PreBlock)_timeslot;

                if (preBlock.Deleted_ID == 0)
                {
                   
                    // strTxt is still empty here, so the label is just the pre-block's Text.
                    strTxt += _timeslot.Text;
                    grfx.DrawString(strTxt, _fontBooking, Brushes.Black, rectTimeSlot);

                    //// mark PreinkExported stamp if it has been exported and not-exported stamp if not yet exported
                    if (!preBlock.Exported && preBlock.PreBlockType == ePreblockType.Internet)
                    {
                        string strStamp = OPUS.UI.Scheduler.Properties.Resources.OPUSApp_PreblockNotExported;
                        GraphicsContainer container = grfx.BeginContainer();
                        grfx.SetClip(rectTimeSlot);
                        grfx.TranslateTransform(rectTimeSlot.Location.X + rectTimeSlot.Width / 2, rectTimeSlot.Location.Y + rectTimeSlot.Height / 2);
                        grfx.RotateTransform(-30);
                        StringFormat strformat = new StringFormat();
                        strformat.Alignment = StringAlignment.Center;
                        strformat.LineAlignment = StringAlignment.Center;
                        // This stamp is measured and drawn with the same 10-point bold font, so
                        // the centred box matches the text.
                        SizeF szString = grfx.MeasureString(strStamp, new Font("Ariel", 10, FontStyle.Bold));
                        Rectangle rect = new Rectangle(Convert.ToInt32((int)szString.Width / 2 * -1), Convert.ToInt32((int)szString.Height / 2 * -1), szString.ToSize().Width + 1, szString.ToSize().Height + 1);

                        grfx.DrawString(strStamp, new Font("Ariel",10,FontStyle.Bold), new HatchBrush(HatchStyle.Percent10, Color.Transparent, Color.Red), rect, strformat);
                        grfx.EndContainer(container);
                    }
                    else if (preBlock.PreBlockType == ePreblockType.Internet && preBlock.Exported)
                    {
                        string strStamp = OPUS.UI.Scheduler.Properties.Resources.OPUSApp_PreblockExported;

                        GraphicsContainer container = grfx.BeginContainer();
                        grfx.SetClip(rectTimeSlot);
                        grfx.TranslateTransform(rectTimeSlot.Location.X + rectTimeSlot.Width / 2, rectTimeSlot.Location.Y + rectTimeSlot.Height / 2);
                        grfx.RotateTransform(-30);
                        StringFormat strformat = new StringFormat();
                        strformat.Alignment = StringAlignment.Center;
                        strformat.LineAlignment = StringAlignment.Center;
                        SizeF szString = grfx.MeasureString(strStamp, new Font("Ariel", 10, FontStyle.Bold));
                        Rectangle rect = new Rectangle(Convert.ToInt32((int)szString.Width / 2 * -1), Convert.ToInt32((int)szString.Height / 2 * -1), szString.ToSize().Width + 1, szString.ToSize().Height + 1);

                        grfx.DrawString(strStamp, new Font("Ariel",10, FontStyle.Bold), new HatchBrush(HatchStyle.Percent10, Color.Transparent, Color.Green), rect, strformat);
                        grfx.EndContainer(container);
                    }
                }

            }

            // Decides the border. An hour of another business is left without one when the flag is
            // off, matching its blank background. Every pre-block returns without a border. All
            // other slots get one.
            if (_timeslot is WorkingHour)
            {
                if (!this.ObjUI.bShowAllMyWorkHours)
                {
                    if (_businessID != _timeslot.BusinessID && _timeslot.BusinessID != 0)
                    {
                        return;
                    }
                }
            }
            else if(_timeslot is PreBlock)
            {
                return;
            }

            // One pixel comes off width and height because DrawRectangle places the right and
            // bottom edges at X+Width and Y+Height, so this keeps the outline inside the slot.
            grfx.DrawRectangle(Pens.Black,
            rectTimeSlot.X,
            rectTimeSlot.Y,
            rectTimeSlot.Width - 1,
            rectTimeSlot.Height - 1);
        }

        /// <summary>
        /// With SetClipAndCoordinates false the caller's clip and transform are used as they stand.
        /// </summary>
        private void OpusPaintBooking(Rectangle colRect, Booking _booking, Graphics grfx, bool SetClipAndCoordinates)
        {
            GraphicsContainer container = grfx.BeginContainer();
            if (SetClipAndCoordinates)
            {
                // If the rows _minRow to _maxRow fit in the column area, the clip covers just
                // those rows plus one pixel; else it covers the whole area. For rows 0 to 9 at 20
                // pixels, a 300-pixel area clips to 201, a 150-pixel area to 150.
                if ((this._maxRow - this._minRow + 1) * this._rowHeight5 < this._rectColumnArea.Height)
                {
                    grfx.SetClip(new Rectangle(colRect.X,
                        this._rectColumnArea.Y,
                        colRect.Width,
                        1+(this._maxRow - _minRow + 1) * _rowHeight5 ));
                }
                else
                {
                    grfx.SetClip(new Rectangle(colRect.X,
                        this._rectColumnArea.Y, colRect.Width, this._rectColumnArea.Height));
                }

                // The translation comes after InitializeCoordinates so it combines with the
                // transform that sets, making slot rectangles relative to the column.
                InitializeCoordinates(grfx);
                grfx.TranslateTransform(colRect.X, colRect.Y);
            }

            // The booking goes through the general time-slot path with bPrint false.
            OpusPaintTimeSlot(false, colRect, _booking, grfx);

            // Always restores the state saved at the start, so the caller's clip and transform
            // return even when none were set here.
            grfx.EndContainer(container);
        }

        #endregion
        #region private methods
        #endregion
    }
}
