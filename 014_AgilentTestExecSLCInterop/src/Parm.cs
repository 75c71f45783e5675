using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
    /// <summary>
    /// Helper class for manipulation of Parm unmanaged object
    /// </summary>
    public class Parm
    {

        #region UTA imports

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmCreate@8")]
        static private extern System.IntPtr Create(string name, string type);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmCopy@4")]
        static private extern System.IntPtr Copy(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmGetName@4")]
        static private extern System.IntPtr NameGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmSetName@8")]
        static private extern void NameSet(System.IntPtr handle, string name);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmGetTypeName@4")]
        static private extern System.IntPtr TypeNameGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmGetType@4")]
        static private extern string TypeGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmSetType@8")]
        static private extern void TypeSet(System.IntPtr handle, string type);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmGetData@4")]
        static private extern System.IntPtr DataGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaParmSetData@8")]
        static private extern void DataSet(System.IntPtr hParm, System.IntPtr hData);
        #endregion

        #region Object level operations on UTA Parms
        /// <summary>Create an instance of a Parm object</summary>
        /// <param name="name">Name of Parm</param>
        /// <param name="type">Type of Parm</param>
        /// <returns>CyreLinParm managed handle</returns>
        static public CyreLinParm Create(string name, Data.Types type)
        {
            // Parm types use the same full class names as Data, so the two enums must stay in
            // step.
            string typeName = Data.DataTypeToUtaTypeString(type);
            // The name and type travel as ANSI strings; a zero result turns into null below.
            System.IntPtr result = Create(name, typeName);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinParm(result);
            }
        }

        /// <summary>Copy a Parm</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>Copy of Parm object</returns>
        static public CyreLinParm Copy(CyreLinParm handle)
        {
            // A zero result from the core becomes null. On success the copy is a separate native
            // object with its own handle.
            System.IntPtr result = Copy(handle.Handle);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinParm(result);
            }
        }

        /// <summary>Get the name of the parm</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>Name of parm</returns>
        static public string NameGet(CyreLinParm handle)
        {
            System.IntPtr result = NameGet(handle.Handle);

            // Copies the name out; the pointer is not freed here, so the core keeps ownership of
            // it.
            return Marshal.PtrToStringAnsi(result);
        }

        /// <summary>Set the name of the parm</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <param name="name">Name of parm</param>
        static public void NameSet(CyreLinParm handle, string name)
        {
            NameSet(handle.Handle, name);
        }

        /// <summary>Determine the type of the parm. This function provides a name suitable for end-user's consumption</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>Name of parm type</returns>
        static public string TypeNameGet(CyreLinParm handle)
        {
            System.IntPtr result = TypeNameGet(handle.Handle);

            // Returns the bare type name exactly as the core gives it, without the "CUta" prefix
            // that TypeGet adds.
            return Marshal.PtrToStringAnsi(result);
        }

        /// <summary>Determine the type of the <paramref name="handle"/> parm</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>Parm type</returns>
        static public Data.Types TypeGet(CyreLinParm handle)
        {
            // Uses the type-name entry point rather than the type entry point, and then adds the
            // prefix back, in the same way as Data.TypeGet.
            System.IntPtr result = TypeNameGet(handle.Handle);
            string type = Marshal.PtrToStringAnsi(result);

            return Data.DataTypeFromUtaTypeString("CUta" + type);
        }

        /// <summary>Set the type of the parameter</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <param name="type">Test API Parm type</param>
        static public void TypeSet(CyreLinParm handle, Data.Types type)
        {
            string utaType = Data.DataTypeToUtaTypeString(type);
            // Only the Parm's declared type changes; whether its attached Data object is changed
            // as well depends on the core.
            TypeSet(handle.Handle, utaType);
        }

        /// <summary>Get the Data object referenced by the parameter</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>Handle to the Data object value referenced at the time of the call</returns>
        static public CyreLinData DataGet(CyreLinParm handle)
        {
            // Each call wraps the returned pointer in a new CyreLinData, so two calls give two
            // separate wrappers for the same object; releasing one affects what the other refers
            // to.
            System.IntPtr result = DataGet(handle.Handle);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }
        }

        /// <summary>Change the primary Data object attached to the parameter</summary>
        /// <param name="parmHandle">CyreLinParm to change its primary Data object</param>
        /// <param name="dataHandle">New primary Data object handle for the CyreLinParm</param>
        static public void DataSet(CyreLinParm parmHandle, CyreLinData dataHandle)
        {
            // Null for either argument throws NullReferenceException here before anything reaches
            // the core.
            DataSet(parmHandle.Handle, dataHandle.Handle);
        }
        #endregion


        #region Convenience functions for obtaining value from `primary` Data objects owned by named CyreLinParms

        /// <summary>Return the specified parameter's data value as a string</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>string value from referenced ParmBlock's Parm</returns>
        static public string DataStringGet(CyreLinParm handle)
        {
            // Every getter and setter in this region follows the same pattern: fetch the primary
            // Data object, throw with the Parm name if it is missing, then rely on Data's type
            // check, which throws if the Parm holds a different type.
            CyreLinData data = DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            return Data.StringValueGet(data);
        }

        /// <summary>Return the specified parameter's data value as a string array</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>string array value from referenced ParmBlock's Parm</returns>
        static public string[] DataStringArrayGet(CyreLinParm handle)
        {
            CyreLinData data = DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            return Data.StringArrayValueGet(data);
        }

        /// <summary>Return the specified parameter's data value as an integer</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>integer value from referenced ParmBlock's Parm</returns>
        static public int DataInt32Get(CyreLinParm handle)
        {
            CyreLinData data = DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            return Data.Int32ValueGet(data);
        }

        /// <summary>Return the specified parameter's data value as an integer array</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>integer array value from referenced ParmBlock's Parm</returns>
        static public int[] DataInt32ArrayGet(CyreLinParm handle)
        {
            CyreLinData data = DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            return Data.Int32ArrayValueGet(data);
        }

        /// <summary>Return the specified parameter's data value as a double</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>double value from referenced ParmBlock's Parm</returns>
        static public double DataReal64Get(CyreLinParm handle)
        {
            CyreLinData data = DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            return Data.Real64ValueGet(data);
        }

        /// <summary>Return the specified parameter's data value as a double array</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <returns>double array value from referenced ParmBlock's Parm</returns>
        static public double[] DataReal64ArrayGet(CyreLinParm handle)
        {
            CyreLinData data = DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            return Data.Real64ArrayValueGet(data);
        }


        /// <summary>Set the specified parameter's data value</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <param name="value">string value</param>
        static public void DataStringSet(CyreLinParm handle, string value)
        {
            // The setters change the existing Data object in place and never replace it, so array
            // setters still need the lengths to match.
            CyreLinData data = Parm.DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            Data.StringValueSet(data, value);
        }

        /// <summary>Set the specified parameter's data value</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <param name="value">string array value</param>
        static public void DataStringArraySet(CyreLinParm handle, string[] value)
        {
            CyreLinData data = Parm.DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            Data.StringArrayValueSet(data, value);
        }

        /// <summary>Set the specified parameter's data value</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <param name="value">integer value</param>
        static public void DataInt32Set(CyreLinParm handle, int value)
        {
            CyreLinData data = Parm.DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            Data.Int32ValueSet(data, value);
        }

        /// <summary>Set the specified parameter's data value</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <param name="value">integer array value</param>
        static public void DataInt32ArraySet(CyreLinParm handle, int[] value)
        {
            CyreLinData data = Parm.DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            Data.Int32ArrayValueSet(data, value);
        }

        /// <summary>Set the specified parameter's data value</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <param name="value">double value</param>
        static public void DataReal64Set(CyreLinParm handle, double value)
        {
            CyreLinData data = Parm.DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            Data.Real64ValueSet(data, value);
        }

        /// <summary>Set the specified parameter's data value</summary>
        /// <param name="handle">Handle to the CyreLinParm object</param>
        /// <param name="value">double array value</param>
        static public void DataReal64ArraySet(CyreLinParm handle, double[] value)
        {
            CyreLinData data = Parm.DataGet(handle);
            if (data == null)
            {
                throw new Exception("Unable to get Data object from parameter " + NameGet(handle));
            }
            Data.Real64ArrayValueSet(data, value);
        }

     
        #endregion

    }
}
