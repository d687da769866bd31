/*
 * Builds FHIR OperationOutcome error results that carry an issue with a text message.
 */
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Utility.FHIR
{
    public class FhirExceptionUtility
    {
        public OperationOutcome CreateOperationOutcome(string message, OperationOutcome.IssueType? code = null, OperationOutcome.IssueSeverity? severity = null)
        {

            var operationOutcome = new OperationOutcome();
            var issue = CreateIssueComponent(message, code, severity);
            // The outcome holds exactly this one issue.
            operationOutcome.Issue.Add(issue);
            return operationOutcome;
        }

        public OperationOutcome.IssueComponent CreateIssueComponent(string text, OperationOutcome.IssueType? code = null, OperationOutcome.IssueSeverity? severity = null)
        {
            // Without a code or severity, the issue defaults to Exception and Fatal; the message
            // goes into the details text.
            return new OperationOutcome.IssueComponent()
            {
                Code = code ?? OperationOutcome.IssueType.Exception,
                Severity = severity ?? OperationOutcome.IssueSeverity.Fatal,
                Details = new Hl7.Fhir.Model.CodeableConcept
                {
                    Text = text
                }
            };
        }

    }
}
