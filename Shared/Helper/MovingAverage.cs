/*
 * Averages the newest values of a stream over a window that ClearAndPushNextValue sets, keeping
 * them in a fixed 25-slot ring buffer. Until that call sets a nonzero window, PushNextValue
 * returns its input unchanged.
 */
namespace Shared.Helper
{
    public class MovingAverage
    {
        private double[] _dataArray;
        private int _averageCount;
        private int _index;

        public MovingAverage()
        {
            _dataArray = new double[25];
            _index = 0;
        }

        /// <summary>
        /// A window of 0 returns value and leaves the buffer alone. Otherwise every slot is filled
        /// with value, so the first average equals it with no warm-up; slot 0 counts as newest and
        /// _index moves to 1. Example: (10, 4) returns 10, then PushNextValue(20) writes slot 1 and
        /// averages slots 1, 0, 24 and 23 to 12.5.
        /// </summary>
        public double ClearAndPushNextValue(double value, ushort averageCount)
        {
            _averageCount = averageCount;
            if (_averageCount == 0)
                return value;

            _index = 0;
            for (int i = 0; i < 25; i++)
            {
                _dataArray[i] = value;
            }
            _index++;

            return GetAverageValue();
        }

        public double PushNextValue(double value)
        {
            if (_averageCount <= 0)
                return value;

            // _index is always below 25 here, so the write stays inside the array.
            _dataArray[_index] = value;
            _index++;

            if (_index >= 25)
                _index = 0;

            return GetAverageValue();
        }

        private double GetAverageValue()
        {
            double sum = 0.0;
            // Walks back from the newest value and wraps negative indices by adding 25.
            for (int i = 0; i < _averageCount; i++)
            {
                int idx = _index - i - 1;
                if (idx < 0)
                    idx += 25;

                sum += _dataArray[idx];
            }

            return sum / _averageCount;
        }
    }

}
