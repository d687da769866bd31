/*
 * Turns typed V8 web service responses into rows of a DataSet that the caller supplies, and
 * fetches claim messages for a clinic. Each AddClaimResponseRow_V8, AddPAClaimResponseRow_V8 or
 * AddPASTBResponseRow_V8 overload writes one header row to ClaimResponse,
 * PreAssessmentClaimResponse or PreAssessmentSTBResponse. It then adds ItemResult and
 * CommentaryDetail rows that repeat the same RequestID, which ties them to that header. The
 * received time in every overload comes from the drResponse row the caller passes in. Rows are
 * only added here; none are accepted, removed or saved. The DataSet must already hold the named
 * tables and columns.
 */
using System;
using System.Data;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using System.IO;

namespace OPUS.DataAccess.Dental
{


    public partial class TandenFacade
    {


        /// <summary>
        /// Maps a reversal response to a header row only. ClaimID comes from correctioncaseid and
        /// ClaimStatus from the text of status, and no item or commentary rows are added. ds is not
        /// reassigned, so the row goes into the caller's DataSet object.
        /// </summary>
        private void AddClaimResponseRow_V8(ref DataSet ds, TandenV8.ReverseClaimResponseType response,
            DataRow drResponse)
        {
            // Tables returns null for an unknown name, so a DataSet without a ClaimResponse table
            // fails here with a NullReferenceException.
            DataRow r = ds.Tables["ClaimResponse"].NewRow();
            // new Guid throws on a null or malformed requestid. That happens before the row is
            // added, so a bad id leaves every table unchanged.
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.correctioncaseid;
            // The cast throws InvalidCastException when ReceivedTime is DBNull, so the caller's
            // row must carry a time.
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimStatus"] = response.status.ToString();
            ds.Tables["ClaimResponse"].Rows.Add(r);
        }

