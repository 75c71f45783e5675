/*
 * Keeps a static trace log. The static constructor calls Open, which resets the ID counter,
 * creates TraceData.txt in the current directory and writes a header. Trace appends a line and
 * flushes each time, so the file length is current whenever Validate compares it with another
 * file's length. GetUniqueID hands out 1, 2, 3 and so on from the shared counter until Open resets
 * it.
 */
using System;
using System.IO;

namespace DotNetExamples
{
    public static class SimpleTrace
    {
        private static int refID;
        private static FileStream fs;
        private static StreamWriter sw;
        private static string path;

        static SimpleTrace()
        {
            Open();
        }

        public static void Open()
        {
            try
            {
                refID = 0;
                path = Environment.CurrentDirectory + @"\TraceData.txt";
                // FileMode.Create truncates an existing file. FileShare.Read lets others read it
                // while this stream writes.
                fs = new FileStream(path, FileMode.Create, FileAccess.Write, FileShare.Read);
                sw = new StreamWriter(fs);
            }
            catch (System.Exception e)
            {
                string msg = string.Format("Exception generated while trying to create StreamWriter. Exception = {0}.", e.Message);
                // Any open failure is rewrapped with the original message. Thrown from the static
                // constructor, it surfaces as a TypeInitializationException on the class's first
                // use.
                throw new System.Exception(msg);
            }
            sw.WriteLine("Trace Data for DotNetExample");
            sw.WriteLine();
            sw.WriteLine();
        }

        public static void Flush()
        {
            sw.Flush();
        }

        public static void Close()
        {
            sw.Flush();
            // After Close, Trace and Flush use a disposed writer and throw ObjectDisposedException
            // until Open is called again.
            sw.Dispose();
            fs.Dispose();
        }

        public static void Trace(string traceMsg)
        {
            sw.WriteLine(traceMsg);
            sw.Flush();
        }

        public static int GetUniqueID()
        {
            // After Open, the first call returns 1.
            refID++;
            return refID;
        }

        /// <summary>
        /// Compare two file length.
        /// </summary>
        /// <param name="compareFileName">File to be compared with SimpleTrace file.</param>
        /// <returns>True if same length, false otherwise.</returns>
        public static bool Validate(string compareFileName)
        {
            string msg;
            try
            {
                FileInfo f1 = new FileInfo(compareFileName);
                FileInfo f2 = new FileInfo(path);
                if (!f1.Exists)
                {
                    msg = string.Format("Can not open file : {0}", compareFileName);
                    throw new System.Exception(msg);
                }
                if (!f2.Exists)
                {
                    msg = string.Format("Can not open file : {0}", path);
                    throw new System.Exception(msg);
                }
                // Only lengths are compared, so two files of equal size with different text still
                // return true.
                return (f1.Length == f2.Length);
            }
            catch (System.Exception e)
            {
                // The missing-file exceptions thrown above are also caught here and rewrapped, so
                // callers see this message with the inner text appended.
                msg = string.Format("Exception encountered while attempting to compare the files {0} and {1}.  Inner Exception is {2}", compareFileName, path, e.Message);
                throw new System.Exception(msg);
            }

        }
    }
}
