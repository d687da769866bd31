using System;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.UI.Dental;
using Xunit;

namespace UIDental.Tests
{
    public class TVR2008ListTests
    {
        // The claim list offers a correction for a claim that was sent and answered, that FK paid nothing for while
        // Opus expected an amount, and that is not a correction already.
        [Fact]
        public void OnlyAnAnsweredUnpaidUncorrectedClaimCanBeCorrected()
        {
            DataTable claims = new DataTable("SeClaimMessage");
            claims.Columns.Add("SubmittedDate", typeof(DateTime));
            claims.Columns.Add("FKResponseDate", typeof(DateTime));
            claims.Columns.Add("ClaimAmountResult", typeof(decimal));
            claims.Columns.Add("OpusClaimAmountResult", typeof(decimal));
            claims.Columns.Add("CorrectionType", typeof(short));
            claims.Rows.Add(new DateTime(2024, 3, 1), new DateTime(2024, 3, 4), 0m, 500m, (short)0);
            claims.Rows.Add(new DateTime(2024, 3, 1), new DateTime(2024, 3, 4), 0m, 500m, (short)1);
            claims.Rows.Add(new DateTime(2024, 3, 1), DBNull.Value, 0m, 500m, (short)0);
            claims.Rows.Add(new DateTime(2024, 3, 1), new DateTime(2024, 3, 4), 0m, 0m, (short)0);

            object list = FormatterServices.GetUninitializedObject(typeof(frmTVR2008List));
            GC.SuppressFinalize(list);
            MethodInfo canBeCorrected = typeof(frmTVR2008List).GetMethod("CanRowBeCorrected", BindingFlags.NonPublic | BindingFlags.Instance);

            bool[] result = new bool[claims.Rows.Count];
            for (int i = 0; i < result.Length; i++)
                result[i] = (bool)canBeCorrected.Invoke(list, new object[] { claims.DefaultView[i] });

            Assert.Equal(new[] { true, false, false, false }, result);
        }
    }
}
