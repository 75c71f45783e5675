/*
 * Wraps the symbol table for callers that pass only names and plain values. Each getter and setter
 * looks the name up in the "SequenceLocals" scope and reads or writes it as Int32, Real64 or
 * string. A missing symbol gives a default value on get (0, 0.0 or an empty string) and a 0
 * instead of 1 on set. PollTillAbort blocks until the sequence reports an operator abort.
 */
using System;

using Agilent.TestExecSL.CInterop;

namespace DotNetExamples
{
    /// <summary>
    /// A class to use TestExec interop library
    /// </summary>
    public class UseTestExec
    {
        public UseTestExec()
        {
        }

        public Int32 GetInt32Symbol(String symbolName)
        {
            CyreLinData symbolData;
            symbolData = SymbolTable.DataFind(symbolName, false, "SequenceLocals", false);
            // A stored 0 and a missing symbol look the same to the caller of this getter.
            if (symbolData == null)
                return 0;
            return Data.Int32ValueGet(symbolData);
        }

        public Int32 SetInt32Symbol(String symbolName, Int32 value)
        {
            CyreLinData symbolData;
            symbolData = SymbolTable.DataFind(symbolName, false, "SequenceLocals", false);
            if (symbolData == null)
                return 0;
            // The setter returns 1 only after the lookup succeeded and the value was written.
            Data.Int32ValueSet(symbolData, value);
            return 1;
        }

        public double GetReal64Symbol(String symbolName)
        {
            CyreLinData symbolData;
            symbolData = SymbolTable.DataFind(symbolName, false, "SequenceLocals", false);
            if (symbolData == null)
                return 0.0;
            return Data.Real64ValueGet(symbolData);
        }

        public int SetReal64Symbol(String symbolName, double value)
        {
            CyreLinData symbolData;
            symbolData = SymbolTable.DataFind(symbolName, false, "SequenceLocals", false);
            if (symbolData == null)
                return 0;
            Data.Real64ValueSet(symbolData, value);
            return 1;
        }

        public string GetStringSymbol(String symbolName)
        {
            CyreLinData symbolData;
            String aString;
            symbolData = SymbolTable.DataFind(symbolName, false, "SequenceLocals", false);
            // A missing symbol yields an empty string, matching the numeric getters'
            // default-on-miss rule.
            if (symbolData == null)
                return "";
            aString = Data.StringValueGet(symbolData);
            return aString;
        }

        public Int32 SetStringSymbol(String symbolName, string value)
        {
            CyreLinData symbolData;
            symbolData = SymbolTable.DataFind(symbolName, false, "SequenceLocals", false);
            if (symbolData == null)
                return 0;
            Data.StringValueSet(symbolData, value);
            return 1;
        }

        /// <summary>
        /// The loop calls KeepAlive with no pause between checks and returns 1 once IsOperatorAbort
        /// is true.
        /// </summary>
        public int PollTillAbort(int waitTime)
        {
            while (!Sequence.IsOperatorAbort())
            {
                Sequence.KeepAlive();
            }
            return 1;
        }

    }
}
