/*
 * The presenter for a patient's EEA documents talks through these contracts. It reads form inputs
 * from the view and pushes back rows, details, field states, defaults, a footer and errors. It
 * loads, saves and deletes documents through the store, asks the user for yes/no confirmations
 * through the prompt, and records each action through the audit.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Presenters
{
    public enum EeaFieldHint
    {
        /// <summary>
        /// None is 0, so an unset hint means no special field treatment.
        /// </summary>
        None = 0,
        EhicField = 1,
        S1EndDate = 2,
        Optional = 3
    }

    public interface IEeaDocumentAudit
    {
        void Record(EeaAuditAction action, EeaDocument document);
    }

    public interface IEeaDocumentStore
    {
        /// <summary>
        /// The caller passes in the current date, so the result can differ from day to day for the
        /// same patient.
        /// </summary>
        IList<EeaDocument> GetDocuments(int patientId, DateTime today);

        /// <summary>
        /// Save returns a document instead of void, so callers can keep the instance that comes
        /// back.
        /// </summary>
        EeaDocument Save(EeaDocument document);

        void Delete(EeaDocument document);
    }

    public interface IForeignSocialSecurityPrompt
    {
        bool ConfirmSetCurrent();

        bool ConfirmClose();

        bool ConfirmDelete();
    }

    public interface IForeignSocialSecurityView
    {
        string NationCode { get; }

        string DocumentTypeCode { get; }

        string EeaId { get; }

        string EeaCardId { get; }

        string InstitutionName { get; }

        string InstitutionNo { get; }

        /// <summary>
        /// The dates are nullable, so an empty field reads as null and not as a default date.
        /// </summary>
        DateTime? ValidFrom { get; }

        DateTime? ValidTo { get; }

        DateTime? IssueDate { get; }

        void ShowDocuments(IList<EeaDocumentRow> rows, int? selectedKey);

        void ShowLastChanged(DateTime? lastChanged);

        void ShowDocument(EeaDocumentDetails details);

        void ShowNoSelection();

        void ShowDocumentTypes(IList<string> documentTypes, string selected);

        void ShowFields(EeaFieldStates fields);

        void ShowValidFromDefault(DateTime? validFrom);

        void ShowFooter(EeaDocumentFooter footer);

        void ShowValidationError(EeaValidationError error);

        void ShowConflict();
    }
}
