using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Presenters
{
	// Drives the tab of a patient's foreign social security documents:
	// the list of documents, editing one of them, and the actions on
	// it. New parks a blank document in the list, Close and Delete ask
	// first.
	public class ForeignSocialSecurityPresenter
	{
		private readonly IForeignSocialSecurityView _view;
		private readonly IForeignSocialSecurityPrompt _prompt;
		private readonly IEeaDocumentStore _store;
		private readonly IEeaDocumentAudit _audit;
		private readonly int _patientId;
		private readonly EeaIdStatus _idStatus;
		private readonly DateTime _today;
		private readonly int _userId;
		private readonly string _userName;
		// The documents of the tab, each with the key the view refers
		// to it by. A parked new document has DocumentID 0 and was
		// never saved.
		private readonly List<Entry> _entries = new List<Entry>();
		/// <summary>
		/// Keys start at 1 and only grow, even across Load, so a key from an earlier list never
		/// matches a row of a later one.
		/// </summary>
		private int _nextKey = 1;
		// The entry the tab is on.
		private Entry _selected;
		// The ValidFrom the form was filled with, in EHIC, while it
		// was still empty. When the document type changes away from
		// EHIC the fill is taken back, but only when the box has not
		// been given a date of its own: what the user has typed
		// stays.
		private DateTime? _validFromDefault;

		public ForeignSocialSecurityPresenter(
			IForeignSocialSecurityView view,
			IForeignSocialSecurityPrompt prompt,
			IEeaDocumentStore store,
			IEeaDocumentAudit audit,
			int patientId,
			EeaIdStatus idStatus,
			DateTime today,
			int userId,
			string userName)
		{
			_view = view;
			_prompt = prompt;
			_store = store;
			_audit = audit;
			_patientId = patientId;
			_idStatus = idStatus;
			// Only the date part is kept, so every validity check counts whole days.
			_today = today.Date;
			_userId = userId;
			_userName = userName;
		}

		// Called by the view when the tab is shown. The saved documents
		// of the patient, with the one in force first, then the open
		// ones, then the closed ones.
		public void Load()
		{
			_entries.Clear();
			foreach (EeaDocument document in _store.GetDocuments(_patientId, _today))
			{
				_entries.Add(new Entry { Key = _nextKey++, Document = document });
			}
			ShowList(null);
		}

		public void SelectDocument(int? key)
		{
			// A null or unknown key matches no entry, and the view is then told there is no
			// selection.
			Select(_entries.FirstOrDefault(e => e.Key == key));
		}

		// The new document is only parked in the list until it is
		// saved.
		public void NewDocument()
		{
			Entry entry = new Entry
			{
				Key = _nextKey++,
				Document = new EeaDocument
				{
					PatientID = _patientId,
					State = EeaDocumentState.Open,
					RegisteredByID = _userId,
					RegisteredByName = _userName,
					RegisteredDate = _today
				}
			};
			_entries.Add(entry);
			ShowList(entry);
		}

		// The document types offered depend on the nation, and so does
		// the behaviour of every box.
		public void NationChanged()
		{
			if (_selected == null)
			{
				return;
			}

			string nationCode = _view.NationCode;
			IList<string> types = EeaCodeSets.GetDocumentTypes(nationCode);
			// A switch to a nation whose document types do not include
			// the one on screen takes that nation's default type.
			string documentType = types.Contains(_view.DocumentTypeCode)
				? _view.DocumentTypeCode
				: EeaCodeSets.GetDefaultDocumentType(nationCode);
			_view.ShowDocumentTypes(types, documentType);

			// The default is filled before ShowSelection, so the footer read from the boxes
			// already includes the filled ValidFrom.
			ApplyDefaults(nationCode, documentType);
			ShowSelection(nationCode, documentType);
		}

		public void DocumentTypeChanged()
		{
			if (_selected == null)
			{
				return;
			}

			ApplyDefaults(_view.NationCode, _view.DocumentTypeCode);
			ShowSelection(_view.NationCode, _view.DocumentTypeCode);
		}

		// Whenever a box has been changed: what the document would be.
		public void InputChanged()
		{
			if (_selected == null)
			{
				return;
			}

			_view.ShowFooter(GetFooter(ReadInputs()));
		}

		// Saves the document on screen, a parked new one too. A Current
		// document the rules no longer find complete goes back to Open;
		// an Open one they find complete becomes the one in force,
		// unless another one is already in force: then only a document
		// that was not complete before may, after asking first.
		public void Save()
		{
			if (_selected == null || _selected.Document.State == EeaDocumentState.Closed)
			{
				return;
			}

			EeaDocument document = ReadInputs();
			EeaValidationError error = EeaRules.Validate(document, _today);
			if (error != EeaValidationError.None)
			{
				_view.ShowValidationError(error);
				return;
			}

			// Only a saved document gets ChangedByID. A parked one carries the RegisteredBy values
			// set in NewDocument.
			if (document.DocumentID != 0)
			{
				document.ChangedByID = _userId;
			}

			// The status is judged on the document as edited, not on the stored one.
			bool complete = EeaRules.GetStatus(document, _idStatus, _today) == EeaDocumentStatus.Complete;
			if (document.State == EeaDocumentState.Current && !complete)
			{
				document.State = EeaDocumentState.Open;
			}
			else if (document.State == EeaDocumentState.Open && complete)
			{
				bool othersCurrent = _entries.Any(e => e != _selected && IsEffectivelyCurrent(e.Document));
				// This is judged on the stored version from before the edit. True means this edit
				// is what made the document complete.
				bool lostTitle = EeaRules.GetStatus(_selected.Document, _idStatus, _today) != EeaDocumentStatus.Complete;
				// && binds tighter than ||. With no other document in force it becomes Current
				// without asking. Otherwise it does so only when lostTitle holds, and only then is
				// the user asked.
				if (!othersCurrent || lostTitle && _prompt.ConfirmSetCurrent())
				{
					document.State = EeaDocumentState.Current;
				}
			}

			// DocumentID is read before the save, so a parked document (ID 0) is audited as
			// Created.
			SaveSelected(document, document.DocumentID == 0 ? EeaAuditAction.Created : EeaAuditAction.Changed);
		}

		// "This is the right one": an Open document the rules now
		// complete becomes the one in force.
		public void SetCurrent()
		{
			if (_selected == null || !CanSetCurrent(_selected.Document))
			{
				return;
			}

			// A clone is changed, so the entry keeps its stored document if the save throws.
			EeaDocument document = _selected.Document.Clone();
			document.State = EeaDocumentState.Current;
			document.ChangedByID = _userId;
			SaveSelected(document, EeaAuditAction.Changed);
		}

		// Closes a saved document, after asking first.
		public void CloseDocument()
		{
			if (_selected == null || !CanClose(_selected.Document) || !_prompt.ConfirmClose())
			{
				return;
			}

			EeaDocument document = _selected.Document.Clone();
			document.State = EeaDocumentState.Closed;
			document.ChangedByID = _userId;
			SaveSelected(document, EeaAuditAction.Closed);
		}

		// A document that was saved goes out of the record in the
		// database, one that was only parked leaves the list without
		// one.
		public void DeleteDocument()
		{
			if (_selected == null || !_prompt.ConfirmDelete())
			{
				return;
			}

			// A parked document has no record, so neither the store nor the audit is involved.
			if (_selected.Document.DocumentID != 0)
			{
				try
				{
					_store.Delete(_selected.Document);
					_audit.Record(EeaAuditAction.Deleted, _selected.Document);
				}
				catch (System.Data.DBConcurrencyException)
				{
					// Another station changed the document in the
					// meantime: what was saved there is shown.
					_view.ShowConflict();
					// Load rebuilds the list from the store, so the entry is not removed here.
					Load();
					return;
				}
			}
			_entries.Remove(_selected);
			ShowList(null);
		}

		// The one place where a document is saved and its audit record
		// is made.
		private void SaveSelected(EeaDocument document, EeaAuditAction action)
		{
			try
			{
				// The stored result replaces the entry's document, so a new document carries its
				// assigned DocumentID from here on.
				_selected.Document = _store.Save(document);
				_audit.Record(action, _selected.Document);
				// Coming into Current can change the one that was in
				// force, so the stored documents are read again.
				if (_selected.Document.State == EeaDocumentState.Current)
				{
					// Only stored documents are refreshed. A parked one in the list keeps what it
					// has.
					RefreshStoredDocuments();
				}
			}
			catch (System.Data.DBConcurrencyException)
			{
				// Another station changed the document in the
				// meantime, so what that station has saved is what is
				// shown.
				_view.ShowConflict();
				Load();
				return;
			}
			// The same entry stays selected; its key does not change with the save.
			ShowList(_selected);
		}

		// Only an Open document the rules find complete can become the
		// one in force.
		private bool CanSetCurrent(EeaDocument document)
		{
			return document.State == EeaDocumentState.Open
				&& EeaRules.GetStatus(document, _idStatus, _today) == EeaDocumentStatus.Complete;
		}

		// Only a saved document that is not closed yet can be closed.
		private static bool CanClose(EeaDocument document)
		{
			return document.State != EeaDocumentState.Closed && document.DocumentID != 0;
		}

		private bool IsEffectivelyCurrent(EeaDocument document)
		{
			return EeaRules.IsEffectivelyCurrent(document, _idStatus, _today);
		}

		// "The one in force" shows only while it currently is one of
		// the applicable ones; a Current document that has run out
		// shows as Open, for what it is now.
		private EeaDocumentState GetShownState(EeaDocument document)
		{
			// The stored State is left as it is; only the list row and the sort order see Open.
			return document.State == EeaDocumentState.Current && !IsEffectivelyCurrent(document)
				? EeaDocumentState.Open
				: document.State;
		}

		// The one in force first, then the open ones, then the closed
		// ones; the newest first within each. The selection is given
		// in, or the first one when it is not there.
		private void ShowList(Entry select)
		{
			// The group order is Current 0, Open 1, Closed 2. A null ValidFrom counts as
			// DateTime.MinValue, so it sorts last within its group.
			List<Entry> ordered = _entries
				.OrderBy(e => GetShownState(e.Document) == EeaDocumentState.Current ? 0
					: GetShownState(e.Document) == EeaDocumentState.Open ? 1 : 2)
				.ThenByDescending(e => e.Document.ValidFrom ?? DateTime.MinValue)
				.ToList();
			// A given selection is used even if it is not first in the order.
			Entry selection = select ?? ordered.FirstOrDefault();

			_view.ShowDocuments(ordered.Select(e => ToRow(e)).ToList(), selection == null ? null : selection.Key);
			_view.ShowLastChanged(GetLastChanged());
			Select(selection);
		}

		// When the tab has been changed last. A brand-new document has
		// been changed by nobody yet and counts for nothing.
		private DateTime? GetLastChanged()
		{
			// Max over nullable values returns null for an empty sequence, so a tab with nothing
			// saved gives null instead of throwing.
			return _entries
				.Where(e => e.Document.DocumentID != 0)
				.Select(e => (DateTime?)(e.Document.ChangedDate ?? e.Document.RegisteredDate))
				.Max();
		}

		// After a document has become the one in force, the documents
		// that give way to it are out of date in what this tab holds.
		private void RefreshStoredDocuments()
		{
			Dictionary<int, EeaDocument> stored = _store.GetDocuments(_patientId, _today)
				.ToDictionary(d => d.DocumentID);
			// A saved document the store no longer returns keeps what this tab holds.
			foreach (Entry entry in _entries.Where(e => e.Document.DocumentID != 0))
			{
				EeaDocument document;
				if (stored.TryGetValue(entry.Document.DocumentID, out document))
				{
					entry.Document = document;
				}
			}
		}

		private EeaDocumentRow ToRow(Entry entry)
		{
			EeaDocument document = entry.Document;
			return new EeaDocumentRow
			{
				Key = entry.Key,
				State = GetShownState(document),
				DocumentTypeCode = document.DocumentTypeCode,
				NationCode = document.NationCode,
				ValidFrom = document.ValidFrom,
				ValidTo = document.ValidTo,
				Status = EeaRules.GetStatus(document, _idStatus, _today)
			};
		}

		// Gives the view the selected document, told apart by whether
		// it is the one in force, and fills the boxes with the
		// document types of its nation.
		private void Select(Entry entry)
		{
			_selected = entry;
			// The fill is forgotten on every selection, so a default made for one document is
			// never taken back from another.
			_validFromDefault = null;
			if (entry == null)
			{
				_view.ShowNoSelection();
				return;
			}

			EeaDocument document = entry.Document;
			_view.ShowDocument(new EeaDocumentDetails
			{
				Document = document.Clone(),
				IsCurrent = IsEffectivelyCurrent(document),
				CanSetCurrent = CanSetCurrent(document),
				CanClose = CanClose(document)
			});
			_view.ShowDocumentTypes(EeaCodeSets.GetDocumentTypes(document.NationCode), document.DocumentTypeCode);
			ShowSelection(document.NationCode, document.DocumentTypeCode);
		}

		// The field states of every pair of a nation category and one
		// of its document types, each taken from the first nation of
		// that pair.
		public IList<EeaFieldStates> GetPossibleFieldStates()
		{
			return EeaCodeSets.Nations
				.SelectMany(n => EeaCodeSets.GetDocumentTypes(n.Code).Select(t => new { Nation = n, Type = t }))
				.GroupBy(x => new { x.Nation.Category, x.Type })
				.Select(g => GetFieldStates(g.First().Nation.Code, g.Key.Type))
				.ToList();
		}

		private void ShowSelection(string nationCode, string documentType)
		{
			_view.ShowFields(GetFieldStates(nationCode, documentType));
			_view.ShowFooter(GetFooter(ReadInputs()));
		}

		// When the nation or the document type is changed: a blank
		// ValidFrom of an EHIC document, where it is required, takes
		// the registration date of the document. What is in the box
		// stays; when the document type goes away from EHIC only the
		// fill is taken back, if it is still what is in the box.
		private void ApplyDefaults(string nationCode, string documentType)
		{
			bool ehic = documentType == "EHIC"
				&& EeaRules.GetRule(documentType, nationCode, _idStatus, EeaField.ValidFrom) == EeaFieldRule.Required;
			if (ehic)
			{
				// Only an empty box is filled; a date the user gave stays.
				if (_view.ValidFrom == null)
				{
					// Example: registered 14:30 on some day gives midnight of that day.
					_validFromDefault = _selected.Document.RegisteredDate.Date;
					_view.ShowValidFromDefault(_validFromDefault);
				}
			}
			else if (_validFromDefault != null)
			{
				// The box is cleared only if it still holds exactly the filled date.
				if (_view.ValidFrom == _validFromDefault)
				{
					_view.ShowValidFromDefault(null);
				}
				_validFromDefault = null;
			}
		}

		private EeaFieldStates GetFieldStates(string nationCode, string documentType)
		{
			InsuringNation nation = EeaCodeSets.GetNation(nationCode);
			EeaFieldRule[] rules = EeaRules.GetRules(documentType, nationCode, _idStatus);
			// An S1 document from an EEA nation, for a patient known
			// only by birth date and name, gets a hint on ValidTo.
			bool canUnblock = documentType == "S1" && nation != null
				&& nation.Category == InsuringNationCategory.Eea
				&& _idStatus == EeaIdStatus.BirthDateAndNameOnly;
			List<EeaFieldState> fields = new List<EeaFieldState>();
			foreach (EeaField field in Enum.GetValues(typeof(EeaField)))
			{
				// With no rules every field is hidden. Otherwise the rules array is indexed by the
				// numeric value of the EeaField, so the array order must follow the enum.
				EeaFieldRule rule = rules == null ? EeaFieldRule.Hidden : rules[(int)field];
				EeaFieldState state = new EeaFieldState
				{
					Field = field,
					Shown = EeaRules.IsShown(rule),
					Required = rule == EeaFieldRule.Required
				};
				if (state.Shown)
				{
					// A field not printed on the card gets 0, which means no card number.
					state.EhicFieldNo = documentType == "EHIC" ? GetEhicFieldNo(field) : 0;
					// A card number wins over the ValidTo hint, and that hint wins over Optional.
					// So for EHIC, ValidTo (card field 9) always shows the card field hint.
					state.Hint = state.EhicFieldNo > 0
						? EeaFieldHint.EhicField
						: canUnblock && field == EeaField.ValidTo
							? EeaFieldHint.S1EndDate
							: rule == EeaFieldRule.Optional
								? EeaFieldHint.Optional
								: EeaFieldHint.None;
				}
				fields.Add(state);
			}
			return new EeaFieldStates
			{
				NationCategory = nation == null ? null : nation.Category,
				Fields = fields,
				InfoMessage = EeaRules.GetInfoMessage(documentType, nationCode, _idStatus)
			};
		}

		// The number of the field on the EHIC card, for the fields
		// printed on it.
		private static int GetEhicFieldNo(EeaField field)
		{
			switch (field)
			{
				case EeaField.EeaId:
					return 6;
				case EeaField.InstitutionName:
					return 7;
				case EeaField.EeaCardId:
					return 8;
				case EeaField.ValidTo:
					return 9;
				default:
					return 0;
			}
		}

		// What the document would be if it were saved now: its status,
		// the required boxes still empty and, when it has run out,
		// until when.
		private EeaDocumentFooter GetFooter(EeaDocument document)
		{
			// Only MissingFields fills the list, and only Expired fills ExpiredOn. Every other
			// status leaves both empty.
			EeaDocumentStatus? status = EeaRules.GetStatus(document, _idStatus, _today);
			return new EeaDocumentFooter
			{
				Status = status,
				MissingFields = status == EeaDocumentStatus.MissingFields
					? EeaRules.GetMissingFields(document, _idStatus)
					: new List<EeaField>(),
				ExpiredOn = status == EeaDocumentStatus.Expired ? document.ValidTo : null
			};
		}

		// The document on screen as read from the boxes. Text is
		// stored trimmed, null when it was left blank.
		private EeaDocument ReadInputs()
		{
			// The boxes are read into a clone, so the entry's document stays unchanged until a
			// save succeeds.
			EeaDocument document = _selected.Document.Clone();
			document.NationCode = _view.NationCode;
			document.DocumentTypeCode = _view.DocumentTypeCode;
			document.EeaId = Trim(_view.EeaId);
			document.EeaCardId = Trim(_view.EeaCardId);
			document.InstitutionName = Trim(_view.InstitutionName);
			document.InstitutionNo = Trim(_view.InstitutionNo);
			document.ValidFrom = _view.ValidFrom;
			document.ValidTo = _view.ValidTo;
			document.IssueDate = _view.IssueDate;
			// Fields the rules hide are cleared.
			EeaRules.ClearHiddenFields(document, _idStatus);
			return document;
		}

		private static string Trim(string text)
		{
			// Null or whitespace becomes null. Example: "  AB " gives "AB", and "   " gives null.
			string value = (text ?? "").Trim();
			return value.Length == 0 ? null : value;
		}

		// The entry in the list. The key does not change: it is how
		// the view refers to a row, parked or saved.
		private sealed class Entry
		{
			public int Key;
			public EeaDocument Document;
		}
	}
}
