/*
 * Writes scheduler data held in ADO.NET DataSets to the data source by splitting each caller's
 * dataset into its pending deletions and its added or modified rows, then handing each named table
 * to its own modifier object. Most Save methods call a Delete method first and an Update method
 * second, then merge the returned datasets back into the caller's dataset, and many of them call
 * AcceptChanges before and after that merge. The Delete and Update methods test each table by name
 * and row count, run the modifiers in a fixed order, and replace the working dataset with what
 * each modifier returns, so later steps see earlier results. Every modifier, fetcher or other
 * facade used here is created per call and given this facade's LoginInfo. The remaining methods
 * forward single IDs, lists or datasets straight to one modifier or fetcher and return its result.
 */
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Scheduler;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;

namespace OPUS.DataAccess.Scheduler
{
    /// <summary>
    /// Summary description for Facade.
    /// </summary>
    public class Facade : Base
    {
        /// <summary>
        /// Save dynamically Booking
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SaveDynamicBooking(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            // GetChanges returns null when no row is in the requested state; otherwise it returns
            // a separate copy holding every table but only the matching rows. For example, a
            // dataset with one deleted Period row and one edited Booking row yields a delete copy
            // holding only the Period row and an update copy holding only the Booking row.
            // dsToSave itself must not be null, because GetChanges on it would throw.
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            // When dsToSave has no pending changes at all, nothing is written and the same
            // instance is returned as passed in.
            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                // The catch block rethrows the original exception with its stack trace. If either
                // step fails, the merge below never runs and dsToSave keeps its pending changes,
                // even when the deletions have already reached the source.
                try
                {
                    // Deletions are sent before inserts and updates. Each helper returns either
                    // the dataset it was given or the one the modifiers returned, and that result
                    // replaces the local copy used by the merge.
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicBooking(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicBooking(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                // Merge with preserveChanges set to false lets returned rows overwrite the
                // matching rows in dsToSave. Rows are matched by primary key, so a table without a
                // primary key would have the rows appended instead. The delete result merges
                // first, then the insert and update result.
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
            }
            // No AcceptChanges is called in this method, so after the merge the row states in
            // dsToSave follow whatever states the returned datasets carried.
            return dsToSave;
        }

        /// <summary>
        /// Delete Dynamic Booking in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteDynamicBooking(DataSet deletedDataSet)
        {
            // Each step checks Tables.Contains first, because the name indexer returns null for a
            // missing table and .Rows would then throw. Rows.Count > 0 skips tables that
            // GetChanges copied without any deleted rows.
            try
            {
                // A null dataset skips every step and is returned as null.
                if (deletedDataSet != null)
                {
                    // Delete Record
                    if (deletedDataSet.Tables.Contains("Record") && deletedDataSet.Tables["Record"].Rows.Count > 0)
                    {
                        // The deletion order is Record, then lnkBookingTreatment, then Period, and
                        // Booking last. UpdateDynamicBooking writes Booking first. Each modifier's
                        // return value becomes the dataset that the next step inspects.
                        deletedDataSet = new RecordModifier() { LoginInfo = this.LoginInfo }.DeleteRecordToSource(deletedDataSet);
                    }
                    // Delete Lnk Treatment and booking
                    if (deletedDataSet.Tables.Contains("lnkBookingTreatment") && deletedDataSet.Tables["lnkBookingTreatment"].Rows.Count > 0)
                    {
                        // A new BookingModifier is created here and another one for the Booking
                        // step. Both carry the same LoginInfo.
                        deletedDataSet = new BookingModifier() { LoginInfo = this.LoginInfo }.DeletelnkBookingTreatmentToSource(deletedDataSet);
                    }
                    // Delete Period
                    if (deletedDataSet.Tables.Contains("Period") && deletedDataSet.Tables["Period"].Rows.Count > 0)
                    {
                        deletedDataSet = new PeriodModifier() { LoginInfo = this.LoginInfo }.DeletePeriodToSource(deletedDataSet);
                    }

                    // Delete Booking
                    if (deletedDataSet.Tables.Contains("Booking") && deletedDataSet.Tables["Booking"].Rows.Count > 0)
                    {
                        // Booking rows are deleted only after the link and period steps above have
                        // run on this same dataset.
                        deletedDataSet = new BookingModifier() { LoginInfo = this.LoginInfo }.DeleteBookingToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update the Booking and period in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Booking and periods</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicBooking(DataSet updatedDataSet)
        {
            // A null dataset skips every step and is returned as null.
            if (updatedDataSet != null)
            {
                // One instance of each modifier is shared by the steps below, and all three carry
                // this facade's LoginInfo.
                BookingModifier bookingModifier = new BookingModifier() { LoginInfo = this.LoginInfo };
                PeriodModifier periodModifier = new PeriodModifier { LoginInfo = this.LoginInfo };
                BookingHistoryModifier bookingHistoryModifier = new BookingHistoryModifier() { LoginInfo = this.LoginInfo };

                // Update Booking
                if (updatedDataSet.Tables.Contains("Booking") && updatedDataSet.Tables["Booking"].Rows.Count > 0)
                {
                    // The write order is Booking, then Period, Record, lnkBookingTreatment and
                    // BookingHistory. Each assignment lets the later steps read what the previous
                    // modifier returned.
                    updatedDataSet = bookingModifier.UpdateBookingToSource(updatedDataSet);
                }
                // Update Period
                if (updatedDataSet.Tables.Contains("Period") && updatedDataSet.Tables["Period"].Rows.Count > 0)
                {
                    updatedDataSet = periodModifier.UpdatePeriodToSource(updatedDataSet);
                }
                // Update Record
                if (updatedDataSet.Tables.Contains("Record") && updatedDataSet.Tables["Record"].Rows.Count > 0)
                {
                    // The Record step goes through the Dental facade, and its return value is not
                    // assigned. The link and history steps therefore keep working on the dataset
                    // returned by the Period step, or on an earlier one.
                    new OPUS.DataAccess.Dental.Facade() { LoginInfo = this.LoginInfo }.UpdateRecordToSource(updatedDataSet);
                }

                // Update BookingTreatmentLink
                if (updatedDataSet.Tables.Contains("lnkBookingTreatment") && updatedDataSet.Tables["lnkBookingTreatment"].Rows.Count > 0)
                {
                    updatedDataSet = bookingModifier.UpdatelnkBookingTreatmentToSource(updatedDataSet);
                }
                // Update BookingHistory
                if (updatedDataSet.Tables.Contains("BookingHistory") && updatedDataSet.Tables["BookingHistory"].Rows.Count > 0)
                {
                    updatedDataSet = bookingHistoryModifier.UpdateBookingHistoryToSource(updatedDataSet);
                }
            }

            // Returns the last modifier result, or the input itself when no table had rows.
            return updatedDataSet;
        }

        /// <summary>
        /// A non-null dataset is forwarded to BookingModifier and its result is returned. A null
        /// dataset comes back unchanged, and no modifier is created.
        /// </summary>
        public virtual DataSet UpdateBatchPrintForRecalCard(DataSet dataset)
        {
            if (dataset != null)
                return new BookingModifier() { LoginInfo = this.LoginInfo }.UpdateBatchPrintForRecalCard(dataset);
            return dataset;
        }

        /// <summary>
        /// Same null pass-through as the method above, calling the BookingModifier method of the
        /// same name.
        /// </summary>
        public virtual DataSet UpdateOnlyBatchPrintForRecallCard(DataSet dataset)
        {
            if (dataset != null)
                return new BookingModifier() { LoginInfo = this.LoginInfo }.UpdateOnlyBatchPrintForRecallCard(dataset);
            return dataset;
        }

        /// <summary>
        /// Null comes back unchanged; any other dataset is returned as BookingModifier gives it
        /// back.
        /// </summary>
        public virtual DataSet UpdateLnkBookingNotification(DataSet dataset)
        {
            if (dataset != null)
                return new BookingModifier() { LoginInfo = this.LoginInfo }.UpdateLnkBookingNotification(dataset);
            return dataset;
        }






        /// <summary>
        /// Like the other save methods, this one runs when there are added, modified or deleted rows.
        /// Delete-only changes are sent to the database and then committed with AcceptChanges.
        /// </summary>
        public virtual DataSet SaveDynamicWaitingList(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            // Same split as in SaveDynamicBooking. Each copy is null when dsToSave has no rows in
            // that state.
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    // Deleted rows go to DeleteDynamicGhostBooking, which acts only on the Period
                    // table. Deleted rows in other tables pass through it unchanged.
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicGhostBooking(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicWaitingList(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // This first AcceptChanges commits every pending change in dsToSave. Rows marked
                // Deleted are removed for good, and Added or Modified rows become Unchanged, so
                // the merge below overwrites committed rows.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                // The second AcceptChanges marks the rows brought in by the merge as Unchanged, so
                // a later call finds nothing to resend. The delete result is not merged here,
                // because the first AcceptChanges has already removed those rows from dsToSave.
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }

        /// <summary>
        /// Sends deleted Period rows to PeriodModifier and returns its result. Any other table is
        /// left as it is, and a null dataset is returned as null.
        /// </summary>
        public virtual DataSet DeleteDynamicGhostBooking(DataSet deletedDataSet)
        {
            try
            {
                if (deletedDataSet != null)
                {
                    // Delete Period
                    if (deletedDataSet.Tables.Contains("Period") && deletedDataSet.Tables["Period"].Rows.Count > 0)
                    {
                        deletedDataSet = new PeriodModifier() { LoginInfo = this.LoginInfo }.DeletePeriodToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Writes GhostBooking, Period, Record, lnkBookingTreatment and BookingHistory in that
        /// order. It reuses the three modifiers created below, while the Record and link steps each
        /// get a fresh instance.
        /// </summary>
        public virtual DataSet UpdateDynamicWaitingList(DataSet updatedDataSet)
        {
            if (updatedDataSet != null)
            {
                WaitingListModifier waitingListModifier = new WaitingListModifier() { LoginInfo = this.LoginInfo };
                PeriodModifier periodModifier = new PeriodModifier { LoginInfo = this.LoginInfo };
                BookingHistoryModifier bookingHistoryModifier = new BookingHistoryModifier() { LoginInfo = this.LoginInfo };

                // Update GhostBooking
                if (updatedDataSet.Tables.Contains("GhostBooking") && updatedDataSet.Tables["GhostBooking"].Rows.Count > 0)
                {
                    // UpdateGhostBookingToSource takes two more arguments, and both are passed
                    // here as null.
                    updatedDataSet = waitingListModifier.UpdateGhostBookingToSource(updatedDataSet, null, null);
                }
                // Update Period
                if (updatedDataSet.Tables.Contains("Period") && updatedDataSet.Tables["Period"].Rows.Count > 0)
                {
                    updatedDataSet = periodModifier.UpdatePeriodToSource(updatedDataSet);
                }
                // Update Record
                if (updatedDataSet.Tables.Contains("Record") && updatedDataSet.Tables["Record"].Rows.Count > 0)
                {
                    // As in UpdateDynamicBooking, the Record result is not assigned back, so the
                    // following steps use the dataset returned by the Period step or an earlier
                    // one.
                    new OPUS.DataAccess.Dental.Facade() { LoginInfo = this.LoginInfo }.UpdateRecordToSource(updatedDataSet);
                }
                // Update BookingTreatmentLink
                
                if (updatedDataSet.Tables.Contains("lnkBookingTreatment") && updatedDataSet.Tables["lnkBookingTreatment"].Rows.Count > 0)
                {
                    updatedDataSet = new BookingModifier() { LoginInfo = this.LoginInfo }.UpdatelnkBookingTreatmentToSource(updatedDataSet);
                }
                // Update BookingHistory
                if (updatedDataSet.Tables.Contains("BookingHistory") && updatedDataSet.Tables["BookingHistory"].Rows.Count > 0)
                {
                    updatedDataSet = bookingHistoryModifier.UpdateBookingHistoryToSource(updatedDataSet);
                }
                // Commits every row of the result before it is returned, so SaveDynamicWaitingList
                // merges rows that are already Unchanged. This call runs only inside the null
                // check.
                updatedDataSet.AcceptChanges();
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Save dynamically BookingCategory
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SaveDynamicBookingCategory(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            // Same split into a deleted copy and an added-or-modified copy, each null when empty.
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    // Deletions go through DeleteDynamicBookingCategory before updates go through
                    // UpdateDynamicBookingCategory. Both touch only the BookingCategory table.
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicBookingCategory(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicBookingCategory(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Uses the same commit, merge and commit sequence as SaveDynamicWaitingList, but
                // both returned datasets are merged, the deleted copy first.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }

        /// <summary>
        /// Delete Dynamic BookingCategory in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteDynamicBookingCategory(DataSet deletedDataSet)
        {
            // The catch only rethrows, so a failure in BookingCategoryModifier reaches
            // SaveDynamicBookingCategory unchanged.
            try
            {
                if (deletedDataSet != null)
                {
                    // Delete Booking category
                    if (deletedDataSet.Tables.Contains("BookingCategory") && deletedDataSet.Tables["BookingCategory"].Rows.Count > 0)
                    {
                        // Only BookingCategory is handled. Deleted rows in any other table are
                        // returned without being sent anywhere.
                        deletedDataSet = new BookingCategoryModifier() { LoginInfo = this.LoginInfo }.DeleteBookingCategoryToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update the BookingCategory in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Booking categories</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicBookingCategory(DataSet updatedDataSet)
        {
            // A null dataset is returned as null. Otherwise BookingCategory rows go to
            // BookingCategoryModifier, and its result replaces the dataset.
            if (updatedDataSet != null)
            {
                // Update BookingCategory
                if (updatedDataSet.Tables.Contains("BookingCategory") && updatedDataSet.Tables["BookingCategory"].Rows.Count > 0)
                {
                    updatedDataSet = new BookingCategoryModifier() { LoginInfo = this.LoginInfo }.UpdateBookingCategoryToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Save dynamically WaitinglistCategory
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SaveDynamicWaitinglistCategory(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicWaitinglistCategory(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // After the update step, the pending changes in dsToSave are committed, the copies
                // are merged back, and the merged rows are committed again, as in the other Save
                // methods.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }

        /// <summary>
        /// Update the WaitinglistCategory in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Waiting list categories</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicWaitinglistCategory(DataSet updatedDataSet)
        {
            // A null dataset is returned as null. A dataset without WaitinglistCategory rows is
            // returned unchanged.
            if (updatedDataSet != null)
            {
                // Update WaitinglistCategory
                if (updatedDataSet.Tables.Contains("WaitinglistCategory") && updatedDataSet.Tables["WaitinglistCategory"].Rows.Count > 0)
                {
                    updatedDataSet = new WaitinglistCategoryModifier() { LoginInfo = this.LoginInfo }.UpdateWaitinglistCategoryToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Save dynamically BookingModel
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SaveDynamicBookingModel(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    // Deletion handles lnkBookingTreatment, Period and then BookingModel. The
                    // update handles BookingModel, Period and then lnkBookingTreatment, the
                    // opposite order.
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicBookingModel(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicBookingModel(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Commits dsToSave, merges the delete result and then the update result, and
                // commits again so that the merged rows end as Unchanged.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }

        /// <summary>
        /// Delete Dynamic BookingModel in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteDynamicBookingModel(DataSet deletedDataSet)
        {
            try
            {
                if (deletedDataSet != null)
                {                    
                    // Delete Lnk Treatment and BookingModel
                    if (deletedDataSet.Tables.Contains("lnkBookingTreatment") && deletedDataSet.Tables["lnkBookingTreatment"].Rows.Count > 0)
                    {
                        // Link rows are deleted here through BookingModelModifier, while
                        // UpdateDynamicBookingModel writes the same table through BookingModifier.
                        deletedDataSet = new BookingModelModifier() { LoginInfo = this.LoginInfo }.DeletelnkBookingTreatmentToSource(deletedDataSet);
                    }
                    // Delete Period
                    if (deletedDataSet.Tables.Contains("Period") && deletedDataSet.Tables["Period"].Rows.Count > 0)
                    {
                        deletedDataSet = new PeriodModifier() { LoginInfo = this.LoginInfo }.DeletePeriodToSource(deletedDataSet);
                    }
                    // Delete BookingModel
                    if (deletedDataSet.Tables.Contains("BookingModel") && deletedDataSet.Tables["BookingModel"].Rows.Count > 0)
                    {
                        deletedDataSet = new BookingModelModifier() { LoginInfo = this.LoginInfo }.DeleteBookingModelToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update the BookingModel in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Booking models and periods</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicBookingModel(DataSet updatedDataSet)
        {
            if (updatedDataSet != null)
            {
                // Three modifiers are shared by the steps below. BookingModifier is used only for
                // the lnkBookingTreatment table.
                BookingModifier bookingModifier = new BookingModifier() { LoginInfo = this.LoginInfo };
                PeriodModifier periodModifier = new PeriodModifier { LoginInfo = this.LoginInfo };
                BookingModelModifier bookingModelModifier = new BookingModelModifier() { LoginInfo = this.LoginInfo };

                // Update BookingModel
                if (updatedDataSet.Tables.Contains("BookingModel") && updatedDataSet.Tables["BookingModel"].Rows.Count > 0)
                {
                    // BookingModel is written before Period and the link table, so those steps
                    // read the dataset this call returns.
                    updatedDataSet = bookingModelModifier.UpdateBookingModelToSource(updatedDataSet);
                }
                // Update Period
                if (updatedDataSet.Tables.Contains("Period") && updatedDataSet.Tables["Period"].Rows.Count > 0)
                {
                    updatedDataSet = periodModifier.UpdatePeriodToSource(updatedDataSet);
                }
                
                // Update BookingTreatmentLink
                if (updatedDataSet.Tables.Contains("lnkBookingTreatment") && updatedDataSet.Tables["lnkBookingTreatment"].Rows.Count > 0)
                {
                    updatedDataSet = bookingModifier.UpdatelnkBookingTreatmentToSource(updatedDataSet);
                }
            }

            // Commits all rows of the result before returning it, so the caller's merge brings
            // them in as Unchanged.
            updatedDataSet.AcceptChanges();
            return updatedDataSet;
        }

        /// <summary>
        /// Get the BookingHistory of a given original booking
        /// </summary>
        /// <param name="originalBookingId">OrigianalBooking ID</param>
        /// <returns></returns>
        public virtual DataSet GetBookingHistoryByOriginalBookingId(int originalBookingId)
        {
            // A plain read: no change tracking or save sequence is involved, and the fetcher's
            // dataset is returned as it is.
            return new BookingHistoryFetcher() { LoginInfo = this.LoginInfo }.GetBookingHistoryByOriginalBookingId(originalBookingId);
        }



        /// <summary>
        /// Save dynamically Planner
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual PlannerDS SavePlannerDynamic(PlannerDS dsToSave)
        {
            // Update only the modified tables
            PlannerDS dsInsertedRows = (PlannerDS)dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            // GetChanges on a typed dataset returns a copy of the same typed class, so these casts
            // succeed. When there are no changes it returns null, and the cast leaves that null.
            PlannerDS dsDeletedRows = (PlannerDS)dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicPlanner(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicPlanner(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // The same commit, merge and commit sequence as the other Save methods. The
                // returned PlannerDS copies overwrite matching rows by primary key.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }


        /// <summary>
        /// Update the planner in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Planner</param>
        /// <returns></returns>
        public virtual PlannerDS UpdateDynamicPlanner(PlannerDS updatedDataSet)
        {
            if (updatedDataSet != null)
            {
                // Update Planner
                if (updatedDataSet.Tables.Contains("Planner") && updatedDataSet.Tables["Planner"].Rows.Count > 0)
                {
                    // Planner is written before lnkPlannerResource. Each cast needs the modifier
                    // to return a PlannerDS and throws InvalidCastException if it returns another
                    // DataSet type.
                    updatedDataSet = (PlannerDS)new PlannerModifier() { LoginInfo = this.LoginInfo }.UpdatePlannerToSource(updatedDataSet);
                }
                // Update lnkPlannerResource
                if (updatedDataSet.Tables.Contains("lnkPlannerResource") && updatedDataSet.Tables["lnkPlannerResource"].Rows.Count > 0)
                {
                    updatedDataSet = (PlannerDS)new PlannerModifier() { LoginInfo = this.LoginInfo }.UpdatePlannerResourceToSource(updatedDataSet);
                }
            }
            return updatedDataSet;
        }

        /// <summary>
        /// Delete Dynamic Planner in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual PlannerDS DeleteDynamicPlanner(PlannerDS deletedDataSet)
        {
            try
            {
                if (deletedDataSet != null)
                {
                    // Delete lnkPlannerResource
                    if (deletedDataSet.Tables.Contains("lnkPlannerResource") && deletedDataSet.Tables["lnkPlannerResource"].Rows.Count > 0)
                    {
                        // lnkPlannerResource rows are deleted before Planner rows, the reverse of
                        // the update order. Each step builds its own PlannerModifier.
                        deletedDataSet = (PlannerDS)new PlannerModifier() { LoginInfo = this.LoginInfo }.DeletePlannerResourceToSource(deletedDataSet);
                    }
                    // Delete Planner
                    if (deletedDataSet.Tables.Contains("Planner") && deletedDataSet.Tables["Planner"].Rows.Count > 0)
                    {
                        deletedDataSet = (PlannerDS)new PlannerModifier() { LoginInfo = this.LoginInfo }.DeletePlannerToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        #region Planner settings

        /// <summary>
        /// Save dynamically Planner Settings
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SavePlannerSettingDynamic(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            // Same split as the other Save methods; both copies are null when dsToSave has no
            // changes.
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    // The delete step touches only lnkEmployeeResource, while the update step
                    // writes Employee and then lnkEmployeeResource.
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicPlannerSetting(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicPlannerSetting(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Commits dsToSave, merges both results, then commits again, leaving the merged
                // rows Unchanged.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }

        /// <summary>
        /// Passes the two IDs straight to PlannerSettingModifier. Nothing is returned, and any
        /// exception propagates to the caller.
        /// </summary>
        public void UpdateWorkPeriodNoBusiness(int employeeID, int businessID)
        {
            new PlannerSettingModifier() { LoginInfo = this.LoginInfo }.UpdateWorkPeriodNoBusiness(employeeID, businessID);
        }

        /// <summary>
        /// Delete Dynamic Planner Setting in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteDynamicPlannerSetting(DataSet deletedDataSet)
        {
            try
            {
                if (deletedDataSet != null)
                {
                    // Delete lnkEmployeeResource
                    if (deletedDataSet.Tables.Contains("lnkEmployeeResource") && deletedDataSet.Tables["lnkEmployeeResource"].Rows.Count > 0)
                    {
                        // The result of PlannerSettingModifier replaces the dataset and is
                        // returned to SavePlannerSettingDynamic for merging.
                        deletedDataSet = new PlannerSettingModifier() { LoginInfo = this.LoginInfo }.DeleteEmployeeResourceToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update the Planner settings in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Planner Setting</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicPlannerSetting(DataSet updatedDataSet)
        {
            if (updatedDataSet != null)
            {
                // Update employee
                if (updatedDataSet.Tables.Contains("Employee") && updatedDataSet.Tables["Employee"].Rows.Count > 0)
                {
                    // Employee rows go through EmployeeModifier before PlannerSettingModifier
                    // writes lnkEmployeeResource, so one save uses two different modifiers.
                    updatedDataSet = new EmployeeModifier() { LoginInfo = this.LoginInfo }.UpdateEmployeeToSource(updatedDataSet);
                }

                // Update lnkEmployeeResource
                if (updatedDataSet.Tables.Contains("lnkEmployeeResource") && updatedDataSet.Tables["lnkEmployeeResource"].Rows.Count > 0)
                {
                    updatedDataSet = new PlannerSettingModifier() { LoginInfo = this.LoginInfo }.UpdateEmployeeResourceToSource(updatedDataSet);
                }
            }
            return updatedDataSet;
        }

        #endregion Planner settings


        #region Planner notes
        /// <summary>
        /// Save dynamically Planner Notes
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SavePlannerNoteDynamic(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            // Same split into deleted and added-or-modified copies, each null when there is
            // nothing of that kind.
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicPlannerNote(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicPlannerNote(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Same commit, merge and commit sequence. Planner notes returned by the modifiers
                // overwrite the matching rows in dsToSave.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }

        /// <summary>
        /// Delete Dynamic Planner Note in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteDynamicPlannerNote(DataSet deletedDataSet)
        {
            try
            {
                if (deletedDataSet != null)
                {
                    // Delete PlannerNote
                    if (deletedDataSet.Tables.Contains("PlannerNote") && deletedDataSet.Tables["PlannerNote"].Rows.Count > 0)
                    {
                        // Only PlannerNote rows are deleted, and a null dataset is returned as
                        // null.
                        deletedDataSet = new PlannerNoteModifier() { LoginInfo = this.LoginInfo }.DeletePlannerNoteToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update the Planner notes in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Planner Note</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicPlannerNote(DataSet updatedDataSet)
        {
            if (updatedDataSet != null)
            {
                // Update PlannerNote
                if (updatedDataSet.Tables.Contains("PlannerNote") && updatedDataSet.Tables["PlannerNote"].Rows.Count > 0)
                {
                    // Only PlannerNote rows are written, and the modifier's result replaces the
                    // dataset.
                    updatedDataSet = new PlannerNoteModifier() { LoginInfo = this.LoginInfo }.UpdatePlannerNoteToSource(updatedDataSet);
                }
            }
            return updatedDataSet;
        }
        #endregion Planner notes



        #region Recall Setup

        /// <summary>
        /// Update Recall Setup and RecallTimeDesires
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet UpdateRecallSetup(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            // Same split as the Save methods. Both copies are null when dsToSave is unchanged, and
            // then it is returned as is.
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    // Uses the two private recall helpers below. As in SaveDynamicBooking, the
                    // results are merged with no AcceptChanges, so the row states in dsToSave
                    // follow those of the returned datasets.
                    if (dsDeletedRows != null)
                        dsDeletedRows = this.DeleteDynamicRecall(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = this.UpdateDynamicRecall(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
            }
            return dsToSave;
        }

        /// <summary>
        /// Delete recalls dynamically for a given dataset.
        /// </summary>
        /// <param name="dsToDelete"></param>
        /// <returns></returns>
        private DataSet DeleteDynamicRecall(DataSet dsToDelete)
        {
            try
            {
                // The modifier is created before the null check, so it is built even when there is
                // nothing to delete. One instance serves all four steps.
                RecallModifier recallModifier = new RecallModifier() { LoginInfo = this.LoginInfo };
                if (dsToDelete != null)
                {
                    // The deletion order is Recall, RecallSetting, RecallTimeDesires and then
                    // lnkRecallPatient, while UpdateDynamicRecall writes RecallSetting before
                    // Recall.
                    if (dsToDelete.Tables.Contains("Recall") && dsToDelete.Tables["Recall"].Rows.Count > 0)
                    {
                        dsToDelete = recallModifier.DeleteRecallToSource(dsToDelete);
                    }
                    if (dsToDelete.Tables.Contains("RecallSetting") && dsToDelete.Tables["RecallSetting"].Rows.Count > 0)
                    {
                        dsToDelete = recallModifier.DeleteRecallSettingToSource(dsToDelete);
                    }
                    if (dsToDelete.Tables.Contains("RecallTimeDesires") && dsToDelete.Tables["RecallTimeDesires"].Rows.Count > 0)
                    {
                        dsToDelete = recallModifier.DeleteRecallTimeDesiresToSource(dsToDelete);
                    }
                    if (dsToDelete.Tables.Contains("lnkRecallPatient") && dsToDelete.Tables["lnkRecallPatient"].Rows.Count > 0)
                    {
                        // Important ==> Do not use directly the link !! use cancel on vreCall_Patient
                        dsToDelete = recallModifier.DeletelnkRecallPatientToSource(dsToDelete);
                    }
                }
                return dsToDelete;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update dynamically Recall and RecallTimeDesire for the given dataset.
        /// </summary>
        /// <param name="dsToUpdate"></param>
        /// <returns></returns>
        private DataSet UpdateDynamicRecall(DataSet dsToUpdate)
        {
            try
            {
                if (dsToUpdate != null)
                {
                    // Update recall setting
                    RecallModifier recallModifier = new RecallModifier() { LoginInfo = this.LoginInfo };
                    // RecallSetting is written first, then Recall, RecallTimeDesires and
                    // lnkRecallPatient. Each step reads the dataset the previous one returned.
                    if (dsToUpdate.Tables.Contains("RecallSetting") && dsToUpdate.Tables["RecallSetting"].Rows.Count > 0)
                    {
                        dsToUpdate = recallModifier.UpdateRecallSettingToSource(dsToUpdate);
                    }
                    // Update recall
                    if (dsToUpdate.Tables.Contains("Recall") && dsToUpdate.Tables["Recall"].Rows.Count > 0)
                    {
                        dsToUpdate = recallModifier.UpdateRecallToSource(dsToUpdate);
                    }
                    // Update RecallTimeDesires
                    if (dsToUpdate.Tables.Contains("RecallTimeDesires") && dsToUpdate.Tables["RecallTimeDesires"].Rows.Count > 0)
                    {
                        dsToUpdate = recallModifier.UpdateRecallTimeDesiresToSource(dsToUpdate);
                    }
                    // Update lnkPatient
                    if (dsToUpdate.Tables.Contains("lnkRecallPatient") && dsToUpdate.Tables["lnkRecallPatient"].Rows.Count > 0)
                    {
                        dsToUpdate = recallModifier.UpdatelnkRecallPatientToSource(dsToUpdate);
                    }
                }
                return dsToUpdate;
            }
            catch
            {
                throw;
            }
        }
        /// <summary>
        /// Update recalls for the given booking model.
        /// </summary>
        /// <param name="bookingModelID"></param>
        public virtual void UpdateRecallByBookingModelID(int bookingModelID)
        {
            try
            {
                // Forwards the booking model ID. The catch only rethrows, so the exception reaches
                // the caller unchanged.
                new RecallModifier() { LoginInfo = this.LoginInfo }.UpdateRecallByBookingModelID(bookingModelID);
            }
            catch
            {
                throw;
            }
        }
        /// <summary>
        /// Delete all the appointment in appointmentBatch for the given batch Recall.
        /// </summary>
        /// <param name="batchId"></param>
        /// <returns></returns>
        public virtual int DeleteAppointmentNotificationBatchForRecall(int batchId)
        {
            try
            {
                // Returns the modifier's int result unchanged.
                return new BookingModifier() { LoginInfo = this.LoginInfo }.DeleteAppointmentNotificationBatchForRecall(batchId);
            }
            catch
            {
                throw;
            }
        }
        /// <summary>
        /// Delete all the records in lnkBookingNotification for the given batch recall.
        /// </summary>
        /// <param name="batchId"></param>
        /// <returns></returns>
        public virtual int DeleteLnkBookingNotificationForRecall(int batchId)
        {
            try
            {
                // Forwards the batch ID alone and returns the modifier's int result.
                return new BookingModifier() { LoginInfo = this.LoginInfo }.DeleteLnkBookingNotificationForRecall(batchId);
            }
            catch
            {
                throw;
            }
        }
        /// <summary>
        /// Delete the record in lnkBookingNotification for the given batch recall and booking id.
        /// </summary>
        /// <param name="batchId"></param>
        /// <param name="bookingId"></param>
        /// <returns></returns>
        public virtual int DeleteLnkBookingNotificationForRecall(int batchId, long bookingId)
        {
            try
            {
                // This overload also passes the long bookingId on to the BookingModifier overload
                // that takes both values.
                return new BookingModifier() { LoginInfo = this.LoginInfo }.DeleteLnkBookingNotificationForRecall(batchId, bookingId);
            }
            catch
            {
                throw;
            }
        }

        #endregion Recall Setup



        #region Resource

        /// <summary>
        /// Update modified rows in Resource table.
        /// </summary>
        /// <param name="dsUpdatedRows"></param>
        /// <returns></returns>
        public virtual DataSet UpdateResource(DataSet dsUpdatedRows)
        {
            // The modifier's return value is ignored and the caller's own dataset is returned. The
            // caller therefore sees only what the modifier changed on that same instance.
            new ResourceModifier() { LoginInfo = this.LoginInfo }.UpdateToSource(dsUpdatedRows);
            return dsUpdatedRows;
        }


        #endregion Resource



        #region WorkPeriod


        public void DeleteWorkPeriodByOpusWeek(bool createSchemaBatch, int user_ID, int employee_ID, string opusWeek, string resource, string bus_id, bool keepPreblock)
        {
            // Passes all seven arguments unchanged to WorkSchemaModifier; nothing is returned.
            new WorkSchemaModifier() { LoginInfo = this.LoginInfo }.DeleteWorkPeriodByOpusWeek(createSchemaBatch, user_ID, employee_ID, opusWeek, resource, bus_id, keepPreblock);
        }

        /// <summary>
        /// Save dynamically WorkPeriod
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SaveWorkPeriodDynamic(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    // WorkPeriod deletions go first, and then the update step inserts SchemaBatch
                    // rows before it writes WorkPeriod.
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicWorkSchema(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicWorkSchema(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Commits dsToSave, merges the delete and then the update results, and commits
                // again.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }

        /// <summary>
        /// Delete Dynamic WorkPeriod in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteDynamicWorkSchema(DataSet deletedDataSet)
        {
            try
            {
                if (deletedDataSet != null)
                {
                    // Delete workPeriod
                    if (deletedDataSet.Tables.Contains("WorkPeriod") && deletedDataSet.Tables["WorkPeriod"].Rows.Count > 0)
                    {
                        deletedDataSet = new WorkSchemaModifier() { LoginInfo = this.LoginInfo }.DeleteWorkPeriodToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update the WorkPeriod in the datasource
        /// </summary>
        /// <param name="updatedDataSet">WorkPeriod</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicWorkSchema(DataSet updatedDataSet)
        {
            if (updatedDataSet != null)
            {
                WorkSchemaModifier workSchemaModifier = new WorkSchemaModifier() { LoginInfo = this.LoginInfo };

                if (updatedDataSet.Tables.Contains("SchemaBatch") && updatedDataSet.Tables["SchemaBatch"].Rows.Count > 0)
                {
                    // SchemaBatch goes through an insert method rather than an update method. It
                    // runs before WorkPeriod, so the WorkPeriod step sees the dataset this call
                    // returns.
                    updatedDataSet = workSchemaModifier.InsertSchemaBatchToSource(updatedDataSet);
                }
                // Update WorkPeriod
                if (updatedDataSet.Tables.Contains("WorkPeriod") && updatedDataSet.Tables["WorkPeriod"].Rows.Count > 0)
                {
                    updatedDataSet = workSchemaModifier.UpdateWorkPeriodToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        #endregion WorkPeriod


        #region PreblockModel

        /// <summary>
        /// Save dynamically PreblockModel
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SaveDynamicPreblockModel(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    // lnkPreblockModelBookingCategory and lnkPreblockModelItemCodeGroup are
                    // deleted before PreblockModel. The update writes PreblockModel first, then
                    // item code groups, then booking categories.
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicPreblockModel(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicPreblockModel(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Same commit, merge and commit sequence as the other Save methods.
                dsToSave.AcceptChanges();
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
                dsToSave.AcceptChanges();
            }
            return dsToSave;
        }

        /// <summary>
        /// Delete Dynamic Preblock model in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteDynamicPreblockModel(DataSet deletedDataSet)
        {
            try
            {
                if (deletedDataSet != null)
                {
                    // Delete Link Book category
                    if (deletedDataSet.Tables.Contains("lnkPreblockModelBookingCategory") && deletedDataSet.Tables["lnkPreblockModelBookingCategory"].Rows.Count > 0)
                    {
                        deletedDataSet = new PreblockModelModifier() { LoginInfo = this.LoginInfo }.DeletelnkPreblockModelBookingCategoryToSource(deletedDataSet);
                    }
                    // Delete Lnk item code group
                    if (deletedDataSet.Tables.Contains("lnkPreblockModelItemCodeGroup") && deletedDataSet.Tables["lnkPreblockModelItemCodeGroup"].Rows.Count > 0)
                    {
                        deletedDataSet = new PreblockModelModifier() { LoginInfo = this.LoginInfo }.DeletelnkPreblockModelItemCodeGroupToSource(deletedDataSet);
                    }
                    // Delete Preblock model
                    if (deletedDataSet.Tables.Contains("PreblockModel") && deletedDataSet.Tables["PreblockModel"].Rows.Count > 0)
                    {
                        deletedDataSet = new PreblockModelModifier() { LoginInfo = this.LoginInfo }.DeletePreblockModelToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update the Preblock model in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Preblock Model</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicPreblockModel(DataSet updatedDataSet)
        {
            if (updatedDataSet != null)
            {
                // A single PreblockModelModifier serves all three steps here, while
                // DeleteDynamicPreblockModel creates a new one for each step.
                PreblockModelModifier preblockModelModifier = new PreblockModelModifier() { LoginInfo = this.LoginInfo };

                // Update preblock model
                if (updatedDataSet.Tables.Contains("PreblockModel") && updatedDataSet.Tables["PreblockModel"].Rows.Count > 0)
                {
                    updatedDataSet = preblockModelModifier.UpdatePreblockModelToSource(updatedDataSet);
                }
                // Update lnkItemCodeGroup
                if (updatedDataSet.Tables.Contains("lnkPreblockModelItemCodeGroup") && updatedDataSet.Tables["lnkPreblockModelItemCodeGroup"].Rows.Count > 0)
                {
                    updatedDataSet = preblockModelModifier.UpdatelnkPreblockModelItemCodeGroupToSource(updatedDataSet);
                }
                // Update lnkBookingCategory
                if (updatedDataSet.Tables.Contains("lnkPreblockModelBookingCategory") && updatedDataSet.Tables["lnkPreblockModelBookingCategory"].Rows.Count > 0)
                {
                    updatedDataSet = preblockModelModifier.UpdatelnkPreblockModelBookingCategoryToSource(updatedDataSet);
                }
            }
            return updatedDataSet;
        }

        #endregion Preblock model



        #region Preblock
        /// <summary>
        /// Save dynamically Preblock
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public virtual DataSet SavePreblockDynamic(DataSet dsToSave)
        {
            // Update only the modified tables
            DataSet dsInsertedRows = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeletedRows = dsToSave.GetChanges(DataRowState.Deleted);

            if ((dsInsertedRows != null) || (dsDeletedRows != null))
            {
                try
                {
                    // Preblock deletions run before updates. As in SaveDynamicBooking, there is no
                    // AcceptChanges, so dsToSave keeps the row states of the merged results.
                    if (dsDeletedRows != null)
                        dsDeletedRows = DeleteDynamicPreblock(dsDeletedRows);
                    if (dsInsertedRows != null)
                        dsInsertedRows = UpdateDynamicPreblock(dsInsertedRows);
                }
                catch
                {
                    throw;
                }
                // Refresh data
                if (dsDeletedRows != null)
                    dsToSave.Merge(dsDeletedRows, false);
                if (dsInsertedRows != null)
                    dsToSave.Merge(dsInsertedRows, false);
            }
            return dsToSave;
        }

        /// <summary>
        /// Delete Dynamic Preblock in the datasource 
        /// </summary>
        /// <param name="deletedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteDynamicPreblock(DataSet deletedDataSet)
        {
            try
            {
                if (deletedDataSet != null)
                {
                    // Delete Lnk Preblock booking category
                    if (deletedDataSet.Tables.Contains("lnkPreblockBookingCategory") && deletedDataSet.Tables["lnkPreblockBookingCategory"].Rows.Count > 0)
                    {
                        // Booking category links are deleted first, then item code group links,
                        // then Preblock. The update step writes Preblock first, then item code
                        // groups, then booking categories.
                        deletedDataSet = new PreblockModifier() { LoginInfo = this.LoginInfo }.DeletelnkPreblockBookingCategory(deletedDataSet);
                    }

                    // Delete lnkItemCodeGroup
                    if (deletedDataSet.Tables.Contains("lnkPreblockItemCodeGroup") && deletedDataSet.Tables["lnkPreblockItemCodeGroup"].Rows.Count > 0)
                    {
                        deletedDataSet = new PreblockModifier() { LoginInfo = this.LoginInfo }.DeletelnkPreblockItemCodeGroup(deletedDataSet);
                    }
                    // Delete Preblock
                    if (deletedDataSet.Tables.Contains("Preblock") && deletedDataSet.Tables["Preblock"].Rows.Count > 0)
                    {
                        deletedDataSet = new PreblockModifier() { LoginInfo = this.LoginInfo }.DeletePreblockToSource(deletedDataSet);
                    }
                }
                return deletedDataSet;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Update the preblock in the datasource
        /// </summary>
        /// <param name="updatedDataSet">Preblock</param>
        /// <returns></returns>
        public virtual DataSet UpdateDynamicPreblock(DataSet updatedDataSet)
        {
            if (updatedDataSet != null)
            {
                // One PreblockModifier serves all three update steps, and each step reads the
                // previous step's returned dataset.
                PreblockModifier preblockModifier = new PreblockModifier() { LoginInfo = this.LoginInfo };

                // Update Preblocks
                if (updatedDataSet.Tables.Contains("Preblock") && updatedDataSet.Tables["Preblock"].Rows.Count > 0)
                {
                    updatedDataSet = preblockModifier.UpdatePreblockToSource(updatedDataSet);
                }
                // Update lnkItemCodeGroup
                if (updatedDataSet.Tables.Contains("lnkPreblockItemCodeGroup") && updatedDataSet.Tables["lnkPreblockItemCodeGroup"].Rows.Count > 0)
                {
                    updatedDataSet = preblockModifier.UpdatelnkPreblockItemCodeGroup(updatedDataSet);
                }
                // Update lnkBookingCategory
                if (updatedDataSet.Tables.Contains("lnkPreblockBookingCategory") && updatedDataSet.Tables["lnkPreblockBookingCategory"].Rows.Count > 0)
                {
                    updatedDataSet = preblockModifier.UpdatelnkPreblockBookingCategory(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Update in the appointment book preblocks related to the given preblockModelId with the new updatedPreblockIds refering to 
        /// the same preblock serie (same PreblockModelID).
        /// </summary>
        /// <param name="preblockModelId"></param>
        /// <param name="updatedPreblockIds"></param>
        public void UpdatePreblocksInAppointmentBook(int preblockModelId, List<int> updatedPreblockIds)
        {
            // Hands the model ID and the list of updated preblock IDs to PreblockModifier, passing
            // the list on as given.
            new PreblockModifier() { LoginInfo = this.LoginInfo }.UpdatePreblocksInAppointmentBook(preblockModelId, updatedPreblockIds);
        }

        #endregion Preblock

        #region PreDefBookingText
        /// <summary>
        /// Update the predefined booking texts in the datasource
        /// </summary>
        /// <param name="dsUpdatedRows">Predefined booking texts</param>
        /// <returns></returns>
        public virtual DataSet UpdatePreDefBookingText(DataSet dsUpdatedRows)
        {
            // dsResult stays null when neither step runs. A dataset with no pending changes
            // therefore yields null, not the input.
            DataSet dsResult = null;

            // A null dataset returns null before any modifier is created.
            if (dsUpdatedRows == null)
                return null;

            PreDefBookingTextModifier prebDefBTModifier = new PreDefBookingTextModifier() { LoginInfo = this.LoginInfo };

            // could have been modified and then deleted (or vice versa)
            DataSet dsDeletedRows = dsUpdatedRows.GetChanges(DataRowState.Deleted);
            // GetChanges is null when there are no deleted rows, and HasChanges then confirms that
            // the copy holds pending changes before the delete is sent.
            if (dsDeletedRows != null && dsDeletedRows.HasChanges())
            {
                dsResult = prebDefBTModifier.DeletePreDefBookingTextToSource(dsDeletedRows);
            }
            // Deletions are sent before inserts and updates, as in the Save methods.
            DataSet dsInsertedRows = dsUpdatedRows.GetChanges(DataRowState.Added | DataRowState.Modified);
            if (dsInsertedRows != null && dsInsertedRows.HasChanges())
            {
                // When both kinds of change exist, this result replaces the delete result. For
                // example, two deleted rows and one added row give one delete call and one update
                // call, and only the update's dataset is returned.
                dsResult = prebDefBTModifier.UpdatePreDefBookingTextToSource(dsInsertedRows);
            }

            // Unlike the Save methods, nothing is merged back into dsUpdatedRows; the caller
            // receives only the modifier's dataset.
            return dsResult;
        }

        public void DeletePreblockSerie(long ID)
        {
            // Passes the long ID straight to PreblockModifier.DeletePreblockSerie; no dataset is
            // involved.
            new PreblockModifier() { LoginInfo = this.LoginInfo }.DeletePreblockSerie(ID);

        }

        #endregion PreDefBookingText
    }
}
