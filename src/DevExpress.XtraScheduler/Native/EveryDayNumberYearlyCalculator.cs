/*
 * Computes yearly recurrences on a fixed month and day number. The constructor builds a base date
 * in the start year, and OffsetDate steps it by Periodicity years.
 */
using System;

namespace DevExpress.XtraScheduler.Native {
	#region EveryDayNumberYearlyCalculator
	public class EveryDayNumberYearlyCalculator : EveryDayNumberCalculatorBase {
		public EveryDayNumberYearlyCalculator(RecurrenceInfo recurrenceInfo)
			: base(recurrenceInfo) {
			if (recurrenceInfo.Type != RecurrenceType.Yearly)
				Exceptions.ThrowArgumentException(@"recurrenceInfo.Type", recurrenceInfo.Type);
			DateTime start = recurrenceInfo.Start;
			// If the recurrence date falls before the start date in that year, indexOffset is 1.
			// For example, a March 10 start with February 5 skips the start year, while March 15
			// gives 0.
			if (recurrenceInfo.Month < start.Month || (recurrenceInfo.Month == start.Month && recurrenceInfo.DayNumber < start.Day))
				this.indexOffset = 1;
			else
				this.indexOffset = 0;
			// The base date is the first day of the recurrence month, keeping the start's time of
			// day.
			this.startTimeBase = new DateTime(start.Year, recurrenceInfo.Month, 1,
					start.Hour, start.Minute, start.Second, start.Millisecond);
		}
		protected override DateTime OffsetDate(DateTime date) {
			return date.AddYears(this.recurrenceInfo.Periodicity);
		}
	}
	#endregion
}
