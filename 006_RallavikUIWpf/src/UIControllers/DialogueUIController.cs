/*
 * Runs the dialogue message window: it builds a Dialogue entity from the active session and, when
 * given one, a parent message, then keeps the window's controls, visibility and combo lists in
 * step with the form mode and the chosen message type, and finally saves the entity as a draft or
 * sends it. The usual path starts at the four-argument BindData, which stores the mode, fills the
 * type list and sets up the form. It then falls through the shorter overloads, which load the
 * parent, fill sender and patient from the session and set the conversation references. Later the
 * window calls SaveDialogue or SendDialogue. Each of these builds the entity from the visible
 * sub-control, takes attachments from the message header, writes a journal row and persists
 * through DialogueController. The Dialogue property and _mode are shared state that nearly every
 * method reads, so BindData has to run before the other entry points.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Data;
using System.Linq;
using System.Text;
using System.Windows;
using OPUS.UI.General;
using OPUS.UI.Main.Helper;
using Rallavik.UI.Wpf.Windows;
using Rallavik.UI.Wpf.Properties;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Const;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using static OPUS.BusinessLogic.Facade;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using Dialogue = OPUS.BusinessLogic.Entities.Dialogue;
using Remittance = OPUS.BusinessLogic.Entities.Remittance;
using RemittanceResponse = OPUS.BusinessLogic.Entities.RemittanceResponse;

namespace Rallavik.UI.Wpf.UIControllers
{
    /// <summary>
    /// Every method here reads or writes the controls of the frmDialogue passed to the constructor,
    /// so a controller instance belongs to one window.
    /// </summary>
    public class DialogueUIController
    {
        private frmDialogue _gui;
        /// <summary>
        /// Holds the enum's default value until the four-argument BindData stores a mode.
        /// BindParentData, RefToParentRefToConversationSetup, SendDialogue and SaveDialogue all
        /// branch on it, so calling a shorter BindData overload first leaves them on that default.
        /// </summary>
        private DialogueFormModesEnum _mode;
        /// <summary>
        /// Set only from the GUID lookup in BindParentData (or SetParentMessage); it decides which
        /// of the three parent fields below gets loaded.
        /// </summary>
        private ExternalMessageTypesEnum _parentMessageType;
        /// <summary>
        /// Loaded only when the parent GUID resolves to one of the four dialogue types. Reply and
        /// Forward mode dereference it in RefToParentRefToConversationSetup, so those modes need
        /// such a parent.
        /// </summary>
        private Dialogue _parentDialogue;
        private Remittance _parentRemittance;
        private RemittanceResponse _parentRemittanceResponse;
        private Dialogue _originalDialogue;
        /// <summary>
        /// The entity being built. Each BindData call replaces it with a fresh instance. In
        /// SavedDialogue mode it then becomes the very object loaded as the parent, and the Create*
        /// methods replace it with whatever the sub-controls return.
        /// </summary>
        public Dialogue Dialogue { get; set; }
        /// <summary>
        /// Read once when the controller is created. The Norway-specific rules in BindParentData
        /// and cboDialogueType_SelectionChanged compare against this value.
        /// </summary>
        private readonly OpusCountry _opusCountry = OpusGlobal.Instance().App.Country;
        
        public DialogueUIController(frmDialogue gui)
        {
            _gui = gui;
        }

        /// <summary>
        /// Sets the visible sub-control and the combo sources for the message type before any data
        /// is bound. SetFmText and AddFmText later choose their target by that visibility, so this
        /// has to come first.
        /// </summary>
        internal void BindData(Guid refToParentGUID, ExternalMessageTypesEnum type, DataRow serviceSenderRow)
        {
            ToggleDialogueType(type);
            FillComboBoxes(type);

            BindData(refToParentGUID, serviceSenderRow);
        }

        /// <summary>
        /// Order matters here. A fresh Dialogue is created first, and BindParentData may then
        /// replace it (SavedDialogue) or fill its receivers and sender from the parent (Reply,
        /// Forward). InitDialogueSender runs afterwards and overwrites the sender fields it sets,
        /// such as InstName, so in Reply mode the session values win over the values swapped in
        /// from the parent.
        /// </summary>
        internal void BindData(Guid refToParentGUID, DataRow serviceSenderRow)
        {
            Dialogue = new Dialogue();

            // Guid.Empty means there is no parent, so the fresh Dialogue is bound here. With a
            // parent, BindParentData decides what the DataContext becomes, and it assigns none for
            // Remittance or RemittanceResponse parents.
            if (refToParentGUID != Guid.Empty)
            {
                BindParentData(refToParentGUID);
            }
            else
            {
                _gui.DataContext = Dialogue;
            }
            InitDialogueSender(serviceSenderRow);
            InitDialoguePatient();
            RefToParentRefToConversationSetup();
        }
        
        /// <summary>
        /// The full entry point. _mode must be stored before FillDialogueTypes and ToogleForm
        /// because both branch on it: Edit mode adds the response and update entries and locks the
        /// form. Only then does the three-argument overload toggle the type and bind the data.
        /// </summary>
        internal void BindData(Guid refToParentGUID, ExternalMessageTypesEnum type, DialogueFormModesEnum mode, DataRow serviceSenderRow)
        {
            _mode = mode;
            FillDialogueTypes();
            
            ToogleForm(_mode);
            BindData(refToParentGUID, type, serviceSenderRow);

            if (Dialogue.MessageRoutingType == MessageRoutingTypeEnum.INTERNAL && _mode == DialogueFormModesEnum.Edit)
            {
                HideHerFields();
            }
        }

        /// <summary>
        /// Collapses the HerId and company-number labels on the sender control. Collapsed elements
        /// also give up their layout space, so the remaining sender rows close up.
        /// </summary>
        private void HideHerFields()
        {
            _gui.ctrlDialogueSender.lblTreaterHerId.Visibility = Visibility.Collapsed;
            _gui.ctrlDialogueSender.lblCompanyNumber.Visibility = Visibility.Collapsed;
            _gui.ctrlDialogueSender.lblCompanyNumberValue.Visibility = Visibility.Collapsed;
            _gui.ctrlDialogueSender.label3.Visibility = Visibility.Collapsed;
        }

        /// <summary>
        /// Resolves the parent's message type from its GUID and loads the matching entity. For a
        /// dialogue parent, the branch taken depends on _mode: Edit shows the parent itself, Reply
        /// and Forward address a new message back to the parent's sender, and SavedDialogue reopens
        /// a stored draft.
        /// </summary>
        private void BindParentData(Guid refToParentGUID)
        {
            _parentMessageType = ExternalMessages.GetMessageTypByMessageGUID(refToParentGUID);

            switch (_parentMessageType)
            {
                case ExternalMessageTypesEnum.Remittance:
                    _parentRemittance = OPUS.BusinessLogic.Facade.Remittance.GetRemittance(refToParentGUID);
                    break;

                case ExternalMessageTypesEnum.RemittanceResponse:
                    _parentRemittanceResponse = OPUS.BusinessLogic.Facade.RemittanceResponse.GetRemittanceResponse(refToParentGUID);
                    break;

                case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                case ExternalMessageTypesEnum.DIALOGUE_UPDATE:
                case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                    _parentDialogue = OPUS.BusinessLogic.Facade.Dialogue.GetDialogue(refToParentGUID);
                    // Runs before any of the mode branches below read the parent's fields, such as
                    // MainContent, Sender and the Receiver* values.
                    _parentDialogue.FromXmlToString(_parentDialogue);
                    
                    // In Edit mode the window binds to the parent object, not to Dialogue.
                    // Dialogue stays the fresh instance created in BindData.
                    if (_mode == DialogueFormModesEnum.Edit)
                    {
                        // MessageTypeToInt must produce a value that matches a Code in the list
                        // from FillDialogueTypes. In Edit mode that list holds 0, 1, 5, 3 and 4.
                        _gui.cboDialogueType.SelectedValue = _parentDialogue.MessageTypeToInt(_parentDialogue);

                        GetAttachements(_parentDialogue);

                        _gui.ctrlMessageHeader.DataBind(_parentDialogue);
                        _gui.DataContext = _parentDialogue;
                    }
                    else if (_mode == DialogueFormModesEnum.Reply)
                    {
                        // Turns the parent's sender into the sole recipient and the parent's
                        // receiver into this message's sender. The reply body is then seeded with
                        // the parent's type and main content.
                        InitDialogueReceiverByParentDialogue(_parentDialogue);

                        Dialogue.TypeForesp = _parentDialogue.TypeForesp;
                        Dialogue.TekstNotatInnehold = _parentDialogue.MainContent;

                        // Norway
                        if (_opusCountry == OpusCountry.Norway && Dialogue.TemaKodet == null)
                        {
                            // A TemaKodet that is already set is kept; only a missing value gets
                            // the default.
                            Dialogue.TemaKodet = "9";
                        }

                        _gui.ctrlMessageHeader.DataBind(Dialogue);


                        // The reply type list is cut to a single entry. Its code "5" is the same
                        // code FillDialogueTypes uses for DIALOGUE_RESPONSE, and SelectedIndex 0
                        // selects it.
                        List<ComboBoxItem> lstMessageTypes = new List<ComboBoxItem>();
                        ComboBoxItem msgType = new ComboBoxItem { Code = "5", Text = Resources.ExternalMessageTypeEnum_DIALOGUE_RESPONSE };
                        lstMessageTypes.Add(msgType);
                        
                        _gui.cboDialogueType.ItemsSource = lstMessageTypes;
                        _gui.cboDialogueType.SelectedIndex = 0;

                        _gui.DataContext = Dialogue;
                    }
                    else if (_mode == DialogueFormModesEnum.Forward)
                    {
                        // Forward addresses the parent's sender the same way Reply does, but keeps
                        // the full type list and does not copy the parent's content.
                        InitDialogueReceiverByParentDialogue(_parentDialogue);
                        _gui.ctrlMessageHeader.DataBind(Dialogue);
                        _gui.DataContext = Dialogue;
                    }
                    else if (_mode == DialogueFormModesEnum.SavedDialogue)
                    {
                        // From here on Dialogue and _parentDialogue are the same object. The
                        // InitSavedDialogue copies below therefore write values onto themselves,
                        // and InitSavedDialogueRecipient adds its recipient to that shared
                        // object's list.
                        Dialogue = _parentDialogue;

                        _gui.cboDialogueType.SelectedValue = _parentDialogue.MessageTypeToInt(_parentDialogue);
                        GetAttachements(_parentDialogue);

                        _gui.ctrlMessageHeader.DataBind(_parentDialogue);
                        InitSavedDialogueRecipient(_parentDialogue);
                        InitSavedDialogue(_parentDialogue);

                        // Norway
                        if (_opusCountry == OpusCountry.Norway)
                        {
                            // In Norway the type is forced to code 1, the DIALOGUE_QUESTION entry,
                            // and locked. This overrides the value selected from MessageTypeToInt
                            // a few lines above.
                            _gui.cboDialogueType.SelectedValue = 1;
                            _gui.cboDialogueType.IsEnabled = false;
                        }

                        _gui.DataContext = _parentDialogue;
                    }

                    // The history is bound in every case except a saved draft whose parent is a
                    // question. For example, SavedDialogue with a DIALOGUE_QUESTION parent skips
                    // it, SavedDialogue with a DIALOGUE_NOTE parent binds it, and Reply always
                    // binds it.
                    if (_mode != DialogueFormModesEnum.SavedDialogue ||
                        _parentDialogue.MessageType != ExternalMessageTypesEnum.DIALOGUE_QUESTION)
                    {
                        _gui.ctrlDialogueHistory.Bind(_parentDialogue);
                    }
                    break;
            }
        }

        /// <summary>
        /// Replaces the current text rather than appending to it; see SetFmText for which control
        /// receives it.
        /// </summary>
        internal void UpdateFmText(string fmText)
        {
            SetFmText(fmText);
        }

        /// <summary>
        /// Writes both the entity and the question text box, whichever sub-control is currently
        /// visible.
        /// </summary>
        internal void UpdateSfmText(string text)
        {
            Dialogue.MainContent = text;
            _gui.ctrlDialogueQuestion.txtMainContent.Text = text;
        }
        /// <summary>
        /// When GetFmLibText returns null or empty, because the user or the service is not
        /// available, the text is left untouched.
        /// </summary>
        internal void AddLibText()
        {
            string fmText = GetFmLibText();
            if(!string.IsNullOrEmpty(fmText))
            {
                AddFmText(fmText, FMInfo.Lib);
            }
        }
        /// <summary>
        /// The note control is checked before the question control. When neither is visible, as in
        /// response or update mode, the text is dropped.
        /// </summary>
        internal void SetFmText(string text)
        {
            if (_gui.ctrlDialogueNote.Visibility == Visibility.Visible)
            {
                _gui.ctrlDialogueNote.txtMainContent.Text = text;
            }
            else if (_gui.ctrlDialogueQuestion.Visibility == Visibility.Visible)
            {
                _gui.ctrlDialogueQuestion.txtMainContent.Text = text;
            }
        }
        
        /// <summary>
        /// General.UseFM selects between two helpers. Both combine the existing text with the new
        /// text according to the FMInfo kind, which is Lib or Cave.
        /// </summary>
        private string AddFMInfoToText(string defaultText, string fmText, FMInfo fmInfo)
        {
            if (General.UseFM)
            {
                var helper = new EPrescriptionNorwayFMUpdateQuestionHelper();
                return helper.AddFMInfoToText(defaultText, fmText, fmInfo);
            }

            var sfmHelper = new SFMUpdateQuestionHelper();
            return sfmHelper.AddInfoToText(defaultText, fmText, fmInfo);
        }
        
        /// <summary>
        /// Trailing whitespace of the current text is removed before the helper combines it with
        /// the new block, so the block follows directly after the last visible character.
        /// </summary>
        internal void AddFmText(string text, FMInfo fmInfo)
        {
            if (_gui.ctrlDialogueNote.Visibility == Visibility.Visible)
            {
                string txt = _gui.ctrlDialogueNote.txtMainContent.Text.TrimEnd(); 
                _gui.ctrlDialogueNote.txtMainContent.Text = AddFMInfoToText(txt, text, fmInfo);
            }
            else if (_gui.ctrlDialogueQuestion.Visibility == Visibility.Visible)
            {
                string txt = _gui.ctrlDialogueQuestion.txtMainContent.Text.TrimEnd();
                _gui.ctrlDialogueQuestion.txtMainContent.Text = AddFMInfoToText(txt, text, fmInfo);
            }
        }
        /// <summary>
        /// Same flow as AddLibText, with the Cave kind and the Cave text source.
        /// </summary>
        internal void AddCaveText()
        {
            string fmText = GetFmCaveText();
            if(!string.IsNullOrEmpty(fmText))
            {
                AddFmText(fmText, FMInfo.Cave);
            }
        }

        /// <summary>
        /// Returns null instead of throwing when the text cannot be fetched. On the FM path the
        /// IsFMUser check comes first, and because || short-circuits, the API availability call is
        /// skipped for users who are not FM users.
        /// </summary>
        private string GetFmLibText()
        {
            if (General.UseFM)
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                var epHelper = new EPrescriptionNorwayEpicrisisHelper(opusGlobal.ActiveUser.UserID);
                if (!opusGlobal.ActiveUser.IsFMUser || !epHelper.IsFMApiAvailable())
                {
                    return null;
                }
                return epHelper.GetFmPrescriptionText(opusGlobal.ActiveCustomer.drActor);
            }
            else
            {
                SfmEpicrisisHelper helper = new SfmEpicrisisHelper();

                if (!helper.IsSfmAvailable())
                {
                    return null;
                }

                return helper.GetPrescriptionText();
            }
        }

        /// <summary>
        /// Mirrors GetFmLibText with the Cave calls. Null means no text is available, and the
        /// caller then skips the append.
        /// </summary>
        private string GetFmCaveText()
        {
            if (General.UseFM)
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                var epHelper = new EPrescriptionNorwayEpicrisisHelper(opusGlobal.ActiveUser.UserID);
                if (!opusGlobal.ActiveUser.IsFMUser || !epHelper.IsFMApiAvailable())
                {
                    return null;
                }
                return epHelper.GetFmCaveText(opusGlobal.ActiveCustomer.drActor);
            }
            else
            {
                SfmEpicrisisHelper helper = new SfmEpicrisisHelper();

                if (!helper.IsSfmAvailable())
                {
                    return null;
                }

                return helper.GetCaveText();
            }
        }

        /// <summary>
        /// Feeds ToogleForm's decision to show the Lib and Cave buttons. It always goes through the
        /// FM helper and does not consult General.UseFM, returning false when the user is not an FM
        /// user or the API is unavailable.
        /// </summary>
        private bool UserIsPrescriberOrAssistant()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            var epHelper = new EPrescriptionNorwayEpicrisisHelper(opusGlobal.ActiveUser.UserID);
            if (!opusGlobal.ActiveUser.IsFMUser || !epHelper.IsFMApiAvailable())
            {
                return false;
            }
            return epHelper.IsPrescriberOrAssistant();

        }

        /// <summary>
        /// Send path: read the selected type, reject Remittance, validate, delete a draft's rows,
        /// rebuild the entity from the visible sub-control, send once per routing kind present
        /// among the recipients, journal the result, save attachments and update the stored
        /// dialogue. Input is validated before any deletion, so an invalid form leaves the draft
        /// untouched.
        /// </summary>
        internal void SendDialogue()
        {
            bool ok = false;

            if (_gui.cboDialogueType.SelectedValue != null)
            {
                // The combo value is a code string such as "5", parsed to int and mapped to the
                // enum by the window; a non-numeric value makes int.Parse throw.
                ExternalMessageTypesEnum messageType = _gui.GetMessageTypeByInt(int.Parse(_gui.cboDialogueType.SelectedValue.ToString()));

                if (messageType != ExternalMessageTypesEnum.Remittance)
                {
                    if (ValidateInput(messageType))
                    {
                        // A saved draft is replaced, not updated. Its journal row and message-central
                        // row are removed once the input is valid, and InsertDialogueToJournal later
                        // assigns a new Record_ID.
                        if (_mode == DialogueFormModesEnum.SavedDialogue)
                        {
                            var journalCtrl = new JournalController();
                            var extCtrl = new ExternalMessageController();

                            journalCtrl.DeleteJournalRow(Dialogue.Record_ID);
                            extCtrl.DeleteMessageCentralRow(Dialogue.Record_ID);
                        }

                        // DIALOGUE_UPDATE has no case here, so for that type Dialogue goes out as
                        // it is currently bound, without being rebuilt from a sub-control.
                        switch (messageType)
                        {
                            case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                                Dialogue = CreateDialogueNote();
                                break;

                            case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                                Dialogue = CreateDialogQuestion();
                                break;

                            case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                                Dialogue = CreateDialogueResponse();
                                break;
                        }


                        // The header is read once. The same instance supplies the attachments and
                        // is passed to both sends, so both routes see the same header.
                        var msgHeader = _gui.ctrlMessageHeader.GetMsgHeaderInfo();
                        Dialogue.ListOfAttachements = msgHeader.ListOfAttachements;

                        var dialogueController = new DialogueController();


                        // A recipient list can mix GalbemexLink and Local recipients, so both sends
                        // can run. ok holds only the result of the last send that ran, so a failed
                        // GalbemexLink send followed by a working Local send reports success.
                        if (HasRecipientWithMessageSendMode(MessageSendModeEnum.GalbemexLink))
                        {
                            bool galbemexLinkOk = ExternalServices.CheckGalbemexLinkSettings();
                            if (galbemexLinkOk == false)
                            {
                                string missingLinks = ExternalServices.GetMissingGalbemexLinkSettings();
                                if (MessageBox.Show(string.Format(Resources.frmRemittance_Question_MissingLinkSettings, missingLinks), "",
                                        MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                                {
                                    var msgEventArgs = new OpenLinkSettingsEventArgs();
                                    MessageBroker.Instance().PostMessage(this, msgEventArgs, MessageQueues.Main);
                                }
                            }
                            // The send goes ahead even when the GalbemexLink settings check fails;
                            // the prompt only offers to open the settings window.
                            Dialogue.MessageRoutingType = MessageRoutingTypeEnum.EXTERNAL;
                            ok = dialogueController.SendDialogue(Dialogue, msgHeader, MessageRoutingTypeEnum.EXTERNAL, _mode);
                        }
                        if (HasRecipientWithMessageSendMode(MessageSendModeEnum.Local))
                        {
                            Dialogue.MessageRoutingType = MessageRoutingTypeEnum.INTERNAL;
                            // Local routing overwrites Sender.DepartmentId and PersonHerId with
                            // internal actor ids. It runs after the GalbemexLink send so that send
                            // keeps the addressing from InitDialogueSender.
                            InitDialogueSenderInternal();
                            ok = dialogueController.SendDialogue(Dialogue, msgHeader, MessageRoutingTypeEnum.INTERNAL,  _mode);
                        }

                        // The journal insert, attachment save and UpdateDialogue run whether or
                        // not the sends reported success. The new journal ID replaces any
                        // Record_ID the dialogue carried.
                        Dialogue.Record_ID = InsertDialogueToJournal();
                        if (msgHeader.ListOfAttachements.Count > 0)
                        {
                            dialogueController.SaveAttachements(Dialogue, msgHeader.ListOfAttachements);
                        }

                        dialogueController.UpdateDialogue(Dialogue);

                        // On success the window closes and the dental forms are refreshed. On
                        // failure only the error box is shown and the window stays open.
                        if (ok)
                        {
                            MessageBox.Show(Resources.frmDialogue_Information_DialogueSent);
                            AuditDialogueSend();
                            _gui.Close();
                            OpusGlobal.Instance().DoRefreshDentalForms(this);
                        }
                        else
                        {
                            MessageBox.Show(Resources.frmDialogue_Error_SendFaliure);
                        }
                    }
                }
                else
                {
                    // Reached when the selected code maps to Remittance, which this form does not
                    // send.
                    MessageBox.Show(Resources.frmDialogue_Message_ChooseDialogueType,"",MessageBoxButton.OK);
                }
            }
            else
            {

                // Reached when no type is selected at all.
                MessageBox.Show(Resources.frmDialogue_Message_DialogueTypeNotSelected);

            }
        }

        #region Init Methods
        /// <summary>
        /// Init Sender
        /// </summary>
        /// <param name="serviceSenderRow"></param>
        public void InitDialogueSender(DataRow serviceSenderRow)
        {
            bool isService = false;
            OpusGlobal opusGlobal = OpusGlobal.Instance();

            if (opusGlobal.UseTba())
            {
                isService = serviceSenderRow != null || Dialogue.Sender.IsService;
            }

            // Enterprise
            Enterprise enterprise = OpusGlobal.Instance().ActiveEnterprise;
            Dialogue.Enterprise_ID = enterprise.ActorID;
            if (isService)
            {
                Dialogue.Sender.InstName = "";
                Dialogue.Sender.InstOrgNo = "";
            }
            else
            {
                Dialogue.Sender.InstName = enterprise.CompanyName;
                Dialogue.Sender.InstOrgNo = enterprise.OrgNo;
                Dialogue.Sender.InstActorId = enterprise.ActorID;
            }

            // Business
            Business business = OpusGlobal.Instance().ActiveBusiness;
            Employee employee = OpusGlobal.Instance().ActiveEmployee;
            // Sender.IsService still holds its earlier value at this point; it is set to true only
            // at the end from serviceSenderRow. A fresh Dialogue therefore gets department fields
            // even when a service row is passed.
            if (!Dialogue.Sender.IsService)
            {
                // The department address falls back to the employee's. For example, if the
                // business EmailExtranet is blank or whitespace and the employee's is set, the
                // employee's value becomes DepartmentId.
                var businessEmail = String.IsNullOrWhiteSpace(business.EmailExtranet) ? employee.EmailExtranet : business.EmailExtranet;
                Dialogue.Business_ID = business.ActorID;
                Dialogue.Sender.DepartmentName = business.CompanyName;
                Dialogue.Sender.DepartmentId = businessEmail;
                Dialogue.Sender.DepartmentActorId = business.ActorID.ToString();
            }

            // Employee
            if (!isService)
            {
                Dialogue.Employee_ID = employee.ActorID;
                Dialogue.Sender.PersonName = employee.DisplayedFirstNameLastName;
                
                // For GalbemexLink routing the person address is the employee's EmailExtranet.
                // InitDialogueSenderInternal replaces it with the actor id before a Local send or
                // a save.
                Dialogue.Sender.PersonHerId = employee.EmailExtranet;
                Dialogue.Sender.PersonId = employee.ActorID.ToString();
                Dialogue.Sender.InstAddress = employee.Address1;
                Dialogue.Sender.InstCity = employee.City;
                Dialogue.Sender.InstPostalCode = employee.PostalCode;

            }

            // User
            User drUser = OpusGlobal.Instance().ActiveUser;
            // User_ID, SenderName and SenderTopOrganization are set for service and non-service
            // senders alike.
            Dialogue.User_ID = drUser.UserID;
            Dialogue.SenderName = employee.DisplayedFirstNameLastName;
            Dialogue.SenderTopOrganization = business.CompanyName;

            // The row must have ServiceName and HerId columns; the DataRow string indexer throws
            // ArgumentException for a missing column name.
            if (serviceSenderRow != null)
            {
                Dialogue.Sender.IsService = true;
                Dialogue.Sender.ServiceName = serviceSenderRow["ServiceName"].ToString();
                Dialogue.Sender.ServiceHerIdNumber = serviceSenderRow["HerId"].ToString();
            }
        }

        /// <summary>
        /// Only the first original recipient feeds the summary receiver fields; any further
        /// recipients are ignored here. SendDialogue reaches this only after ValidateInput has
        /// rejected an empty list, in which case FirstOrDefault would return null.
        /// </summary>
        private Dialogue InitDialogueReceivers(Dialogue dialogue)
        {
            MessageRecipients m = dialogue.MessageOriginalRecipients.FirstOrDefault();
            if (m.IsService)
            {
                dialogue.ReceiverIsService = true;
                dialogue.ReceiverServiceName = m.ServiceName;
                dialogue.ReceiverServiceHerIdNumber = m.ServiceHerIdNumber;

            }
            else
            {
                dialogue.ReceiverName = m.PersonName;
                dialogue.ReceiverTopOrganization = m.InstName;
            }

            return dialogue;
        }

        /// <summary>
        /// Init Patient 
        /// </summary>
        public void InitDialoguePatient()
        {
            Customer customer = OpusGlobal.Instance().ActiveCustomer;
            if (customer.ActorID > 0)
            {
                Dialogue.PatientFirstName = customer.FirstName;
                Dialogue.PatientLastName = customer.LastName;
                Dialogue.PatientBirthDate = customer.BirthDate;
                Dialogue.PatientSSN = customer.PersonalNo;
                Dialogue.PatinetTypeId = "FNR";

                Dialogue.Customer_ID = customer.ActorID;
            }
        }

        /// <summary>
        /// Swaps the parent's roles. The parent's sender becomes the recipient and the receiver
        /// summary, and the parent's receiver becomes this message's sender. The recipient's send
        /// mode follows the parent's routing: EXTERNAL maps to GalbemexLink, and any other value
        /// maps to Local.
        /// </summary>
        private void InitDialogueReceiverByParentDialogue(Dialogue parentDialogue)
        {
            MessageRecipients rec = new MessageRecipients();
            rec.InstName = parentDialogue.Sender.InstName;
            rec.InstOrgNo = parentDialogue.Sender.InstOrgNo;
            rec.InstTypeId = parentDialogue.Sender.InstTypeId;
            rec.DepartmentName = parentDialogue.Sender.DepartmentName;
            rec.DepartmentId = parentDialogue.Sender.DepartmentId;
            rec.DepartmentTypeId = parentDialogue.Sender.DepartmentTypeId;
            rec.DepartmentActorId = parentDialogue.Sender.DepartmentActorId;
            rec.PersonHerId = parentDialogue.Sender.PersonHerId;
            rec.PersonId = parentDialogue.Sender.PersonId;
            rec.PersonName = parentDialogue.Sender.PersonName;
            rec.PersonTypeId = parentDialogue.Sender.PersonTypeId;
            rec.MessageSendMode = parentDialogue.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL
                ? MessageSendModeEnum.GalbemexLink : MessageSendModeEnum.Local;
            rec.IsService = parentDialogue.Sender.IsService;
            
            if (rec.IsService)
            {
                rec.ServiceHerIdNumber = parentDialogue.Sender.ServiceHerIdNumber;
                rec.ServiceName = parentDialogue.Sender.ServiceName;
                rec.DepartmentName = parentDialogue.Sender.DepartmentName;
                // For a service, the parent sender's DepartmentId is also stored as the
                // recipient's DepartmentOrgNo.
                rec.DepartmentOrgNo = parentDialogue.Sender.DepartmentId;
            }

            Dialogue.MessageOriginalRecipients.Add(rec);
            
            Dialogue.ReceiverInstName               = parentDialogue.Sender.InstName;
            Dialogue.ReceiverInstNumber             = parentDialogue.Sender.InstOrgNo;
            Dialogue.ReceiverTreaterHerId           = parentDialogue.Sender.PersonHerId;
            Dialogue.ReceiverTreaterId              = parentDialogue.Sender.PersonId;
            Dialogue.ReceiverTreaterName            = parentDialogue.Sender.PersonName;
            Dialogue.ReceiverTreaterTypeId          = parentDialogue.Sender.PersonTypeId;
            Dialogue.ReceiverName                   = parentDialogue.Sender.PersonName;
            Dialogue.ReceiverTopOrganization        = parentDialogue.Sender.InstName;
            Dialogue.ReceiverIsService              = parentDialogue.Sender.IsService;

            if (Dialogue.ReceiverIsService)
            {
                Dialogue.ReceiverServiceHerIdNumber     = parentDialogue.Sender.ServiceHerIdNumber;
                Dialogue.ReceiverServiceName            = parentDialogue.Sender.ServiceName;
                Dialogue.ReceiverDepartmentName         = parentDialogue.Sender.DepartmentName;
                Dialogue.ReceiverDepartmentHerId        = parentDialogue.Sender.DepartmentId;
                Dialogue.ReceiverDepartmentTypeId       = parentDialogue.Sender.DepartmentTypeId;
                // For a service recipient, ReceiverInstNumber is overwritten with the department
                // id, replacing the InstOrgNo set above.
                Dialogue.ReceiverInstNumber             = parentDialogue.Sender.DepartmentId;
            }

            Dialogue.Sender.InstName           = parentDialogue.ReceiverInstName;
            Dialogue.Sender.InstOrgNo          = parentDialogue.ReceiverInstNumber;
            Dialogue.Sender.PersonHerId        = parentDialogue.ReceiverTreaterHerId;
            Dialogue.Sender.PersonId           = parentDialogue.ReceiverTreaterId;
            Dialogue.Sender.PersonName         = parentDialogue.ReceiverTreaterName;
            Dialogue.Sender.PersonTypeId       = parentDialogue.ReceiverTreaterTypeId;
            // InstName is assigned twice, and the later value from ReceiverTopOrganization is the
            // one kept.
            Dialogue.Sender.InstName           = parentDialogue.ReceiverTopOrganization;
            Dialogue.Sender.IsService          = parentDialogue.ReceiverIsService;
            if (Dialogue.Sender.IsService)
            {
                Dialogue.IsService                 = true;
                Dialogue.Sender.ServiceHerIdNumber = parentDialogue.ReceiverServiceHerIdNumber;
                Dialogue.Sender.ServiceName        = parentDialogue.ReceiverServiceName;
                Dialogue.Sender.DepartmentName     = parentDialogue.ReceiverDepartmentName;
                Dialogue.Sender.DepartmentOrgNo    = parentDialogue.ReceiverDepartmentHerId;
                Dialogue.Sender.DepartmentId       = parentDialogue.ReceiverDepartmentHerId;
                Dialogue.Sender.DepartmentActorId  = parentDialogue.ReceiverDepartmentActorId;
            }
        }

        /// <summary>
        /// Carries over the draft's MessageGUID and Record_ID. SendDialogue uses Record_ID to
        /// delete the draft's journal and message-central rows, and SaveDialogue uses a non-zero
        /// Record_ID to update instead of insert.
        /// </summary>
        private void InitSavedDialogue(Dialogue _parentDialogue)
        {
            Dialogue.TypeForesp = _parentDialogue.TypeForesp;
            Dialogue.TekstNotatInnehold = _parentDialogue.MainContent;
            Dialogue.MainContent = _parentDialogue.MainContent;

            Dialogue.MessageGUID = _parentDialogue.MessageGUID;
            Dialogue.Record_ID = _parentDialogue.Record_ID;
        }

        /// <summary>
        /// Rebuilds one recipient from a stored draft's Receiver* fields. The branch test reads
        /// Dialogue while the values come from item; in SavedDialogue mode these are the same
        /// object. A service recipient gets only service and department fields, a non-service one
        /// gets institution, department and person fields.
        /// </summary>
        private void InitSavedDialogueRecipient(Dialogue item)
        {
            MessageRecipients rec = new MessageRecipients();

            if (Dialogue.ReceiverIsService)
            {
                rec.IsService = true;
                rec.ServiceName = item.ReceiverServiceName;
                rec.ServiceHerIdNumber = item.ReceiverServiceHerIdNumber;
                rec.DepartmentName = item.ReceiverDepartmentName;
                rec.DepartmentId = item.ReceiverDepartmentHerId;
                rec.DepartmentTypeId = item.ReceiverDepartmentTypeId;
            }
            else
            {
                rec.InstName = item.ReceiverInstName;
                rec.InstOrgNo = item.ReceiverInstNumber;
                rec.InstTypeId = item.ReceiverInstTypeID;
                rec.DepartmentName = item.ReceiverDepartmentName;
                rec.DepartmentId = item.ReceiverDepartmentHerId;
                rec.DepartmentTypeId = item.ReceiverDepartmentTypeId;
                rec.DepartmentActorId = item.ReceiverDepartmentActorId;
                rec.PersonHerId = item.ReceiverTreaterHerId;
                rec.PersonId = item.ReceiverTreaterId;
                rec.PersonName = item.ReceiverTreaterName;
                rec.PersonTypeId = item.ReceiverTreaterTypeId;
            }
            // The same routing-to-send-mode mapping as in InitDialogueReceiverByParentDialogue.
            // HasRecipientWithMessageSendMode later relies on this value to decide which sends
            // run.
            rec.MessageSendMode = item.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL
                ? MessageSendModeEnum.GalbemexLink : MessageSendModeEnum.Local;

            Dialogue.MessageOriginalRecipients.Add(rec);
        }


        private Dialogue InitDialogue(Dialogue dialogue, ExternalMessageTypesEnum messageType)
        {
            RemittanceResponse remittanceResponse = null;
            Remittance remittance = null;
            Dialogue parentDialogue = null;
            var parentMessageType = ExternalMessageTypesEnum.Unknown;

            if (dialogue == null)
            {
                dialogue = new Dialogue();
            }

            if (dialogue.RefToParentGUID != null)
            {
                parentMessageType = ExternalMessages.GetMessageTypByMessageGUID(dialogue.RefToParentGUID.Value);
            }

            Enterprise enterprise = OpusGlobal.Instance().ActiveEnterprise;
            Business business = OpusGlobal.Instance().ActiveBusiness;
            Employee employee = OpusGlobal.Instance().ActiveEmployee;
            User user = OpusGlobal.Instance().ActiveUser;

            dialogue.Enterprise_ID = enterprise.ActorID;
            dialogue.Business_ID = business.ActorID;
            dialogue.Employee_ID = employee.ActorID;
            dialogue.User_ID = user.UserID;

            dialogue.MessageType = messageType;

            if (messageType == ExternalMessageTypesEnum.DIALOGUE_UPDATE)
            {
                switch (parentMessageType)
                {
                    case ExternalMessageTypesEnum.RemittanceResponse:
                        remittanceResponse =
                            OPUS.BusinessLogic.Facade.RemittanceResponse.GetRemittanceResponse(dialogue.RefToParentGUID.Value);
                        remittanceResponse.GetDataFromXML();

                        dialogue.RefToConversationGUID = remittanceResponse.RefToConversationGUID;
                                // mottatt forsendelse
                        dialogue.RefToParentGUID = remittanceResponse.MessageGUID; // Melding på

                        dialogue.RemittanceResponseExternalMessageId = remittanceResponse.ExternalMessageId;
                        
                        break;

                    case ExternalMessageTypesEnum.Remittance:
                        remittance = OPUS.BusinessLogic.Facade.Remittance.GetRemittance(dialogue.RefToParentGUID.Value);
                        remittance.GetRemittanceInfoFromXml();

                        dialogue.RefToConversationGUID = remittance.RefToConversationGUID;
                                // mottatt forsendelse
                        dialogue.RefToParentGUID = remittance.MessageGUID; // Melding på

                        dialogue.RemittanceResponseExternalMessageId = remittance.ExternalMessageId;
                        break;

                    case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                    case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:

                        parentDialogue =
                            OPUS.BusinessLogic.Facade.Dialogue.GetDialogue(dialogue.RefToParentGUID.Value);
                        parentDialogue.FromXmlToString(parentDialogue);

                        parentDialogue.RefToParentGUID = parentDialogue.MessageGUID;
                        parentDialogue.RefToConversationGUID = parentDialogue.RefToConversationGUID;
                        parentDialogue.RemittanceResponseExternalMessageId = parentDialogue.ExternalMessageId;

                        break;
                }
            }
            else if (messageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
            {
                dialogue.RefToParentGUID = _originalDialogue.GetRefToParentGUID(
                    _originalDialogue); // skal være den til forespørselen som nå svares på
                dialogue.RefToConversationGUID = _originalDialogue.GetRefToConversationGUID(
                    _originalDialogue); // skal være den til forespørselen som nå svares på

                if (dialogue.RefToConversationGUID == null) 
                {
                    if (dialogue.RefToParentGUID != null)
                    {
                        // Bug Scheme Validation
                        dialogue.RefToConversationGUID = _originalDialogue.RefToParentGUID;
                    }
                }
            }


            switch (messageType)
            {
                case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:

                    dialogue.ReceiverInstName = _originalDialogue.Sender.InstName;
                    dialogue.ReceiverInstNumber = _originalDialogue.Sender.InstOrgNo;
                    dialogue.ReceiverTreaterId = _originalDialogue.Sender.PersonHerId;
                    dialogue.ReceiverTreaterName = _originalDialogue.Sender.PersonName;
                    dialogue.ReceiverTreaterTypeId = _originalDialogue.Sender.PersonTypeId;
                    dialogue.ReceiverAddress = _originalDialogue.Sender.InstAddress;
                    dialogue.ReceiverCity = _originalDialogue.Sender.InstAddress;
                    dialogue.ReceiverPostalCode = _originalDialogue.Sender.InstPostalCode;
                    break;

                case ExternalMessageTypesEnum.DIALOGUE_UPDATE:

                    switch (parentMessageType)
                    {
                        case ExternalMessageTypesEnum.RemittanceResponse:

                            if (remittanceResponse.MessageDirection == MessageDirectionEnum.O)
                            {
                                dialogue.ReceiverInstName = remittanceResponse.RemittanceInfo.ReciverInstName;
                                dialogue.ReceiverInstNumber = remittanceResponse.RemittanceInfo.ReciverInstNumber;
                                dialogue.ReceiverDepartmentHerId = remittanceResponse.RemittanceInfo.ReciverDepartmentHerId;
                                dialogue.ReceiverDepartmentName =
                                    remittanceResponse.RemittanceInfo.ReciverDepartmentName;
                                dialogue.ReceiverTreaterHerId = remittanceResponse.RemittanceInfo.ReceiverTreaterId;
                                dialogue.ReceiverTreaterId = remittanceResponse.RemittanceInfo.ReceiverTreaterId;
                                dialogue.ReceiverTreaterName = remittanceResponse.RemittanceInfo.ReceiverTreaterName;
                                dialogue.ReceiverTreaterTypeId =
                                    remittanceResponse.RemittanceInfo.ReceiverTreaterTypeId;
                            }
                            else
                            {
                                dialogue.ReceiverInstName = remittanceResponse.RemittanceInfo.InstName;
                                dialogue.ReceiverInstNumber = remittanceResponse.RemittanceInfo.InstNumber;
                                dialogue.ReceiverDepartmentHerId = remittanceResponse.RemittanceInfo.DepartmentHerId;
                                dialogue.ReceiverDepartmentName = remittanceResponse.RemittanceInfo.DepartmentName;
                                dialogue.ReceiverDepartmentTypeId = remittanceResponse.RemittanceInfo.DepartmentTypeId;
                                dialogue.ReceiverTreaterHerId =
                                    remittanceResponse.RemittanceInfo.ReferringTreaterHerId;
                                dialogue.ReceiverTreaterId = remittanceResponse.RemittanceInfo.ReferringTreaterId;
                                dialogue.ReceiverTreaterName =
                                    remittanceResponse.RemittanceInfo.ReferringTreaterName;
                                dialogue.ReceiverTreaterTypeId =
                                    remittanceResponse.RemittanceInfo.ReferringTreaterTypeId;
                            }

                            break;

                        case ExternalMessageTypesEnum.DIALOGUE_QUESTION:

                            dialogue.ReceiverInstName = parentDialogue.ReceiverInstName;
                            dialogue.ReceiverInstNumber = parentDialogue.ReceiverInstNumber;
                            dialogue.ReceiverTreaterHerId = parentDialogue.ReceiverTreaterHerId;
                            dialogue.ReceiverTreaterId = parentDialogue.ReceiverTreaterId;
                            dialogue.ReceiverTreaterName = parentDialogue.ReceiverTreaterName;
                            dialogue.ReceiverTreaterTypeId = parentDialogue.ReceiverTreaterTypeId;

                            break;

                        case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:

                            dialogue.ReceiverInstName = parentDialogue.Sender.InstName;
                            dialogue.ReceiverInstNumber = parentDialogue.Sender.InstOrgNo;
                            dialogue.ReceiverTreaterHerId = parentDialogue.Sender.PersonHerId;
                            dialogue.ReceiverTreaterId = parentDialogue.Sender.PersonId;
                            dialogue.ReceiverTreaterName = parentDialogue.Sender.PersonName;
                            dialogue.ReceiverTreaterTypeId = parentDialogue.Sender.PersonTypeId;

                            break;
                    }

                    break;
            }


            if (messageType == ExternalMessageTypesEnum.DIALOGUE_UPDATE)
            {
                if (parentMessageType == ExternalMessageTypesEnum.RemittanceResponse)
                {
                    string[] patientName = remittanceResponse.RemittanceInfo.PatientName.Split(',');

                    dialogue.PatientFirstName = patientName[1];
                    dialogue.PatientLastName = patientName[0];
                    dialogue.PatientIdent = remittanceResponse.RemittanceInfo.PatientSSN;
                }
            }
            else if (messageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
            {
                dialogue.PatientBirthDate = _originalDialogue.PatientBirthDate;
                dialogue.PatientFirstName = _originalDialogue.PatientFirstName;
                dialogue.PatientLastName = _originalDialogue.PatientLastName;
                dialogue.PatientSSN = _originalDialogue.PatientSSN;
                dialogue.PatinetTypeId = _originalDialogue.PatinetTypeId;
                dialogue.PatientIdent = _originalDialogue.PatientIdent;
            }
            else
            {
                Customer customer = OpusGlobal.Instance().ActiveCustomer;
                if (customer.ActorID > 0)
                {
                    dialogue.PatientFirstName = customer.FirstName;
                    dialogue.PatientLastName = customer.LastName;
                    dialogue.PatientBirthDate = customer.BirthDate;
                    dialogue.PatientSSN = customer.PersonalNo;

                    dialogue.Customer_ID = customer.ActorID;
                }
            }


            if ((messageType == ExternalMessageTypesEnum.DIALOGUE_UPDATE ||
                 messageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE))
            {
                dialogue.MessageOriginalRecipients = new ObservableCollection<MessageRecipients>();

                MessageRecipients rec = new MessageRecipients();

                rec.InstOrgNo = dialogue.ReceiverInstNumber;
                rec.InstName = dialogue.ReceiverInstName;
                rec.InstTypeId = "Enh";
                
                // A recipient is addressed either as a person, when treater data exists, or as a
                // department. Which id field gets filled depends on the routing type: GalbemexLink
                // uses HerIds and Local uses internal actor ids.
                if (dialogue.ReceiverTreaterTypeId != null || dialogue.ReceiverTreaterId != null)
                {
                    rec.PersonName = dialogue.ReceiverTreaterName;
                    rec.PersonTypeId = dialogue.ReceiverTreaterTypeId;

                    if (messageType == ExternalMessageTypesEnum.DIALOGUE_UPDATE ||
                        messageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
                    {
                        if (remittanceResponse != null)
                        {
                            if (remittanceResponse.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL)
                            {
                                rec.PersonHerId = dialogue.ReceiverTreaterId;
                                rec.MessageSendMode = MessageSendModeEnum.GalbemexLink;
                            }
                            else if (remittanceResponse.MessageRoutingType == MessageRoutingTypeEnum.INTERNAL)
                            {
                                rec.PersonId = dialogue.ReceiverTreaterId;
                                rec.MessageSendMode = MessageSendModeEnum.Local;
                            }
                        }
                        else if (_originalDialogue != null)
                        {
                            if (_originalDialogue.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL)
                            {
                                rec.PersonHerId = dialogue.ReceiverTreaterHerId;
                                rec.MessageSendMode = MessageSendModeEnum.GalbemexLink;
                            }
                            else if (_originalDialogue.MessageRoutingType == MessageRoutingTypeEnum.INTERNAL)
                            {
                                rec.PersonId = dialogue.ReceiverTreaterId;
                                rec.MessageSendMode = MessageSendModeEnum.Local;
                            }

                        }
                    }
                }
                else if (dialogue.ReceiverDepartmentActorId != null || dialogue.ReceiverDepartmentHerId != null)
                {

                    if (messageType == ExternalMessageTypesEnum.DIALOGUE_UPDATE ||
                        messageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
                    {
                        rec.DepartmentName = dialogue.ReceiverDepartmentName;
                        rec.DepartmentTypeId = dialogue.ReceiverDepartmentTypeId;

                        if (remittanceResponse.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL)
                        {
                            rec.DepartmentId = dialogue.ReceiverDepartmentHerId;
                            rec.MessageSendMode = MessageSendModeEnum.GalbemexLink;
                        }
                        else if (remittanceResponse.MessageRoutingType == MessageRoutingTypeEnum.INTERNAL)
                        {
                            rec.DepartmentActorId = dialogue.ReceiverDepartmentActorId;
                            rec.MessageSendMode = MessageSendModeEnum.Local;
                        }
                    }
                }

                dialogue.MessageOriginalRecipients.Add(rec);
            }

            if (messageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
            {
                dialogue.TypeForesp = _originalDialogue.TypeForesp;
                dialogue.TemaKodet = _originalDialogue.TemaKodet;
                dialogue.Sporsmal = _originalDialogue.Sporsmal;
            }

            return dialogue;
        }

        /// <summary>
        /// The request and purpose lists are loaded for every type. The note type list is replaced
        /// only for response, note and update; for a question it keeps its previous source.
        /// </summary>
        private void FillComboBoxes(ExternalMessageTypesEnum messageType)
        {
            _gui.cboDialogueRequestTypes.ItemsSource = OPUS.BusinessLogic.Facade.Dialogue.GetDialogueRequestTypes();
            _gui.cboPurpose.ItemsSource = OPUS.BusinessLogic.Facade.Dialogue.GetDialoguePurposeTypes();
            if (messageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
            {
                _gui.cboNoteTypes.ItemsSource = OPUS.BusinessLogic.Facade.Dialogue.GetNoteTypesForResponse();
            }
            else if (messageType == ExternalMessageTypesEnum.DIALOGUE_NOTE 
                || messageType == ExternalMessageTypesEnum.DIALOGUE_UPDATE)
            {
                _gui.cboNoteTypes.ItemsSource = OPUS.BusinessLogic.Facade.Dialogue.GetNoteTypesForNote();
            }
        }

        /// <summary>
        /// Each Code is later parsed with int.Parse and mapped through GetMessageTypeByInt. The
        /// "Ingen" entry uses "0". Only Edit mode gets the response entry "5" and the update entry
        /// "3"; every mode gets 0, 1 and 4.
        /// </summary>
        private void FillDialogueTypes()
        {
            List<ComboBoxItem> items = new List<ComboBoxItem>();
            ComboBoxItem empty = new ComboBoxItem { Code = "0", Text = "Ingen" };
            ComboBoxItem quest = new ComboBoxItem { Code = "1", Text = Resources.ExternalMessageTypeEnum_DIALOGUE_QUESTION };
            items.Add(empty);
            items.Add(quest);

            if (_mode == DialogueFormModesEnum.Edit)
            {
                ComboBoxItem resp = new ComboBoxItem { Code = "5", Text = Resources.ExternalMessageTypeEnum_DIALOGUE_RESPONSE };
                ComboBoxItem upd = new ComboBoxItem { Code = "3", Text = Resources.ExternalMessageTypeEnum_DIALOGUE_UPDATE };

                items.Add(resp);
                items.Add(upd);
            }

            ComboBoxItem note = new ComboBoxItem { Code = "4", Text = Resources.ExternalMessageTypeEnum_DIALOGUE_NOTE };
            items.Add(note);

            _gui.cboDialogueType.ItemsSource = items;
        }

        /// <summary>
        /// This method should set RefToParent and RefToConversation GUIDs.
        /// All messages in the chat should have the same RefToConversation.
        /// </summary>
        private void RefToParentRefToConversationSetup()
        {
            switch (_mode)
            {
                case DialogueFormModesEnum.New:
                    // do nothing
                    break;

                case DialogueFormModesEnum.Reply:
                case DialogueFormModesEnum.Forward:
                    Dialogue.RefToParentGUID = _parentDialogue.MessageGUID;
                    Dialogue.RefToParentToXML = _parentDialogue.ExternalMessageId;

                    if (String.IsNullOrEmpty(_parentDialogue.RefToConversationFromXML))
                    {
                        Dialogue.RefToConversationToXML = _parentDialogue.ExternalMessageId;

                        Dialogue.RefToConversationGUID = Guid.Parse(_parentDialogue.ExternalMessageId);

                        // Oppdater RefToConversation for parent melding til å være seg selv
                        _parentDialogue.RefToConversationGUID = Guid.Parse(_parentDialogue.ExternalMessageId);
                        OPUS.BusinessLogic.Facade.Dialogue.UpdateDialogueRefToConversation(_parentDialogue);
                    }
                    else
                    {
                        Dialogue.RefToConversationToXML = _parentDialogue.RefToConversationFromXML;
                        Dialogue.RefToConversationGUID = Guid.Parse(_parentDialogue.RefToConversationFromXML);
                    }
                    break;
            }
        }

        /// <summary>
        /// Collects every failure before showing a single message box, so the user sees all missing
        /// items at once. Each message line starts with a newline. DIALOGUE_UPDATE is covered only
        /// by the shared recipient check.
        /// </summary>
        private bool ValidateInput(ExternalMessageTypesEnum type)
        {
            string msg = "";
            bool result = true;

            // Felles validering
            if (Dialogue.MessageOriginalRecipients.Count == 0)
            {
                result = false;
                msg += Environment.NewLine + Resources.frmDialogue_NoRecipientsSelected;
            }

            // Spesifikk validering
            switch (type)
            {
                case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                    if (_gui.cboNoteTypes.SelectedValue == null)
                    {
                        result = false;
                        msg += Environment.NewLine + Resources.frmDialogue_NoNoteTypeSelected;
                    }
                    break;

                case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                    if (_gui.cboDialogueRequestTypes.SelectedValue == null)
                    {
                        result = false;
                        msg += Environment.NewLine + Resources.frmDialogue_NoRequestTypeSelected;
                    }
                    break;
            }



            if (!result)
            {
                MessageBox.Show(msg);
            }

            return result;
        }

        /// <summary>
        /// Collapses every type-specific part first and then shows the ones for the type, so
        /// switching types leaves no stale sections. ctrlDialogueHistory is shown for question and
        /// response but is never collapsed here, so once shown it stays visible after a type
        /// switch.
        /// </summary>
        private void ToggleDialogueType(ExternalMessageTypesEnum type)
        {
            _gui.gridNote.Visibility = Visibility.Collapsed;
            _gui.gridPurpose.Visibility = Visibility.Collapsed;
            _gui.gridRequest.Visibility = Visibility.Collapsed;
            
            _gui.ctrlDialogueQuestion.Visibility = Visibility.Collapsed;
            _gui.ctrlDialogueResponse.Visibility = Visibility.Collapsed;
            _gui.ctrlDialogueNote.Visibility = Visibility.Collapsed;
            _gui.ctrlDialogueUpdate.Visibility = Visibility.Collapsed;

            switch (type)
            {
                case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                    _gui.ctrlDialogueNote.Visibility = Visibility.Visible;
                    _gui.gridNote.Visibility = Visibility.Visible;
                    _gui.cboNoteTypes.IsEnabled = true;
                    break;

                case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                    _gui.ctrlDialogueQuestion.Visibility = Visibility.Visible;
                    _gui.ctrlDialogueHistory.Visibility = Visibility.Visible;
                    _gui.gridRequest.Visibility = Visibility.Visible;
                    break;

                case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                    _gui.ctrlDialogueResponse.Visibility = Visibility.Visible;
                    _gui.ctrlDialogueHistory.Visibility = Visibility.Visible;
                    _gui.gridNote.Visibility = Visibility.Visible;
                    _gui.cboDialogueType.IsReadOnly = true;
                    break;

                case ExternalMessageTypesEnum.DIALOGUE_UPDATE:
                    _gui.ctrlDialogueUpdate.Visibility = Visibility.Visible;
                    break;
            }
        }

        #endregion

        #region Create DialogueEntities
        /// <summary>
        /// The type is set before the sub-control reads its fields into the entity. Its return
        /// value replaces Dialogue, and the summary receivers are then refreshed from the first
        /// recipient.
        /// </summary>
        private Dialogue CreateDialogueNote()
        {
            Dialogue.MessageType = ExternalMessageTypesEnum.DIALOGUE_NOTE;
            Dialogue = _gui.ctrlDialogueNote.GetDialogueNote(Dialogue);
            
            Dialogue = InitDialogueReceivers(Dialogue);

            return Dialogue;
        }

        /// <summary>
        /// Same pattern as CreateDialogueNote, with the question sub-control.
        /// </summary>
        private Dialogue CreateDialogQuestion()
        {
            Dialogue.MessageType = ExternalMessageTypesEnum.DIALOGUE_QUESTION;

            Dialogue = _gui.ctrlDialogueQuestion.GetDialogueQuestion(Dialogue);
            Dialogue = InitDialogueReceivers(Dialogue);
            
            return Dialogue;
        }

        /// <summary>
        /// Unlike the note and question builders, this does not call InitDialogueReceivers, so the
        /// receiver summary set up during Reply binding is kept.
        /// </summary>
        private Dialogue CreateDialogueResponse()
        {
            Dialogue.MessageType = ExternalMessageTypesEnum.DIALOGUE_RESPONSE;
            Dialogue = _gui.ctrlDialogueResponse.GetDialogueResponse(Dialogue);

            return Dialogue;
        }
        #endregion

        #region Update receivers

        /// <summary>
        /// Mirrors the header's recipient collection into Dialogue. On Add the list is rebuilt from
        /// the header, and each recipient overwrites the summary fields, so the last recipient's
        /// values remain. On Remove both the list and the summary fields are emptied. Other
        /// collection actions, such as Replace, Move and Reset, leave Dialogue unchanged.
        /// </summary>
        internal void UpdateReceivers(NotifyCollectionChangedEventArgs e)
        {
            MessageHeaderInfo msgHeaderInfo = _gui.ctrlMessageHeader.GetMsgHeaderInfo();
            switch (e.Action)
            {
                case NotifyCollectionChangedAction.Add:
                    Dialogue.MessageOriginalRecipients.Clear();
                    foreach (MessageRecipients m in msgHeaderInfo.MessageOriginalRecipients)
                    {
                        Dialogue.MessageOriginalRecipients.Add(m);
                        UpdateReceiversInDialogue(m);
                    }
                    break;
                case NotifyCollectionChangedAction.Remove:
                    Dialogue.MessageOriginalRecipients.Clear();
                    ClearReceiversInDialogue();
                    break;
            }
        }

        /// <summary>
        /// A service recipient leaves the institution and treater fields as they were; only a
        /// non-service recipient sets ReceiverIsService back to false and fills them.
        /// </summary>
        private void UpdateReceiversInDialogue(MessageRecipients m)
        {
            if (m.IsService)
            {
                Dialogue.ReceiverIsService = true;
                Dialogue.ReceiverServiceName = m.ServiceName;
                Dialogue.ReceiverServiceHerIdNumber = m.ServiceHerIdNumber;
                Dialogue.ReceiverName = m.DepartmentName;
                Dialogue.ReceiverDepartmentName = m.DepartmentName;
                Dialogue.ReceiverDepartmentHerId = m.DepartmentId;
                Dialogue.ReceiverDepartmentTypeId = m.DepartmentTypeId;
            }
            else
            {
                Dialogue.ReceiverIsService = false;
                Dialogue.ReceiverInstName = m.InstName;
                Dialogue.ReceiverInstNumber = m.InstOrgNo;
                Dialogue.ReceiverInstTypeID = m.InstTypeId;
                Dialogue.ReceiverName = m.DepartmentName;
                Dialogue.ReceiverDepartmentName = m.DepartmentName;
                Dialogue.ReceiverDepartmentHerId = m.DepartmentId;
                Dialogue.ReceiverDepartmentTypeId = m.DepartmentTypeId;

                Dialogue.ReceiverDepartmentActorId = m.DepartmentActorId;
                Dialogue.ReceiverTreaterHerId = m.PersonHerId;
                Dialogue.ReceiverTreaterId = m.PersonId;
                Dialogue.ReceiverTreaterName = m.PersonName;
                Dialogue.ReceiverTreaterTypeId = m.PersonTypeId;
            }
        }

        /// <summary>
        /// Resets the summary to empty strings rather than null, and ReceiverIsService to false.
        /// </summary>
        private void ClearReceiversInDialogue()
        {
            Dialogue.ReceiverIsService = false;
            Dialogue.ReceiverServiceName = "";
            Dialogue.ReceiverServiceHerIdNumber = "";
            Dialogue.ReceiverDepartmentName = "";
            Dialogue.ReceiverDepartmentHerId = "";
            Dialogue.ReceiverDepartmentTypeId = "";
            Dialogue.ReceiverInstName = "";
            Dialogue.ReceiverInstNumber = "";
            Dialogue.ReceiverInstTypeID = "";
            Dialogue.ReceiverDepartmentName = "";
            Dialogue.ReceiverDepartmentHerId = "";
            Dialogue.ReceiverDepartmentTypeId = "";
            Dialogue.ReceiverDepartmentActorId = "";
            Dialogue.ReceiverTreaterHerId = "";
            Dialogue.ReceiverTreaterId = "";
            Dialogue.ReceiverTreaterName = "";
            Dialogue.ReceiverTreaterTypeId = "";
        }
        #endregion

        /// <summary>
        /// The purpose controls are shown only when TypeForesp equals "5"; any other value,
        /// including null, collapses them.
        /// </summary>
        internal void cboDialogueQuestionTypes_SelectionChanged()
        {
            if (Dialogue.TypeForesp == "5")
            {
                _gui.lblPurpose.Visibility = Visibility.Visible;
                _gui.cboPurpose.Visibility = Visibility.Visible;
            }
            else
            {
                _gui.lblPurpose.Visibility = Visibility.Collapsed;
                _gui.cboPurpose.Visibility = Visibility.Collapsed;
            }
        }

        /// <summary>
        /// Re-runs the type toggle and the combo fill for the newly selected code. The "Ingen"
        /// entry passes 0 to GetMessageTypeByInt. In Norway a question pre-selects request type 5
        /// and locks it, and a response locks both the note type and the message type.
        /// </summary>
        internal void cboDialogueType_SelectionChanged()
        {
            ComboBoxItem item = (ComboBoxItem) _gui.cboDialogueType.SelectedItem;

            if (item != null)
            {
                ExternalMessageTypesEnum msgType = _gui.GetMessageTypeByInt(int.Parse(item.Code));
                ToggleDialogueType(msgType);
                FillComboBoxes(msgType);

                // Norwegian Helsfo requirement.
                if (_opusCountry == OpusCountry.Norway)
                {
                    if (msgType == ExternalMessageTypesEnum.DIALOGUE_QUESTION)
                    {
                        _gui.cboDialogueRequestTypes.SelectedValue = 5;
                        _gui.cboDialogueRequestTypes.IsEnabled = false;
                    }
                    else if (msgType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
                    {
                        _gui.cboNoteTypes.IsEnabled = false;
                        _gui.cboDialogueType.IsEnabled = false;
                    }
                }
            }
        }

        /// <summary>
        /// True if any original recipient has the mode; the copy recipients are checked only when
        /// no original recipient matches. For example, Local originals with a GalbemexLink copy
        /// still return true for GalbemexLink.
        /// </summary>
        private bool HasRecipientWithMessageSendMode(MessageSendModeEnum sendMode)
        {
            bool result = Dialogue.MessageOriginalRecipients
                .Where(a => a.MessageSendMode == sendMode)
                .ToList().Count > 0;
            if (!result)
            {
                result = Dialogue.MessageCopyRecipients
                    .Where(a => a.MessageSendMode == sendMode)
                    .ToList().Count > 0;
            }

            return result;
        }

        #region Journal

        /// <summary>
        /// SendDialogue uses the default code and status; SaveDialogue passes its own code, status
        /// and text. With the default empty text, the entry is built from the first original
        /// recipient. For example, InstName "InstA" and PersonName "PersonB" give the resource text
        /// followed by " InstA | PersonB", and a service recipient uses DepartmentName and
        /// ServiceName instead.
        /// </summary>
        private int InsertDialogueToJournal(int code=22950, string status="U", string text="")
        {
            if (text == "")
            {
                string sender = "";
                if (this.Dialogue.ReceiverIsService)
                {
                    sender = (this.Dialogue.MessageOriginalRecipients[0].DepartmentName + " | "
                              + this.Dialogue.MessageOriginalRecipients[0].ServiceName);
                }
                else
                {
                    sender = (this.Dialogue.MessageOriginalRecipients[0].InstName + " | "
                              + this.Dialogue.MessageOriginalRecipients[0].PersonName);
                }

                text = Resources.frmDialogue_InsertToJournal_Text + " " + sender;
            }

            //Insert a row in Journal
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            DataRecord rec = new DataRecord();
            rec.Code = code;
            rec.CodeX = 1;
            rec.Status = status; //A= Alarm, N = nyhet, P= pågående, U = utført
            rec.BusinessLicenseID = opusGlobal.ActiveBusiness.BLID;
            rec.CustomerID = opusGlobal.ActiveCustomer.ActorID;
            rec.EmployeeLicenseID = opusGlobal.ActiveEmployee.ELID;
            rec.RecordText = text;

            // Inserts the record and refreshes all open forms. The returned ID is read from the
            // first row of the first table and cast to int, and it becomes the dialogue's
            // Record_ID.
            DataSet inserted = opusGlobal.InsertRecord(this, rec);
            opusGlobal.DoRefreshAllForms(this);

            return (int)inserted.Tables[0].Rows[0]["ID"];
        }
        
        #endregion
        
        [Obsolete]
        private void SetParentMessage(Guid refToParentGUID)
        {
            _parentMessageType = ExternalMessages.GetMessageTypByMessageGUID(refToParentGUID);

            switch (_parentMessageType)
            {
                case ExternalMessageTypesEnum.Remittance:
                    _parentRemittance = OPUS.BusinessLogic.Facade.Remittance.GetRemittance(refToParentGUID);
                    ExternalMessage.ConvertBase64ToXml(_parentRemittance.MessageBase64);
                    break;

                case ExternalMessageTypesEnum.RemittanceResponse:
                    _parentRemittanceResponse = OPUS.BusinessLogic.Facade.RemittanceResponse.GetRemittanceResponse(refToParentGUID);
                    ExternalMessage.ConvertBase64ToXml(_parentRemittanceResponse.MessageBase64);
                    break;

                case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                case ExternalMessageTypesEnum.DIALOGUE_UPDATE:
                case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                    _parentDialogue = OPUS.BusinessLogic.Facade.Dialogue.GetDialogue(refToParentGUID);
                    _parentDialogue.ConvertBase64ToXml();
                    break;
            }
        }


        /// <summary>
        /// Runs before any data is bound. The prescriber check runs for every mode, but it is only
        /// used in New, Reply and Forward to show the Lib and Cave buttons. Edit turns the form
        /// read-only: combos are disabled, patient boxes are read-only, sub-controls are locked and
        /// the header buttons and lists are disabled. SavedDialogue only shows the save button.
        /// </summary>
        private void ToogleForm(DialogueFormModesEnum mode)
        {
            bool userIsPrescriberOrAssistant = false;
            userIsPrescriberOrAssistant = UserIsPrescriberOrAssistant();
            switch (mode)
            {
                case DialogueFormModesEnum.New:
                    _gui.btnSave.Visibility = Visibility.Visible;
                    if (userIsPrescriberOrAssistant)
                    {
                        _gui.btnGetLib.Visibility = Visibility.Visible;
                        _gui.btnGetCave.Visibility = Visibility.Visible;
                    }
                    break;

                case DialogueFormModesEnum.Reply:
                case DialogueFormModesEnum.Forward:
                    _gui.ctrlDialogueSender.Visibility = Visibility.Visible;
                    _gui.ctrlMessageHeader.btnTo.IsEnabled = false;
                    _gui.ctrlDialogueHistory.Visibility = Visibility.Visible;
                    _gui.btnSave.Visibility = Visibility.Visible;
                    if (userIsPrescriberOrAssistant)
                    {
                        _gui.btnGetLib.Visibility = Visibility.Visible;
                        _gui.btnGetCave.Visibility = Visibility.Visible;
                    }
                    break;

                case DialogueFormModesEnum.Edit:

                    System.Windows.Controls.Grid.SetColumnSpan(_gui.scrollviewDialogueParts, 2);
                    _gui.cboDialogueRequestTypes.IsEnabled = false;
                    _gui.cboDialogueType.IsEnabled = false;
                    _gui.cboNoteTypes.IsEnabled = false;
                    _gui.cboPurpose.IsEnabled = false;

                    _gui.txtPatientFirstName.IsReadOnly = true;
                    _gui.txtPatientLastName.IsReadOnly = true;
                    _gui.txtPersonalNo.IsReadOnly = true;

                    _gui.ctrlDialogueNote.ToogleForm(true);
                    _gui.ctrlDialogueQuestion.ToogleForm(true);
                    _gui.ctrlDialogueResponse.ToogleForm(true);
                    _gui.ctrlDialogueUpdate.ToogleForm(true);

                    _gui.ctrlMessageHeader.btnTo.IsEnabled = false;
                    _gui.ctrlMessageHeader.btnCopy.IsEnabled = false;
                    _gui.ctrlMessageHeader.btnAddFile.IsEnabled = false;
                    _gui.ctrlMessageHeader.btnSend.IsEnabled = false;
                    _gui.ctrlMessageHeader.lstOriginalRecipients.IsEnabled = false;
                    _gui.ctrlMessageHeader.lstCopyRecipients.IsEnabled = false;

                    _gui.ctrlDialogueSender.Visibility = Visibility.Visible;

                    break;

                case DialogueFormModesEnum.SavedDialogue:
                    _gui.btnSave.Visibility = Visibility.Visible;
                    break;
            }
        }

        /// <summary>
        /// Replaces the GalbemexLink addressing with internal actor ids turned into strings. For
        /// example, a business with ActorID 42 gives DepartmentId "42". A service sender keeps its
        /// addressing unchanged. SendDialogue calls this before the Local send, and SaveDialogue
        /// calls it before the XML is built.
        /// </summary>
        public void InitDialogueSenderInternal()
        {
            if (Dialogue.Sender.IsService)
            {
                // Service skal ikke ha intern adresse og HerId
                return;
            }

            Business business = OpusGlobal.Instance().ActiveBusiness;
           
            Dialogue.Sender.DepartmentId = business.ActorID.ToString();

            Employee employee = OpusGlobal.Instance().ActiveEmployee;
            Dialogue.Sender.PersonHerId = employee.ActorID.ToString();

        }
        
        #region Attachements

        /// <summary>
        /// A Record_ID of 0 or less means the dialogue has no journal row yet, so no attachments
        /// are loaded and the list stays as it is.
        /// </summary>
        private void GetAttachements(Dialogue di)
        {
            if (di.Record_ID > 0)
            {
                di.ListOfAttachements = ExternalMessages.LoadAttachements(di.Record_ID);
            }
        }

        #endregion

        /// <summary>
        /// Checks that at least one original recipient exists and, for a question, that a request
        /// type is selected; SelectedIndex -1 means nothing is selected. Each failure shows its own
        /// information box and returns false.
        /// </summary>
        internal bool CanContinueToSave()
        {
            if (Dialogue.MessageOriginalRecipients.FirstOrDefault() == null)
            {
                UserMessage.ShowInformation(Resources.frmDialogue_MissingRecipient);
                return false;
            }
            
            if (_gui.GetMessageTypeByInt(int.Parse(_gui.cboDialogueType.SelectedValue.ToString())) == ExternalMessageTypesEnum.DIALOGUE_QUESTION
                 && _gui.cboDialogueRequestTypes.SelectedIndex == -1)
            {
                UserMessage.ShowInformation(Resources.frmDialogue_MissingRequestType);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Saves the draft in this order: build the entity from the sub-control, mark it Editing,
        /// switch to internal sender ids, build the XML, then Base64-encode its UTF-8 bytes.
        /// Routing is set to EXTERNAL only when a GalbemexLink recipient exists; otherwise it keeps
        /// its current value. A Record_ID of 0 creates a journal row and a new dialogue, and any
        /// other value updates the stored one.
        /// </summary>
        internal void SaveDialogue()
        {
            try
            {
                ExternalMessageTypesEnum messageType = _gui.GetMessageTypeByInt(int.Parse(_gui.cboDialogueType.SelectedValue.ToString()));

                switch (messageType)
                {
                    case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                        Dialogue = CreateDialogueNote();
                        break;

                    case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                        Dialogue = CreateDialogQuestion();
                        break;

                    case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                        Dialogue = CreateDialogueResponse();
                        break;
                }

                MessageHeaderInfo msgHeader = _gui.ctrlMessageHeader.GetMsgHeaderInfo();
                Dialogue.ListOfAttachements = msgHeader.ListOfAttachements;
                Dialogue.DialogueStatus = DialogueStatusEnum.Editing;

                InitDialogueSenderInternal();
                Dialogue.XmlMessage = Dialogue.ToKITHXml(msgHeader, _mode);

                byte[] asBytes = Encoding.UTF8.GetBytes(Dialogue.XmlMessage);
                Dialogue.MessageBase64 = Convert.ToBase64String(asBytes);

                var dialogueController = new DialogueController();

                if (HasRecipientWithMessageSendMode(MessageSendModeEnum.GalbemexLink))
                {
                    Dialogue.MessageRoutingType = MessageRoutingTypeEnum.EXTERNAL;
                }

                if (_mode == DialogueFormModesEnum.New)
                {
                    // Only a new dialogue gets a conversation GUID here, taken from its external
                    // message id. Guid.Parse throws FormatException when that id is not in GUID
                    // form.
                    Dialogue.RefToConversationGUID = Guid.Parse(dialogueController.GetExternalMessageId(Dialogue));
                }

                if (Dialogue.Record_ID == 0)
                {
                    Dialogue.Record_ID =  InsertDialogueToJournal(22952, "P", Resources.frmDialogue_InitiatedDialogue);
                    dialogueController.CreateDialogue(Dialogue);
                }
                else
                {
                    dialogueController.UpdateDialogue(Dialogue);
                }

                // Stored attachments are removed first and then the current list is saved, so the
                // stored set matches the header's list, including after the user removes a file.
                dialogueController.RemoveAttachments(Dialogue);
                
                if (Dialogue.ListOfAttachements.Count > 0)
                {
                    dialogueController.SaveAttachements(Dialogue, Dialogue.ListOfAttachements);
                }
                AuditDialogueSave();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #region Audit

        /// <summary>
        /// Writes an audit entry for the active employee, business and customer with the
        /// ConfidentialInformationRead event.
        /// </summary>
        private void AuditDialogueSave()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(
                opusGlobal.ActiveEmployee.ActorID,
                opusGlobal.ActiveBusiness.ActorID,
                opusGlobal.ActiveCustomer.ActorID,
                AuditTable.Dialog,
                0,
                0,
                AuditType.ConfidentialInformation,
                AuditEvent.ConfidentialInformationRead,
                AuditSeverity.Information,
                "Save dialogue",
                false));
        }

        /// <summary>
        /// Same audit record as AuditDialogueSave, but with the ConfidentialInformationCopy event
        /// and the text "Send dialogue". SendDialogue writes it only after a successful send.
        /// </summary>
        private void AuditDialogueSend()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(
                opusGlobal.ActiveEmployee.ActorID,
                opusGlobal.ActiveBusiness.ActorID,
                opusGlobal.ActiveCustomer.ActorID,
                AuditTable.Dialog,
                0,
                0,
                AuditType.ConfidentialInformation,
                AuditEvent.ConfidentialInformationCopy,
                AuditSeverity.Information,
                "Send dialogue",
                false));
        }
        #endregion

        public void OnLoaded()
        {
            // Pre-selects code "1", the question entry, only for a dialogue whose status was never
            // set and only when the window has selected no type. A draft stored by SaveDialogue
            // carries the Editing status and is not changed.
            if (Dialogue.DialogueStatus == DialogueStatusEnum.NOT_SET && _gui.cboDialogueType.SelectedValue == null)
            {
                _gui.cboDialogueType.SelectedValue = "1";
            }
        }
    }
}
