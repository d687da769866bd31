/*
 * Supplies the text that a DevExpress pivot grid shows for its customization form, field areas,
 * grand total and field popup menu, taking each string from this assembly's resource properties.
 * The one override checks the requested string id against a fixed set of ids and returns the
 * matching resource. Any id outside that set gets the text of the base localizer.
 */
using DevExpress.XtraPivotGrid.Localization;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General
{
    /// <summary>
    /// define localization for pivotgrid control
    /// </summary>
    public class GridLocalizer : PivotGridLocalizer
    {
        /// <summary>
        /// get localized string
        /// </summary>
        public override string GetLocalizedString(PivotGridStringId id)
        {
            // Each case returns at once, so no case falls through and the first matching id
            // settles the result.
            switch (id)
            {
                // The ids for the four field areas and the customization form title and hint map
                // to resources of the same name under the PivotUserControl prefix.
                case PivotGridStringId.CustomizationFormText:
                    return Resources.PivotUserControl_CustomizationFormText;
                
                case PivotGridStringId.RowArea:
                    return Resources.PivotUserControl_RowArea;
                
                case PivotGridStringId.FilterArea:
                    return Resources.PivotUserControl_FilterArea;
                
                case PivotGridStringId.DataArea:
                    return Resources.PivotUserControl_DataArea;
                
                case PivotGridStringId.ColumnArea:
                    return Resources.PivotUserControl_ColumnArea;

                case PivotGridStringId.CustomizationFormHint:
                    return Resources.PivotUserControl_CustomizationFormHint;
                
                case PivotGridStringId.DataHeadersCustomization:
                    return Resources.PivotUserControl_DataHeadersCustomization;
                
                case PivotGridStringId.ColumnHeadersCustomization:
                    return Resources.PivotUserControl_ColumnHeadersCustomization;
                
                case PivotGridStringId.FilterHeadersCustomization:
                    return Resources.PivotUserControl_FilterHeadersCustomization;
                
                case PivotGridStringId.RowHeadersCustomization:
                    return Resources.PivotUserControl_RowHeadersCustomization;

                case PivotGridStringId.GrandTotal:
                    return Resources.PivotUserControl_GrandTotal;
                
                // The resource names here differ from the ids, so the defer-updates check box and
                // the update button use the DeferLayoutUpdate and Update resources.
                case PivotGridStringId.CustomizationFormDeferUpdates:
                    return Resources.PivotUserControl_CustomizationFormDeferLayoutUpdate;
                
                case PivotGridStringId.CustomizationFormUpdateButton:
                    return Resources.PivotUserControl_CustomizationFormUpdate;

                case PivotGridStringId.PopupMenuRefreshData:
                    return Resources.PivotUserControl_PopupMenuRefreshData;
                
                case PivotGridStringId.PopupMenuHideField:
                    return Resources.PivotUserControl_PopupMenuHideField;
                
                case PivotGridStringId.PopupMenuFieldOrder:
                    return Resources.PivotUserControl_PopupMenuFieldOrder;
                
                // The move commands map top to beginning and bottom to end, so each of the four
                // directions has its own resource.
                case PivotGridStringId.PopupMenuFieldMoveToTop:
                    return Resources.PivotUserControl_PopupMenuMovetoBeginning;
                
                case PivotGridStringId.PopupMenuFieldMoveLeft:
                    return Resources.PivotUserControl_PopupMenuMovetoLeft;
                
                case PivotGridStringId.PopupMenuFieldMoveRight:
                    return Resources.PivotUserControl_PopupMenuMovetoRight;
                
                case PivotGridStringId.PopupMenuFieldMoveToBottom:
                    return Resources.PivotUserControl_PopupMenuMovetoEnd;
                
                case PivotGridStringId.PopupMenuHideFieldList:
                    return Resources.PivotUserControl_PopupMenuHideFieldList;
                
                // The prefilter menu item shows the ShowPrefilter resource.
                case PivotGridStringId.PopupMenuPrefilter:
                    return Resources.PivotUserControl_PopupMenuShowPrefilter;

            }
            // Ids without a case, such as other menu items or messages, reach this line and keep
            // the base localizer's text.
            return base.GetLocalizedString(id);
        }


    }
}
