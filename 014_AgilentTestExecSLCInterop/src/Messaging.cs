/*
 * Forwards text messages to pubapi.dll. Report, trace and user-defined messages are sent one way,
 * while UserDefinedQuerySend passes a timeout in seconds and returns the native reply as a managed
 * string. Each public method calls its private import directly, strings are marshaled as ANSI, and
 * no state is kept between calls.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
    /// <summary>Interop messaging.</summary>
    public class Messaging
    {
        /// <summary>18.3</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSendReportMsg@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void ReportMsgSendUta([MarshalAs(UnmanagedType.LPStr)] String message);
        
        /// <summary>18.4</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSendTraceMsg@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void TraceMsgSendUta(String message);
        
        /// <summary>18.5</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSendUserDefinedMsg@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void UserDefinedMsgSendUta(Int32 id, String message);
        
        /// <summary>18.6</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSendUserDefinedResponse@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void UserDefinedResponseSendUta(Int32 id, String message);
        
        /// <summary>18.7</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSendUserDefinedQuery@16", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern IntPtr UserDefinedQuerySendUta(Int32 id, String message, Double timeoutSec);

        /// <summary>18.3</summary>
        static public void ReportMsgSend(String message)
        {
            // The explicit LPStr marshaling gives the same null-terminated ANSI form that
            // CharSet.Ansi gives the other imports.
            ReportMsgSendUta(message);
        }
        
        /// <summary>18.4</summary>
        static public void TraceMsgSend(String message)
        {
            TraceMsgSendUta(message);
        }
        
        /// <summary>18.5</summary>
        static public void UserDefinedMsgSend(Int32 id, String message)
        {
            // The id goes out unchanged as a 32-bit integer; this class gives it no meaning and
            // does no range check.
            UserDefinedMsgSendUta(id, message);
        }
        
        /// <summary>18.6</summary>
        static public void UserDefinedResponseSend(Int32 id, String message)
        {
            UserDefinedResponseSendUta(id, message);
        }
        
        /// <summary>18.7</summary>
        static public String UserDefinedQuerySend(Int32 id, String message, Double timeoutSec)
        {
            // The double timeout is passed through as-is; zero or negative values are not checked
            // here.
            IntPtr ptr = UserDefinedQuerySendUta(id, message, timeoutSec);
            // A zero reply pointer yields null rather than an empty string; the native text is
            // copied and not freed here.
            return Marshal.PtrToStringAnsi(ptr);
        }
    }
}
