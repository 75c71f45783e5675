/*
 * Runs a parameterless constructor on a separate MTA thread and hands either the new object or the
 * thrown exception back to the calling thread. ConstructInstanceInThread clears the shared fields,
 * stores the ConstructorInfo, resets the event and starts ConstructInstanceStaticProc with this
 * instance as its argument. It then waits up to 20 seconds on the event. The public fields are the
 * only channel between the two threads.
 */
using System;
using System.Threading;
using System.Reflection;
using System.Reflection.Emit;
using System.Runtime.Remoting.Messaging;

class CDotNetActivity : IDisposable
{
    public EventWaitHandle manualWaitHandle ;
    public object m_pConstructedObj;
    public object m_pConstructorObj;
    public Exception m_pExceptionObj;

    public CDotNetActivity()
    {
        m_pExceptionObj = null;
        manualWaitHandle = new ManualResetEvent(false);
    }
    private void Cleanup()
    {
    }
    public object ConstructInstanceInThread(object pCon)
    {

        Exception ex;
        Thread worker;

        m_pConstructedObj = null;
        m_pExceptionObj = null;
        m_pConstructorObj = pCon;
        // Reset so that a signal left over from an earlier call does not end the wait at once.
        this.manualWaitHandle.Reset();

        worker = new Thread(new ParameterizedThreadStart(ConstructInstanceStaticProc));
        worker.SetApartmentState(ApartmentState.MTA);      //Need to dispatch with threads in the MTA so that they interleave during COM calls...

        worker.Start(this);
        // On timeout the wait just returns, and the result is whatever the fields hold at that
        // moment, normally null.
        this.manualWaitHandle.WaitOne(20000);
        ex = this.m_pExceptionObj;
        if (ex != null)
        {
            throw ex;
        }
        return m_pConstructedObj;
    }
    public static void ConstructInstanceStaticProc(object activity)
    {
        ConstructorInfo cInfo;

        // A null argument array means the constructor invoked must take no parameters.
        object[] parametersArray = null;

        // m_pConstructorObj must hold a ConstructorInfo for this cast to succeed.
        cInfo = (ConstructorInfo)((CDotNetActivity)activity).m_pConstructorObj;

        try
        {
            ((CDotNetActivity)activity).m_pConstructedObj = cInfo.Invoke(parametersArray);
            ((CDotNetActivity)activity).manualWaitHandle.Set();
        }
        catch (Exception ex)
        {
            ((CDotNetActivity)activity).m_pExceptionObj = ex;
            ((CDotNetActivity)activity).manualWaitHandle.Set();
        }
    }
    protected virtual void Dispose(bool bfreeManaged)
    {
        if (bfreeManaged)
        {
            Cleanup();
        }
    }
    public void Dispose()
    {
        Dispose(true);
        GC.SuppressFinalize(this);
    }
}
