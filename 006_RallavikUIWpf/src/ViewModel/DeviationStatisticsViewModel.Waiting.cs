// Members of DeviationStatisticsViewModel moved unchanged: the Excel save calls OPUS.BusinessLogic.Helpers.ExcelHelper, standing nowhere.
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.IO;
    using System.ServiceModel;
    using System.Windows.Input;
    using DataDynamics.ActiveReports;
    using DataDynamics.ActiveReports.Document;
    using OPUS.BusinessLogic;
    using OPUS.BusinessLogic.Controllers;
    using OPUS.BusinessLogic.Coordinators;
    using OPUS.BusinessLogic.DeviationService;
    using OPUS.BusinessLogic.Entities;
    using OPUS.BusinessLogic.EventArg.OpenView;
    using OPUS.BusinessLogic.Helpers;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.General;
    using Rallavik.UI.Wpf.MVVM;
    using Rallavik.UI.Wpf.Properties;
    using Rallavik.UI.Wpf.Reports;
    using Rallavik.UI.Wpf.View;
    using Rallavik.UI.Wpf.ViewModel.BaseViewModels;
    using DialogResult = System.Windows.Forms.DialogResult;
    using MessageBox = System.Windows.Forms.MessageBox;
    using MessageBoxButtons = System.Windows.Forms.MessageBoxButtons;
    using MessageBoxDefaultButton = System.Windows.Forms.MessageBoxDefaultButton;
    using MessageBoxIcon = System.Windows.Forms.MessageBoxIcon;
    using SaveFileDialog = System.Windows.Forms.SaveFileDialog;

namespace Rallavik.UI.Wpf.ViewModel
{
    public partial class DeviationStatisticsViewModel : ObservableObject
    {
        private void ExecuteExcelTask()
        {
            SaveFileDialog saveDialog = new SaveFileDialog();
            saveDialog.FileName = "result";
            saveDialog.DefaultExt = ".xml";
            saveDialog.Filter = "Excel XML|*.xml";
            if (saveDialog.ShowDialog() == DialogResult.OK)
            {
                if (_selectedTab == 0)
                {
                    // The StreamWriter is made here and handed over, so ExcelHelper is responsible
                    // for writing to it and closing it.
                    ExcelHelper.ToExcel(Data.TotalDataTable, saveDialog.FileName, new StreamWriter(saveDialog.FileName));
                }
                else
                {
                    ExcelHelper.ToExcel(GetPatientDataTable(), saveDialog.FileName, new StreamWriter(saveDialog.FileName));
                }
            }
        }

        public ICommand ExcelTask
        {
            get { return new RelayCommand(ExecuteExcelTask); }
        }
    }
}
