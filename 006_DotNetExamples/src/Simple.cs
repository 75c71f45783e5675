using System;
using System.Windows.Forms;


namespace DotNetExamples
{
    /// <summary>
    /// External Library support class intended to be used in TestExec.
    /// </summary>
    public class Simple : IDisposable
    {
        private bool disposed = false;

        public int id;

        #region "Constructors"


        /// <summary>
        /// Default constructor.
        /// </summary>
        public Simple()
        {
            // Each instance takes the next number from the shared counter, giving 1, 2, 3 in
            // creation order after the trace file opens.
            id = SimpleTrace.GetUniqueID();
            SimpleTrace.Trace(String.Format("Default ctor - ID = {0}", id));
        }

        /// <summary>
        /// msg is not used; only the constructor kind and the ID reach the trace.
        /// </summary>
        public Simple(String msg)
        {
            id = SimpleTrace.GetUniqueID();
            SimpleTrace.Trace(String.Format("String ctor - ID = {0}", id));
        }


        #endregion


        #region "Overloaded Functions in Different Types for Testing"

        public int Add(int x, int y)
        {
            SimpleTrace.Trace("Add(2) called");
            return x + y;
        }

        public void VoidTest()
        {
            SimpleTrace.Trace("VoidTest called");
            int y = 1;
            y = y + 1;
        }


        /// <summary>
        /// The sum goes out through result while the return value is always 1 as a status code.
        /// </summary>
        public int Add(int x, int y, out int result)
        {
            SimpleTrace.Trace("Add(3) called");
            result = x + y;
            return 1;
        }

        public int AddRef(int x, int y, ref int result)
        {
            SimpleTrace.Trace("AddRef called");
            result = x + y;
            return 1;
        }

        public int AddReal(double x, double y, out double result)
        {
            // The trace text reads "Add called", which sets this apart from the Add(2) and Add(3)
            // lines in the trace.
            SimpleTrace.Trace("Add called");
            result = x + y;
            return 1;
        }

        public int SomeTypes(ref int x, ref double y, ref string msg)
        {
            SimpleTrace.Trace("SomeTypes(3) called");
            x = x + 1;
            y = y + 1.0;
            // The text is appended with no separator, so "abc" becomes "abcAdditional Message".
            msg = msg + "Additional Message";
            return 1;
        }

        public int SomeTypes(int x, double y, string msg, out int xOut, out double yOut, out string msgOut)
        {
            SimpleTrace.Trace("SomeTypes(6) called");
            xOut = x + 1;
            yOut = y + 1.0;
            msgOut = msg + " : Hello From C#";
            return 1;
        }

        public int DoubleArrIn(int x, double y, double[] vals)
        {
            SimpleTrace.Trace("DoubleArrIn called");
            // A null array throws here, after the trace line has been written.
            return vals.Length;
        }

        public int DoubleArrInOut(int x, double y, double[] vals, out int xOut, out double yOut, out double[] valsOut)
        {
            SimpleTrace.Trace("DoubleArrInOut called");
            xOut = x + 1;
            yOut = y + 1.0;
            // Works on a copy so the caller's array stays unchanged; only element 0 is changed,
            // for example {1, 2} becomes {11, 2}.
            valsOut = new double[vals.Length];
            System.Array.Copy(vals, valsOut, vals.Length);
            if (valsOut.Length > 0)
                valsOut[0] = valsOut[0] + 10;
            return 1;
        }


        public int DoubleArrOut(out double[] valsOut)
        {
            SimpleTrace.Trace("DoubleArrOut called");
            // The fixed seed makes the 1000 values the same on every call, so the output can be
            // compared between runs.
            Random r = new Random(1019234);
            valsOut = new double[1000];
            for (int i = 0; i < valsOut.Length; i++)
            {
                valsOut[i] = r.NextDouble();
            }
            return 1;
        }

