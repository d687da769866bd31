/*
 * Code-behind for a panel showing who sent a dialogue. It covers organisation, optional business,
 * treater and service details. The constructor translates the labels and then calls CheckType,
 * which changes the layout according to the Dialogue's routing type. HideServiceFields lets a
 * caller also drop the service rows.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Extensions;
using OPUS.Global;
using System.Diagnostics.CodeAnalysis;
using System.Windows;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls
{
    public partial class ctrlDialogueSender : UserControl
    {
        public ctrlDialogueSender()
        {
            InitializeComponent();
            Translate();
            CheckType();
        }

        private void Translate()
        {
            lblSender.Content = Properties.Resources.ctrlDialogueSender_Sender;
            lblOrganisationName.Content = Properties.Resources.ctrlDialogueSender_lblOrganisationName;
            lblOrganisationNumber.Content = Properties.Resources.ctrlDialogueSender_lblOrganisationNumber;
            lblBusinessName.Content = Properties.Resources.ctrlDialogueSender_lblCompanyName;
            lblCompanyNumber.Content = Properties.Resources.ctrlDialogueSender_lblCompanyNumber;
            lblTreaterName.Content = Properties.Resources.ctrlDialogueSender_lblTreaterName;
            lblTreaterHerId.Content = Properties.Resources.ctrlDialogueSender_lblTreaterHerId;
            lblService.Content = Properties.Resources.ctrlDialogueSender_lblService;
            lblServiceHerId.Content = Properties.Resources.ctrlDialogueSender_lblServiceHerId;
        }

        /// <summary>
        /// The method only acts if DataContext is already a Dialogue when it runs. Otherwise the
        /// height and visibility set in the XAML stay unchanged.
        /// </summary>
        private void CheckType()
        {
            var dia = DataContext as Dialogue;

            if (dia != null)
            {
                // Service routing gets the taller 210 layout with the business name and company
                // number rows. Any other routing type uses 160 and collapses those four labels.
                if (dia.MessageRoutingType == MessageRoutingTypeEnum.Service)
                {
                    Height = 210;
                    lblBusinessName.Visibility = Visibility.Visible;
                    lblBusinessNameValue.Visibility = Visibility.Visible;
                    lblCompanyNumber.Visibility = Visibility.Visible;
                    lblCompanyNumberValue.Visibility = Visibility.Visible;

                    // The business record is looked up by the dialogue's Business_ID through the
                    // global main web service. The first row's CompanyName and ClinicNo columns
                    // then fill the two value labels.
                    var business = OpusGlobal.Instance().MainWebService.GetBusinessByID(dia.Business_ID);

                    lblBusinessNameValue.Content = business.FirstRowOrDefault<string>("CompanyName");
                    lblCompanyNumberValue.Content = business.FirstRowOrDefault<string>("ClinicNo");
                }
                else
                {
                    Height = 160;
                    lblBusinessName.Visibility = Visibility.Collapsed;
                    lblBusinessNameValue.Visibility = Visibility.Collapsed;
                    lblCompanyNumber.Visibility = Visibility.Collapsed;
                    lblCompanyNumberValue.Visibility = Visibility.Collapsed;
                }
            }
        }

        /// <summary>
        /// The method collapses the four service labels, separately from CheckType. Height is not
        /// changed here.
        /// </summary>
        internal void HideServiceFields()
        {
            lblService.Visibility = Visibility.Collapsed;
            lblServiceHerId.Visibility = Visibility.Collapsed;
            lblServiceName.Visibility = Visibility.Collapsed;
            lblServiceHerIdNumber.Visibility = Visibility.Collapsed;
        }
    }
}
