/*
 * Tests how dental-claim answers are handled across the schema versions. Answers are deserialized
 * or built as one version's generated types and carried up to a later version through explicit
 * casts, or handed to TandenFacade's non-public row-building and status-mapping methods. Those
 * private methods are reached by reflection through Call. The rows land in DataSets whose tables
 * and columns each test builds to match what the methods fill. The assertions then check the
 * stored status, amounts, item results or commentary lines.
 */
using System;
using System.Data;
using System.IO;
using System.Reflection;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using Xunit;
using V1 = OPUS.DataAccess.Dental.TandenV1;
using V2 = OPUS.DataAccess.Dental.TandenV2;
using V3 = OPUS.DataAccess.Dental.TandenV3;
using V5 = OPUS.DataAccess.Dental.TandenV5;
using V6 = OPUS.DataAccess.Dental.TandenV6;
using V7 = OPUS.DataAccess.Dental.TandenV7;
using V8 = OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.Core.Tests
{
    /// <summary>
    /// Every test constructs its own TandenFacade and DataSet where it needs them, so no state
    /// passes from one test to another.
    /// </summary>
    public class FkTandenAnswerTests
    {
        [Fact]
        public void AGetMessageAnswerReadUnderTheV6SchemaIsCarriedUpToV8WithItsClaimAndFailedReimbursements()
        {
            // A GetMessage answer with one claim response holding one failed reimbursement; the
            // hyphenated element and attribute names are read back below through the generated
            // members such as claimid and requestid.
            string answer =
                "<FK.TV.GetMessageResponse xmlns=\"http://fk.se/SHS/xsd/tanden\" organization-number=\"5566778899\" request-id=\"r-1\">" +
                "<ClaimResponse request-id=\"c-1\"><claim-id>42</claim-id><claim-amount>350</claim-amount>" +
                "<failed-reimbursement><item-id>2</item-id><reimbursement-comment>Saknar underlag</reimbursement-comment></failed-reimbursement>" +
                "</ClaimResponse></FK.TV.GetMessageResponse>";
            // The root name and namespace given here must match the document's root element, or
            // XmlSerializer.Deserialize throws instead of returning the V6 object.
            var serializer = new XmlSerializer(typeof(V6.GetMessageResponseType),
                new XmlRootAttribute("FK.TV.GetMessageResponse") { Namespace = "http://fk.se/SHS/xsd/tanden" });

            var v6 = (V6.GetMessageResponseType)serializer.Deserialize(new StringReader(answer));
            // The conversion goes in two steps: V6 becomes V7, then V7 becomes V8, each by its own
            // explicit conversion.
            V8.GetMessageResponseType v8 = (V8.GetMessageResponseType)(V7.GetMessageResponseType)v6;

            Assert.Equal("5566778899", v8.organizationnumber);
            // Item holds whichever choice element the answer carried; Assert.IsType fails unless
            // it is still a claim response after both conversions, and returns it typed for the
            // checks below.
            var claim = Assert.IsType<V8.ClaimResponseType>(v8.Item);
            Assert.Equal("42", claim.claimid);
            Assert.Equal("350", claim.claimamount);
            Assert.Equal("c-1", claim.requestid);
            // Assert.Single fails unless exactly one failed reimbursement came through, and
            // returns it.
            Assert.Equal("2", Assert.Single(claim.failedreimbursement).itemid);
            Assert.Equal("Saknar underlag", claim.failedreimbursement[0].reimbursementcomment);
        }

        // A V7 payment specification carried up to V8 keeps the municipal amounts, the patient's identity and the
        // original claim id of each reimbursed claim.
        [Fact]
        public void AV7PaymentSpecificationIsCarriedUpToV8WithMunicipalAmountsAndPatientIdentity()
        {
            // Amounts are decimals here while ids stay strings; Item holds the patient's identity,
            // and ItemElementName records which choice it is, here the social security number.
            var v7 = new V7.PaymentSpecificationResponse3Type
            {
                requestid = "p-1", clinicid = "12", paymentid = "9", totalamount = 500m, totalmunicipalamount = 120m,
                reimbursedclaim = new[] { new V7.PaymentSpecificationResponse3TypeReimbursedclaim {
                    claimid = "42", claimamount = 500m, municipalamount = 120m, Item = "191212121212",
                    ItemElementName = V7.ItemChoiceType9.socialsecuritynumber, originalclaimid = "41" } }
            };

            var v8 = (V8.PaymentSpecificationResponse3Type)v7;

            Assert.Equal(120m, v8.totalmunicipalamount);
            var claim = Assert.Single(v8.reimbursedclaim);
            // Comparing two object arrays checks all six fields in one assertion, including that
            // the V7 choice value arrives as the V8 enum member of the same name.
            Assert.Equal(new object[] { "42", 500m, 120m, "191212121212", V8.ItemChoiceType9.socialsecuritynumber, "41" },
                new object[] { claim.claimid, claim.claimamount, claim.municipalamount, claim.Item, claim.ItemElementName, claim.originalclaimid });
        }
    

        /// <summary>
        /// Invokes a non-public instance method of TandenFacade by name. Overloads are told apart
        /// by parameter count and, when two or more arguments are given, by the second argument's
        /// exact runtime type equalling the second parameter's declared type. For example,
        /// AddClaimResponseRow_V7 called with (DataSet, V7.ClaimResponseType, DataRow) picks the
        /// overload whose second parameter is V7.ClaimResponseType. The first match is invoked and
        /// its result returned boxed; with no match a MissingMethodException is thrown.
        /// </summary>
        static object Call(object facade, string name, params object[] args)
        {
            // Only NonPublic | Instance methods are searched, so a public or static method of that
            // name is never found.
            foreach (MethodInfo m in typeof(OPUS.DataAccess.Dental.TandenFacade).GetMethods(BindingFlags.NonPublic | BindingFlags.Instance))
                if (m.Name == name && m.GetParameters().Length == args.Length &&
                    (args.Length < 2 || m.GetParameters()[1].ParameterType == args[1].GetType()))
                    return m.Invoke(facade, args);
            throw new MissingMethodException(name);
        }

        /// <summary>
        /// Builds the two tables the claim-answer row methods write into, with the column names and
        /// types they fill; RequestID is Guid-typed, which is why the tests give every answer a
        /// Guid-formatted request id.
        /// </summary>
        static DataSet ClaimAnswerTables()
        {
            var ds = new DataSet();
            ds.Tables.Add("ClaimResponse");
            ds.Tables["ClaimResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimID", typeof(string));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            ds.Tables["ClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            ds.Tables["ClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables.Add("ItemResult");
            ds.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            ds.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            ds.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));
            return ds;
        }

        /// <summary>
        /// Returns a row of a one-column table holding only ReceivedTime, passed as the message row
        /// that the AddClaimResponseRow methods take as their third argument.
        /// </summary>
        static DataRow StoredMessage()
        {
            var stored = new DataTable();
            stored.Columns.Add("ReceivedTime", typeof(DateTime));
            return stored.Rows.Add(new DateTime(2024, 5, 2));
        }

        [Fact]
        public void AV7ClaimAnswerListingFailedReimbursementsIsStoredAsADeniedClaim()
        {
            var facade = new OPUS.DataAccess.Dental.TandenFacade();
            var ds = ClaimAnswerTables();
            DataRow message = StoredMessage();
            // Both answers carry an empty claim amount, and the row method must accept it without
            // throwing.
            var paid = new V7.ClaimResponseType { requestid = Guid.NewGuid().ToString(), claimid = "41", claimamount = "" };
            var denied = new V7.ClaimResponseType
            {
                requestid = Guid.NewGuid().ToString(), claimid = "42", claimamount = "",
                failedreimbursement = new[] { new V7.ReimbursementType { itemid = "7", reimbursementcomment = "Saknar underlag" } }
            };

            // The answers are added in this order, so ClaimResponse row 0 is the answer without
            // failed reimbursements and row 1 the one with them.
            foreach (var answer in new[] { paid, denied })
                Call(facade, "AddClaimResponseRow_V7", new object[] { ds, answer, message });

            DataRowCollection rows = ds.Tables["ClaimResponse"].Rows;
            // GetFKResponseResultType_V7 maps the stored ClaimStatus text to a result; the result
            // must be a boxed short for the comparison with the cast enum value to hold.
            Assert.Equal((short)OPUS.Main.FKResponseResultType.OK, Call(facade, "GetFKResponseResultType_V7", rows[0]["ClaimStatus"].ToString()));
            Assert.Equal((short)OPUS.Main.FKResponseResultType.NotOk, Call(facade, "GetFKResponseResultType_V7", rows[1]["ClaimStatus"].ToString()));
            Assert.Equal("D", ds.Tables["ItemResult"].Rows[0]["ItemStatus"]);
        }

        // An answer FK sent under the first schema, stored as the program stores it (binary image), is read as the V2
        // answer it converts into; a V3 answer as it comes. Failed reimbursements make the claim "not ok" with the
        // item denied; an answer without them makes it "ok".
        [Fact]
        public void FirstSchemaAndV3ClaimAnswersAreReadIntoTheClaimStatus()
        {
            var facade = new OPUS.DataAccess.Dental.TandenFacade();
            var ds = ClaimAnswerTables();
            var first = new V1.GetMessageResponseType
            {
                Item = new V1.ClaimResponseType
                {
                    requestid = Guid.NewGuid().ToString(), claimid = "42", claimamount = "350",
                    failedreimbursement = new[] { new V1.ReimbursementType { itemid = "7", reimbursementcomment = "Saknar underlag" } }
                }
            };
            // The V1 answer goes through a BinaryFormatter round trip, as a stored binary image
            // would, before it is converted; the cast to V1 is needed because Deserialize returns
            // object.
            var image = new MemoryStream();
            new BinaryFormatter().Serialize(image, first);
            image.Position = 0;
            var v2 = (V2.GetMessageResponseType)(V1.GetMessageResponseType)new BinaryFormatter().Deserialize(image);
            // The cast throws at once if the converted Item is not a V2 claim response.
            Call(facade, "AddClaimResponseRow_V2", new object[] { ds, (V2.ClaimResponseType)v2.Item, StoredMessage() });
            Call(facade, "AddClaimResponseRow_V3", new object[] { ds,
                new V3.ClaimResponseType { requestid = Guid.NewGuid().ToString(), claimid = "43", claimamount = "200" }, StoredMessage() });

            DataRowCollection rows = ds.Tables["ClaimResponse"].Rows;
            Assert.Equal((short)OPUS.Main.FKResponseResultType.NotOk, Call(facade, "GetFKResponseResultType_V2", rows[0]["ClaimStatus"].ToString()));
            // The ClaimAmount column is decimal, so the answer's "350" text is stored as 350m.
            Assert.Equal(350m, rows[0]["ClaimAmount"]);
            // ItemID is an int column, so the failed reimbursement's "7" is stored as the number 7
            // beside its denied status and comment.
            Assert.Equal(new object[] { 7, "D", "Saknar underlag" }, new[] { ds.Tables["ItemResult"].Rows[0]["ItemID"],
                ds.Tables["ItemResult"].Rows[0]["ItemStatus"], ds.Tables["ItemResult"].Rows[0]["ReimbursementComment"] });
            // The V3 answer lists no failed reimbursements, so its status maps to OK.
            Assert.Equal((short)OPUS.Main.FKResponseResultType.OK, Call(facade, "GetFKResponseResultType_V3", rows[1]["ClaimStatus"].ToString()));
        }

        // The contract processing (ProcessDentalCareContractResponses_V5) picks an answer's commentary by its RequestID.
        [Fact]
        public void AV5ContractAnswersCommentaryIsFoundUnderItsRequestID()
        {
            var facade = new OPUS.DataAccess.Dental.TandenFacade();
            var ds = new DataSet();
            ds.Tables.Add("ContractResponse");
            ds.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ContractResponse"].Columns.Add("ContractID", typeof(long));
            ds.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            ds.Tables["ContractResponse"].Columns.Add("RfrID", typeof(long));
            ds.Tables["ContractResponse"].Columns.Add("RfrStatus", typeof(int));
            ds.Tables.Add("CommentaryDetails");
            ds.Tables["CommentaryDetails"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetails"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetails"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetails"].Columns.Add("Commentary", typeof(string));
            // The request id is kept so the DataView filter below can find the commentary rows
            // stored under it.
            string requestID = Guid.NewGuid().ToString();
            var answer = new V5.SubscriptionDentalCareNotificationResponse4Type
            {
                requestid = requestID, contractid = "77", totalreimbursementamount = "1200",
                commentary = new[] { new V5.CommentaryType { id = "1", code = "12", commentary = "Avtal mottaget" } }
            };

            // This method takes the answer first, then the DataSet and the received time, so
            // Call's second-argument check compares against DataSet here.
            Call(facade, "AddDentalCareContractResponseV4_V5", answer, ds, new DateTime(2024, 5, 2));

            // RowFilter compares the Guid column with the quoted id string; a count of 1 means
            // exactly one commentary line was stored for this answer.
            var commentary = new DataView(ds.Tables["CommentaryDetails"]) { RowFilter = "RequestID = '" + requestID + "'" };
            Assert.Equal(1, commentary.Count);
            Assert.Equal("Avtal mottaget", commentary[0]["Commentary"]);
        }

        [Fact]
        public void TheV4ChainStoresEachFKClaimStatusUnderTheNumberItsSiblingsStore()
        {
            var facade = new OPUS.DataAccess.Dental.TandenFacade();
            // Each status is run through both mappings. Convert.ToInt16 turns the V4 result into a
            // short whatever integral type it comes as, while the V6 result must itself be a short
            // for the boxed values to be equal.
            foreach (string status in new[] { "A", "1", "D", "2", "3", "P", "M", "S", "X" })
                Assert.Equal(Call(facade, "GetFKResponseResultType_V6", status),
                    Convert.ToInt16(Call(facade, "GetFKResponseResultType_V4", status)));
        }

        // ProcessDentalCareContractResponses_V8 picks a contract answer's commentary lines by the answer's RequestID.
        [Fact]
        public void AV8ContractAnswerCommentaryIsFoundUnderTheAnswersRequestId()
        {
            var ds = new DataSet();
            ds.Tables.Add("ContractResponse");
            ds.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["ContractResponse"].Columns.Add("ContractID", typeof(long));
            ds.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            ds.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            ds.Tables["ContractResponse"].Columns.Add("RfrID", typeof(long));
            ds.Tables["ContractResponse"].Columns.Add("RfrStatus", typeof(int));
            ds.Tables.Add("CommentaryDetails");
            ds.Tables["CommentaryDetails"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["CommentaryDetails"].Columns.Add("Id", typeof(int));
            ds.Tables["CommentaryDetails"].Columns.Add("Code", typeof(int));
            ds.Tables["CommentaryDetails"].Columns.Add("Commentary", typeof(string));
            var answer = new V8.SubscriptionDentalCareNotificationResponse5Type
            {
                requestid = Guid.NewGuid().ToString(), contractid = "17",
                commentary = new[] { new V8.Commentary2Type { id = "1", code = "5", commentary = "Manuell handlaggning" } }
            };

            // The argument array is passed as Call's params array, so its second element, the
            // DataSet, is what the overload check compares.
            Call(new OPUS.DataAccess.Dental.TandenFacade(), "AddDentalCareContractResponseV5_V8", new object[] { answer, ds, new DateTime(2024, 5, 2) });

            var commentaries = new DataView(ds.Tables["CommentaryDetails"]) { RowFilter = " RequestID = '" + answer.requestid + "'" };
            Assert.Equal(1, commentaries.Count);
            Assert.Equal("Manuell handlaggning", commentaries[0]["Commentary"]);
        }
    }
}