        public int DoubleArrRef(ref double[] vals)
        {
            SimpleTrace.Trace("DoubleArrRef called");
            for (int i = 0; i < vals.Length; i++)
            {
                vals[i] = vals[i] + 1.0;
            }
            return 1;
        }

        public int FillDoubleArray(int size, double initialVal, out double[] vals)
        {
            SimpleTrace.Trace("FillDoubleArray called");
            // A negative size throws; a size of zero gives an empty array.
            vals = new double[size];
            for (int i = 0; i < vals.Length; i++)
            {
                vals[i] = initialVal;
            }
            return 1;
        }


        public int CreateIncrementedArray(double incrementVal, double[] vals, out double[] outVals)
        {
            SimpleTrace.Trace("CreateIncrementedArray called");
            outVals = new double[vals.Length];
            for (int i = 0; i < vals.Length; i++)
            {
                outVals[i] = vals[i] + incrementVal;
            }
            return 1;
        }

        public int FillArray(ref int[] values)
        {
            SimpleTrace.Trace("FillArray called");

            // The array is filled in place with its own indices, so a length of 4 becomes {0, 1,
            // 2, 3}.
            int maxSize = values.Length;
            for (int i = 0; i < maxSize; i++)
            {
                values[i] = i;
            }
            return 1;
        }

        public int FillStringArray(ref string[] values)
        {
            SimpleTrace.Trace("FillStringArray called");

            int maxSize = values.Length;
            for (int i = 0; i < maxSize; i++)
            {
                values[i] = "hello";
            }
            return 1;
        }


        /// <summary>
        /// Shows an edit dialog for x and y in edit mode, otherwise adds them.
        /// </summary>
        /// <param name="x">.NET int type x.</param>
        /// <param name="y">.NET int type y.</param>
        /// <param name="operationMode">.NET out string type returned through TestExec external.</param>
        /// <param name="iEditMode">.NET in numeric type representing the state to be in.</param>
        /// <returns>Returns x + y if not in EditMode, 0 otherwise.</returns>
        public int EditAndRunExample(ref int x, ref int y, out string operationMode, int iEditMode)
        {
            SimpleTrace.Trace("EditAndRunExample called");
            // Any value other than 1 runs the addition instead of opening the dialog.
            if (iEditMode == 1)    // External libraries translate any "true" to '1'.
            {
                operationMode = "Edit";
                EditForm frmEditMode = new EditForm(x, y);
                DialogResult result = frmEditMode.ShowDialog();
                // On Cancel, x and y keep the values they came in with.
                if (result == DialogResult.OK)
                {
                    x = frmEditMode.x;
                    y = frmEditMode.y;
                }
                // The form is disposed whether OK or Cancel was chosen, after its values have been
                // read.
                frmEditMode.Dispose();
                return 0;
            }
            else
            {
                operationMode = "Run";
                return x + y;
            }
        }

        #endregion



        #region "Destructor Support"
        /// <summary>
        /// .NET internal routine to free up resources ~ recommended call in .NET.
        /// </summary>
        public void Dispose()
        {
            SimpleTrace.Trace(String.Format("Dispose called with ID = {0}", id));
            // Traces before disposing, so each ID shows a dispose line only when Dispose is called
            // explicitly, never from the finalizer.
            Dispose(true);
            // Take yourself off of the Finalization queue 
            // to prevent finalization code for this object
            // from executing a second time.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Internal .NET routine to free up resources.
        /// </summary>
        /// <param name="disposing">.NET Framework determined attribute.</param>
        protected virtual void Dispose(bool disposing)
        {
            // Check to see if Dispose has already been called.
            if (!this.disposed)
            {
                // Resources would be released here.
            }
            // Set outside the check, so repeated calls leave the flag true and do no further work.
            disposed = true;
        }

        /// <summary>
        /// For training purposes -- .NET internal routine to make sure resources are freed up.
        /// </summary>
        ~Simple()
        {
            // Do not re-create Dispose clean-up code here.
            // Calling Dispose(false) is optimal for readability and maintainability.
            Dispose(false);
        }
        #endregion

    }

}
