/*
 * Exposes a patient's actor either as a full Patient or as a lightweight IPatientSimple, chosen by
 * the base class's simple flag. Each view is built lazily from the actor row and cached.
 */
namespace OPUS.Global
{
    using System.Data;
    using OPUS.Data.Main;

    public partial class PatientHandler : PatientHandlerBase
    {

        public PatientHandler()
        {
        }

        public PatientHandler(DataRow dr)
            : base(dr)
        {
        }

        public PatientHandler(int actorID)
            : base(actorID)
        {
        }

        /// <summary>
        /// Passing true for simple makes Data return null and DataSimple build from the row.
        /// </summary>
        public PatientHandler(int actorID, bool simple)
            : base(actorID, simple)
        {
        }

        /// <summary>
        /// Built from drActor on first read and cached, so later reads return the same object even
        /// if the row changes.
        /// </summary>
        public Patient Data
        {
            get
            {
                if (_actorIsSimple)
                {
                    return null;
                }
                if (_mainActor == null)
                {
                    _mainActor = new Patient(drActor);
                }
                return (Patient) _mainActor;
            }
            set
            {
                _mainActor = value;
            }
        }

        public IPatientSimple DataSimple
        {
            get
            {
                if (_actorIsSimple)
                {
                    if (_simpleActor == null)
                    {
                        _simpleActor = new CustomerSimple(drActor);
                    }
                    return (IPatientSimple) _simpleActor;
                }
                return null;
            }
            // In simple mode the value must be a CustomerSimple; otherwise it goes through Data
            // and must be a Patient, or the cast throws.
            set
            {
                if (_actorIsSimple)
                {
                    _simpleActor = (CustomerSimple) value;
                }
                else
                {
                    this.Data = (Patient) value;
                }
            }
        }
    }
}
