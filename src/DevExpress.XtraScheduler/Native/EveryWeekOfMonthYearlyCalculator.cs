/*
 * Yearly form of the weekday-of-month calculator. The anchor is the first day of
 * recurrenceInfo.Month in the start year, keeping the start's time of day.
 */
using System;

namespace DevExpress.XtraScheduler.Native {
	#region EveryWeekOfMonthYearlyCalculator
	public class EveryWeekOfMonthYearlyCalculator : EveryWeekOfMonthCalculatorBase {
		public EveryWeekOfMonthYearlyCalculator(RecurrenceInfo recurrenceInfo)
			: base(recurrenceInfo) {
			if (recurrenceInfo.Type != RecurrenceType.Yearly)
				Exceptions.ThrowArgumentException(@"recurrenceInfo.Type", recurrenceInfo.Type);
			DateTime start = recurrenceInfo.Start;
			this.startTimeBase = new DateTime(start.Year, recurrenceInfo.Month, 1,
				start.Hour, start.Minute, start.Second, start.Millisecond);
			this.indexOffset = CalcIndexOffset();
		}
		protected override DateTime OffsetDate(DateTime date, int index) {
			// This moves index steps of Periodicity years: index 2 with Periodicity 3 adds 6 years
			// to the anchor.
			return date.AddYears(index * this.recurrenceInfo.Periodicity);
		}
	}
	#endregion
}
