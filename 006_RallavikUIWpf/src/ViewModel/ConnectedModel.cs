/*
 * Pairs a Model with a priority number for binding. Prio raises a change notification, but
 * SelectedModel does not.
 */
using Rallavik.UI.Wpf.MVVM;

namespace Rallavik.UI.Wpf.ViewModel {
    public sealed class ConnectedModel : ObservableObject {
        public ConnectedModel(Model selectedModel, double prio) {
            this.SelectedModel = selectedModel;
            this.Prio = prio;
        }

        public Model SelectedModel { get; set; }

        private double _prio;

        public double Prio {
            get { return _prio; }
            set {
                _prio = value;
                RaisePropertyChanged("Prio");
            }
        }

        public override bool Equals(object obj) {
            // If parameter is null return false.
            if (obj == null) {
                return false;
            }

            // If parameter is not a ConnectedModel return false.
            if (obj.GetType() != typeof(ConnectedModel)) {
                return false;
            }

            ConnectedModel o = (ConnectedModel)obj;
            // Two objects are equal only if both are exactly ConnectedModel, have the same Prio as
            // an exact double, and have SelectedModel values that compare equal with ==.
            return (o.Prio == _prio) && (o.SelectedModel == this.SelectedModel);
        }
    }
}
