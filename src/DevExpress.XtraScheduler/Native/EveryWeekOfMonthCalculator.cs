/*
 * Sets up monthly recurrences that fall on a weekday of the month. The anchor is the first day of
 * the start month, keeping the start's time of day.
 */
using System;

namespace DevExpress.XtraScheduler.Native {
	#region EveryWeekOfMonthCalculator
	public class EveryWeekOfMonthCalculator : EveryWeekOfMonthCalculatorBase {
		public EveryWeekOfMonthCalculator(RecurrenceInfo recurrenceInfo)
			: base(recurrenceInfo) {
			if (recurrenceInfo.Type != RecurrenceType.Monthly)
				Exceptions.ThrowArgumentException(@"recurrenceInfo.Type", recurrenceInfo.Type);
			DateTime start = recurrenceInfo.Start;
			this.startTimeBase = new DateTime(start.Year, start.Month, 1,
					start.Hour, start.Minute, start.Second, start.Millisecond);
			this.indexOffset = CalcIndexOffset();
		}
		protected override DateTime OffsetDate(DateTime date, int index) {
			// This moves index steps of Periodicity months: index 3 with Periodicity 2 adds 6
			// months.
			return date.AddMonths(index * this.recurrenceInfo.Periodicity);
		}
	}
	#endregion
}
