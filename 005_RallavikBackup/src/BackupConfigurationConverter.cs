/*
 * Turns a scheduled task and a connection string into a new BackupConfiguration. The task's
 * trigger supplies start, end, repeat interval and run days, and its working folder becomes the
 * backup location. The ConnectionString setter splits the connection string into server, database,
 * login and password. The result is set not to use the DB tool schedule.
 */
using Rallavik.Service.Scheduling;

namespace Rallavik.Backup
{
  public class BackupConfigurationConverter
  {
    public BackupConfiguration Convert(ScheduledTask task, string connectionString)
    {
      var scheduleConfiguration = new ScheduleConfiguration
                                    {
                                      ExecutionDays = task.Trigger.RunAtDay,
                                      EndTime = task.Trigger.EndTime2,
                                      StartTime = task.Trigger.StartTime2,
                                      TaskIntervalInMinutes = task.Trigger.EveryMinuteRepeat.Value
      };
      var backupConfiguration = new BackupConfiguration
      {
        BackupSchedule = scheduleConfiguration,
        ConnectionString = connectionString,
        BackupLocation = task.WorkingFolder,
        UseDbToolSchedule = false
      };
      return backupConfiguration;
    }
  }

}
