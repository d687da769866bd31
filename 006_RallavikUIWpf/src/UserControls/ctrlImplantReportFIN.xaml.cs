/*
 * A WPF form for one implant report that moves data between its controls and one
 * ImplantPrintoutFIN entity, and can print or serialize that entity. The _implant field is the
 * state shared by every path. Show replaces the entity from XML and then fills the controls from
 * it. GetXML first gathers the controls into the entity and then returns its XML. Print fills the
 * controls from the entity and builds an ActiveReports report from it. The constructor localizes
 * the captions once, and the date pickers' Loaded handler localizes their watermark after their
 * templates exist.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Media.Animation;

using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.DynamicPrintouts;
using OPUS.BusinessLogic.Enums;

using System.Xml.Serialization;

using OPUS.UI.General;
using Rallavik.UI.Wpf.Reports;



namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for ctrlImplantReportFIN.xaml
    /// </summary>
    public partial class ctrlImplantReport : Rallavik.UI.Wpf.Base.ctrlBase, Rallavik.UI.Wpf.Interfaces.iDynamicReports
    {
        /// <summary>
        /// The one entity every method reads or writes. Show swaps in a new instance; every other
        /// path changes this same object in place, so Print and GetXML both work from its current
        /// fields.
        /// </summary>
        private ImplantPrintoutFIN _implant = new ImplantPrintoutFIN();
        GlobalSearchCriteria gsc = new GlobalSearchCriteria();
        public ctrlImplantReport()
        {
                InitializeComponent();
                // Translate writes to named elements that InitializeComponent creates, so it must
                // run after that call; called earlier, those fields would still be null.
                Translate();
        }
        
        /// <summary>
        /// Copies every control value into _implant, field by field, then shows a confirmation
        /// message. GetXML calls it before serializing. A field is overwritten only where its guard
        /// passes; otherwise _implant keeps whatever Show or an earlier call left in it.
        /// </summary>
        private void CreateImplantSurgery()
        {
            // An empty picker, or one holding DateTime.MinValue, is stored as DateTime.MinValue.
            // GetImplantSurgery reads that sentinel back as "no date" and shows empty text.
            if((dtpTreatmentDate.SelectedDate == null) || (dtpTreatmentDate.SelectedDate == DateTime.MinValue))
            {
                _implant.TreatmentDate = DateTime.MinValue;
            }
            else
            {
                // SelectedDate is a DateTime?. In this branch it holds a value, and
                // Convert.ToDateTime turns it into the plain DateTime the entity field takes.
                _implant.TreatmentDate = Convert.ToDateTime(dtpTreatmentDate.SelectedDate);
            }

            // The tooth boxes run 11–17, 21–27, 31–37 and 41–47, seven per group. Each guard tests
            // the box's Text, so an empty box still writes an empty string into the entity.
            if (txtTooth11.Text != null) {
                    _implant.Tooth11 = txtTooth11.Text;
            }
            
            if (txtTooth12.Text != null) {
                    _implant.Tooth12 = txtTooth12.Text;
            }
            if (txtTooth13.Text != null) {
                    _implant.Tooth13 = txtTooth13.Text;
            }
            if (txtTooth14.Text != null) {
                    _implant.Tooth14 = txtTooth14.Text;
            }
            if (txtTooth15.Text != null) {
                    _implant.Tooth15 = txtTooth15.Text;
            }
            if (txtTooth16.Text != null) {
                    _implant.Tooth16 = txtTooth16.Text;
            }
            if (txtTooth17.Text != null) {
                    _implant.Tooth17 = txtTooth17.Text;
            }
            if (txtTooth21.Text != null) {
                    _implant.Tooth21 = txtTooth21.Text;
            }
            
            if (txtTooth22.Text != null) {
                    _implant.Tooth22 = txtTooth22.Text;
            }
            if (txtTooth23.Text != null) {
                    _implant.Tooth23 = txtTooth23.Text;
            }
            if (txtTooth24.Text != null) {
                    _implant.Tooth24 = txtTooth24.Text;
            }
            if (txtTooth25.Text != null) {
                    _implant.Tooth25 = txtTooth25.Text;
            }
            if (txtTooth26.Text != null) {
                    _implant.Tooth26 = txtTooth26.Text;
            }
            if (txtTooth27.Text != null) {
                    _implant.Tooth27 = txtTooth27.Text;
            }
            if (txtTooth31.Text != null) {
                    _implant.Tooth31 = txtTooth31.Text;
            }
            
            if (txtTooth32.Text != null) {
                    _implant.Tooth32 = txtTooth32.Text;
            }
            if (txtTooth33.Text != null) {
                    _implant.Tooth33 = txtTooth33.Text;
            }
            if (txtTooth34.Text != null) {
                    _implant.Tooth34 = txtTooth34.Text;
            }
            if (txtTooth35.Text != null) {
                    _implant.Tooth35 = txtTooth35.Text;
            }
            if (txtTooth36.Text != null) {
                    _implant.Tooth36 = txtTooth36.Text;
            }
            if (txtTooth37.Text != null) {
                    _implant.Tooth37 = txtTooth37.Text;
            }
            if (txtTooth41.Text != null) {
                    _implant.Tooth41 = txtTooth41.Text;
            }
            
            if (txtTooth42.Text != null) {
                    _implant.Tooth42 = txtTooth42.Text;
            }
            if (txtTooth43.Text != null) {
                    _implant.Tooth43 = txtTooth43.Text;
            }
            if (txtTooth44.Text != null) {
                    _implant.Tooth44 = txtTooth44.Text;
            }
            if (txtTooth45.Text != null) {
                    _implant.Tooth45 = txtTooth45.Text;
            }
            if (txtTooth46.Text != null) {
                    _implant.Tooth46 = txtTooth46.Text;
            }
            if (txtTooth47.Text != null) {
                    _implant.Tooth47 = txtTooth47.Text;
            }

            // Unlike the tooth guards, this guard tests the control reference rather than its
            // Text. The other free-text boxes below use the same pattern, except txtNotesMonth.
            if (txtMktgNameText != null) {
                _implant.MktgNameText = txtMktgNameText.Text;
            }

            // GetValueOrDefault maps both an unchecked box and an indeterminate (null) IsChecked
            // to false, so each option is stored as a plain two-state bool.
            _implant.MktgNameOnePhase = chkBoxMktgNameOnePhase.IsChecked.GetValueOrDefault();
            _implant.MktgNameTwoPhase = chkBoxMktgNameTwoPhase.IsChecked.GetValueOrDefault();

            _implant.ImplantReasonProsProblem = chkBoxImplantReasonProsProblem.IsChecked.GetValueOrDefault();
            _implant.ImplantReasonMissingTeeth = chkBoxImplantReasonMissingTeeth.IsChecked.GetValueOrDefault();
            _implant.ImplantReasonNoOfTeeth = chkBoxImplantReasonNoOfTeeth.IsChecked.GetValueOrDefault();
            _implant.ImplantReasonLostTeeth = chkBoxImplantReasonLostTeeth.IsChecked.GetValueOrDefault();
            // The Other flag and its free text are stored separately. The text is copied even when
            // the box is unchecked, so a stale text can sit beside a false flag.
            _implant.ImplantReasonOther = chkBoxImplantReasonOther.IsChecked.GetValueOrDefault();
            if (txtImplantReasonOtherText != null) {
                _implant.ImplantReasonOtherText = txtImplantReasonOtherText.Text;
            }

            _implant.ProsTreatBoneOrImplantFix = chkBoxProsTreatBoneOrImplantFix.IsChecked.GetValueOrDefault();
            _implant.ProsTreatDetachable = chkBoxProsTreatDetachable.IsChecked.GetValueOrDefault();

            // Yes and No are two independent check boxes, each stored on its own. Nothing here
            // ties them together, so both can be true or both false in the entity.
            _implant.MicrobialMedYes = chkBoxMicrobialMedYes.IsChecked.GetValueOrDefault();
            _implant.MicrobialMedNo = chkBoxMicrobialMedNo.IsChecked.GetValueOrDefault();
            if (txtMicrobialMed != null) {
                _implant.MicrobialMed = txtMicrobialMed.Text;
            }


            _implant.CompInfection = chkBoxCompInfection.IsChecked.GetValueOrDefault();
            _implant.CompInsatisfactoryPos = chkBoxCompInsatisfactoryPos.IsChecked.GetValueOrDefault();
            _implant.CompNerveDamage = chkBoxCompNerveDamage.IsChecked.GetValueOrDefault();

            _implant.CompOther = chkBoxCompOther.IsChecked.GetValueOrDefault();
            if (txtCompOtherText != null) {
                _implant.CompOtherText = txtCompOtherText.Text;
            }
            
            _implant.GenInfoGenDisease = chkBoxGenInfoGenDisease.IsChecked.GetValueOrDefault();
            _implant.GenInfoTherapy = chkBoxGenInfoTherapy.IsChecked.GetValueOrDefault();
            _implant.GenInfoRegSmoking = chkBoxGenInfoRegSmoking.IsChecked.GetValueOrDefault();

            _implant.BkgdMethodBoneTp = chkBoxBkgdMethodBoneTp.IsChecked.GetValueOrDefault();
            _implant.BkgdMethodBoneRpl = chkBoxBkgdMethodBoneRpl.IsChecked.GetValueOrDefault();
            _implant.BkgdMethodMembrane = chkBoxBkgdMethodMembrane.IsChecked.GetValueOrDefault();
            // The two name boxes map one-to-one onto BkgdMethodMktgName1 and BkgdMethodMktgName2,
            // whatever the three method check boxes hold.
            if (txtBkgdMethodMktgName1 != null) {
                _implant.BkgdMethodMktgName1 = txtBkgdMethodMktgName1.Text;
            }
            if (txtBkgdMethodMktgName2 != null) {
                _implant.BkgdMethodMktgName2 = txtBkgdMethodMktgName2.Text;
            }

            if (txtImplantRemovedWhen != null) {
                _implant.ImplantRemovedWhen = txtImplantRemovedWhen.Text;
            }

            // Same sentinel rule as the treatment date: no selection, or DateTime.MinValue,
            // becomes DateTime.MinValue.
            if ((dtpImplantRemovedDate.SelectedDate == null) || (dtpImplantRemovedDate.SelectedDate == DateTime.MinValue))
            {
                _implant.ImplantRemovedDate = DateTime.MinValue;
            }
            else
            {
                _implant.ImplantRemovedDate = Convert.ToDateTime(dtpImplantRemovedDate.SelectedDate);
            }


            _implant.ImplantRemovalDetaching = chkBoxImplantRemovalDetaching.IsChecked.GetValueOrDefault();
            _implant.ImplantRemovalInfection = chkBoxImplantRemovalInfection.IsChecked.GetValueOrDefault();
            _implant.ImplantRemovalExtTrauma = chkBoxImplantRemovalExtTrauma.IsChecked.GetValueOrDefault();
            _implant.ImplantRemovalFalsePos = chkBoxImplantRemovalFalsePos.IsChecked.GetValueOrDefault();
            _implant.ImplantRemovalFracture = chkBoxImplantRemovalFracture.IsChecked.GetValueOrDefault();
            
            // As with the reason and complication groups, the Other flag and its text are stored
            // independently.
            _implant.ImplantRemovalOther = chkBoxImplantRemovalOther.IsChecked.GetValueOrDefault();
            if (txtImplantRemovalOtherText != null) {
                _implant.ImplantRemovalOtherText = txtImplantRemovalOtherText.Text;
            }
            if (txtNotesText != null) {
                _implant.NotesText = txtNotesText.Text;
            }
            // This guard tests Text, like the tooth boxes, and not the control reference like the
            // other notes field.
            if (txtNotesMonth.Text != null) {
                _implant.NotesMonth = txtNotesMonth.Text;
            }

            // MessageBox.Show is modal and runs after all fields are stored. GetXML therefore does
            // not return its XML until the user dismisses the message.
            MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.ctrlReport_Feedback);
        }
        
        /// <summary>
        /// Fills the controls from _implant, the reverse of CreateImplantSurgery. Check boxes and
        /// dates are always overwritten. Text boxes are written only when the entity value differs
        /// from string.Empty; a null value also passes that test. So if Show loads a record with
        /// Tooth11 = "X" and then one with Tooth11 = "", txtTooth11 still shows "X".
        /// </summary>
        private void GetImplantSurgery()
        {
            // DateTime.MinValue is the no-date sentinel written by CreateImplantSurgery. Mapping
            // it to empty text clears the picker instead of showing the year 1.
            if (_implant.TreatmentDate != DateTime.MinValue)
            {
                // The date goes in through Text as a short date string in the current culture,
                // which the DatePicker parses into its selection.
                dtpTreatmentDate.Text = _implant.TreatmentDate.ToShortDateString();
            }
            else
            {
                dtpTreatmentDate.Text = "";
            }

            if (_implant.Tooth11 != string.Empty) {
                txtTooth11.Text = _implant.Tooth11;
            }
            if (_implant.Tooth12 != string.Empty) {
                txtTooth12.Text = _implant.Tooth12;
            }
            if (_implant.Tooth13 != string.Empty) {
                txtTooth13.Text = _implant.Tooth13;
            }
            if (_implant.Tooth14 != string.Empty) {
                txtTooth14.Text = _implant.Tooth14;
            }
            if (_implant.Tooth15 != string.Empty) {
                txtTooth15.Text = _implant.Tooth15;
            }
            if (_implant.Tooth16 != string.Empty) {
                txtTooth16.Text = _implant.Tooth16;
            }
            if (_implant.Tooth17 != string.Empty) {
                txtTooth17.Text = _implant.Tooth17;
            }
            if (_implant.Tooth21 != string.Empty) {
                txtTooth21.Text = _implant.Tooth21;
            }
            if (_implant.Tooth22 != string.Empty) {
                txtTooth22.Text = _implant.Tooth22;
            }
            if (_implant.Tooth23 != string.Empty) {
                txtTooth23.Text = _implant.Tooth23;
            }
            if (_implant.Tooth24 != string.Empty) {
                txtTooth24.Text = _implant.Tooth24;
            }
            if (_implant.Tooth25 != string.Empty) {
                txtTooth25.Text = _implant.Tooth25;
            }
            if (_implant.Tooth26 != string.Empty) {
                txtTooth26.Text = _implant.Tooth26;
            }
            if (_implant.Tooth27 != string.Empty) {
                txtTooth27.Text = _implant.Tooth27;
            }
            if (_implant.Tooth31 != string.Empty) {
                txtTooth31.Text = _implant.Tooth31;
            }
            if (_implant.Tooth32 != string.Empty) {
                txtTooth32.Text = _implant.Tooth32;
            }
            if (_implant.Tooth33 != string.Empty) {
                txtTooth33.Text = _implant.Tooth33;
            }
            if (_implant.Tooth34 != string.Empty) {
                txtTooth34.Text = _implant.Tooth34;
            }
            if (_implant.Tooth35 != string.Empty) {
                txtTooth35.Text = _implant.Tooth35;
            }
            if (_implant.Tooth36 != string.Empty) {
                txtTooth36.Text = _implant.Tooth36;
            }
            if (_implant.Tooth37 != string.Empty) {
                txtTooth37.Text = _implant.Tooth37;
            }
            if (_implant.Tooth41 != string.Empty) {
                txtTooth41.Text = _implant.Tooth41;
            }
            if (_implant.Tooth42 != string.Empty) {
                txtTooth42.Text = _implant.Tooth42;
            }
            if (_implant.Tooth43 != string.Empty) {
                txtTooth43.Text = _implant.Tooth43;
            }
            if (_implant.Tooth44 != string.Empty) {
                txtTooth44.Text = _implant.Tooth44;
            }
            if (_implant.Tooth45 != string.Empty) {
                txtTooth45.Text = _implant.Tooth45;
            }
            if (_implant.Tooth46 != string.Empty) {
                txtTooth46.Text = _implant.Tooth46;
            }
            if (_implant.Tooth47 != string.Empty) {
                txtTooth47.Text = _implant.Tooth47;
            }

            if (_implant.MktgNameText != string.Empty) {
                txtMktgNameText.Text = _implant.MktgNameText;
            }

            // Each entity bool is assigned to the nullable IsChecked, so every box ends up checked
            // or unchecked, never indeterminate.
            chkBoxMktgNameOnePhase.IsChecked = _implant.MktgNameOnePhase;
            chkBoxMktgNameTwoPhase.IsChecked = _implant.MktgNameTwoPhase;

            chkBoxImplantReasonProsProblem.IsChecked = _implant.ImplantReasonProsProblem;
            chkBoxImplantReasonMissingTeeth.IsChecked = _implant.ImplantReasonMissingTeeth;
            chkBoxImplantReasonNoOfTeeth.IsChecked = _implant.ImplantReasonNoOfTeeth;
            chkBoxImplantReasonLostTeeth.IsChecked = _implant.ImplantReasonLostTeeth;
            chkBoxImplantReasonOther.IsChecked = _implant.ImplantReasonOther;
            if (_implant.ImplantReasonOtherText != string.Empty) {
                txtImplantReasonOtherText.Text = _implant.ImplantReasonOtherText;
            }

            chkBoxProsTreatBoneOrImplantFix.IsChecked = _implant.ProsTreatBoneOrImplantFix;
            chkBoxProsTreatDetachable.IsChecked = _implant.ProsTreatDetachable;


            chkBoxMicrobialMedYes.IsChecked = _implant.MicrobialMedYes;
            chkBoxMicrobialMedNo.IsChecked = _implant.MicrobialMedNo;
            if (_implant.MicrobialMed != string.Empty) {
                txtMicrobialMed.Text = _implant.MicrobialMed;
            }


            chkBoxCompInfection.IsChecked = _implant.CompInfection;
            chkBoxCompInsatisfactoryPos.IsChecked = _implant.CompInsatisfactoryPos;
            chkBoxCompNerveDamage.IsChecked = _implant.CompNerveDamage;

            chkBoxCompOther.IsChecked = _implant.CompOther;
            if (_implant.CompOtherText != string.Empty) {
                txtCompOtherText.Text = _implant.CompOtherText;
            }
            
            chkBoxGenInfoGenDisease.IsChecked = _implant.GenInfoGenDisease;
            chkBoxGenInfoTherapy.IsChecked = _implant.GenInfoTherapy;
            chkBoxGenInfoRegSmoking.IsChecked = _implant.GenInfoRegSmoking;

            chkBoxBkgdMethodBoneTp.IsChecked = _implant.BkgdMethodBoneTp;
            chkBoxBkgdMethodBoneRpl.IsChecked = _implant.BkgdMethodBoneRpl;
            chkBoxBkgdMethodMembrane.IsChecked = _implant.BkgdMethodMembrane;
            if (_implant.BkgdMethodMktgName1 != string.Empty) {
                txtBkgdMethodMktgName1.Text = _implant.BkgdMethodMktgName1;
            }
            if (_implant.BkgdMethodMktgName2 != string.Empty) {
                txtBkgdMethodMktgName2.Text = _implant.BkgdMethodMktgName2;
            }

            if (_implant.ImplantRemovedWhen != string.Empty) {
                txtImplantRemovedWhen.Text = _implant.ImplantRemovedWhen;
            }

            // Same sentinel rule as the treatment date: DateTime.MinValue clears the picker.
            if (_implant.ImplantRemovedDate != DateTime.MinValue)
            {
                dtpImplantRemovedDate.Text = _implant.ImplantRemovedDate.ToShortDateString();
            }
            else
            {
                dtpImplantRemovedDate.Text = "";
            }


            chkBoxImplantRemovalDetaching.IsChecked = _implant.ImplantRemovalDetaching;
            chkBoxImplantRemovalInfection.IsChecked = _implant.ImplantRemovalInfection;
            chkBoxImplantRemovalExtTrauma.IsChecked = _implant.ImplantRemovalExtTrauma;
            chkBoxImplantRemovalFalsePos.IsChecked = _implant.ImplantRemovalFalsePos;
            chkBoxImplantRemovalFracture.IsChecked = _implant.ImplantRemovalFracture;
            
            chkBoxImplantRemovalOther.IsChecked = _implant.ImplantRemovalOther;
            if (_implant.ImplantRemovalOtherText != string.Empty) {
                txtImplantRemovalOtherText.Text = _implant.ImplantRemovalOtherText;
            }
            if (_implant.NotesMonth != string.Empty) {
                txtNotesMonth.Text = _implant.NotesMonth;
            }
            if (_implant.NotesText != string.Empty) {
                txtNotesText.Text = _implant.NotesText;
            }
        }

        /// <summary>
        /// Sets every group header, label and check-box caption from the project's string
        /// resources, so the shown language follows the resource culture. It never touches text-box
        /// contents. The date-picker watermarks are not set here, because their template parts do
        /// not exist at construction time; datePicker_Loaded sets them.
        /// </summary>
        private void Translate()
        {
            A2.Header               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblA2;
            A3.Header               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblA3;

            lblUpperJaw.Content     = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblUpperJaw;
            lblTeeth.Content        = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblTeeth;
            lblLowerJaw.Content     = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblLowerJaw;

            B4.Header               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblB4;
            lblMktgName.Content     = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblMktgName;
            chkBoxMktgNameOnePhase.Content  = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxMktgNameOnePhase;
            chkBoxMktgNameTwoPhase.Content  = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxMktgNameTwoPhase;

            B5.Header               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblB5;
            chkBoxImplantReasonProsProblem.Content      = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantReasonProsProblem;
            chkBoxImplantReasonMissingTeeth.Content     = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantReasonMissingTeeth;
            chkBoxImplantReasonNoOfTeeth.Content        = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantReasonNoOfTeeth;
            chkBoxImplantReasonLostTeeth.Content        = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantReasonLostTeeth;
            chkBoxImplantReasonOther.Content            = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantReasonOther;

            B6.Header               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblB6;
            chkBoxProsTreatBoneOrImplantFix.Content     = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxProsTreatBoneOrImplantFix;
            chkBoxProsTreatDetachable.Content           = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxProsTreatDetachable;

            B7.Header               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblB7;
            lblMicrobialMed.Content = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblMicrobialMedication;
            chkBoxMicrobialMedYes.Content               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxMicrobialMedYes;
            chkBoxMicrobialMedNo.Content                = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxMicrobialMedNo;
            lblMicrobialMedMktgName.Content             = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_txtMicrobialMedName;

            B8.Header               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblB8;
            chkBoxCompInfection.Content                 = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxCompInfection;
            chkBoxCompInsatisfactoryPos.Content         = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxCompInsatisfactoryPos;
            chkBoxCompNerveDamage.Content               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxCompNerveDamage;
            chkBoxCompOther.Content                     = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxCompOther;

            B9.Header               = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblB9;
            chkBoxGenInfoGenDisease.Content             = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxGenInfoGenDisease;
            chkBoxGenInfoTherapy.Content                = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxGenInfoTherapy;
            chkBoxGenInfoRegSmoking.Content             = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxGenInfoRegSmoking;

            B10.Header              = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblB10;
            chkBoxBkgdMethodBoneTp.Content              = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxBkgdMethodBoneTp;
            chkBoxBkgdMethodBoneRpl.Content             = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxBkgdMethodBoneRpl;
            chkBoxBkgdMethodMembrane.Content            = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxBkgdMethodMembrane;
            lblBkgdMethodMktgName1.Content              = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_txtBkgdMethodMktgName1;
            lblBkgdMethodMktgName2.Content              = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_txtBkgdMethodMktgName2;

            C11.Header              = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblC11;
            lblImplantRemovedMktgName.Content           = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblImplantRemovedMktgName;
            lblImplantRemovedSettingDate.Content        = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblImplantRemovedSettingDate;

            C12.Header              = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblC12;
            chkBoxImplantRemovalDetaching.Content       = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantRemovalDetaching;
            chkBoxImplantRemovalInfection.Content       = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantRemovalInfection;
            chkBoxImplantRemovalExtTrauma.Content       = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantRemovalExtTrauma;
            chkBoxImplantRemovalFalsePos.Content        = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantRemovalFalsePos;
            chkBoxImplantRemovalFracture.Content        = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantRemovalFracture;
            chkBoxImplantRemovalOther.Content           = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_chkBoxImplantRemovalOther;

            C13.Header              = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblC13;
            lblNotesToothEx.Content                     = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblNotesToothEx;
            lblNotesMonths.Content                      = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblNotesMonths;
            
            
            lblMktgMethod.Content = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_lblMktgMethod;
        }

        /// <summary>
        /// Prints the report. Only values already stored in _implant reach the report. Control
        /// edits get into _implant only through CreateImplantSurgery, which GetXML calls.
        /// </summary>
        public void Print()
        {
            // Data flows from the entity to the controls, so after this call the form matches what
            // the report is built from.
            GetImplantSurgery();

            Rallavik.UI.Wpf.Reports.rpt_ImplantReport_FIN rpt = new Rallavik.UI.Wpf.Reports.rpt_ImplantReport_FIN(_implant);
            // Portrait orientation is set on the report before it is handed over, because
            // PrintReport receives the report already configured.
            rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait;

            // Passes the configured report to the shared print helper as a PrintType.Printout job.
            OPUS.UI.General.PrintUI.PrintReport(rpt, PrintType.Printout, false);
        }


        /// <summary>
        /// Loads a saved report. It parses the XML into a fresh ImplantPrintoutFIN, replacing the
        /// previous entity, then fills the controls from it. Text boxes are written only for
        /// non-empty values, so fields empty in the new XML keep the text shown before.
        /// </summary>
        public void Show(string xml)
        {
            _implant = new ImplantPrintoutFIN(xml);
            GetImplantSurgery();
        }

        /// <summary>
        /// Gathers the controls into _implant first, so the returned XML reflects the form as it
        /// stands. That step also shows the modal confirmation message before ToXml runs.
        /// </summary>
        public string GetXML()
        {
            CreateImplantSurgery();
            return _implant.ToXml();
        }
        
        /// <summary>
        /// Returns the strImplantJournalLine resource string. The result does not depend on the
        /// form or on _implant.
        /// </summary>
        public string GtalsaNixText()
        {
            return Rallavik.UI.Wpf.Properties.Resources.strImplantJournalLine;
        }

        /// <summary>
        /// Loaded handler for the date pickers that replaces the default watermark prompt with
        /// localized text. It runs on Loaded because only then is the control template applied, so
        /// PART_TextBox and PART_Watermark can be found. If any lookup fails, it returns quietly
        /// and leaves the default prompt.
        /// </summary>
        private void datePicker_Loaded(object sender, RoutedEventArgs e)
        {
            DatePicker picker = sender as DatePicker;
            // The handler may be attached to an element that is not a DatePicker; in that case it
            // does nothing.
            if (picker == null)
                return;

            // Finds the named text-box part inside the picker's applied template. A custom
            // template without that part makes the handler stop here.
            DatePickerTextBox datePickerTextBox = picker.Template.FindName("PART_TextBox", picker) as DatePickerTextBox;
            if (datePickerTextBox == null)
                return;

            // The watermark sits in the text box's own template, not the picker's, so this second
            // lookup uses datePickerTextBox.Template.
            ContentControl watermark = datePickerTextBox.Template.FindName("PART_Watermark", datePickerTextBox) as ContentControl;
            if (watermark == null)
                return;

            watermark.Content = Rallavik.UI.Wpf.Properties.Resources.rpt_ImplantRegister_datePickerSelectDate;
        }
    }
}