        /// <summary>
        /// The second reversal response also adds commentary rows, but only those whose id is "1".
        /// For example, ids "1", "2", "1" give two CommentaryDetail rows.
        /// </summary>
        private void AddClaimResponseRow_V8(ref DataSet ds, TandenV8.ReverseClaimResponse2Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["ClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.correctioncaseid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimStatus"] = response.status.ToString();
            ds.Tables["ClaimResponse"].Rows.Add(r);

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    // String equality here is ordinal and exact, so " 1" or "01" does not match.
                    if (response.commentary[j].id == "1")
                    {
                        r1 = ds.Tables["CommentaryDetail"].NewRow();
                        r1["RequestID"] = new Guid(response.requestid);
                        r1["Id"] = response.commentary[j].id;
                        r1["Code"] = response.commentary[j].code;
                        r1["Commentary"] = response.commentary[j].commentary;
                        ds.Tables["CommentaryDetail"].Rows.Add(r1);
                    }
                }
            }
        }

        /// <summary>
        /// This response has no status field. ClaimStatus starts at 1 and becomes 2 as soon as a
        /// failedreimbursement array is present.
        /// </summary>
        private void AddClaimResponseRow_V8(ref DataSet ds, TandenV8.ClaimResponseType response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["ClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.claimid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimStatus"] = 1;
            // A null or empty claimamount is stored as 0. decimal.Parse follows the current thread
            // culture for the decimal separator and throws on text that is not a number.
            if (!string.IsNullOrEmpty(response.claimamount))
            {
                r["ClaimAmount"] = decimal.Parse(response.claimamount);
            }
            else
            {
                r["ClaimAmount"] = 0;
            }
            // The header row is added before any child row, so ItemResult rows with the same
            // RequestID always follow their parent.
            ds.Tables["ClaimResponse"].Rows.Add(r);

            if (response.failedreimbursement != null)
            {
                // Each failed reimbursement becomes an ItemResult row with the fixed status "D".
                // If int.Parse throws on a non-numeric itemid, the header and any earlier item
                // rows stay in the tables.
                for (int i = 0; i < response.failedreimbursement.Length; i++)
                {
                    r1 = ds.Tables["ItemResult"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["ItemID"] = int.Parse(response.failedreimbursement[i].itemid);
                    r1["ItemStatus"] = "D";
                    r1["ReimbursementComment"] = response.failedreimbursement[i].reimbursementcomment;
                    ds.Tables["ItemResult"].Rows.Add(r1);
                }
                // The header row is already in the table, so this updates it in place. A non-null
                // but empty array still sets status 2 with no item rows.
                r["ClaimStatus"] = 2;
            }
        }

        /// <summary>
        /// This overload copies claimamount and claimstatus directly, as do the
        /// SubmitClaimResponse4Type, 5Type and 6Type overloads below. It adds one ItemResult row
        /// per item result and keeps every commentary entry without filtering.
        /// </summary>
        private void AddClaimResponseRow_V8(ref DataSet ds, TandenV8.SubmitClaimResponse3Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["ClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.claimid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimAmount"] = response.claimamount;
            r["ClaimStatus"] = response.claimstatus;
            ds.Tables["ClaimResponse"].Rows.Add(r);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                r1 = ds.Tables["ItemResult"].NewRow();
                r1["RequestID"] = new Guid(response.requestid);
                r1["ItemID"] = int.Parse(response.itemresult[i].itemid);
                // ItemStatus stores the item's status as text through ToString, not the fixed "D"
                // used for the plain claim response.
                r1["ItemStatus"] = response.itemresult[i].status.ToString();
                r1["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                ds.Tables["ItemResult"].Rows.Add(r1);
            }

            if (response.commentary != null)
            {
                // Every commentary entry is copied, unlike the second reversal response, which
                // keeps only id "1".
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    r1 = ds.Tables["CommentaryDetail"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["Id"] = response.commentary[j].id;
                    r1["Code"] = response.commentary[j].code;
                    r1["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(r1);
                }
            }

        }

        /// <summary>
        /// Has the same effect as the SubmitClaimResponse3Type overload and differs only in the
        /// response type it accepts.
        /// </summary>
        private void AddClaimResponseRow_V8(ref DataSet ds, TandenV8.SubmitClaimResponse4Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["ClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.claimid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimAmount"] = response.claimamount;
            r["ClaimStatus"] = response.claimstatus;
            ds.Tables["ClaimResponse"].Rows.Add(r);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                r1 = ds.Tables["ItemResult"].NewRow();
                r1["RequestID"] = new Guid(response.requestid);
                r1["ItemID"] = int.Parse(response.itemresult[i].itemid);
                r1["ItemStatus"] = response.itemresult[i].status.ToString();
                r1["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                ds.Tables["ItemResult"].Rows.Add(r1);
            }

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    r1 = ds.Tables["CommentaryDetail"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["Id"] = response.commentary[j].id;
                    r1["Code"] = response.commentary[j].code;
                    r1["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(r1);
                }
            }

        }

        /// <summary>
        /// Adds MunicipalAmount to the header on top of the SubmitClaimResponse4Type mapping.
        /// </summary>
        private void AddClaimResponseRow_V8(ref DataSet ds, TandenV8.SubmitClaimResponse5Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["ClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.claimid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimAmount"] = response.claimamount;
            r["ClaimStatus"] = response.claimstatus;
            // municipalamountSpecified is the XmlSerializer presence flag for this optional value.
            // When it is false the column is not written and keeps the table's default, so an
            // absent amount is not stored as 0.
            if (response.municipalamountSpecified)
            {
                r["MunicipalAmount"] = response.municipalamount;
            }
            ds.Tables["ClaimResponse"].Rows.Add(r);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                r1 = ds.Tables["ItemResult"].NewRow();
                r1["RequestID"] = new Guid(response.requestid);
                r1["ItemID"] = int.Parse(response.itemresult[i].itemid);
                r1["ItemStatus"] = response.itemresult[i].status.ToString();
                r1["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                ds.Tables["ItemResult"].Rows.Add(r1);
            }

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    r1 = ds.Tables["CommentaryDetail"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["Id"] = response.commentary[j].id;
                    r1["Code"] = response.commentary[j].code;
                    r1["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(r1);
                }
            }

        }

        /// <summary>
        /// Same mapping as the SubmitClaimResponse5Type overload, plus an Ste value on each
        /// ItemResult row.
        /// </summary>
        private void AddClaimResponseRow_V8(ref DataSet ds, TandenV8.SubmitClaimResponse6Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["ClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.claimid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimAmount"] = response.claimamount;
            r["ClaimStatus"] = response.claimstatus;
            if (response.municipalamountSpecified)
            {
                r["MunicipalAmount"] = response.municipalamount;
            }
            ds.Tables["ClaimResponse"].Rows.Add(r);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                r1 = ds.Tables["ItemResult"].NewRow();
                r1["RequestID"] = new Guid(response.requestid);
                r1["ItemID"] = int.Parse(response.itemresult[i].itemid);
                r1["ItemStatus"] = response.itemresult[i].status.ToString();
                r1["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                // Ste is written on every item row, so the ItemResult table must contain a Ste
                // column. Otherwise the indexer throws.
                r1["Ste"] = response.itemresult[i].ste;
                ds.Tables["ItemResult"].Rows.Add(r1);
            }

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    r1 = ds.Tables["CommentaryDetail"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["Id"] = response.commentary[j].id;
                    r1["Code"] = response.commentary[j].code;
                    r1["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(r1);
                }
            }

        }



        /// <summary>
        /// Pre-assessment responses put their header in PreAssessmentClaimResponse, with no
        /// ClaimAmount. Their items and commentary still go to the shared ItemResult and
        /// CommentaryDetail tables.
        /// </summary>
        private void AddPAClaimResponseRow_V8(ref DataSet ds, TandenV8.PreAssessmentClaimResponse3Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.claimid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimStatus"] = response.claimstatus;
            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(r);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                r1 = ds.Tables["ItemResult"].NewRow();
                r1["RequestID"] = new Guid(response.requestid);
                r1["ItemID"] = int.Parse(response.itemresult[i].itemid);
                r1["ItemStatus"] = response.itemresult[i].status.ToString();
                r1["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                // Each optional item field is copied only when it is non-null. A missing
                // diagnosis, treatment, tooth or position leaves that column at its default.
                if (response.itemresult[i].diagnosis != null)
                {
                    r1["Diagnosis"] = response.itemresult[i].diagnosis;
                }
                if (response.itemresult[i].treatment != null)
                {
                    r1["Treatment"] = response.itemresult[i].treatment;
                }
                if (response.itemresult[i].tooth != null)
                {
                    r1["Tooth"] = response.itemresult[i].tooth;
                }
                if (response.itemresult[i].position != null)
                {
                    r1["Position"] = response.itemresult[i].position;
                }
                ds.Tables["ItemResult"].Rows.Add(r1);
            }

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    r1 = ds.Tables["CommentaryDetail"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["Id"] = response.commentary[j].id;
                    r1["Code"] = response.commentary[j].code;
                    r1["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(r1);
                }
            }

        }

        /// <summary>
        /// Same mapping as the PreAssessmentClaimResponse3Type overload, for its own response type.
        /// </summary>
        private void AddPAClaimResponseRow_V8(ref DataSet ds, TandenV8.PreAssessmentClaimResponse4Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.claimid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimStatus"] = response.claimstatus;
            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(r);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                r1 = ds.Tables["ItemResult"].NewRow();
                r1["RequestID"] = new Guid(response.requestid);
                r1["ItemID"] = int.Parse(response.itemresult[i].itemid);
                r1["ItemStatus"] = response.itemresult[i].status.ToString();
                r1["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                if (response.itemresult[i].diagnosis != null)
                {
                    r1["Diagnosis"] = response.itemresult[i].diagnosis;
                }
                if (response.itemresult[i].treatment != null)
                {
                    r1["Treatment"] = response.itemresult[i].treatment;
                }
                if (response.itemresult[i].tooth != null)
                {
                    r1["Tooth"] = response.itemresult[i].tooth;
                }
                if (response.itemresult[i].position != null)
                {
                    r1["Position"] = response.itemresult[i].position;
                }
                ds.Tables["ItemResult"].Rows.Add(r1);
            }

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    r1 = ds.Tables["CommentaryDetail"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["Id"] = response.commentary[j].id;
                    r1["Code"] = response.commentary[j].code;
                    r1["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(r1);
                }
            }



        }

        /// <summary>
        /// Unlike the two overloads above, this one copies no diagnosis, treatment, tooth or
        /// position and writes Ste on each item instead.
        /// </summary>
        private void AddPAClaimResponseRow_V8(ref DataSet ds, TandenV8.PreAssessmentClaimResponse5Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["ClaimID"] = response.claimid;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            r["ClaimStatus"] = response.claimstatus;
            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(r);

            for (int i = 0; i < response.itemresult.Length; i++)
            {
                r1 = ds.Tables["ItemResult"].NewRow();
                r1["RequestID"] = new Guid(response.requestid);
                r1["ItemID"] = int.Parse(response.itemresult[i].itemid);
                r1["ItemStatus"] = response.itemresult[i].status.ToString();
                r1["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                r1["Ste"] = response.itemresult[i].ste;
                ds.Tables["ItemResult"].Rows.Add(r1);
            }

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    r1 = ds.Tables["CommentaryDetail"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["Id"] = response.commentary[j].id;
                    r1["Code"] = response.commentary[j].code;
                    r1["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(r1);
                }
            }

        }



        /// <summary>
        /// The STB pre-assessment response has no items. It writes one PreAssessmentSTBResponse row
        /// with the id, status and validity range, then the commentary rows.
        /// </summary>
        private void AddPASTBResponseRow_V8(ref DataSet ds, TandenV8.PreAssessmentSTBResponse4Type response,
            DataRow drResponse)
        {

            DataRow r, r1;
            r = ds.Tables["PreAssessmentSTBResponse"].NewRow();
            r["RequestID"] = new Guid(response.requestid);
            r["PatientSTBId"] = response.pastbid;
            r["PatientSTBStatus"] = response.pastbstatus;
            // validfrom and validto are copied as given, with no check that one comes before the
            // other.
            r["ValidFrom"] = response.validfrom;
            r["ValidTo"] = response.validto;
            r["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            ds.Tables["PreAssessmentSTBResponse"].Rows.Add(r);

            if (response.commentary != null)
            {
                for (int j = 0; j < response.commentary.Length; j++)
                {
                    r1 = ds.Tables["CommentaryDetail"].NewRow();
                    r1["RequestID"] = new Guid(response.requestid);
                    r1["Id"] = response.commentary[j].id;
                    r1["Code"] = response.commentary[j].code;
                    r1["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(r1);
                }
            }

        }




        /// <summary>
        /// Delegates to the TandenFetcher V3 lookup using this facade's LoginInfo. Every exception
        /// is caught and null is returned, so callers must read null as a failed fetch and not as
        /// an empty result.
        /// </summary>
        public DataSet GetClaimMessageByClinicID_V8(string clinicID)
        {

            try
            {
                // A new fetcher is built on each call and shares only LoginInfo with this facade.
                var Tf = new TandenFetcher { LoginInfo = LoginInfo };

                var dsT = Tf.GetClaimMessageByClinicID_V3(clinicID);

                return dsT;
            }
            catch (Exception)
            {
                // The exception is discarded, so the caller cannot tell a connection failure from
                // any other error.
                return null;
            }
        }



      }
}
