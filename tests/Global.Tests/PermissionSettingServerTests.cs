/*
 * Check three pieces of session state on the client side of the server: the web service refuses to
 * be built without a login, OPUSPermission grants a request only when every requested bit is set
 * for that entity, and OpusSetting keeps one static definition list for all instances until Reset.
 * Private fields are filled by reflection so no server call is needed.
 */
using System;
using System.Data;
using System.Reflection;
using System.Security;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.WebService;
using Xunit;

namespace OPUS.Global.Tests
{
    public class BaseServerTests
    {
        [Fact]
        public void AServiceCannotBeMadeWhileNobodyIsLoggedIn()
        {
            OpusGlobal.Instance().LoginInfo = null;
            var ex = Assert.Throws<VerificationException>(() => new MainWebService());
            Assert.Equal("You are not logged in.", ex.Message);
        }
    }

    public class OPUSPermissionTests
    {
        // A permission list as the server hands it (Permission table: PermissionEntity_ID, Permission).
        private static OPUSPermission Loaded(PermissionOwnerType owner, params int[] entityAndBits)
        {
            var ds = new PermissionByOwnerDS();
            // The arguments are read in pairs, entity id then permission bits; an odd count would
            // index past the end on its last pair.
            for (int i = 0; i < entityAndBits.Length; i += 2)
            {
                DataRow row = ds.Permission.NewRow();
                row["PermissionEntity_ID"] = entityAndBits[i];
                row["Permission"] = entityAndBits[i + 1];
                ds.Permission.Rows.Add(row);
            }
            var p = new OPUSPermission { PermissionOwnerType = owner };
            // The built set goes straight into the private _dsPermission field, so HasAccess reads
            // these rows without a server load.
            typeof(OPUSPermission).GetField("_dsPermission", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(p, ds);
            return p;
        }

        [Fact]
        public void EveryRequestedRightMustBeGranted()
        {
            var p = Loaded(PermissionOwnerType.Employee, 10, (int)(Permission.Read | Permission.Create), 12, (int)Permission.FullControl);
            Assert.True(p.HasAccess((Entity)10, Permission.Read | Permission.Create));
            // Read is granted but Modify is not, and one missing bit is enough to deny the whole
            // request.
            Assert.False(p.HasAccess((Entity)10, Permission.Read | Permission.Modify));
            // full control brings create, modify and delete with it
            Assert.True(p.HasAccess((Entity)12, Permission.Create | Permission.Modify | Permission.Delete));
            // no row for the entity: nothing granted
            Assert.False(p.HasAccess((Entity)11, Permission.Read));
        }

        [Fact]
        public void NothingLoadedAllowsEverything()
        {
            Assert.True(new OPUSPermission().HasAccess((Entity)10, Permission.Delete));
        }
    }

    public class OpusSettingTests
    {
        [Fact]
        public void TheDefinitionListIsHeldForEveryInstanceUntilReset()
        {
            var list = new DataSet();
            list.Tables.Add("Setting");
            FieldInfo cache = typeof(OpusSetting).GetField("_dsSetting", BindingFlags.NonPublic | BindingFlags.Static);
            // The field is static, so writing it here affects every OpusSetting instance in the
            // process; the test ends with Reset for that reason.
            cache.SetValue(null, list);

            // A held list is not fetched again (the service would refuse: nobody is logged in).
            OpusGlobal.Instance().LoginInfo = null;
            new OpusSetting();
            Assert.Same(list, cache.GetValue(null));

            OpusSetting.Reset();
            Assert.Null(cache.GetValue(null));
        }
    }
}
