using System;
using System.Collections.Generic;
using System.Linq;

namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public class ReadProductsInUseResponse : Response
    {
        private List<Prescription> _prescriptions;
        public ReadProductsInUseResponse()
            : base()
        {
           // Starts empty, but the setter accepts null, so callers cannot rely on the list being
           // non-null.
           _prescriptions = new List<Prescription>();
        }
        public List<Prescription> Prescriptions
        {   get 
            {
                return _prescriptions;
            }
            set 
            {
                _prescriptions = value;
            }
        }

    }

    /// <summary>
    /// Compares prescriptions matched by Id. The result holds the incoming object, never the
    /// existing one, for each prescription that is new or changed.
    /// </summary>
    public class ReadProductsInUseResponseComparer
    {
        
        /// <summary>
        /// Compares two lists of prescription and returns the ones that have changed
        /// </summary>
        /// <param name="pOrg">Current prescriptions in use</param>
        /// <param name="pNew">Prescriptions from information producer</param>
        /// <returns></returns>
        public List<Prescription> GetChangedPrescriptions(ReadProductsInUseResponse pOrg, ReadProductsInUseResponse pNew)
        {
            List<Prescription> changedPrescriptions = new List<Prescription>();
            PrescriptionRegTypeComparer prescriptionRegTypeComparer = new PrescriptionRegTypeComparer();

            //Foreach prescription in new list
            foreach (Prescription prescriptionNew in pNew.Prescriptions)
            {
                //Find prescription in org list
                Prescription prescriptionOrg = pOrg.Prescriptions.Find(item => item.Id == prescriptionNew.Id);
                //if found
                if (prescriptionOrg != null)
                {
                    //Compare to see if something has changed
                    if (! prescriptionRegTypeComparer.Equals(prescriptionOrg, prescriptionNew))
                    {
                        //Something has changed, add prescription to changedItem list
                        changedPrescriptions.Add(prescriptionNew);
                    }

                }
                else
                {
                    //Not found in org list, add it to changedItem list
                    changedPrescriptions.Add(prescriptionNew);
                }

            }
            return changedPrescriptions;
        }

        /// <summary>
        /// Compares prescription list from Opus with a list of prescriptions from Fm.
        /// </summary>
        /// <param name="opusPrescsriptions">N/A prescriptions</param>
        /// <param name="fmPrescriptions">N/A prescriptions</param>
        /// <returns></returns>
        public List<Prescription> GetChangedPrescriptions(List<Prescription> opusPrescsriptions, ReadProductsInUseResponse fmPrescriptions)
        {
            List<Prescription> changedPrescriptions = new List<Prescription>();
            PrescriptionRegTypeComparer prescriptionRegTypeComparer = new PrescriptionRegTypeComparer();

            //Foreach prescription in new list
            foreach (Prescription fmPrescription in fmPrescriptions.Prescriptions)
            {
                //Find prescription in org list
                Prescription opusPrescription = opusPrescsriptions.Find(item => item.Id == fmPrescription.Id);
                //if found
                if (opusPrescription != null)
                {
                    //Compare to see if something has changed
                    if (!prescriptionRegTypeComparer.Equals(opusPrescription, fmPrescription))
                    {
                        //Something has changed, add prescription to changedItem list
                        changedPrescriptions.Add(fmPrescription);
                    }

                }
                else
                {
                    //Not found in org list, add it to changedItem list
                    changedPrescriptions.Add(fmPrescription);
                }

            }
            //Find prescriptions that are not in fmPrescriptions
            foreach (Prescription opusPrescription in opusPrescsriptions) 
            {
                // A local prescription that has the same LibId as one already reported is not
                // added again, because FM and Opus can give the same prescription different Ids.
                if (fmPrescriptions.Prescriptions.Find(item => item.Id == opusPrescription.Id) == null && 
                    changedPrescriptions.Find(item => item.LibId == opusPrescription.LibId) == null && // hack, fm og opus send ulike id
                    ! changedPrescriptions.Contains(opusPrescription))
                {
                    // This changes the caller's object in place, so the passed-in list will also
                    // show NotFoundInFM afterwards.
                    opusPrescription.RegistrationType = EprescriptionRegistrationType.NotFoundInFM; //If not found in FM, this is the typeOmRegistration                    
                    changedPrescriptions.Add(opusPrescription);
                }
            }
            return changedPrescriptions;
        }
    }
}
