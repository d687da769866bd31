/*
 * Code-behind for a WPF dialogue-message window that hands most of its work to a
 * DialogueUIController built over the window. The constructor stores the sender row, creates the
 * controller, sets translated texts, then adapts the header and sender controls depending on
 * whether TBA is in use. A caller then invokes the public BindData, which loads the dialogue
 * through the controller and, for Norway, may compare the question text with cave and prescription
 * text from FM or SFM and offer to merge them in. The Loaded handler hooks header events and runs
 * the controller's OnLoaded, while the save, send, cave and lib handlers call back into the
 * controller.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows;

using OPUS.BusinessLogic.Const;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main;
using OPUS.UI.Main.Helper;
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.Wpf.Properties;
using Rallavik.UI.Wpf.UIControllers;
using System.Collections.Specialized;
using System.Windows.Controls;


namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    ///     Interaction logic for frmDialogue.xaml
    /// </summary>
    public partial class frmDialogue : frmBase
    {
        /// <summary>
        /// Controller that owns the dialogue state. Every handler and BindData overload
        /// dereferences it, so it is created in the constructor before anything else can use it.
        /// </summary>
        private DialogueUIController _dc;
        /// <summary>
        /// Sender row kept from the constructor and passed unchanged to every controller BindData
        /// overload.
        /// </summary>
        private DataRow _serviceSenderRow;

        public frmDialogue(DataRow senderRow)
        {
            InitializeComponent();
            _serviceSenderRow = senderRow;
            _dc = new DialogueUIController(this);

            Translate();
            AdaptGui();
        }

        /// <summary>
        /// With TBA on, the header preselects a communication party only when the first table of
        /// the fetched services has at least one row. With TBA off, the sender control's service
        /// fields are hidden instead.
        /// </summary>
        private void AdaptGui(){
            if (OpusGlobal.Instance().UseTba())
            {
                if (new TbaFetcher().GetCommunicationPartyServices().Tables[0].Rows.Count > 0)
                {
                   ctrlMessageHeader.PreselectCommunicationParty = true;
                }
            }
            else
            {
                ctrlDialogueSender.HideServiceFields();
            }
        }

        /// <summary>
        /// The dialogue is bound through the controller first, because the question-update methods
        /// below read _dc.Dialogue's MessageType and MainContent. The extra FM or SFM step runs
        /// only for Norway.
        /// </summary>
        public void BindData(OpenDialogueEventArgs e)
        {
            var type = e.Type;
            var mode = e.Mode;
            BindData(e.RefToParentGUID, type, mode);

            if (OpusGlobal.Instance().App.Country == OpusCountry.Norway)
            {
                // The FM route needs all three conditions: UseFM, Update mode and opened from the
                // journal. Any other Update or New case falls through to the SFM route, including
                // Update from the journal when UseFM is off.
                if (OPUS.BusinessLogic.Const.General.UseFM && mode == DialogueFormModesEnum.Update && e.OpenedFromJournal)
                {
                    QuestionUpdateFromFm(e);

                }else if (mode == DialogueFormModesEnum.Update || mode == DialogueFormModesEnum.New)
                {
                    var sfmEpicrisisHelper = new SfmEpicrisisHelper();

                    // If the library check fails, BindData returns quietly after the plain bind
                    // and offers no SFM merge.
                    if (!sfmEpicrisisHelper.CheckLib())
                    {
                        return;
                    }
                    if (sfmEpicrisisHelper.IsSfmAvailable())
                    {
                        // The SFM texts are stored on the event args because QuestionUpdateFromSfm
                        // reads them back from e, not from the helper.
                        e.FmCaveText = sfmEpicrisisHelper.GetCaveText();
                        e.FmPrescriptionText = sfmEpicrisisHelper.GetPrescriptionText();
                        QuestionUpdateFromSfm(e);
                    }
                }

            }
        }

        /// <summary>
        /// Each private overload adds the stored sender row and passes the call on to the matching
        /// controller overload.
        /// </summary>
        private void BindData(Guid refToParentGUID)
        {
            _dc.BindData(refToParentGUID, _serviceSenderRow);
        }
        private void BindData(Guid refToParentGUID, ExternalMessageTypesEnum type)
        {
            _dc.BindData(refToParentGUID, type, _serviceSenderRow);
        }
        private void BindData(Guid refToParentGUID, ExternalMessageTypesEnum type, DialogueFormModesEnum mode)
        {
            _dc.BindData(refToParentGUID, type, mode, _serviceSenderRow);
        }

        /// <summary>
        /// Attached to the header's SendClicked in frmBase_Loaded, not in XAML.
        /// </summary>
        private void SendDialogue(object sender, RoutedEventArgs e)
        {
            _dc.SendDialogue();
        }

        /// <summary>
        /// Attached in frmBase_Loaded to the header's original-recipients collection, so every add
        /// or remove there is passed on to the controller.
        /// </summary>
        private void UpdateRecievers(object sender, NotifyCollectionChangedEventArgs e)
        {
            _dc.UpdateReceivers(e);
        }

        private void UpdateFmText(string text)
        {
            _dc.UpdateFmText(text);
        }

        /// <summary>
        /// Works only for question and question-regarding-prescription messages; other types return
        /// at once. An empty or null MainContent is treated as "".
        /// </summary>
        private void QuestionUpdateFromSfm(OpenDialogueEventArgs e)
        {
            var sfmValueInQuestion = "";
            var messageType = _dc.Dialogue.MessageType;

            if (messageType == ExternalMessageTypesEnum.DIALOGUE_QUESTION ||  messageType == ExternalMessageTypesEnum.QuestionRegardingPrescription)
            {
                if (!string.IsNullOrEmpty(_dc.Dialogue.MainContent))
                {
                    sfmValueInQuestion = _dc.Dialogue.MainContent;
                }
            }
            else
            {
                // Set up SFM questionUpdate when the messageType is Question or QuestionRegardingPrescription.
                return;
            }

            var caveText = e.FmCaveText;
            var prescriptionText = e.FmPrescriptionText;

            var frm = new frmQuestionUpdateFromSfm();
            // Both difference flags are computed in every mode but only decide anything in the
            // non-New branch.
            var hasDifferenceInCaveText = frm.HasDifferenceInFMText(caveText, sfmValueInQuestion, FMInfo.Cave);
            var hasDifferenceInPrescription = frm.HasDifferenceInFMText(prescriptionText, sfmValueInQuestion,
                FMInfo.Prescription);

            // A new dialogue gets both texts merged with no prompt: cave is replaced first, a
            // newline is appended, then prescription is replaced in that result. The trimmed text
            // goes through UpdateSfmText rather than UpdateFmText.
            if (e.Mode == DialogueFormModesEnum.New)
            {
                var sfmHelper = new SFMUpdateQuestionHelper();

                var combinedText = sfmHelper.ReplaceSavedText(sfmValueInQuestion, caveText, FMInfo.Cave) + Environment.NewLine;
                combinedText = sfmHelper.ReplaceSavedText(combinedText, prescriptionText, FMInfo.Prescription);

                _dc.UpdateSfmText(combinedText.Trim());
            }
            else
            {
                // An existing dialogue prompts only when at least one text differs. Only the
                // buttons for the differing parts are enabled.
                if (hasDifferenceInCaveText || hasDifferenceInPrescription)
                {
                    //Show SFM dialog that ask user - which text update to?
                    frm.EnableButtons(hasDifferenceInCaveText, hasDifferenceInPrescription);
                    frm.ShowDialog();

                    var result = frm.Result;
                    // NoUpdate leaves the dialogue text as it is.
                    if (result == EPrescriptionUpdateItem.NoUpdate)
                    {
                        return;
                    }

                    var resultText = "";
                    var updatSfmHelper = new SFMUpdateQuestionHelper();
                    switch (result)
                    {
                        case EPrescriptionUpdateItem.Cave:
                            resultText = updatSfmHelper.ReplaceSavedText(sfmValueInQuestion, caveText, FMInfo.Cave);
                            break;
                        case EPrescriptionUpdateItem.Prescription:
                            resultText = updatSfmHelper.ReplaceSavedText(sfmValueInQuestion, prescriptionText, FMInfo.Prescription);
                            break;
                        default:
                            // both updates
                            resultText = updatSfmHelper.ReplaceSavedText(sfmValueInQuestion, caveText, FMInfo.Cave) + Environment.NewLine;
                            resultText = updatSfmHelper.ReplaceSavedText(resultText, prescriptionText, FMInfo.Prescription);
                            break;
                    }
                    // The result is trimmed, so leading and trailing whitespace, including the
                    // added newline, does not reach the dialogue.
                    UpdateFmText(resultText.Trim());
                }
            }
        }

        /// <summary>
        /// Reached only in Update mode from the journal with UseFM on. Like the SFM variant it
        /// handles only question types, but it takes MainContent as is, without the empty check.
        /// </summary>
        private void QuestionUpdateFromFm(OpenDialogueEventArgs e)
        {
            var contentFromFmInQuestion = "";
            var messageType = _dc.Dialogue.MessageType;

            if (messageType == ExternalMessageTypesEnum.DIALOGUE_QUESTION ||  messageType == ExternalMessageTypesEnum.QuestionRegardingPrescription)
            {
                contentFromFmInQuestion = _dc.Dialogue.MainContent;
            }else
            {
                // Set up EPrescription questionUpdate when the messageType is Question or QuestionRegardingPrescription.
                return;
            }

            var caveText = e.FmCaveText;
            var prescriptionText = e.FmPrescriptionText;

            var frm = new frmQuestionUpdateFromFm();
            var hasDifferenceInCaveText = frm.HasDifferenceInFMText(caveText, contentFromFmInQuestion, FMInfo.Cave);
            var hasDifferenceInPrescription = frm.HasDifferenceInFMText(prescriptionText, contentFromFmInQuestion,FMInfo.Prescription);

            // There is no New-mode branch here; the user is asked only when cave or prescription
            // text differs.
            if (hasDifferenceInCaveText || hasDifferenceInPrescription)
            {
                //Show EPrescription dialog that ask user - which text update to?
                frm.EnableButtons(hasDifferenceInCaveText, hasDifferenceInPrescription);
                frm.ShowDialog();

                var result = frm.Result;
                if (result == EPrescriptionUpdateItem.NoUpdate)
                {
                    return;
                }
                var resultText = "";
                var updateFMHelper = new EPrescriptionNorwayFMUpdateQuestionHelper();
                switch (result)
                {
                    case EPrescriptionUpdateItem.Cave:
                        resultText = updateFMHelper.ReplaceSavedFMText(contentFromFmInQuestion, caveText, FMInfo.Cave);
                        break;
                    case EPrescriptionUpdateItem.Prescription:
                        resultText = updateFMHelper.ReplaceSavedFMText(contentFromFmInQuestion, prescriptionText, FMInfo.Prescription);
                        break;
                    default:
                        // both updates
                        resultText = updateFMHelper.ReplaceSavedFMText(contentFromFmInQuestion, caveText, FMInfo.Cave);
                        resultText = updateFMHelper.ReplaceSavedFMText(resultText, prescriptionText, FMInfo.Prescription);
                        break;
                }
                UpdateFmText(resultText);
            }
        }

        private void SaveDialogue(object sender, RoutedEventArgs e)
        {
            try
            {
                // When the controller refuses to save, the window stays open with nothing saved.
                if (!_dc.CanContinueToSave())
                {
                    return;
                }

                _dc.SaveDialogue();
                // Close runs only after SaveDialogue returns normally. Any exception from the
                // check or the save is shown in an error box and leaves the window open.
                Close();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "", MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

        private void cboDialogueQuestionTypes_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            _dc.cboDialogueQuestionTypes_SelectionChanged();
        }

        private void cboDialogueType_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            _dc.cboDialogueType_SelectionChanged();
        }

        /// <summary>
        /// Maps a short integer code to a message type. Unlisted values, for example 2 or 7, keep
        /// the DIALOGUE_QUESTION default; 3 gives PrescriptionChange.
        /// </summary>
        public ExternalMessageTypesEnum GetMessageTypeByInt(int i) //Short MessageType
        {
            var type = ExternalMessageTypesEnum.DIALOGUE_QUESTION;

            switch (i)
            {
                case 1: type = ExternalMessageTypesEnum.DIALOGUE_QUESTION; break;
                case 5: type = ExternalMessageTypesEnum.DIALOGUE_UPDATE; break;
                case 3: type = ExternalMessageTypesEnum.PrescriptionChange; break;
                case 4: type = ExternalMessageTypesEnum.QuestionRegardingPrescription; break;
                case 0: type = ExternalMessageTypesEnum.DIALOGUE_NOTE; break;
            }
            return type;
        }

        /// <summary>
        /// Sets the window title and visible labels from resources. The save button reuses the
        /// remittance window's save text.
        /// </summary>
        private void Translate()
        {
            Title = Properties.Resources.frmDialogue_Title;
            lblDialogueType.Content = Properties.Resources.frmDialogue_Content_lblDialogueType;
            lblRequestType.Content = Properties.Resources.frmDialgoue_Content_lblRequestType;
            lblNote.Content = Properties.Resources.frmDialogue_Content_lblNote;
            lblPurpose.Content = Properties.Resources.frmDialogue_Content_lblPurpose;
            gbPatientInfo.Header = Properties.Resources.frmDialogue_Content_gbPatientInfo;
            lblPatientFirstName.Content = Properties.Resources.frmDialogue_Content_lblFirstName;
            lblPatientLastName.Content = Properties.Resources.frmDialogue_Content_lblLastName;
            lblPatientPersonalNo.Content = Properties.Resources.frmDialogue_Content_lblPersonalNr;
            btnSave.Content = Properties.Resources.frmRemittance_btnSave;
        }

        /// <summary>
        /// Hooks are attached before the controller's OnLoaded runs, so recipient changes made from
        /// that point on reach UpdateReceivers.
        /// </summary>
        private void frmBase_Loaded(object sender, RoutedEventArgs e)
        {
            ctrlMessageHeader.SendClicked +=SendDialogue;
            ctrlMessageHeader.GetMsgHeaderInfo().MessageOriginalRecipients.CollectionChanged+=UpdateRecievers;

            _dc.OnLoaded();
        }
        

        private void btnGetCave_Click(object sender, RoutedEventArgs e)
        {
            // Focus moves to Save and the button is disabled, so the cave text can only be added
            // once from this window.
            btnSave.Focus();
            btnGetCave.IsEnabled = false;
            _dc.AddCaveText();
        }

        private void btnGetLib_Click(object sender, RoutedEventArgs e)
        {
            // This is null when the user is not an FM user or the FM API is unavailable. It is
            // still passed to the remittance check, and the lib text is added only if that check
            // allows it.
            var ePrescriptions = GetEPrescriptions();

            if(!new EPrescriptionNorwayEpicrisisHelper().CanContinueWithRemittanceOrRemittanceResponse(ePrescriptions, EPrescriptionDraftTypeMessage.Remittance)) return;

            btnSave.Focus();
            btnGetLib.IsEnabled = false;
            _dc.AddLibText();
        }

        /// <summary>
        /// Fetches the active customer's e-prescriptions through the helper created for the active
        /// user. It returns null, not an empty list, when the user is not an FM user or the FM API
        /// is down.
        /// </summary>
        private List<Prescription> GetEPrescriptions()
        {
            var instanceOfOpusGlobal = OpusGlobal.Instance();
            var ePrescriptionHelper = new EPrescriptionNorwayEpicrisisHelper(instanceOfOpusGlobal.ActiveUser.UserID);
            if (!instanceOfOpusGlobal.ActiveUser.IsFMUser || !ePrescriptionHelper.IsFMApiAvailable())
            {
                return null;
            }
            return ePrescriptionHelper.GetEPrescriptions(instanceOfOpusGlobal.ActiveCustomer.drActor);
        }
    }
}
