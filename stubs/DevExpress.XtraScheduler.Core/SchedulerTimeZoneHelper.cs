// Stands in for DevExpress.XtraScheduler.Native.SchedulerTimeZoneHelper (XtraScheduler core).
using System.Collections;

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
