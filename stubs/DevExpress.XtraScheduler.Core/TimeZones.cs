// Stands in for TimeZoneId and WeekOfMonth (XtraScheduler core).
namespace DevExpress.XtraScheduler {
	public enum TimeZoneId { Custom, Greenwich }
	public enum WeekOfMonth { None = 0, First = 1, Second = 2, Third = 3, Fourth = 4, Fifth = 5 }
}
