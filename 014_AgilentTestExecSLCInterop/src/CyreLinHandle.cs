namespace Agilent.TestExecSL.CInterop
{
    /// <summary>Object handle referencing an unmanaged object in the underlying C Test API.
    /// </summary>
    public abstract class CyreLinHandle
    {
        /// <summary>
        /// Holds the raw pointer to the native object; this class never frees it, so the native
        /// object outlives this wrapper until a matching release call is made elsewhere, for
        /// example Data.Release.
        /// </summary>
        private System.IntPtr handle;

        /// <summary>Value of underlying unmanaged C Testapi Test Handle
        /// </summary>
        internal System.IntPtr Handle
        {
            // Returns the stored pointer unchanged; a zero value is passed straight to native
            // calls because no method here checks for it.
            get { return handle; }
            // Replacing the pointer retargets every later call made through this wrapper, and the
            // object it pointed to before is neither released nor tracked.
            set { handle = value; }
        }

        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinHandle(System.IntPtr handle)
        {
            // The handle is stored as given with no zero check; creator methods in this namespace
            // return null instead of building a wrapper when the native call returns IntPtr.Zero.
            this.handle = handle;
        }
    }

    /// <summary>Handle to Data object
    /// </summary>
    public class CyreLinData : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinData(System.IntPtr handle)
            : base(handle)
        {
        }

    }

    /// <summary>Handle to Test object
    /// </summary>
    public class CyreLinTest : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinTest(System.IntPtr handle)
            : base(handle)
        {
        }
    }

    /// <summary>Handle to UtaTest object
    /// </summary>
    public class CyreLinUtaTest : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinUtaTest(System.IntPtr handle)
            : base(handle)
        {
        }
    }

    /// <summary>Handle to Testplan object
    /// </summary>
    public class CyreLinTestplan : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinTestplan(System.IntPtr handle)
            : base(handle)
        {
        }
    }

    /// <summary>Handle to Selector object
    /// </summary>
    public class CyreLinSelector : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinSelector(System.IntPtr handle)
            : base(handle)
        {
        }
    }

    /// <summary>Handle to Action object
    /// </summary>
    public class CyreLinAction : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinAction(System.IntPtr handle)
            : base(handle)
        {
        }

    }

    /// <summary>Handle to ParmBlock object
    /// </summary>
    public class CyreLinParmBlock : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinParmBlock(System.IntPtr handle)
            : base(handle)
        {
        }
    }

    /// <summary>Handle to Parm object
    /// </summary>
    public class CyreLinParm : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinParm(System.IntPtr handle)
            : base(handle)
        {
        }
    }

    /// <summary>Handle to Sequence object
    /// </summary>
    public class CyreLinSequence : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinSequence(System.IntPtr handle)
            : base(handle)
        {
        }
    }

    /// <summary>Handle to Module object
    /// </summary>
    public class CyreLinModule : CyreLinHandle
    {
        /// <summary>
        /// Wraps an existing unmanaged Module object handle
        /// </summary>
        /// <param name="handle"></param>
        public CyreLinModule(System.IntPtr handle)
            : base(handle)
        {
        }
    }

    /// <summary>Handle to Inst object
    /// </summary>
    public class CyreLinInst : CyreLinHandle
    {
        /// <summary>
        /// Wraps an existing unmanaged Inst object handle
        /// </summary>
        /// <param name="handle"></param>
        public CyreLinInst(System.IntPtr handle)
            : base(handle)
        {
        }

    }

    /// <summary>Handle to MeasureDefinition object
    /// </summary>
    public class CyreLinMeasDef : CyreLinHandle
    {
        /// <summary>
        /// Constructor is internal only since these objects can only be created by calling other internal TestExecCore code
        /// </summary>
        /// <param name="handle"></param>
        internal CyreLinMeasDef(System.IntPtr handle)
            : base(handle)
        {
        }
    }

}
