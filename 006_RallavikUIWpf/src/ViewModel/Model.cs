/*
 * Holds a named item identified either by an int or by a Guid, depending on which constructor made
 * it. Equals compares only the kind of identifier this instance carries and ignores Name. GetId
 * returns that identifier boxed as an object.
 */
namespace Rallavik.UI.Wpf.ViewModel
{
    using System;
    using Rallavik.UI.Wpf.MVVM;

    public class Model : ObservableObject
    {
        #region Constructors

        public Model(int modelId, string modelName)
        {
            this.IntegerId = modelId;
            this.Name = modelName;
        }

        public Model(Guid modelGuidId, string modelName)
        {
            this.HasGuidId = true;
            this.GuidId = modelGuidId;
            this.Name = modelName;
        }

        #endregion

        public int IntegerId { get; private set; }
        public Guid GuidId { get; private set; }
        public string Name { get; private set; }
        public bool HasGuidId { get; private set; }

        public override bool Equals(object obj)
        {
            if (obj == null)
            {
                return false;
            }

            // Exact type comparison: an instance of a subclass is never equal to a Model, even
            // with the same ID.
            if (typeof(Model) != obj.GetType())
            {
                return false;
            }

            Model model = (Model)obj;

            // Only this instance's HasGuidId decides. For example, an int-based Model compared
            // with a Guid-based one compares IntegerId values, and the Guid-based one holds 0
            // there.
            if (this.HasGuidId)
            {
                return (model.GuidId == this.GuidId);
            }
            else
            {
                return (model.IntegerId == this.IntegerId);
            }
        }

        /// <summary>
        /// Temporary double up of integer- and guid-id until GUID is "fully" implemented
        /// </summary>
        internal object GetId()
        {
            return (this.HasGuidId ? GuidId : this.IntegerId);
        }
    }
}
