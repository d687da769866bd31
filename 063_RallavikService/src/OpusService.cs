/*
 * Windows service that periodically runs scheduled tasks gathered from a fixed set of task
 * sources. OnStart watches the executable's .config file and starts a timer. After ten seconds,
 * and then every minute, that timer runs every task in a shared list in parallel. The list starts
 * empty and is rebuilt from all sources only when the watcher reports a change, which its first
 * readable check does. Each rebuild also reloads logging. One lock serializes the runner, the
 * rebuild, shutdown and disposal.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.ServiceProcess;
using System.Threading;
using System.Threading.Tasks;
using log4net;

namespace Rallavik.Service
{
    public class OpusService : ServiceBase
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        /// <summary>
        /// Held for a whole batch run as well as for each rebuild or clear. A rebuild therefore
        /// waits until every task of the current tick has finished, and a batch never sees a
        /// half-built list.
        /// </summary>
        private readonly object _taskAccessLock = new object();
        private readonly List<ITaskSource> _taskSources = new List<ITaskSource>();
        private readonly List<IScheduledTask> _tasks = new List<IScheduledTask>();
        private readonly TimeSpan _timerDueTime = TimeSpan.FromSeconds(10);
        private readonly TimeSpan _timerPeriod = TimeSpan.FromMinutes(1);
        private ConfigurationFileWatcher _configurationFileWatcher;
        private Timer _taskRunner;

        public OpusService(IEnumerable<ITaskSource> taskSources)
        {
            if (taskSources == null)
            {
                throw new ArgumentNullException("taskSources");
            }
            // The sources are copied before the emptiness check, so the check also works when the
            // caller passes a lazy sequence.
            _taskSources.AddRange(taskSources);

            if (_taskSources.Count == 0)
            {
                throw new ArgumentException("taskSources was empty");
            }

            InitializeComponent();
        }

        protected override void OnStart(string[] args)
        {
            string serviceVersion = Assembly.GetExecutingAssembly().GetName().Version.ToString();
            Logger.Info("Opus service " + serviceVersion + " is starting.");
            // The watched file is the entry assembly path with .config appended. The handler is
            // subscribed before StartWatching so that the immediate first check, which loads the
            // task list, reaches it.
            _configurationFileWatcher = new ConfigurationFileWatcher(Assembly.GetEntryAssembly().Location + ".config");
            _configurationFileWatcher.ConfigurationChanged += _configurationFileWatcher_ConfigurationChanged;
            _configurationFileWatcher.StartWatching();
            _taskRunner = new Timer(CheckTasks, null, _timerDueTime, _timerPeriod);

            UpdateLoggers();

            Logger.Info("Opus service startup completed");
        }
		 
        /// <summary>
        /// Runs on the watcher's timer thread. If the rebuild fails, the error is logged and the
        /// service keeps whatever the list then holds.
        /// </summary>
        private void _configurationFileWatcher_ConfigurationChanged(object sender, ConfigurationFileChangedEventArgs args)
        {
            try
            {
                Logger.Debug("The configuration was changed. The task schedule will be updated to reflect that.");
                UpdateTaskList();
                UpdateLoggers();
                Logger.Info("Opus Service was successfully reconfigured.");
            }
            catch (Exception e)
            {
                Logger.Error("An error occured when updating the task list. The error is: \r\n " + e.Message, e);
            }
        }

        private void UpdateLoggers()
        {
            var log4NetConfigurator = new Logging.Log4NetConfigurator();
            log4NetConfigurator.Initialize(Assembly.GetEntryAssembly().Location);
        }

		 private void CheckTasks(object state)
        {
            lock (_taskAccessLock)
            {
                RunTasks(_tasks);
            }
        }

		 protected override void OnStop()
        {
            Logger.Info("Opus service is stopping.");
            if (_taskRunner != null)
            {
                _taskRunner.Dispose();
                _taskRunner = null;
            }
            lock (_taskAccessLock)
            {
                _tasks.Clear();
            }
            Logger.Info("Opus service is stopping.");
        }


        /// <summary>
        /// The list is cleared before refilling. A source that throws adds no tasks until a later
        /// rebuild succeeds, while the other sources still load.
        /// </summary>
        private void UpdateTaskList()
        {
            lock (_taskAccessLock)
            {
                Logger.Debug("Updating task list");
                _tasks.Clear();
                foreach (ITaskSource taskSource in _taskSources)
                {
                    try
                    {
                        _tasks.AddRange(taskSource.GetTaskList());
                    }
                    catch (Exception)
                    {
                        //an exception occured when trying to get a tasklist from a taskfactory.
                        //write the error but continue to process other factories.
                        Logger.ErrorFormat("An error occured when trying to get the task list from {0}", taskSource.SourceName);
                    }
                }
            }
        }
		 private void RunTasks(IEnumerable<IScheduledTask> tasksToRun)
       {
           // Parallel.ForEach returns only after every task has been visited. Each task decides
           // for itself, through ShouldRunNow, whether it is due.
           Parallel.ForEach(tasksToRun, RunTask);
        }

		 private void RunTask(IScheduledTask scheduledTask)
        {
            try
            {
                // Failures of the due check or of the task itself are logged for that task alone,
                // so the rest of the batch still runs.
                if (scheduledTask.ShouldRunNow())
                {
                    Logger.DebugFormat("Running task {0}.", scheduledTask.TaskName);
                    scheduledTask.RunTask();
                    Logger.DebugFormat("Task {0} successful", scheduledTask.TaskName);
                }
            }
            catch (Exception e)
            {
                Logger.Error(string.Format("The task named {0} failed. The exception causing the failure was: {1}", scheduledTask.TaskName, e.Message));
                Logger.DebugFormat("The complete exception is: \r\n: {0}", e);
            }
        }

		 /// <summary>
		 /// Runs the normal startup with no arguments, for console mode.
		 /// </summary>
		 public void Start()
		 {
			 OnStart(null);
		 }

		 protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }

            // Teardown takes the task lock, so it waits for a batch in progress before it stops
            // the runner and detaches and disposes the watcher.
            lock (_taskAccessLock)
            {
                if (_taskRunner != null)
                {
                    _taskRunner.Dispose();
                    _taskRunner = null;
                }
                if (_configurationFileWatcher != null)
                {
                    _configurationFileWatcher.ConfigurationChanged -= _configurationFileWatcher_ConfigurationChanged;
                    _configurationFileWatcher.Dispose();
                    _configurationFileWatcher = null;
                }
            }

            base.Dispose(disposing);
        }

		 #region Component Designer generated code

        ///<summary> 
        ///Required method for Designer support - do not modify 
        ///the contents of this method with the code editor.
        ///</summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            // 
            // BackGroundWorker
            // 
            this.ServiceName = "Opus service";
        }
		 #endregion
        private System.ComponentModel.IContainer components;
    }
}
