using System;

namespace SampleProject
{
    public class RandomInRange
    {
        // Random number generator.
        private int lowValue;
        private int highValue;
        private Random randomNumGenerator;

        /// <summary>
        /// Default constructor: Set lowValue = 0 and highValue = 100.
        /// </summary>
        public RandomInRange()
        {
            // On .NET Framework a new Random is seeded from the clock, so instances created close
            // together can give the same sequence.
            randomNumGenerator = new Random();
            lowValue = 0;
            highValue = 100;
        }

        /// <summary>
        /// Constructor: Set lowValue and highValue based on passed values.
        /// </summary>
        /// <param name="initialLowValue">Low Value</param>
        /// <param name="initialHighValue">High Value</param>
        public RandomInRange(int initialLowValue, int initialHighValue)
        {
            randomNumGenerator = new Random();

            // Ensure that the low value supplied is less than the high value.
            // If not, set builtin defaults.
            if (initialLowValue < initialHighValue)
            {
                lowValue = initialLowValue;
                highValue = initialHighValue;
            }
            else
            {
                lowValue = 0;
                highValue = 100;
            }
        }

        /// <summary>
        /// Property LowValue: Ensure that the value set is less than highValue.
        /// </summary>
        public int LowValue
        {
            get
            {
                return lowValue;
            }
            set
            {
                // This keeps lowValue below highValue, which Next needs. To move both bounds above
                // the current high, set HighValue first.
                if (value < highValue)
                {
                    // New low value is ok, save it.
                    lowValue = value;
                }
                else
                {
                    // New low value is bad, tell the caller about the problem.
                    throw new Exception("LowValue must be less than HighValue.");
                }
            }
        }

        /// <summary>
        /// Property HighValue: Ensure that the value set is greater than lowValue.
        /// </summary>
        public int HighValue
        {
            get
            {
                return highValue;
            }
            set
            {
                // The new high must stay above lowValue. To move both bounds below the current
                // low, set LowValue first.
                if (value > lowValue)
                {
                    highValue = value;
                }
                else
                {
                    throw new Exception("HighValue must be greater than LowValue.");
                }
            }
        }

        /// <summary>
        /// Method GetRandomNumber: Called to get a random number in the low-through-high range of values.
        /// </summary>
        /// <returns>Random number.</returns>
        public int GetRandomNumber()
        {
            int num;

            // Random.Next excludes its upper bound, so the result is at least lowValue and at most
            // highValue - 1. With the defaults, that is 0 to 99.
            num = randomNumGenerator.Next(lowValue, highValue);

            return num;
        }

        /// <summary>
        /// Method GetRandomArray: Sets each element of an array to a random value.
        /// </summary>
        /// <param name="values">Array of numbers, will be modified with new random numbers.</param>
        public void GetRandomArray(ref int[] values)
        {
            // Local vars.
            int num;
            // A null array throws here, and an empty array is left unchanged.
            int count = values.Length;

            for (int index = 0; index < count; index++)
            {
                // Each element gets a value from lowValue up to highValue - 1, using the same
                // generator as GetRandomNumber.
                num = randomNumGenerator.Next(lowValue, highValue);
                values[index] = num;
            }
        }
    }
}
