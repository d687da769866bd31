/*
 * Shows a modal dialog for choosing a communication template type. The choices are Standard, AR,
 * Book and Absentee Letter, each shown with a translated name, and a read-only box shows a
 * description of the current choice. The constructor builds the designer layout, replaces its
 * captions with resource strings and then binds the choice list. The caller uses
 * ShowDialogWithResult to get both the dialog result and the selected item.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Main;


namespace OPUS.UI.Main.Communication
{
    public partial class frmCoummunicationTemplateType : Form
    {
        public frmCoummunicationTemplateType()
        {
            InitializeComponent();
            // Runs after InitializeComponent so the resource texts overwrite the designer's fixed
            // captions. Cancel is relabelled with the Close text and OK with the Continue text.
            Translate();
            BindCboTmplType();
        }

        private void Translate()
        {
            this.lblTmplType.Text = Resources.frmCommunicationTemplateType_lblCboTmplType_text;
            this.lblInfo.Text = Resources.frmCommunicationTemplateType_lbltxtBoxTmplInfo_text;
            this.Text = Resources.frmCommunicationTemplateType_name_text;
            this.btnCancel.Text = UI.General.Properties.Resources.cmdClose_Text;
            this.btnOk.Text = UI.General.Properties.Resources.cmdContinue_Text;
        }

        private void BindCboTmplType()
        {
            // Each CboItemOpus pairs an enum value with its display text. DisplayMember and
            // ValueMember below point at those two properties by name.
            List<CboItemOpus<CommunicationTemplateType>> lstTmplType = new List<CboItemOpus<CommunicationTemplateType>>() 
            {
                new CboItemOpus<CommunicationTemplateType>(CommunicationTemplateType.ST, OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeStd),
                new CboItemOpus<CommunicationTemplateType>(CommunicationTemplateType.AR, OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeAR),
                new CboItemOpus<CommunicationTemplateType>(CommunicationTemplateType.BS, OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeBook),
                new CboItemOpus<CommunicationTemplateType>(CommunicationTemplateType.AL, OPUS.UI.General.Properties.Resources.frmCommunicationTemplate_AbsenteeLetter)
            };

            this.cboTmplType.DataSource = lstTmplType;
            this.cboTmplType.DisplayMember = "DisplayedName";
            this.cboTmplType.ValueMember = "Value";
            // Starting on index 0 means Standard is preselected, so ShowDialogWithResult has a
            // selected item even if the user changes nothing.
            this.cboTmplType.SelectedIndex = 0;
        }

        private void cboTmplType_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Each change of selection rewrites the description box for the new type. The default
            // branch clears it.
            switch (((CboItemOpus<CommunicationTemplateType>)cboTmplType.SelectedItem).Value)
            {
                case CommunicationTemplateType.ST: this.txtboInfo.Text = OPUS.UI.General.Properties.Resources.RestxtBoxCommunication_Info_TmplTypeStd; break;
                case CommunicationTemplateType.AR: this.txtboInfo.Text = OPUS.UI.General.Properties.Resources.RestxtBoxCommunication_Info_TmplTypeAR; break;
                case CommunicationTemplateType.BS: this.txtboInfo.Text = OPUS.UI.General.Properties.Resources.RestxtBoxCommunication_Info_TmplTypeBook; break;
                case CommunicationTemplateType.AL: this.txtboInfo.Text = OPUS.UI.General.Properties.Resources.frmCommunicationTemplate_AbsenteeLetter_Info; break;
                default: this.txtboInfo.Text = ""; break;
            }
        }

        //Events

        private void btnOK_Clicked(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Clicked(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        //Helper method

        public OpusDialogResult<CboItemOpus<CommunicationTemplateType>> ShowDialogWithResult()
        {
            // ShowDialog blocks until one of the buttons closes the form. The selected item is
            // read afterwards and returned with either result, so callers must check the result
            // before using the item.
            return new OpusDialogResult<CboItemOpus<CommunicationTemplateType>>(this.ShowDialog(), (CboItemOpus<CommunicationTemplateType>)this.cboTmplType.SelectedItem);
        }
    }
}
