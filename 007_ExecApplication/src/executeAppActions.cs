/*
 * Starts an external program, hiding its window unless Visible, then decides how long to wait. A
 * positive Timeout bounds the wait, and TimeoutBehavior picks what happens to a program still
 * running; otherwise WaitTillComplete chooses between an unbounded wait and an immediate return.
 * Sequence.KeepAlive runs once waiting ends.
 */
namespace ExecApplication
{
    using System;
    using System.Diagnostics;
    using Agilent.TestExecSL.CInterop;

    public class executeAppActions
    {
        public void Execute_Application(string FileName, string[] Arguments, bool Visible, bool WaitTillComplete, int Timeout, int TimeoutBehavior)
        {

            try
            {
                ProcessStartInfo processStartInfo = new ProcessStartInfo();
                processStartInfo.FileName = FileName;
                if (!Visible)
                {
                    processStartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                }
                // Elements are joined without quoting, so {"a b","c"} gives "a b c", which the
                // program sees as three arguments.
                string Argument = string.Join(" ",Arguments);
                processStartInfo.Arguments = Argument;

                Process process = new Process();
                process.StartInfo = processStartInfo;

                process.Start();

                // A positive Timeout, in milliseconds, takes precedence and WaitTillComplete is
                // then ignored; zero or negative with WaitTillComplete false returns right after
                // start.
                if (Timeout > 0)
                {
                    process.WaitForExit(Timeout);

                    if (!process.HasExited)
                    {
                        switch (TimeoutBehavior)
                        {
                            case 1:
                                Messaging.ReportMsgSend("\nWarning: executeApp action has reached its timeout threashold and \nallows application: \"" + FileName + "\" continue execution.\n");
                                break;
                            case 2:
                                process.Kill();
                                Messaging.ReportMsgSend("\nWarning: executeApp action has reached its timeout threashold and \nkill application: \"" + FileName + "\".\n");
                                break;
                            // Any other value leaves the program running with no message.
                            default:
                                break;
                        }
                    }
                }
                else if (WaitTillComplete)
                {
                    process.WaitForExit();
                }
              
                Sequence.KeepAlive();
            }
            catch(Exception e)
            {
                throw e;
            }
        }
    }
}
