/*
 * A WPF dialog that shows the pediatric-responsibility history for the active customer and lets
 * the user register, unregister or update a listing through frmPediatricResponsibilityRegister.
 * The constructor wires the checkbox color handlers, reads the mandatory-age flag and loads the
 * history list, whose selection drives the status checkboxes and the enabling of both action
 * buttons. Each action button opens the register dialog modally and then reloads the list, so the
 * shown history reflects whatever the dialog saved. On closing, the mandatory-age flag is written
 * back only when the user changed it.
 */
using System;
using System.Windows;
using System.Collections.ObjectModel;
using System.ComponentModel;
using OPUS.BusinessLogic.Controllers;
using Rallavik.UI.Wpf.Windows;
using OPUS.BusinessLogic.Enums;
using OPUS.Global;
using System.Windows.Controls;
using OPUS.Data.Main;
using System.Windows.Media;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmPediatricResponsibility.xaml
    /// </summary>
    public partial class frmPediatricResponsibility : Window
    {
        /// <summary>
        /// History rows for the patient; replaced wholesale by each LoadPediatricInfo call and also
        /// used as the ItemsSource of lstUpdatedHistory, so list indexes and collection indexes
        /// match.
        /// </summary>
        Collection<PediatricInfo> _lstPediatricInfo = new Collection<PediatricInfo>();
        PediatricController _pediatricController = new PediatricController();
        /// <summary>
        /// Actor ID of the active customer, captured once in the constructor and used for every
        /// load and save in this window.
        /// </summary>
        int _patientActorId;
        /// <summary>
        /// Mandatory-age value as read when the window opened; Window_Closing compares the checkbox
        /// against it to decide whether to save.
        /// </summary>
        bool _mandatoryAge;
        public frmPediatricResponsibility()
        {
            InitializeComponent();

            Translate();
            // The customer is read from the global session once, so a later change of active
            // customer does not affect this open window.
            _patientActorId = OpusGlobal.Instance().ActiveCustomer.ActorID;

            // Activate checkboxes

            checkBoxInCatchmentArea.IsEnabled = false;
            // Only the mandatory-age box is user-editable; the other three only display values
            // bound from the selected history row.
            checkBoxMandatoryAge.IsEnabled = true;
            checkBoxNotListedCode.IsEnabled = false;
            checkBoxExaminedThisYear.IsEnabled = false;

            /* Color section set-up */

            checkBoxInCatchmentArea.Checked += new RoutedEventHandler(checkBoxes_Checked);
            // Handlers are attached before LoadPediatricInfo runs, so the values bound from the
            // first selected row already raise these events and get their colors and labels.
            checkBoxInCatchmentArea.Indeterminate += new RoutedEventHandler(checkBoxInCatchmentArea_Indeterminate);
            checkBoxNotListedCode.Checked += new RoutedEventHandler(checkBoxesNotListed_Checked);
            checkBoxNotListedCode.Indeterminate += new RoutedEventHandler(checkBoxNotListedCode_Indeterminate);
            checkBoxExaminedThisYear.Checked += new RoutedEventHandler(checkBoxes_Checked);
            checkBoxInCatchmentArea.Unchecked += new RoutedEventHandler(checkBoxes_Checked);
            checkBoxNotListedCode.Unchecked += new RoutedEventHandler(checkBoxNotListedCode_Unchecked);
            checkBoxExaminedThisYear.Unchecked += new RoutedEventHandler(checkBoxes_Checked);

            grpBoxInformation.Header = "Status";
            // Read before the list is loaded and kept in _mandatoryAge as the baseline for the
            // save check on closing.
            _mandatoryAge = _pediatricController.CheckResetAndGetChildMandatoryAge(_patientActorId);

            LoadPediatricInfo();

            // No handler is attached to this checkbox here, so setting it only shows the stored
            // value.
            checkBoxMandatoryAge.IsChecked = _mandatoryAge;

            // Loaded runs after the constructor, when the list control is ready to take a
            // selection.
            Loaded += new RoutedEventHandler(frmPediatricResponsibility_Loaded);
        }
        /// <summary>
        /// Indeterminate (null) state of the catchment box is shown in blue, apart from the green
        /// and red used for true and false.
        /// </summary>
        private void checkBoxInCatchmentArea_Indeterminate(object sender, RoutedEventArgs e)
        {
            ((CheckBox)sender).Foreground = Brushes.Blue;
        }
        /// <summary>
        /// Blue marks the unknown listing state; the status text copies the color so both read the
        /// same.
        /// </summary>
        private void checkBoxNotListedCode_Indeterminate(object sender, RoutedEventArgs e)
        {
            CheckBox cb = (CheckBox)sender;
            cb.Foreground = Brushes.Blue;
            TextNotListedStatusText.Foreground = cb.Foreground;
            if (cb.IsChecked == null)
            {
                cb.Content = "Okänd";
            }
        }
        /// <summary>
        /// Change the foreground color for the checkboxes. 
        /// </summary>
        /// <param name="sender">checkbox</param>
        /// <param name="e">routed event</param> 
        private void checkBoxes_Checked(object sender, RoutedEventArgs e)
        {
            // Used for both Checked and Unchecked of the catchment and examined-this-year boxes:
            // true gives green, false gives red, and a null value also falls to red.
            CheckBox cb = (CheckBox)sender;
            if (cb.IsChecked != null)
            {
                if ((bool)cb.IsChecked)
                {
                    cb.Foreground = Brushes.Green;
                }
                else
                {
                    cb.Foreground = Brushes.Red;
                }
            }
            else
            {
                cb.Foreground = Brushes.Red;
            }
        }
        /// <summary>
        /// Change the not listed code foreground color and text for the checkboxes. 
        /// </summary>
        /// <param name="sender">checkbox</param>
        /// <param name="e">routed event</param> 
        private void checkBoxesNotListed_Checked(object sender, RoutedEventArgs e)
        {
            // Keeps the listing label, the register button caption and the colors in step: listed
            // shows "Listad", captions the button "Avlista" and turns green; otherwise the button
            // reads "Lista" and the color is red.
            CheckBox cb = (CheckBox)sender;
            if (cb.IsChecked != null)
            {
                if ((bool)cb.IsChecked)
                {
                    checkBoxNotListedCode.Content = "Listad";
                    btnRegisterList.Content = "Avlista";
                    cb.Foreground = Brushes.Green;
                }
                else
                {
                    // The label still separates unknown (null) from delisted (false), since this
                    // branch can be reached with either value.
                    if (checkBoxNotListedCode.IsChecked == null)
                    {
                        checkBoxNotListedCode.Content = "Okänd";
                    }
                    else
                    {
                        checkBoxNotListedCode.Content = "Avlistad";
                    }
                    btnRegisterList.Content = "Lista";
                    cb.Foreground = Brushes.Red;
                }

            }
            else
            {
                if (checkBoxNotListedCode.IsChecked == null)
                {
                    checkBoxNotListedCode.Content = "Okänd";
                }
                else
                {
                    checkBoxNotListedCode.Content = "Avlistad";
                }
                btnRegisterList.Content = "Lista";
                cb.Foreground = Brushes.Red;
            }
            // The status text always ends with the checkbox color, whichever branch ran.
            TextNotListedStatusText.Foreground = cb.Foreground;
        }
        /// <summary>
        /// Frm Pediatric Responsibility Loaded event.
        /// 
        /// When loaded the window, selects the index of the selection.
        /// </summary>
        /// <param name="sender">window</param>
        /// <param name="e">routed event</param>
        private void frmPediatricResponsibility_Loaded(object sender, RoutedEventArgs e)
        {
            // Selecting the first row raises SelectionChanged, which binds the detail controls; an
            // empty history leaves nothing selected.
            if (_lstPediatricInfo.Count > 0)
            {
                lstUpdatedHistory.SelectedIndex = 0;
            }

        }
        private void lstUpdatedHistory_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Both buttons start disabled and are enabled again only by the date and Active checks
            // below.
            btnRegisterList.IsEnabled = false;
            btnUnRegisterList.IsEnabled = false;
            // Every detail control is bound to the same row, found by SelectedIndex in
            // _lstPediatricInfo, which lines up with the list because that collection is its
            // ItemsSource.
            textBlockUpdatedByData.DataContext = _lstPediatricInfo[lstUpdatedHistory.SelectedIndex];
            textBlockDateData.DataContext = _lstPediatricInfo[lstUpdatedHistory.SelectedIndex];
            checkBoxInCatchmentArea.DataContext = _lstPediatricInfo[lstUpdatedHistory.SelectedIndex];
            checkBoxNotListedCode.DataContext = _lstPediatricInfo[lstUpdatedHistory.SelectedIndex];
            // Binding a false value to a box that is already false raises no Unchecked event, so
            // the handler is called directly to set the "Avlistad" label and red color.
            if (checkBoxNotListedCode.IsChecked != null)
            {
                if (checkBoxNotListedCode.IsChecked == false)
                {
                    checkBoxNotListedCode_Unchecked(this, new RoutedEventArgs());
                }
            }
            checkBoxExaminedThisYear.DataContext = _lstPediatricInfo[lstUpdatedHistory.SelectedIndex];

            TextNotListedStatusText.DataContext = _lstPediatricInfo[lstUpdatedHistory.SelectedIndex];
            // The row is read again through SelectedItem to decide on the buttons.
            if (lstUpdatedHistory.SelectedItem != null)
            {
                PediatricInfo modelPediatricInfo = (PediatricInfo)lstUpdatedHistory.SelectedItem;

                // For an active row the three checks together cover every mix of dates, so both
                // buttons end up enabled; for example StartDate set and EndDate null matches the
                // second check.
                if (modelPediatricInfo.Active == true)
                {
                    if (modelPediatricInfo.StartDate == null && modelPediatricInfo.EndDate == null)
                    {
                        btnRegisterList.IsEnabled = true;
                        btnUnRegisterList.IsEnabled = true;
                    }
                    if (modelPediatricInfo.StartDate != null)
                    {
                        btnRegisterList.IsEnabled = true;
                        btnUnRegisterList.IsEnabled = true;
                    }
                    if (modelPediatricInfo.EndDate != null)
                    {
                        btnRegisterList.IsEnabled = true;
                        btnUnRegisterList.IsEnabled = true;
                    }
                }
                else
                {
                    // An inactive row enables the buttons only when it has neither a start nor an
                    // end date.
                    if (modelPediatricInfo.StartDate == null && modelPediatricInfo.EndDate == null)
                    {
                        btnRegisterList.IsEnabled = true;
                        btnUnRegisterList.IsEnabled = true;
                    }
                }
            }
        }
        private void LoadPediatricInfo()
        {
            try
            {
                // The controller result replaces the collection, so GetPediatricInfo callers see
                // the reloaded list only after this line.
                _lstPediatricInfo = _pediatricController.GetPediatricInfoForPatient(_patientActorId);
                lstUpdatedHistory.SelectedValuePath = "PediatricID";
                lstUpdatedHistory.DisplayMemberPath = "DisplayInfo";
                // The handler is detached while ItemsSource is swapped, so it does not run while
                // the old selection is cleared, and it is attached again before the first row is
                // selected.
                lstUpdatedHistory.SelectionChanged -= lstUpdatedHistory_SelectionChanged;
                lstUpdatedHistory.ItemsSource = _lstPediatricInfo;
                lstUpdatedHistory.SelectionChanged += lstUpdatedHistory_SelectionChanged;
                // Selecting row 0 after the reload also rebinds the details and the button states
                // through the reattached handler.
                if (lstUpdatedHistory.Items.Count > 0)
                {
                    lstUpdatedHistory.SelectedIndex = 0;//if item selected, resets it to the first.
                }
            }
            catch (Exception e)
            {
                // A load failure is shown to the user over the main window and leaves the previous
                // list in place.
                MessageBox.Show(Application.Current.MainWindow, e.Message);
            }
        }
        private void Translate()
        {

        }
        private void btnRegisterList_Click(object sender, RoutedEventArgs e)
        {
            // Built fresh for the dialog; the fields below identify patient, employee and business
            // from the global session, and the listing code is always Listed on this path.
            PediatricInfo modelPediatricInfo = new PediatricInfo();
            modelPediatricInfo.PatientID = _patientActorId;
            modelPediatricInfo.UserID = OpusGlobal.Instance().ActiveEmployee.ActorID;
            modelPediatricInfo.BusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            modelPediatricInfo.Active = true;
            modelPediatricInfo.NotListedCode = NotListedCode.Listed;
            modelPediatricInfo.IsInCatchmentArea = checkBoxInCatchmentArea.IsChecked;
            modelPediatricInfo.ExaminedThisYear = false;

            // The mode follows the listing box: when it is checked (button reads "Avlista") the
            // dialog opens in Unregister mode for the selected row, otherwise in Register mode
            // with no row ID.
            Mode mode = Mode.Register;
            if (checkBoxNotListedCode.IsChecked != null)
            {
                if ((bool)checkBoxNotListedCode.IsChecked)
                {
                    mode = Mode.Unregister;
                    // -1 means no row could be read; in that case PediatricID is left at its
                    // default value.
                    int id = -1;
                    try
                    {
                        if (lstUpdatedHistory.Items.Count > 0 && lstUpdatedHistory.SelectedItem != null)
                        {
                            id = ((PediatricInfo)lstUpdatedHistory.SelectedItem).PediatricID;
                        }
                    }
                    catch (Exception)
                    {
                        
                    }
                    if (id != -1)
                    {
                        modelPediatricInfo.PediatricID = id;
                    }
                }
            }
            // The tri-state value is passed as is, so the dialog can tell listed, delisted and
            // unknown apart.
            bool? notListed = null;
            if (checkBoxNotListedCode.IsChecked != null)
            {
                notListed = (bool)checkBoxNotListedCode.IsChecked;
            }
            // ShowDialog blocks until the register dialog closes, and the list is reloaded
            // afterwards whatever the dialog did.
            frmPediatricResponsibilityRegister frm = new frmPediatricResponsibilityRegister(mode, modelPediatricInfo, notListed);
            frm.Owner = this;
            frm.WindowStartupLocation = WindowStartupLocation.CenterOwner;
            frm.ShowDialog();
            LoadPediatricInfo();
        }
        private void btnUnRegisterList_Click(object sender, RoutedEventArgs e)
        {
            PediatricInfo modelPediatricInfo = new PediatricInfo();
            // Same selection lookup as the register path; with no selected row the model carries
            // neither an ID nor an end date.
            int pediatricId = -1;
            try
            {
                if (lstUpdatedHistory.Items.Count > 0 && lstUpdatedHistory.SelectedItem != null)
                {
                    pediatricId = ((PediatricInfo)lstUpdatedHistory.SelectedItem).PediatricID;
                }
            }
            catch (Exception)
            {

            }
            if (pediatricId != -1)
            {
                modelPediatricInfo.PediatricID = pediatricId;
                // The selected row's EndDate is carried over so the update-status dialog starts
                // from the stored value.
                modelPediatricInfo.EndDate = ((PediatricInfo)lstUpdatedHistory.SelectedItem).EndDate;
            }
            
            modelPediatricInfo.PatientID = _patientActorId;
            modelPediatricInfo.UserID = OpusGlobal.Instance().ActiveEmployee.ActorID;
            modelPediatricInfo.BusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            modelPediatricInfo.Active = true;
            // NotListedCode is cleared here, unlike the register path, which always sends
            // NotListedCode.Listed.
            modelPediatricInfo.NotListedCode = null;
            modelPediatricInfo.IsInCatchmentArea = checkBoxInCatchmentArea.IsChecked;
            modelPediatricInfo.ExaminedThisYear = false;

            // Passed without change, so a null listing state reaches the dialog as null.
            bool? notListed = checkBoxNotListedCode.IsChecked;
            frmPediatricResponsibilityRegister frm = new frmPediatricResponsibilityRegister(Mode.UpdateStatus, modelPediatricInfo, notListed);
            frm.Owner = this;
            frm.WindowStartupLocation = WindowStartupLocation.CenterOwner;
            frm.ShowDialog();
            LoadPediatricInfo();
        }
        /// <summary>
        /// Returns the live collection, not a copy, so it reflects the latest load.
        /// </summary>
        public Collection<PediatricInfo> GetPediatricInfo()
        {
            return _lstPediatricInfo;
        }
        /// <summary>
        /// Sets the listed label and the "Avlista" caption only; colors are left unchanged here.
        /// </summary>
        private void checkBoxNotListedCode_Checked(object sender, RoutedEventArgs e)
        {
            checkBoxNotListedCode.Content = "Listad";
            btnRegisterList.Content = "Avlista";
        }
        /// <summary>
        /// A delisted (false) value gets the "Avlistad" label and red, while null gets "Okänd" and
        /// keeps its current color.
        /// </summary>
        private void checkBoxNotListedCode_Unchecked(object sender, RoutedEventArgs e)
        {
            if (checkBoxNotListedCode.IsChecked == null)
            {
                checkBoxNotListedCode.Content = "Okänd";
            }
            else
            {
                checkBoxNotListedCode.Content = "Avlistad";
                checkBoxNotListedCode.Foreground = Brushes.Red;
            }
            btnRegisterList.Content = "Lista";
            // The status text follows the checkbox color in either case.
            TextNotListedStatusText.Foreground = checkBoxNotListedCode.Foreground;
        }
        private void Window_Closing(object sender, CancelEventArgs e)
        {
            // A null mandatory-age value is never saved; otherwise a save happens only when the
            // value differs from the one read at startup, and since both are then booleans,
            // !_mandatoryAge equals the new checkbox value.
            if (checkBoxMandatoryAge.IsChecked != null)
            {
                if (checkBoxMandatoryAge.IsChecked != _mandatoryAge)
                {
                    _pediatricController.UpdateChildMandatoryAge(_patientActorId, !_mandatoryAge);
                }
            }
        }

    }
}
