using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using OpusDatabase = Rallavik.Online.OnlineBooking.Model.RallavikDatabase;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    /// <summary>
    /// Holds an in-memory copy of the practice databases; every query except GetSearchResults reads
    /// that copy, so it is empty until GetSearchResults has run once.
    /// </summary>
    public class OpusDatabaseRepository : IOpusDatabaseRepository
    {
        #region Private variables
        private List<OpusDatabase> _opusDataBases;
        private IAccountService _accountService;
        #endregion
        #region Constructors
        public OpusDatabaseRepository(IAccountService accountService)
        {
            if (accountService == null)
                throw new ArgumentNullException();
            _accountService = accountService;
            _opusDataBases = new List<OpusDatabase>();
        }
        #endregion
        /// <summary>
        /// Gets the search results.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<OpusDatabase> GetSearchResults()
        {
            // Replaces the cached list, so reorders and activations made on earlier objects are
            // lost unless UpdateDatabaseOnline ran first.
            _opusDataBases = GetOnlineDatabases();
            foreach (OpusDatabase db in _opusDataBases)
                EnsureUniqueClinicianOrdering(db);
            return _opusDataBases;
        }
        /// <summary>
        /// Is used for the online databases
        /// </summary>
        /// <returns></returns>
        private List<OpusDatabase> GetOnlineDatabases()
        {
            var result = new List<OpusDatabase>();
            // A failing service call yields an empty list rather than an exception, so callers
            // cannot tell "no databases" from "load failed".
            try
            {
                result = _accountService.GetDatabases().ToList();
            }
            catch (Exception e)
            {
                Console.WriteLine(e.Message);
            }
            return result;
        }
        /// <summary>
        /// Gets the by identifier.
        /// </summary>
        /// <param name="id">The identifier.</param>
        /// <returns></returns>
        public OpusDatabase GetById(Guid id)
        {
            // SingleOrDefault throws if two cached databases share the same ID; null is returned
            // when none matches or nothing is loaded yet.
            var data = _opusDataBases.SingleOrDefault(e => e.RallavikDatabaseID.Equals(id));
            if (data != null)
            {
                return data;
            }
            return null;
        }
        /// <summary>
        /// Gets the clinic search results.
        /// </summary>
        /// <param name="pOpusDatabaseSearchResult">The p opus database search result.</param>
        /// <returns></returns>
        public IEnumerable<Clinic> GetClinicSearchResults(OpusDatabase pOpusDatabaseSearchResult)
        {
            var data = pOpusDatabaseSearchResult.Clinics;
            return data;
        }
        /// <summary>
        /// Gets the clinician search results.
        /// </summary>
        /// <param name="clinic">The clinic.</param>
        /// <returns></returns>
        public IEnumerable<Clinician> GetClinicianSearchResults(Clinic clinic)
        {
            // Ordering is applied lazily on each enumeration, so later changes to Order show up
            // without calling this again.
            var data = clinic.Clinicians.OrderBy(s => s.Order);
            return data;
        }
        /// <summary>
        /// We need to be sure that the order of the clinicians are unique in that clinics.
        /// Therefore we need to check if duplicates exists.
        /// </summary>
        /// <param name="database"></param>
        private void EnsureUniqueClinicianOrdering(OpusDatabase database)
        {
            // Renumbers each clinic's clinicians to 0..n-1, breaking ties by name; for example
            // orders 3, 3, 7 for names B, A, C become A=0, B=1, C=2.
            foreach (Clinic c in database.Clinics)
            {
                var index = 0;
                // The swap in SortUpClinician only works when orders are distinct, which this
                // renumbering guarantees after loading.
                var list = c.Clinicians.OrderBy(s => s.Order).ThenBy(s => s.Name).Apply(x =>
                {
                    x.Order = index;
                    index++;
                }).ToList();
                // Clinicians is replaced by a new list, so references to the old collection no
                // longer track this clinic.
                c.Clinicians = list;
            }
        }
        /// <summary>
        /// Gets the active clinicians.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<Clinician> GetActiveClinicians()
        {
            // Active is compared with true, so clinicians whose Active is null count as inactive.
            var result = _opusDataBases.SelectMany(c => c.Clinics).SelectMany(c => c.Clinicians).Where(c => c.Active == true).ToList();
            return result;
        }
        /// <summary>
        /// Gets the active clinics.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<Clinic> GetActiveClinics()
        {
            // A clinic is active when at least one clinician has Active set to true; the query is
            // deferred and re-runs over the cache each time it is enumerated.
            var result = _opusDataBases.SelectMany(c => c.Clinics).Where(c => c.Clinicians.Any(cl => cl.Active.HasValue && cl.Active.Value)).OrderBy(c => c.Order);
            return result;
        }
        /// <summary>
        /// Gets the active clinics special.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<ClinicModel> GetActiveClinicsSpecial()
        {
            //Get active clinics
            var activeClinics = new ObservableCollection<Clinic>(GetActiveClinics());
            var result = new ObservableCollection<ClinicModel>();
            foreach (var clinic in activeClinics)
            {
                result.Add(new ClinicModel(clinic));
            }
            return result;
        }
        /// <summary>
        /// Activates the clinician.
        /// </summary>
        /// <param name="pClinician">The p clinician.</param>
        public void ActivateClinician(Clinician pClinician)
        {
            // Toggles rather than sets: an active clinician becomes inactive, and a null or false
            // value becomes true.
            if (pClinician.Active.HasValue && pClinician.Active.Value)
            {
                pClinician.Active = false;
            }
            else
            {
                pClinician.Active = true;
            }
        }
        /// <summary>
        /// Sorts up clinic.
        /// </summary>
        /// <param name="clinicModel">The clinicModel.</param>
        /// <param name="clinicModels">The clinic models.</param>
        public void SortUpClinic(ClinicModel clinicModel, ObservableCollection<ClinicModel> clinicModels, bool up)
        {
            if (clinicModel == null)
            {
                return;
            }

            // Neighbours are found by Order, not by position in clinicModels, so the caller's
            // collection order does not matter.
            var sortedClinicModels = clinicModels.OrderBy(s => s.Clinic.Order).ToList();

            // If clinicModel is not in the list, IndexOf returns -1 and moving up would index -2,
            // which throws.
            var index = sortedClinicModels.IndexOf(clinicModel);
            var maxIndex = sortedClinicModels.Count - 1;
            ClinicModel swapWith;

            if (up)
            {
                if (index == 0)//top of list
                {
                    return;
                }
                swapWith = sortedClinicModels[index - 1];
            }
            else//down
            {
                if (index == maxIndex)//bottom of list
                {
                    return;
                }
                swapWith = sortedClinicModels[index + 1];
            }

            // Only the two Order values are exchanged; if they are equal, the visible order does
            // not change.
            var origIndex = clinicModel.Clinic.Order;
            clinicModel.Clinic.Order = swapWith.Clinic.Order;
            swapWith.Clinic.Order = origIndex;
        }
        /// <summary>
        /// Sorts up Clinician.
        /// </summary>
        /// <param name="clinician">The clinician.</param>
        /// <param name="clinic">The clinic.</param>
        /// <param name="up">  if set to <c>true</c> [up].</param>
        public void SortUpClinician(Clinician clinician, Clinic clinic, bool up)
        {
            if (clinician == null || clinic == null)
            {
                return;
            }

            // Relies on distinct Order values as set by EnsureUniqueClinicianOrdering; equal
            // values make the swap have no effect.
            var sortedClinicians = clinic.Clinicians.OrderBy(s => s.Order).ToList();

            var index = sortedClinicians.IndexOf(clinician);
            var maxIndex = sortedClinicians.Count - 1;
            Clinician swapWith;

            if (up)
            {
                if (index == 0)//top of list
                {
                    return;
                }
                swapWith = sortedClinicians[index - 1];
            }
            else//down
            {
                if (index == maxIndex)//bottom of list
                {
                    return;
                }
                swapWith = sortedClinicians[index + 1];
            }

            var origIndex = clinician.Order;
            clinician.Order = swapWith.Order;
            swapWith.Order = origIndex;
        }

        public void UpdateDatabaseOnline()
        {
            // Make online database changes here
            foreach (var database in _opusDataBases)
            {
                // Sends every cached database, changed or not, one service call each.
                _accountService.UpdateDatabase(database);
            }
        }
    }
}
