using System.Collections;

namespace DevExpress.XtraScheduler {
	public enum TimeZoneId { Custom, Greenwich }
	public enum WeekOfMonth { None = 0, First = 1, Second = 2, Third = 3, Fourth = 4, Fifth = 5 }
}

namespace DevExpress.XtraScheduler.Native {
	/// <summary>
	/// The predefined zones a SchedulerTimeZone can be set to by Id; Greenwich is the one defined here.
	/// </summary>
	public class SchedulerTimeZoneHelper {
		static readonly SchedulerTimeZoneHelper instance = new SchedulerTimeZoneHelper();
		readonly Hashtable timeZonesHT = new Hashtable();
		SchedulerTimeZoneHelper() {
			SchedulerTimeZone greenwich = SchedulerTimeZone.CreateGreenwichTimeZone();
			timeZonesHT[greenwich.Id] = greenwich;
		}
		public static SchedulerTimeZoneHelper Instance { get { return instance; } }
		public Hashtable TimeZonesHT { get { return timeZonesHT; } }
	}
}
