/*
 * Signals that the cloud service is throttling the client. Kpr's loops rethrow it so that it
 * reaches their caller. Its throttle details survive serialization because GetObjectData and the
 * serialization constructor use the same three keys.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Kpr {
	[Serializable]
	public class KprThrottleException : Exception {
		/// <summary>
		/// The first three constructors leave BlockedUntilUtc at DateTimeOffset.MinValue,
		/// RetryAfter at zero and RetryAfterHeaderValue null. Only the two constructors that take
		/// these values set them.
		/// </summary>
		public KprThrottleException() {
		}

		public KprThrottleException(string message) : base(message) {
		}

		public KprThrottleException(string message, Exception innerException) : base(message, innerException) {
		}

		public KprThrottleException(DateTimeOffset blockedUntilUtc, TimeSpan retryAfter, string retryAfterHeaderValue, string message)
			: base(message) {
			BlockedUntilUtc = blockedUntilUtc;
			RetryAfter = retryAfter;
			RetryAfterHeaderValue = retryAfterHeaderValue;
		}

		public KprThrottleException(DateTimeOffset blockedUntilUtc, TimeSpan retryAfter, string retryAfterHeaderValue, string message, Exception innerException)
			: base(message, innerException) {
			BlockedUntilUtc = blockedUntilUtc;
			RetryAfter = retryAfter;
			RetryAfterHeaderValue = retryAfterHeaderValue;
		}

		protected KprThrottleException(SerializationInfo info, StreamingContext context) : base(info, context) {
			if (info == null) {
				throw new ArgumentNullException("info");
			}

			// These key names must match those written in GetObjectData, because GetValue throws
			// SerializationException for a missing key.
			BlockedUntilUtc = (DateTimeOffset) info.GetValue("BlockedUntilUtc", typeof(DateTimeOffset));
			RetryAfter = (TimeSpan) info.GetValue("RetryAfter", typeof(TimeSpan));
			RetryAfterHeaderValue = info.GetString("RetryAfterHeaderValue");
		}

		public DateTimeOffset BlockedUntilUtc { get; private set; }

		public TimeSpan RetryAfter { get; private set; }

		public string RetryAfterHeaderValue { get; private set; }

		public override void GetObjectData(SerializationInfo info, StreamingContext context) {
			if (info == null) {
				throw new ArgumentNullException("info");
			}

			info.AddValue("BlockedUntilUtc", BlockedUntilUtc);
			info.AddValue("RetryAfter", RetryAfter);
			info.AddValue("RetryAfterHeaderValue", RetryAfterHeaderValue);
			base.GetObjectData(info, context);
		}
	}
}
