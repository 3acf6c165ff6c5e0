/*
 * Turns a counter measured against a total into a whole percentage.
 */
using System;

namespace Uninstall.Objects
{
    public class ProgressCounter
    {
        public ProgressCounter()
        {
        }

        public int Total { get; set; }
        public int Counter { get; set; }
        public int Output {
            get {
                // Adds one to both sides so a zero total gives 100; for example, Total 4 and
                // Counter 1 give 200/5 = 40.
                return Convert.ToInt32((100d * (Counter + 1) / (Total + 1)));
            }
        }

        public void Increment(int i = 1)
        {
            Counter += i;

            // Clamped so incrementing never pushes Output above 100.
            if (Counter > Total)
            {
                Counter = Total;
            }
        }

        public void Clear()
        {
            Total = 0;
            Counter = 0;
        }
    }
}
