/*
 * Chooses SQL install scripts by reflecting over this class's public methods and reading the
 * OpusDBAttribute on each one. A method's Script is used only if its attribute's build flags
 * overlap the current build and the current application and database versions fall inside the
 * attribute's range. The current versions and build all come from the DB instance held here.
 */
using System;

namespace OPUS.DataAccess {
   internal class OpusScript {
      /// <summary>
      /// Must be set, by the constructor or the DB property, before AddScript or AddScripts runs,
      /// because every version and build check reads through it.
      /// </summary>
      private DB _db;

      public DB DB {
         get {
            return this._db;
         }
         set {
            this._db = value;
         }
      }

      internal OpusAppVer CurrentAppVer {
         get {
            return this.DB.CurrentAppVer;
         }
      }

      internal short CurrentDBVer {
         get {
            return this.DB.CurrentDBVer;
         }
      }
      internal OPUS.Main.OpusBuild CurrentBuild {
         get {
            return this.DB.CurrentBuild;
         }
      }

      internal OpusScript() {
      }

      internal OpusScript(DB db) {
         this._db = db;
      }
      /// <summary>
      /// Returns the Script of the matching method with the given Name, or an empty Script if none
      /// matches; if several match, the last one found wins.
      /// </summary>
      internal Script AddScript(string name) {
         Script result = new Script();
         System.Reflection.MethodInfo[] mis = this.GetType().GetMethods();
         foreach(System.Reflection.MethodInfo mi in mis) {
            foreach(Attribute attr in Attribute.GetCustomAttributes(mi)) {
               // The build check is a bitwise AND, so the method is considered if it shares any
               // flag with CurrentBuild.
               if(attr.GetType() == typeof(OpusDBAttribute) && ((OpusDBAttribute)attr).Name == name && (((OpusDBAttribute)attr).OpusBuild & this.CurrentBuild) > 0) {
                  // The script must already apply. With current Opus60 and DB version 3, an
                  // attribute for Opus60 and DB version 0 passes because 0 <= 3.
                  if(((OpusDBAttribute)attr).AppVer < this.CurrentAppVer || (((OpusDBAttribute)attr).AppVer == this.CurrentAppVer && ((OpusDBAttribute)attr).DBVer <= this.CurrentDBVer)) {
                     // An ExpAppVer of 0 means the script never expires. Otherwise it stays valid
                     // only until the current versions reach the expiry app and DB version.
                     if(((OpusDBAttribute)attr).ExpAppVer == 0 || ((OpusDBAttribute)attr).ExpAppVer > this.CurrentAppVer || (((OpusDBAttribute)attr).ExpAppVer == this.CurrentAppVer && ((OpusDBAttribute)attr).ExpDBVer > this.CurrentDBVer)) {
                        result = (Script)mi.Invoke(this, null);
                     }
                  }
               }
            }
         }
         return result;
      }

      /// <summary>
      /// Applies the same version and build filter as AddScript, but ignores names and skips System
      /// table types. Every match goes into the list in reflection order.
      /// </summary>
      internal Scripts AddScripts() {
         Scripts result = new Scripts();
         Script script = new Script();
         System.Reflection.MethodInfo[] mis = this.GetType().GetMethods();
         foreach(System.Reflection.MethodInfo mi in mis) {
            foreach(Attribute attr in Attribute.GetCustomAttributes(mi)) {
               if(attr.GetType() == typeof(OpusDBAttribute) && ((OpusDBAttribute)attr).TableType != OpusTableType.System && (((OpusDBAttribute)attr).OpusBuild & this.CurrentBuild) > 0) {
                  if(((OpusDBAttribute)attr).AppVer < this.CurrentAppVer || (((OpusDBAttribute)attr).AppVer == this.CurrentAppVer && ((OpusDBAttribute)attr).DBVer <= this.CurrentDBVer)) {
                     if(((OpusDBAttribute)attr).ExpAppVer == 0 || ((OpusDBAttribute)attr).ExpAppVer > this.CurrentAppVer || (((OpusDBAttribute)attr).ExpAppVer == this.CurrentAppVer && ((OpusDBAttribute)attr).ExpDBVer > this.CurrentDBVer)) {
                        script = (Script)mi.Invoke(this, null);
                        // Copies the attribute's OrderNum onto the returned Script so callers can
                        // order the collection afterwards.
                        script.OrderNum = ((OpusDBAttribute)attr).OrderNum;
                        result.Add(script);
                     }
                  }
               }
            }

         }
         return result;
      }


      /// <summary>
      /// Each install method below returns a Script naming an .sql file for Opus60, DB version 0,
      /// in the General build.
      /// </summary>
      [OpusDB("InstallCommon", 10, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
      public Script InstallCommon() {
         return new Script("InstallCommon.sql", OpusAppVer.Opus60, 0, "");
      }
      [OpusDB("InstallMembership", 20, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
      public Script InstallMembership() {
         return new Script("InstallMembership.sql", OpusAppVer.Opus60, 0, "");
      }
      [OpusDB("InstallPersonalization", 30, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
      public Script InstallPersonalization() {
         return new Script("InstallPersonalization.sql", OpusAppVer.Opus60, 0, "");
      }
      [OpusDB("InstallProfile", 40, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
      public Script InstallProfile() {
         return new Script("InstallProfile.sql", OpusAppVer.Opus60, 0, "");
      }
      [OpusDB("InstallRoles.sql", 50, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
      public Script InstallRoles() {
         return new Script("InstallRoles.sql", OpusAppVer.Opus60, 0, "");
      }
      [OpusDB("InstallWebEventSqlProvider", 60, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
      public Script InstallWebEventSqlProvider() {
         return new Script("InstallWebEventSqlProvider.sql", OpusAppVer.Opus60, 0, "");
      }
   }
}
