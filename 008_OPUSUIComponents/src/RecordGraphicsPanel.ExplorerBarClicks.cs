/*
 * Handles item clicks from the panel's explorer bars. Each handler first checks the clicked item's
 * key against a few special values that open a context menu at the stored mouse location.
 * Otherwise it builds an int array of tooth, fordid and type and raises an event. The two left-bar
 * handlers take the type from the active item's group key and raise TreatmentSelected or
 * TreatmentMakroSelected. The right-click handler takes the type from the owning bar's name and
 * raises TreatmentSelectedWithRightClick. Exceptions inside each handler's try block go to
 * HandleError.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using Infragistics.Shared;
using Infragistics.Win;
using Infragistics.Win.UltraWinExplorerBar;
using Infragistics.Win.UltraWinEditors;
using UltraExplorerBar = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar;
using GroupEventArgs = Infragistics.Win.UltraWinExplorerBar.GroupEventArgs;
using ItemEventArgs = Infragistics.Win.UltraWinExplorerBar.ItemEventArgs;
using ScrollBarStyle = Infragistics.Win.UltraWinExplorerBar.ScrollBarStyle;
using OPUS.UI;
using OPUS.UI.General;

namespace OPUS.UI.Components
{
  public partial class RecordGraphicsPanel : ctrlBase 
  {
    private void leftExplorerBar_ItemClick(object sender, ItemEventArgs e)
    {
      int code = 0;
      string keyValue = "";
      // TryParse sets code to 0 when it fails. A text key therefore gives code 0 with keyValue
      // holding the text. A numeric key leaves keyValue empty, so the string checks below never
      // match numeric keys.
      if (!int.TryParse(e.Item.Key.ToString(), out code))
      {
        keyValue = e.Item.Key.ToString();
      }
      try
      {
        int type = -1;
        int[] retObj = null;                
        // The menu checks run before the empty-text check, so these items open their menus even
        // with blank text. When _extendedCaries is false, key 10000 falls through and is treated
        // as an ordinary treatment.
        if (_extendedCaries && code == 10000)
         {
           ctxCaries.Show(this, _mouseLocation);
           return;
         }
         if (keyValue == "defect")
         {
           ctxDefect.Show(this, _mouseLocation);
           return;
         }
         if (code == 12400)
         {
           ctxEndo.Show(this, _mouseLocation);
           return;
         }
         if (keyValue.Equals("tannsett", StringComparison.OrdinalIgnoreCase))
         {            
           // The menu's x is shifted by previousExplorerBar's X position and y is kept. A bar at X
           // 200 and a mouse at (30, 80) give (230, 80).
           Point location = new Point(previousExplorerBar.Location.X + _mouseLocation.X, _mouseLocation.Y);
           ctxTannSett.Show(this, location);
           return;
         }
        if (e.Item.Text.Equals("")) return;

        int fordid = 0;
        // The tag holds fordid as text. A null or empty tag gives 0, and non-numeric text makes
        // int.Parse throw into the catch below.
        if (e.Item.Tag != null && !e.Item.Tag.ToString().Equals(""))
        {
          fordid = int.Parse(e.Item.Tag.ToString());
        }
        else
        {
          fordid = 0;
        }
        
        

        int tooth = 0;
        // The thdata and mottahenv keys map to the fixed values 99999 and 99998. Any other key
        // uses code, which is 0 for non-numeric keys.
        if (keyValue == "thdata") tooth = 99999;
        else if (keyValue == "mottahenv") tooth = 99998;
        else if (e.Item.Key != null) tooth = code;

  // Only positive numeric codes are checked. If CheckForIllegalSurfaces returns false, the panel
  // is refreshed and no event is raised.
  if (code > 0 && !CheckForIllegalSurfaces(code))
  {
    this.Refresh();
    return;
  }

        UltraExplorerBar lb = (UltraExplorerBar)sender;
        // Paired group keys share one type, so "Completed1" and "Completed2" both give 4. A group
        // key not listed leaves type at -1 in the array.
        if (lb.ActiveItem.Group.Key.Equals("Planned1") || lb.ActiveItem.Group.Key.Equals("Planned2"))
        { type = 3; }
        else if (lb.ActiveItem.Group.Key.Equals("Completed1") || lb.ActiveItem.Group.Key.Equals("Completed2"))
        { type = 4; }
        else if (lb.ActiveItem.Group.Key.Equals("Previous1") || lb.ActiveItem.Group.Key.Equals("Previous2"))
        { type = 7; }
        else if (lb.ActiveItem.Group.Key.Equals("Status1") || lb.ActiveItem.Group.Key.Equals("Status2"))
        { type = 1; }
        else if (lb.ActiveItem.Group.Key.Equals("Diagnosis"))
        { type = 2; }
        else if (lb.ActiveItem.Group.Key.Equals("Findings"))
        { type = 6; }
        else if (lb.ActiveItem.Group.Key.Equals("Therapy"))
        { type = 8; }

        retObj = new int[] { tooth, fordid, type };
        // Here the finance menu is reached only after the blank-text return and the surface check.
        // Key 2500 must pass CheckForIllegalSurfaces before the menu appears, and in that case no
        // event is raised.
        if (tooth == 2500)
        {
           Point location = new Point(previousExplorerBar.Location.X + _mouseLocation.X, _mouseLocation.Y);
           ctxFinance.Show(this, location);
           return;
        }
        // The event is raised only if it has subscribers. Subscribers receive the explorer bar as
        // sender and the array in the order tooth, fordid, type.
        if (TreatmentSelected != null)
          TreatmentSelected(sender, retObj);
      }
      catch (Exception ex)
      {
        HandleError(ex);
        return;
      }
    }

    /// <summary>
    /// This overload mirrors the handler above, but it raises TreatmentMakroSelected and checks key
    /// 2500 earlier.
    /// </summary>
    private void leftExplorerBar_ItemClick(object sender, ItemEventArgs e, MouseEventArgs mouseE)
    {
      int code = 0;
      string keyValue = "";
      if (!int.TryParse(e.Item.Key.ToString(), out code))
      {
        keyValue = e.Item.Key.ToString();
      }
      try
      {
        int type = -1;
        int[] retObj = null;
  
        if (_extendedCaries && code == 10000)
        {
          ctxCaries.Show(this, _mouseLocation);
          return;
        }
        if (keyValue == "defect")
        {
          ctxDefect.Show(this, _mouseLocation);
        return;
        }
        if (code == 12400)
        {
          ctxEndo.Show(this, _mouseLocation);
          return;
        }
        if (keyValue.Equals("tannsett", StringComparison.OrdinalIgnoreCase))
        {
          Point location = new Point(previousExplorerBar.Location.X + _mouseLocation.X, _mouseLocation.Y);
          ctxTannSett.Show(this, location);
          return;
        }
       // Unlike the handler above, key 2500 opens the finance menu before the blank-text check and
       // before CheckForIllegalSurfaces.
       if (code == 2500)
        {
          Point location = new Point(previousExplorerBar.Location.X + _mouseLocation.X, _mouseLocation.Y);
          ctxFinance.Show(this, location);
          return;
        }
        if (e.Item.Text.Equals("")) return;

        int fordid = 0;
        if (e.Item.Tag != null && !e.Item.Tag.ToString().Equals(""))
        {
          fordid = int.Parse(e.Item.Tag.ToString());
        }
        else
        {
          fordid = 0;
        }
        
        

        int tooth = 0;
        if (keyValue == "thdata") tooth = 99999;
        else if (keyValue == "mottahenv") tooth = 99998;
        else if (e.Item.Key != null) tooth = code;

        if (code > 0 && !CheckForIllegalSurfaces(code))
        {
          this.Refresh();  
          return;
        }

        UltraExplorerBar lb = (UltraExplorerBar)sender;
        if (lb.ActiveItem.Group.Key.Equals("Planned1") || lb.ActiveItem.Group.Key.Equals("Planned2"))
        { type = 3; }
        else if (lb.ActiveItem.Group.Key.Equals("Completed1") || lb.ActiveItem.Group.Key.Equals("Completed2"))
        { type = 4; }
        else if (lb.ActiveItem.Group.Key.Equals("Previous1") || lb.ActiveItem.Group.Key.Equals("Previous2"))
        { type = 7; }
        else if (lb.ActiveItem.Group.Key.Equals("Status1") || lb.ActiveItem.Group.Key.Equals("Status2"))
        { type = 1; }
        else if (lb.ActiveItem.Group.Key.Equals("Diagnosis"))
        { type = 2; }
        else if (lb.ActiveItem.Group.Key.Equals("Findings"))
        { type = 6; }
        else if (lb.ActiveItem.Group.Key.Equals("Therapy"))
        { type = 8; }

        retObj = new int[] { tooth, fordid, type };
        
        // Callers read the same three-element layout as in TreatmentSelected.
        if (TreatmentMakroSelected != null)
          TreatmentMakroSelected(sender, retObj);
      }
      catch (Exception ex)
      {
        HandleError(ex);
        return;
      }
      return;
    }

    /// <summary>
    /// This handler compares key strings directly instead of pre-parsing them. It never calls
    /// CheckForIllegalSurfaces. It opens the finance menu at the unshifted _mouseLocation.
    /// </summary>
    private void rightExplorerBar_ItemClick(object sender, ItemEventArgs e, MouseEventArgs mouseE)
    {
      try
      {
        int type = -1;
        int[] retObj = null;
       
        // Key 10000 opens the menu only when _extendedCaries is true. Otherwise it continues and
        // is parsed as tooth 10000 below.
        if (_extendedCaries && e.Item.Key.ToString().Equals("10000"))
        {
          ctxCaries.Show(this, _mouseLocation);
          return;
        }

        if (e.Item.Key.ToString().Equals("defect"))
        {
          ctxDefect.Show(this, _mouseLocation);
          return;
        }

        if (e.Item.Key.ToString().Equals("12400"))
        {
          ctxEndo.Show(this, _mouseLocation);
          return;
        }
        if (e.Item.Key.ToString().Equals("2500"))
        {
          ctxFinance.Show(this, _mouseLocation);
          return;
        }
       
       
        if (e.Item.Key.ToString().Equals("tannsett", StringComparison.OrdinalIgnoreCase))
        {
          Point location = new Point(previousExplorerBar.Location.X + _mouseLocation.X, _mouseLocation.Y);
          ctxTannSett.Show(this, location);
          return;
        }

        if (e.Item.Text.Equals("")) return;

        int fordid = 0;
        if (e.Item.Tag != null && !e.Item.Tag.ToString().Equals(""))
        {
          fordid = int.Parse(e.Item.Tag.ToString());
        }
        else
        {
          fordid = 0;
        }
          
        

        int tooth = 0;
        if (e.Item.Key.ToString().Equals("thdata")) tooth = 99999;
        else if (e.Item.Key.ToString().Equals("mottahenv")) tooth = 99998;
        else if (e.Item.Key != null) tooth = int.Parse(e.Item.Key);

        // The type comes from the name of the bar that owns the item. previousExplorerBar and
        // statusDiagnosisExplorerBar both give 2, and any other bar name leaves -1.
        if (e.Item.ExplorerBar.Name == "completedExplorerBar")
        {
          type = 4;
        }
        else if (e.Item.ExplorerBar.Name == "plannedExplorerBar")
        {
          type = 3;
        }
        else if (e.Item.ExplorerBar.Name == "previousExplorerBar")
        {
          type = 2;
        }
        else if (e.Item.ExplorerBar.Name == "statusDiagnosisExplorerBar")
        {
          type = 2;
        }
        retObj = new int[] { tooth, fordid, type };

        if (TreatmentSelectedWithRightClick != null)
          TreatmentSelectedWithRightClick(sender, retObj);        
      }
      catch (Exception ex)
      {
        HandleError(ex);
        return;
      }
      return;
    }

    /// <summary>
    /// Hides the four explorer bars and the day-note button. Nothing here makes them visible again.
    /// </summary>
    private void HideBars()
    {
      statusDiagnosisExplorerBar.Visible = false;
            previousExplorerBar.Visible = false;
            plannedExplorerBar.Visible = false;
            completedExplorerBar.Visible = false;
      cmdDayNote.Visible = false;      
    }
  }
}
