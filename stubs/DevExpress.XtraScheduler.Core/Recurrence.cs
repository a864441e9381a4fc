// Stands in for RecurrenceInfo and the recurrence calculator bases (XtraScheduler core) that the Native calculators derive from.
using System;

namespace DevExpress.XtraScheduler {
	public enum RecurrenceType { Daily, Weekly, Monthly, Yearly }

	public class RecurrenceInfo {
		public RecurrenceInfo() { Periodicity = 1; DayNumber = 1; Month = 1; WeekOfMonth = WeekOfMonth.First; }
		public RecurrenceType Type { get; set; }
		public DateTime Start { get; set; }
		public int Periodicity { get; set; }
		public int Month { get; set; }
		public int DayNumber { get; set; }
		public WeekOfMonth WeekOfMonth { get; set; }
		public DayOfWeek DayOfWeek { get; set; }
	}
}

namespace DevExpress.XtraScheduler.Native {
	public static class Exceptions {
		public static void ThrowArgumentException(string propName, object val) {
			throw new ArgumentException(String.Format("Invalid value {0} for {1}", val, propName), propName);
		}
	}

	/// <summary>
	/// The base of the Native recurrence calculators: startTimeBase is the first period's base date;
	/// indexOffset is 1 when that period's occurrence falls before Start.
	/// </summary>
	public abstract class RecurrenceCalculatorBase {
		protected RecurrenceInfo recurrenceInfo;
		protected DateTime startTimeBase;
		protected int indexOffset;
		protected RecurrenceCalculatorBase(RecurrenceInfo recurrenceInfo) {
			this.recurrenceInfo = recurrenceInfo;
		}
		/// <summary>The date of occurrence number index, 0 being the first on or after Start.</summary>
		public abstract DateTime CalcOccurrenceDate(int index);
	}

	/// <summary>Occurrences on day DayNumber of the period's month (the month's last day when it is shorter).</summary>
	public abstract class EveryDayNumberCalculatorBase : RecurrenceCalculatorBase {
		protected EveryDayNumberCalculatorBase(RecurrenceInfo recurrenceInfo) : base(recurrenceInfo) { }
		protected abstract DateTime OffsetDate(DateTime date);
		public override DateTime CalcOccurrenceDate(int index) {
			DateTime month = startTimeBase;
			for (int i = 0; i < index + indexOffset; i++)
				month = OffsetDate(month);
			return month.AddDays(Math.Min(recurrenceInfo.DayNumber, DateTime.DaysInMonth(month.Year, month.Month)) - 1);
		}
	}

	/// <summary>Occurrences on the WeekOfMonth-th DayOfWeek of the period's month (Fifth: the last one).</summary>
	public abstract class EveryWeekOfMonthCalculatorBase : RecurrenceCalculatorBase {
		protected EveryWeekOfMonthCalculatorBase(RecurrenceInfo recurrenceInfo) : base(recurrenceInfo) { }
		protected abstract DateTime OffsetDate(DateTime date, int index);
		protected int CalcIndexOffset() {
			return CalcDateInMonth(startTimeBase) < recurrenceInfo.Start ? 1 : 0;
		}
		public override DateTime CalcOccurrenceDate(int index) {
			return CalcDateInMonth(OffsetDate(startTimeBase, index + indexOffset));
		}
		DateTime CalcDateInMonth(DateTime monthStart) {
			int days = DateTime.DaysInMonth(monthStart.Year, monthStart.Month);
			int first = ((int)recurrenceInfo.DayOfWeek - (int)monthStart.DayOfWeek + 7) % 7;
			int day = first + 7 * ((int)recurrenceInfo.WeekOfMonth - 1);
			while (day >= days)
				day -= 7;
			return monthStart.AddDays(day);
		}
	}
}
