/*
 * Captures the OPUS permission model (permission types, entity groups, entities and grants)
 * together with name maps for the related enums as one PermissionRequest. The default reader runs
 * a four-statement batch into a single DataSet. BuildPayload reads the result tables by position
 * in batch order and maps each through its own reader method. A delegate given to the constructor
 * can supply the DataSet instead. Fewer than four tables or zero entity rows produce a null
 * payload.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.DA;
using Rallavik.BusinessLogic.Helpers;
using OPUS.Main;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// The permission model block of the readiness snapshot.
    ///
    /// <para>Reads the permission model from the OPUS database and returns the four tables
    /// it results over - <c>PermissionType</c>, <c>PermissionEntityGroup</c>,
    /// <c>PermissionEntity</c>, <c>Permission</c>.</para>
    ///
    /// <para><see cref="Kind"/> is <c>Permissions</c>.</para>
    /// </summary>
    public class PermissionSnapshotSource : ISnapshotSource
    {
        /// <summary>
        /// Permission model query, tables in the order the reader consumes them.
        /// </summary>
        private const string PermissionModelSql = @"
            SELECT
                pt.PermissionTypeID, pt.PermissionCode, pt.PermissionOwnerType
            FROM dbo.PermissionType pt
            ORDER BY pt.PermissionTypeID;

            SELECT
                peg.PermissionEntityGroupID, peg.[Name]
            FROM dbo.PermissionEntityGroup peg
            ORDER BY peg.PermissionEntityGroupID;

            SELECT
                pe.PermissionEntityID, pe.[Name], pe.PermissionType_ID, pe.PermissionEntityGroup_ID, pe.DefaultPermission
            FROM dbo.PermissionEntity pe
            ORDER BY pe.PermissionEntityID;

            SELECT
                p.PermissionID, p.PermissionEntity_ID, p.UserGroup_GUID, p.Business_ID, p.Employee_ID, p.Application_ID, p.[Permission]
            FROM dbo.[Permission] p
            ORDER BY p.PermissionID";

        private readonly Func<DataSet> _readPermissionModel;

        /// <summary>
        /// Passing null, the default, selects the live database read. A supplied delegate must
        /// return tables in the same order as PermissionModelSql.
        /// </summary>
        public PermissionSnapshotSource(Func<DataSet> readPermissionModel = null)
        {
            _readPermissionModel = readPermissionModel ?? ReadPermissionModel;
        }

        public string Kind
        {
            get { return "Permissions"; }
        }

        /// <summary>
        /// <c>null</c> - the permission tables are not partitioned by machine.
        /// </summary>
        public int? ComputerPartition
        {
            get { return null; }
        }

        public SnapshotEnvelope BuildPayload(string environmentId)
        {
            DataSet ds = _readPermissionModel();
            // Fewer than four tables means the batch did not return its full shape, so nothing is
            // built. Indexes 0 to 3 below depend on the statement order in PermissionModelSql.
            if (ds == null || ds.Tables.Count < 4)
            {
                return null;
            }

            // Entities are mapped first because their count decides whether a payload exists.
            // Types, groups and grants are mapped only after that check.
            List<PermissionEntityDef> entities = ReadPermissionEntities(ds.Tables[2]);
            // An empty model has nothing to upload.
            if (entities.Count == 0)
            {
                return null;
            }

            return new PermissionRequest
            {
                OpusEnvironmentId = environmentId,
                Enums = BuildEnums(),
                PermissionTypes = ReadPermissionTypes(ds.Tables[0]),
                PermissionEntityGroups = ReadPermissionEntityGroups(ds.Tables[1]),
                PermissionEntities = entities,
                Permissions = ReadPermissionGrants(ds.Tables[3])
            };
        }

        /// <summary>Runs the live permission-model SQL - read-only, multi-result.</summary>
        private static DataSet ReadPermissionModel()
        {
            return DatabaseFactory.ExecuteDataSet(PermissionModelSql, null, null, null, 30, System.Data.CommandType.Text);
        }

        private static List<PermissionTypeDef> ReadPermissionTypes(DataTable table)
        {
            var list = new List<PermissionTypeDef>();
            foreach (DataRow row in table.Rows)
            {
                // Null ids and codes fall back to 0. The cast to short keeps only the low 16 bits
                // in the default unchecked context, so for example 70000 becomes 4464.
                list.Add(new PermissionTypeDef
                {
                    PermissionTypeId = DataRowHelper.GetInt(row, "PermissionTypeID") ?? 0,
                    PermissionCode = (short)(DataRowHelper.GetInt(row, "PermissionCode") ?? 0),
                    PermissionOwnerType = DataRowHelper.GetInt(row, "PermissionOwnerType") ?? 0
                });
            }
            return list;
        }

        private static List<PermissionEntityGroupDef> ReadPermissionEntityGroups(DataTable table)
        {
            var list = new List<PermissionEntityGroupDef>();
            foreach (DataRow row in table.Rows)
            {
                list.Add(new PermissionEntityGroupDef
                {
                    PermissionEntityGroupId = DataRowHelper.GetInt(row, "PermissionEntityGroupID") ?? 0,
                    Name = DataRowHelper.GetStr(row, "Name")
                });
            }
            return list;
        }

        private static List<PermissionEntityDef> ReadPermissionEntities(DataTable table)
        {
            var list = new List<PermissionEntityDef>();
            foreach (DataRow row in table.Rows)
            {
                // PermissionEntityGroupId stays nullable, unlike the other ids, so an entity with
                // no group is sent without one rather than pointing at group 0.
                list.Add(new PermissionEntityDef
                {
                    PermissionEntityId = DataRowHelper.GetInt(row, "PermissionEntityID") ?? 0,
                    Name = DataRowHelper.GetStr(row, "Name"),
                    PermissionTypeId = DataRowHelper.GetInt(row, "PermissionType_ID") ?? 0,
                    PermissionEntityGroupId = DataRowHelper.GetInt(row, "PermissionEntityGroup_ID"),
                    DefaultPermission = (short)(DataRowHelper.GetInt(row, "DefaultPermission") ?? 0)
                });
            }
            return list;
        }

        private static List<PermissionGrant> ReadPermissionGrants(DataTable table)
        {
            var list = new List<PermissionGrant>();
            foreach (DataRow row in table.Rows)
            {
                // The user-group, business, employee and application columns stay nullable, so a
                // column that is null in the database is null in the grant. PermissionId and
                // PermissionEntityId fall back to 0.
                list.Add(new PermissionGrant
                {
                    PermissionId = DataRowHelper.GetInt(row, "PermissionID") ?? 0,
                    PermissionEntityId = DataRowHelper.GetInt(row, "PermissionEntity_ID") ?? 0,
                    UserGroupGuid = DataRowHelper.GetGuid(row, "UserGroup_GUID"),
                    BusinessId = DataRowHelper.GetInt(row, "Business_ID"),
                    EmployeeId = DataRowHelper.GetInt(row, "Employee_ID"),
                    ApplicationId = DataRowHelper.GetInt(row, "Application_ID"),
                    Permission = (short)(DataRowHelper.GetInt(row, "Permission") ?? 0)
                });
            }
            return list;
        }

        /// <summary>
        /// The <c>Id</c> -> <c>Name</c> label maps numeric permission values are resolved
        /// against. <see cref="Permission.TotalState"/> is excluded from the flags.
        /// </summary>
        private static PermissionEnums BuildEnums()
        {
            // The three maps are built from the enum types on each call, not from database rows,
            // so they follow the enum definitions compiled into this code.
            return new PermissionEnums
            {
                PermissionOwnerType = EnumMap(typeof(PermissionOwnerType)),
                PermissionType = EnumMap(typeof(PermissionType)),
                PermissionFlags = EnumMap(typeof(Permission), Permission.TotalState)
            };
        }

        /// <summary>
        /// Keys are the numeric value as a decimal string and values are the member name; a member
        /// X declared as 4 maps "4" to "X". Members sharing a number land on the same key, which is
        /// assigned again rather than added twice. Convert.ToInt32 requires each value to fit in an
        /// int.
        /// </summary>
        private static Dictionary<string, string> EnumMap(Type enumType, object exclude = null)
        {
            var map = new Dictionary<string, string>();
            foreach (object value in Enum.GetValues(enumType))
            {
                // Equals on the boxed value matches only a value of the same enum type, which is
                // how Permission.TotalState is passed in.
                if (exclude != null && exclude.Equals(value))
                {
                    continue;
                }
                map[Convert.ToInt32(value).ToString()] = value.ToString();
            }
            return map;
        }
    }
}
