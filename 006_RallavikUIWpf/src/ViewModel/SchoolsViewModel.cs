/*
 * Shows a grid of schools filtered by the municipalities the caller selected and hands the user's
 * picks back through the args object. SchoolsRow wraps a data row and reads its columns on every
 * property access. The view model loads a SchoolsList in its constructor and preselects a school
 * once its view is assigned. On OK it copies each selected row's ID and import flag into the args'
 * result list.
 */
using System.Data;
using System.Windows.Input;

using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;

using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.View;
using OPUS.Original;
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;
using System.Windows;

namespace Rallavik.UI.Wpf.ViewModel
{
    public class SchoolsRow : ObservableObject
    {
        DataRow _rowDS;
        DataSet _ds;

        public SchoolsRow(DataRow rowDS, DataSet ds)
        {
            _rowDS = rowDS;
            _ds = ds;
        }

        public int ID
        {
            // Each getter reads the row directly, so a missing column or a value of another type
            // throws on access.
            get { return (int)_rowDS["Nr"]; }
        }

        public string Kommune
        {
            get { return _rowDS["Kommunenavn"].ToString(); }
        }

        public int Kommunekode
        {
            // The value goes through a string and int.Parse, so text such as 0042 becomes 42, and
            // non-numeric text throws.
            get { return int.Parse(_rowDS["Kommunekode"].ToString()); }
        }

        public string Kretsnavn
        {
            get { return _rowDS["Tekst"].ToString(); }
        }

        public string Kretsnummer
        {
            get { return _rowDS["Kretskode"].ToString(); }
        }

        public bool ImportedFromPRIVILIX
        {
            get { return (bool)_rowDS["ImportedFromPRIVILIX"]; }
        }
    }

    public class SchoolsViewModel : ObservableObject
    {
        OpenSchoolsEventArgs _args;
        SchoolsView _view;

        public SchoolsList List
        {
            get;
            set;
        }

        public SchoolsViewModel(OpenSchoolsEventArgs args)
        {
            _args = args;
            // A fresh empty list replaces any earlier result, so closing with Cancel leaves the
            // caller an empty list.
            _args.ResultList = new List<SchoolType>();
            ExecuteGetDataTask();
        }

        void ExecuteGetDataTask()
        {
            List = new SchoolsList();
            List.Filter(_args.SelectedMunicipalityIds);
            RaisePropertyChanged("List");
        }

        public SchoolsView View
        {
            get { return _view; }
            set
            {
                _view = value;
                // When a municipality name is given, the first school whose Kommune matches is
                // selected. The null check keeps later matches, or a school already selected, from
                // being replaced. This setter relies on List having been loaded by the
                // constructor.
                if (_args.Municipality != "")
                {
                    foreach (var row in List.Schools)
                    {
                        if (List.SelectedSchool == null && row.Kommune == _args.Municipality)
                            List.SelectedSchool = row;
                    }
                }
                // Multi-selection is switched on only when the caller asks for it; otherwise the
                // grid keeps its own selection mode.
                if (_args.MultipleSchools)
                {
                    View.Grid.ListBoxSelectionMode = Syncfusion.Windows.Controls.Grid.GridSelectionMode.MultiExtended;
                }
            }
        }


        public ICommand CancelTask
        {
            get
            {
                return new RelayCommand(new Action(ExecuteCancelTask));
            }
        }

        public ICommand OKTask
        {
            get
            {
                return new RelayCommand(new Action(ExecuteOKTask));
            }
        }

        void ExecuteCancelTask()
        {
            View.Close();
        }

        void ExecuteOKTask()
        {
            // Every selected grid item is assumed to be a SchoolsRow; only the ID and PRIVILIX flag go
            // back to the caller.
            if(View.Grid.SelectedItems.Count > 0)
            {
                foreach (var school in View.Grid.SelectedItems)
                {
                    var oneSchool = new SchoolType();
                    oneSchool.Id = ((SchoolsRow)school).ID;
                    oneSchool.ImportedFromPRIVILIX = ((SchoolsRow)school).ImportedFromPRIVILIX;
                    _args.ResultList.Add(oneSchool);
                }
            }
            // The window closes whether or not any school was added to the result.
            View.Close();
        }
    }
}
