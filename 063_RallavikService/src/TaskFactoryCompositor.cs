/*
 * Discovers ITaskSource implementations with MEF by scanning the directory that holds this class's
 * assembly and importing every export into Factories. Failures are logged with detail, including
 * each type loader exception, and then rethrown. Because nothing catches them, startup stops
 * rather than continuing without sources.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.Composition;
using System.ComponentModel.Composition.Hosting;
using System.IO;
using System.Reflection;
using log4net;

namespace Rallavik.Service
{
	public class TaskFactoryCompositor
	{
		private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

		/// <summary>
		/// Filled by ComposeParts. It stays null until a composition succeeds.
		/// </summary>
		[ImportMany]
		public IEnumerable<ITaskSource> Factories { get; set; }

        public IEnumerable<ITaskSource> FindAvailiableTaskSources()
		{
			try
			{
				//Find the directory of the Opus.Service assembly
				string firstPartDirLookupDir = Path.GetDirectoryName(Assembly.GetAssembly(typeof(TaskFactoryCompositor)).Location);

				//Scan the directory of Opus.Service
                using (var catalog = new AggregateCatalog())
				{
					// Only the assemblies directly in this directory are scanned, not its
					// subdirectories.
					catalog.Catalogs.Add(new DirectoryCatalog(firstPartDirLookupDir));
					using (var container = new CompositionContainer(catalog))
					{
						try
						{
							// Composition errors are rethrown so the handler below logs them
							// instead of returning null Factories.
							container.ComposeParts(this);
						}
						catch (CompositionException compositionException)
						{
						    Logger.ErrorFormat("Composition of Task factories failed. Exception was:\r\n\r\n{0}", compositionException);
						    throw;
						}
					}
				}
				return Factories;
			}
			catch (ReflectionTypeLoadException rtle)
			{
				Logger.ErrorFormat("A ReflectionTypeLoadException was thrown when trying to load Task factories from availiable composition containers. Exception was:\r\n\r\n{0}", rtle);
				// LoaderExceptions holds the per-type failures that the outer message does not
				// show. They are joined without separators.
				Logger.ErrorFormat("The typeloader exceptions responsible were:\r\n\r\n{0}", string.Concat((object[])rtle.LoaderExceptions));
				throw;
			}
			catch (Exception e)
			{
				Logger.ErrorFormat("Failed to load Task factories from availiable composition containers. Exception was {0}", e);
				throw;
			}
		}
	}
}
