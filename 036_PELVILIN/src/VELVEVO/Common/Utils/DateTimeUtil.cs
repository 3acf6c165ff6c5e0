using System;

namespace VELVEVO.Common.Utils
{
    public static class DateTimeUtil
    {
        /// <summary>
        /// MinValue and MaxValue stand for "no date", as in FormatUtil.FormatDate.
        /// </summary>
        public static bool ValidDate(DateTime date)
        {
            return date > DateTime.MinValue && date < DateTime.MaxValue;
        }

        /// <summary>
        /// A server time is universal time; a date marked Local is left as it is and "no date"
        /// stays "no date".
        /// </summary>
        public static DateTime DateTimeToLocal(DateTime serverDate)
        {
            if (!ValidDate(serverDate) || serverDate.Kind == DateTimeKind.Local)
            {
                return serverDate;
            }
            return DateTime.SpecifyKind(serverDate, DateTimeKind.Utc).ToLocalTime();
        }
    }
}
