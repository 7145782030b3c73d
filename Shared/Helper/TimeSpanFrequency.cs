/*
 * Records timestamps and keeps the gaps between consecutive ones, in whole milliseconds, when a
 * gap is at most 2000 ms. FrequencyList and Time both count how often each gap occurs. Time
 * averages the two most frequent gaps, weighted by their counts.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Shared.Helper
{
    public class TimeSpanFrequency
    {
        DateTime? lastTime;
        List<int> list;
        public TimeSpanFrequency()
        {
            list = new List<int>();
        }

        public void AddTime(DateTime d)
        {
            // The first call only stores the time, because there is no earlier time to measure
            // from.
            if (this.lastTime != null)
            {
                var ts = d.Subtract(this.lastTime.Value);
                // Longer gaps are dropped, but lastTime still moves on, so the next gap is
                // measured from this call.
                if (ts.TotalMilliseconds <= 2000)
                {
                    // The cast truncates, so a 1500.7 ms gap is stored as 1500.
                    list.Add((int)ts.TotalMilliseconds);
                }
            }

            this.lastTime = d;
        }

        /// <summary>
        /// Gets the frequency list of all occured cycle times (ms)
        /// </summary>
        public Dictionary<int, int> FrequencyList
        {
            get
            {
                Dictionary<int, int> d = new Dictionary<int, int>();
                foreach(int i in this.list)
                {
                    if (!d.ContainsKey(i))
                        d.Add(i, 1);
                    else
                        d[i]++;
                }
                // OrderBy is stable, so gaps with equal counts keep their first-seen order.
                var items = from pair in d
                            orderby pair.Value descending
                            select pair;
                
                var result = new Dictionary<int, int>();
                foreach (var item in items)
                {
                    result.Add(item.Key, item.Value);
                }

                return result;
            }
        }
        /// <summary>
        /// Gets the medium of the most occurring cycle times
        /// </summary>
        public int Time
        {
            get
            {
                //calculates time
                Dictionary<int, int> d = new Dictionary<int, int>();
                foreach (int i in this.list)
                {
                    if (!d.ContainsKey(i))
                        d.Add(i, 1);
                    else
                        d[i]++;
                }
                var items = from pair in d
                            orderby pair.Value descending
                            select pair;
                
                var sorted = new Dictionary<int, int>();
                foreach (var item in items)
                {
                    sorted.Add(item.Key, item.Value);
                }

                int weightedSum = 0;
                int occurrences = 0;
                int countIndex = 0;
                

                // Example: gaps 100, 100, 100, 120, 200 give the pairs 100:3 and 120:1. The result
                // is (300+120)/4 = 105.
                foreach (var item in sorted)
                {
                    occurrences += item.Value;
                    weightedSum += item.Value * item.Key;
                    countIndex++;
                    if (countIndex >= 2) //take only the two top elements
                    {
                        break;
                    }
                }

                // With no recorded gaps occurrences is 0, and the time is 0.
                return (int)Math.Round(occurrences == 0 ? 0 : (double)weightedSum / occurrences);
            }
        }
    }
}
