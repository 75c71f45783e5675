using System;
using System.Runtime.Remoting;
using System.Diagnostics;

    /// <summary>
    /// This class is a wrapper for objects added by the user.  
    /// It is risky to send an insecure object back to the parent
    /// AppDomain.  This wrapper ensures the parentAppDomain will
    /// not crash by receiving an unsafe object.
    /// </summary>
    class ActionObjectWrapper : MarshalByRefObject, IDisposable
    {
        /// <summary>
        /// The wrapped object stays in this AppDomain; callers in another domain reach it only
        /// through this MarshalByRefObject proxy.
        /// </summary>
        private Object m_obj;

        public ActionObjectWrapper(Object pObj)
        {
            m_obj = pObj;
        }

        private void DisposeManagedResources()
        {
            IDisposable disposable;
            // Only objects that implement IDisposable are disposed; anything else is just released
            // by clearing the reference.
            if (m_obj != null &&
                typeof(IDisposable).IsAssignableFrom(m_obj.GetType()))
            {
                disposable = m_obj as IDisposable;
                if (disposable != null)
                {
                    disposable.Dispose();
                }
            }
            // After disposal the wrapper reports IsNull, so a disposed wrapper cannot be used as
            // an instance for a non-static member.
            m_obj = null;
        }

        private void DisposeUnmanagedResources()
        {
            m_obj = null;
        }

        /// <summary>
        /// Fully qualified name of type wrapped in this class instance.
        /// </summary>
        public String ObjectTypeName
        {
            // Returns an empty string rather than null for a null object, so remote callers can
            // read a name without a null check.
            get
            {
                if (m_obj != null)
                    return m_obj.GetType().FullName;
                return String.Empty;
            }
        }

        /// <summary>
        /// Fully qualified name of assembly type is defined in.
        /// </summary>
        public String ObjectTypeAssemblyName
        {
            get
            {
                if (m_obj != null)
                    return m_obj.GetType().Assembly.FullName;
                return String.Empty;
            }
        }

        /// <summary>
        /// Returns the wrapped object.
        /// </summary>
        public Object Instance
        {
            get
            {
                return m_obj;
            }
        }

        /// <summary>
        /// Helps to know when passing a null reference.
        /// </summary>
        public bool IsNull
        {
            get { return (m_obj == null); }
        }

        /// <summary>
        /// Determines if the wrapped object is an enumeration.
        /// </summary>
        public bool IsEnum
        {
            get 
            {
                if (m_obj == null)
                    return false;
                else
                    return m_obj.GetType().IsEnum;
            }
        }

        /// <summary>
        /// Returns the string value of the enum.
        /// </summary>
        public String GetEnumValueName()
        {
            // Callers must check IsEnum first; in release builds a null object would throw inside
            // GetType instead.
            Debug.Assert(m_obj != null);
            Debug.Assert(m_obj.GetType().IsEnum);
            return Enum.GetName(m_obj.GetType(), m_obj);
        }

        /// <summary>
        /// Requires a non-null enum object; returns null, not an empty array, when the enum type
        /// declares no values.
        /// </summary>
        public Array GetEnumArray()
        {
            Array enumValues = Enum.GetValues(m_obj.GetType());
            int n = enumValues.Length;
            if (n > 0)
            {
                Array strings = Array.CreateInstance(typeof(String), n);
                for (int i = 0; i < n; i++)
                {
                    // Each array element is the value's ToString form, which is the member name
                    // for defined enum values.
                    String str = enumValues.GetValue(i).ToString();
                    strings.SetValue(str, i);
                }
                return strings;
            }
            else
                return null;
        }

        #region IDisposable implementation

        /// <summary>
        /// Lets Dispose still run and handle corrupted-state exceptions raised by the wrapped
        /// object's Dispose.
        /// </summary>
        [System.Runtime.ExceptionServices.HandleProcessCorruptedStateExceptions]
        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                DisposeManagedResources();
            }
            else
            {
                DisposeUnmanagedResources();
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
    }
