/*
 * Declares one configuration element with a required connection string, integer Id, batch size and
 * nested schedule element. Each value is read and written through the base class's keyed property
 * store, so the .NET configuration system parses and validates it.
 */
using System.Configuration;
using Rallavik.Service.Scheduling;

namespace Rallavik.Kpr {
	public class KprConfiguration : ConfigurationElement {
		[ConfigurationProperty("ConnectionString", IsRequired = true)]
		public string ConnectionString {
			get { return (string)this["ConnectionString"]; }
			set { this["ConnectionString"] = value; }
		}

		[ConfigurationProperty("Id", IsRequired = true)]
		public int Id {
			get { return (int)this["Id"]; }
			set { this["Id"] = value; }
		}

		[ConfigurationProperty("BatchSize", IsRequired = true)]
		public int BatchSize {
			get { return (int)this["BatchSize"]; }
			set { this["BatchSize"] = value; }
		}

		[ConfigurationProperty("Schedule", IsRequired = true)]
		public ScheduleConfiguration Schedule {
			get { return (ScheduleConfiguration)this["Schedule"]; }
			set { this["Schedule"] = value; }
		}

		/// <summary>
		/// An element created without an Id is keyed as 0 until the loader assigns one.
		/// </summary>
		public KprConfiguration() {
			Id = 0;
		}
	}
}
