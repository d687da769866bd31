/*
 * Declares browsing of account databases, their clinics and clinicians, and editing of clinician
 * activation and display order. In OpusDatabaseRepository, GetSearchResults fills the cache that
 * the lookup, active-list and update members read, so it must run first. Edits stay in memory
 * until UpdateDatabaseOnline sends each cached database.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Model;
using OpusDatabase = Rallavik.Online.OnlineBooking.Model.RallavikDatabase;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public interface IOpusDatabaseRepository
    {
        OpusDatabase GetById(Guid id);
        IEnumerable<OpusDatabase> GetSearchResults();
        IEnumerable<Clinic> GetClinicSearchResults(OpusDatabase pOpusdatabase);
        IEnumerable<Clinician> GetClinicianSearchResults(Clinic pClinic);
        IEnumerable<Clinician> GetActiveClinicians();
        IEnumerable<Clinic> GetActiveClinics();
        IEnumerable<ClinicModel> GetActiveClinicsSpecial();
        void ActivateClinician(Clinician pClinician);
        void UpdateDatabaseOnline();
        /// <summary>
        /// Implemented by swapping Order with the neighbour above or below, doing nothing at either
        /// end.
        /// </summary>
        void SortUpClinician(Clinician clinician, Clinic ClinicSearchResultSelectedItem, bool up);
        void SortUpClinic(ClinicModel clinic, ObservableCollection<ClinicModel> clinics, bool p);
    }
}
