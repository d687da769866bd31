using System;
using System.Collections.ObjectModel;
using System.Linq;
using Rallavik.UI.Wpf.MVVM;

namespace Rallavik.UI.Wpf.ViewModel
{
    /// <summary>
    /// One list of models of BookingModelAndPreblockListViewModel (booking models, preblocks,
    /// prescription or price lists) with its owner (enterprise, business or employee; none of them: the whole
    /// organisation) and its models. Every model of the screen starts in NotConnectedModelsUnsorted; connecting moves
    /// it to ConnectedModels with a priority, disconnecting moves it back. ConnectedModels stay in priority order
    /// (lowest first), so raising a model's priority moves it up one place by swapping priorities with the model
    /// above it.
    /// </summary>
    public class ModelList : ObservableObject
    {
        private ObservableCollection<Model> _notConnectedModelsUnsorted = new ObservableCollection<Model>();

        public ModelList(int id, string listName)
        {
            Id = id;
            ListName = listName;
            ConnectedModels = new ObservableCollection<ConnectedModel>();
        }

        public ModelList(int id, string listName, int? enterpriseId, int? businessId, int? employeeId)
            : this(id, listName)
        {
            EnterpriseId = enterpriseId;
            BusinessId = businessId;
            EmployeeId = employeeId;
        }

        /// <summary>The list's key; -1 until a new list is saved.</summary>
        public int Id { get; set; }

        public string ListName { get; set; }

        public int? EnterpriseId { get; set; }

        public int? BusinessId { get; set; }

        public int? EmployeeId { get; set; }

        public ObservableCollection<ConnectedModel> ConnectedModels { get; private set; }

        /// <summary>The models not in the list, in the order they were given.</summary>
        public ObservableCollection<Model> NotConnectedModelsUnsorted
        {
            get { return _notConnectedModelsUnsorted; }
            set
            {
                _notConnectedModelsUnsorted = value ?? new ObservableCollection<Model>();
                RaisePropertyChanged("NotConnectedModels");
            }
        }

        /// <summary>The models not in the list, by name.</summary>
        public ObservableCollection<Model> NotConnectedModels
        {
            get { return new ObservableCollection<Model>(_notConnectedModelsUnsorted.OrderBy(m => m.Name, StringComparer.CurrentCultureIgnoreCase)); }
        }

        /// <summary>The highest priority in the list; 0 for an empty list.</summary>
        public double MaxPrio()
        {
            return ConnectedModels.Count == 0 ? 0 : ConnectedModels.Max(m => m.Prio);
        }

        /// <summary>Moves the model into the list with the given priority (at its place by priority).</summary>
        public void ConnectModel(Model model, double prio)
        {
            if (model == null)
                return;
            _notConnectedModelsUnsorted.Remove(model);
            var connected = new ConnectedModel(model, prio);
            int index = 0;
            while (index < ConnectedModels.Count && ConnectedModels[index].Prio <= prio)
                index++;
            ConnectedModels.Insert(index, connected);
            RaiseLists();
        }

        /// <summary>
        /// Connects a stored link: the model with this key (modelGuid for models keyed by Guid, else modelId) among
        /// those not connected. A link to a model that is not loaded is left out.
        /// </summary>
        public void ConnectModel(double prio, int modelId, Guid modelGuid)
        {
            Model model = _notConnectedModelsUnsorted.FirstOrDefault(m => m.HasGuidId ? m.GuidId == modelGuid : m.IntegerId == modelId);
            ConnectModel(model, prio);
        }

        /// <summary>Moves the model out of the list, back among those not connected.</summary>
        public void DisconnectModel(Model model)
        {
            ConnectedModel connected = ConnectedModels.FirstOrDefault(m => Equals(m.SelectedModel, model));
            if (connected == null)
                return;
            ConnectedModels.Remove(connected);
            _notConnectedModelsUnsorted.Add(connected.SelectedModel);
            RaiseLists();
        }

        /// <summary>Moves the model one place up (it takes the priority of the one above, which takes its).</summary>
        public void RaisePrio(ConnectedModel model)
        {
            int index = ConnectedModels.IndexOf(model);
            if (index > 0)
                Swap(index, index - 1);
        }

        /// <summary>Moves the model one place down (it takes the priority of the one below, which takes its).</summary>
        public void LowerPrio(ConnectedModel model)
        {
            int index = ConnectedModels.IndexOf(model);
            if (index >= 0 && index < ConnectedModels.Count - 1)
                Swap(index, index + 1);
        }

        private void Swap(int index, int other)
        {
            ConnectedModel moved = ConnectedModels[index];
            ConnectedModel neighbour = ConnectedModels[other];
            double prio = moved.Prio;
            moved.Prio = neighbour.Prio;
            neighbour.Prio = prio;
            ConnectedModels.Move(index, other);
        }

        private void RaiseLists()
        {
            RaisePropertyChanged("ConnectedModels");
            RaisePropertyChanged("NotConnectedModels");
        }
    }
}
