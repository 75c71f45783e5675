using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
    /// <summary>Managed handle to Data objects</summary>
    public class Data
    {

        /// <summary>UTA 15 data types
        /// </summary>
        /// <remarks>
        /// These enumerate the value in CTX_TYPE_T (ctxapi.h)
        /// </remarks>
        public enum Types
        {
            /// <summary>32-bit signed integer
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_LONG32
            /// </remarks>
            Int32 = 0,
            /// <summary>64-bit real
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_REAL64
            /// </remarks>
            Real64,
            /// <summary>string
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_STRING
            /// </remarks>
            String,
            /// <summary>Valid switch path string
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_SWITCH_PATH
            /// </remarks>
            SwitchPath,
            /// <summary>Valid instrument string
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_INST
            /// </remarks>
            Inst,
            /// <summary>Array of 32-bit signed integers
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_LONG32_ARRAY
            /// </remarks>
            Int32Array,
            /// <summary>Array of 64-bit reals
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_REAL64_ARRAY
            /// </remarks>
            Real64Array,
            /// <summary>Waveform vector
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_WAVEFORM
            /// </remarks>
            Waveform,
            /// <summary>Array of strings
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_STRING_ARRAY
            /// </remarks>
            StringArray,
            /// <summary>OS object handle with lifetime management
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_OBJECT_LIFETIME
            /// </remarks>
            ObjectLifetime,
            /// <summary>OS object handle (no management)
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_OBJECT_REFERENCE
            /// </remarks>
            ObjectReference,
            /// <summary>Complex value consisting of real and (real) imaginary components
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_COMPLEX
            /// </remarks>
            Complex,
            /// <summary>Real 2D x,y coordinate
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_POINT
            /// </remarks>
            Point,
            /// <summary>Array of 2D x,y coordinates
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_POINT_ARRAY
            /// </remarks>
            PointArray,
            /// <summary>Value and error band
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_RANGE
            /// </remarks>
            Range,
            /// <summary>Array of value and error band
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_RANGE_ARRAY
            /// </remarks>
            RangeArray,
            /// <summary>Flat data structure of previously allocated UTA data
            /// </summary>
            /// <remarks>
            /// CTX_TYPE_REFERENCE
            /// </remarks>
            Reference
        }

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = System.Runtime.InteropServices.CharSet.Ansi, EntryPoint = "_UtaDataCreate@4")]
        static private extern System.IntPtr CreateUta(string type);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaDataRelease@4")]
        static private extern void Release(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaDataGetType@4")]
        static private extern string TypeGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaDataGetTypeName@4")]
        static private extern System.IntPtr TypeGetName(System.IntPtr handle);


        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaArrayGetSize@4")]
        static private extern ushort ArrayLengthGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaArrayRedim@12")]
        static private extern System.IntPtr ArrayRedim(System.IntPtr handle, int lowerBound, int upperBound);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaReal64Create@8")]
        static private extern System.IntPtr Real64CreateUta(double value);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaReal64GetValue@4")]
        static private extern double Real64ValueGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaReal64SetValue@12")]
        static private extern void Real64ValueSet(System.IntPtr handle, double value);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "UtaR64ArrCreate")]
        static private extern System.IntPtr Real64ArrayCreateUta(int lowerBound, int upperBound);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaR64ArrGetBuffer@4")]
        static private extern System.IntPtr Real64ArrayValueGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaR64ArrSetAt1@16")]
        static private extern void Real64ArrayValueSet(System.IntPtr handle, int index, double value);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaInt32Create@4")]
        static private extern System.IntPtr Int32CreateUta(int value);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaInt32GetValue@4")]
        static private extern int Int32ValueGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaInt32SetValue@8")]
        static private extern void Int32ValueSet(System.IntPtr handle, int value);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "UtaI32ArrCreate")]
        static private extern System.IntPtr Int32ArrayCreateUta(int lowerBound, int upperBound);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaI32ArrGetBuffer@4")]
        static private extern System.IntPtr Int32ArrayValueGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaI32ArrSetAt1@12")]
        static private extern void Int32ArrayValueSet(System.IntPtr handle, int index, int value);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaStringCreate@4")]
        static private extern System.IntPtr StringCreateUta(string value);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaStringGetValue@4")]
        static private extern System.IntPtr StringValueGet(System.IntPtr handle);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaStringSetValue@8")]
        static private extern void StringValueSet(System.IntPtr handle, string value);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "UtaStrArrCreate")]
        static private extern System.IntPtr StringArrayCreateUta(int lowerBound, int upperBound);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaStrArrGetAt1@8")]
        static private extern System.IntPtr StringArrayValueGet(System.IntPtr handle, int index);

        /// <exclude/>
        [DllImport("utacore.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi, EntryPoint = "_UtaStrArrSetAt1@12")]
        static private extern void StringArrayValueSet(System.IntPtr handle, int index, string value);

        #region private utility functions

        static internal Types DataTypeFromUtaTypeString(String type)
        {


            // Maps the native class name back to the enum by exact, case-sensitive match. Callers
            // add the "CUta" prefix to the bare name the core returns, so a bare name of "Real64"
            // becomes "CUtaReal64" and maps to Types.Real64.
            switch (type)
            {
                case "CUtaInt32":
                    return Types.Int32;
                case "CUtaReal64":
                    return Types.Real64;
                case "CUtaString":
                    return Types.String;
                case "CUtaSwitchPath":
                    return Types.SwitchPath;
                case "CUtaInst":
                    return Types.Inst;
                case "CUtaInt32Array":
                    return Types.Int32Array;
                case "CUtaReal64Array":
                    return Types.Real64Array;
                case "CUtaWaveform":
                    return Types.Waveform;
                case "CUtaStringArray":
                    return Types.StringArray;
                case "CUtaObjectLifetime":
                    return Types.ObjectLifetime;
                case "CUtaObjectReference":
                    return Types.ObjectReference;
                case "CUtaComplex":
                    return Types.Complex;
                case "CUtaPoint":
                    return Types.Point;
                case "CUtaPointArray":
                    return Types.PointArray;
                case "CUtaRange":
                    return Types.Range;
                case "CUtaRangeArray":
                    return Types.RangeArray;
                case "CUtaReference":
                    return Types.Reference;
                default:
                    // Any name outside the seventeen known types, or a null name, ends up here as
                    // an exception rather than being mapped to a default type.
                    throw new Exception("Unrecognized type: " + type);
            }
        }

        static internal string DataTypeToUtaTypeString(Types type)
        {

            // Must stay the exact inverse of DataTypeFromUtaTypeString, because values round-trip
            // through the native core: a new enum member needs a case in both switches.
            switch (type)
            {
                case Types.Int32:
                    return "CUtaInt32";
                case Types.Real64:
                    return "CUtaReal64";
                case Types.String:
                    return "CUtaString";
                case Types.SwitchPath:
                    return "CUtaSwitchPath";
                case Types.Inst:
                    return "CUtaInst";
                case Types.Int32Array:
                    return "CUtaInt32Array";
                case Types.Real64Array:
                    return "CUtaReal64Array";
                case Types.Waveform:
                    return "CUtaWaveform";
                case Types.StringArray:
                    return "CUtaStringArray";
                case Types.ObjectLifetime:
                    return "CUtaObjectLifetime";
                case Types.ObjectReference:
                    return "CUtaObjectReference";
                case Types.Complex:
                    return "CUtaComplex";
                case Types.Point:
                    return "CUtaPoint";
                case Types.PointArray:
                    return "CUtaPointArray";
                case Types.Range:
                    return "CUtaRange";
                case Types.RangeArray:
                    return "CUtaRangeArray";
                case Types.Reference:
                    return "CUtaReference";
                default:
                    // Reached only for integer values cast to Types that are not declared members.
                    throw new Exception("Unrecognized type: " + type);
            }
        }
        #endregion

        #region Static Creator/Destructor
        /// <summary>Create an instance of a Data object of the specified type</summary>
        /// <param name="type">Type of Data object to create</param>
        /// <returns>CyreLinData managed handle</returns>
        static public CyreLinData Create(Types type)
        {
            // The type travels to the core as its full class name, for example Types.Int32 is sent
            // as "CUtaInt32".
            System.IntPtr result = CreateUta(DataTypeToUtaTypeString(type));
            if (result == System.IntPtr.Zero)
            {
                // A zero result from the core becomes null rather than an exception, so callers
                // must test the returned handle.
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }
        }

        /// <summary>Release unmanaged resources associated with the Data object
        /// </summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        static public void Release(CyreLinData handle)

        {
            // The managed wrapper still holds the old pointer after this call, so any further use
            // of the same CyreLinData refers to a released native object. A null handle throws
            // NullReferenceException here.
            Release(handle.Handle);
        }

        /// <summary>Return type of the Data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <returns>Data object type</returns>
        static public Types TypeGet(CyreLinData handle)
        {
            // Reads the type through the type-name entry point, which returns a bare name without
            // the "CUta" prefix.
            System.IntPtr typeNamePtr = TypeGetName(handle.Handle);
            // The string is copied from native memory and the pointer is not freed here, so the
            // core keeps ownership of it.
            string typeName = Marshal.PtrToStringAnsi(typeNamePtr);
            // Adds back the prefix stripped by the core so the name matches the switch cases.
            return DataTypeFromUtaTypeString("CUta" + typeName);
        }
        #endregion


        #region Array manipulators
        /// <summary>Get length of the specified Data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <returns>Data object length</returns>
        static public int ArrayLengthGet(CyreLinData handle)
        {
            // Only the three array types supported here are accepted; Waveform, PointArray and
            // RangeArray are rejected even though the core treats them as arrays. Each TypeGet
            // call is a separate native round trip.
            if ((TypeGet(handle) != Data.Types.Real64Array) &&
                (TypeGet(handle) != Data.Types.Int32Array) &&
                (TypeGet(handle) != Data.Types.StringArray))
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Array");
            }
            // The native size is an unsigned 16-bit value widened to int, so the reported length
            // is at most 65535.
            return ArrayLengthGet(handle.Handle);
        }

        /// <summary>Redimension the array-type Data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <param name="lowerBound">Array dimension lower bound, default = 0</param>
        /// <param name="upperBound">Array dimension upper bound, i.e. array.length - 1</param>
        /// <returns>unmanaged CyreLinData handle</returns>
        static public CyreLinData ArrayRedim(CyreLinData handle, int lowerBound, int upperBound)
        {
            // Redim is limited to the same three array types that ArrayLengthGet accepts.
            if ((TypeGet(handle) != Data.Types.Real64Array) &&
                (TypeGet(handle) != Data.Types.Int32Array) &&
                (TypeGet(handle) != Data.Types.StringArray))
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Array");
            }
            // Both bounds are inclusive; lower 0 and upper 4 give five elements.
            System.IntPtr result = ArrayRedim(handle.Handle, lowerBound, upperBound);
            if (result == System.IntPtr.Zero)
            {
                // A zero result turns into null. On success a new wrapper is built around the
                // pointer the core returns, which may differ from the input handle, so callers
                // should use the returned handle afterwards.
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }
        }

        /// <summary>Array length redim array (bounds of array from inclusive 0 to exclusive length)</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <param name="length">New array length</param>
        /// <returns>unmanaged CyreLinData handle</returns>
        static public CyreLinData ArrayRedim(CyreLinData handle, int length)
        {
            // Same type guard as the bounds overload, so both entry points reject the same types.
            if ((TypeGet(handle) != Data.Types.Real64Array) &&
                (TypeGet(handle) != Data.Types.Int32Array) &&
                (TypeGet(handle) != Data.Types.StringArray))
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Array");
            }
            // A length of n becomes bounds 0..n-1, for example a length of 3 gives 0..2; a length
            // of 0 gives the bounds 0..-1.
            System.IntPtr result = ArrayRedim(handle.Handle, 0, length - 1);
            if (result == System.IntPtr.Zero)
            {
                // A zero result from the core gives null instead of an exception, as in the bounds
                // overload.
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }
        }
        #endregion

        #region Real64 manipulators
        /// <summary>Create an instance of a Data object of type Real64 with the specified value
        /// </summary>
        /// <param name="value">Real64 value</param>
        /// <returns>CyreLinData managed handle</returns>
        static public CyreLinData Real64Create(double value)
        {
            // The value is passed by value; a zero result from the core turns into null.
            System.IntPtr result = Real64CreateUta(value);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }

        }

        /// <summary>Return value of Real64 Data Object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <returns>CyreLinData value</returns>
        static public double Real64ValueGet(CyreLinData handle)
        {
            // The type is checked before reading so that the native getter is only called on a
            // Real64 object.
            if (TypeGet(handle) != Data.Types.Real64)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Real64");
            }
            else
            {
                return Real64ValueGet(handle.Handle);
            }
        }

        /// <summary>Set Data object type Real64 value</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <param name="value">Real64 Value</param>

        static public void Real64ValueSet(CyreLinData handle, double value)
        {
            // The setter never changes the object's type; a Data object of any other type throws
            // instead.
            if (TypeGet(handle) != Data.Types.Real64)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Real64");
            }
            else
            {
                Real64ValueSet(handle.Handle, value);
            }
        }
        #endregion

        #region Real64 array manupulators

        /// <summary>Create an instance of a Data object of type Real64Array</summary>
        /// <param name="lowerBound">Array dimension lower bound (>=0)</param>
        /// <param name="upperBound">Array dimension upper bound (i.e. array.length - 1)</param>
        /// <returns>CyreLinData object</returns>
        static public CyreLinData Real64ArrayCreate(int lowerBound, int upperBound)
        {
            // Bounds are inclusive, as in ArrayRedim; lower 0 and upper 9 gives ten elements.
            System.IntPtr result = Real64ArrayCreateUta(lowerBound, upperBound);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }
        }

        /// <summary>Get value of array-type data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <returns>Data array value</returns>
        static public double[] Real64ArrayValueGet(CyreLinData handle)
        {
            if (TypeGet(handle) != Data.Types.Real64Array)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Real64 array");
            }
            // The length is read before the buffer, and Marshal.Copy trusts it: a buffer shorter
            // than this count would be over-read.
            int elements = ArrayLengthGet(handle);
            // This is a pointer into the core's own buffer, so the values are copied out at once
            // and the pointer is not kept.
            System.IntPtr result = Real64ArrayValueGet(handle.Handle);
            double[] valueArray = new double[elements];
            // Copies the elements as raw 8-byte doubles starting at the buffer pointer.
            Marshal.Copy(result, valueArray, 0, elements);
            return valueArray;
        }

        /// <summary>Set value of array-type data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <param name="value">New value</param>
        static public void Real64ArrayValueSet(CyreLinData handle, double[] value)
        {
            if (TypeGet(handle) != Data.Types.Real64Array)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Real64 array");
            }
            // Setting never resizes; the caller must redim first so the lengths match exactly. A
            // null value throws NullReferenceException here.
            if (ArrayLengthGet(handle) != value.Length)
            {
                throw new Exception("Attempting to set Data array object of length " + ArrayLengthGet(handle) +
                    " elements with array of " + value.Length + ".  Consider redimensioning the Data array object.");
            }

            // Elements are written one native call at a time, so a failure partway leaves earlier
            // elements already changed.
            for (int i = 0; i < value.Length; i++)
            {
                // Index i is counted from 0 regardless of the array's lower bound.
                Real64ArrayValueSet(handle.Handle, i, value[i]);
            }
        }
        #endregion

        #region Int32 manipulators
        /// <summary>Create an instance of a Data object of type Int32</summary>
        /// <param name="value">Int32 value</param>
        /// <returns>CyreLinData object</returns>
        static public CyreLinData Int32Create(int value)
        {
            // A zero result from the core becomes null instead of an exception.
            System.IntPtr result = Int32CreateUta(value);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }

        }

        /// <summary>Return value of Int32 Data Object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <returns>CyreLinData value</returns>
        static public int Int32ValueGet(CyreLinData handle)
        {
            // The type is checked before reading so that the native getter is only called on an
            // Int32 object.
            if (TypeGet(handle) != Data.Types.Int32)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Real32");
            }
            else
            {
                return Int32ValueGet(handle.Handle);
            }
        }

        /// <summary>Set Data object type Int32 value</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <param name="value">Int32 Value</param>

        static public void Int32ValueSet(CyreLinData handle, int value)
        {
            // The setter never changes the object's type; a Data object of any other type throws
            // instead.
            if (TypeGet(handle) != Data.Types.Int32)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Int32");
            }
            else
            {
                Int32ValueSet(handle.Handle, value);
            }
        }
        #endregion

        #region Int32 array manupulators

        /// <summary>Create an instance of a Data object of type Int32Array</summary>
        /// <param name="lowerBound">Array dimension lower bound (>=0)</param>
        /// <param name="upperBound">Array dimension upper bound (i.e. array.length - 1)</param>
        /// <returns>CyreLinData object</returns>
        static public CyreLinData Int32ArrayCreate(int lowerBound, int upperBound)
        {
            // Bounds are inclusive; lower 0 and upper 9 give ten elements.
            System.IntPtr result = Int32ArrayCreateUta(lowerBound, upperBound);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }
        }

        /// <summary>Get value of Int32 Array data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <returns>Data array value</returns>
        static public int[] Int32ArrayValueGet(CyreLinData handle)
        {
            if (TypeGet(handle) != Data.Types.Int32Array)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Int32Array");
            }
            // The element count comes from the core and sets the size of the copy that follows.
            int elements = ArrayLengthGet(handle);
            System.IntPtr result = Int32ArrayValueGet(handle.Handle);
            int[] valueArray = new int[elements];
            // Copies the elements as raw 4-byte integers out of the native buffer.
            Marshal.Copy(result, valueArray, 0, elements);
            return valueArray;
        }

        /// <summary>Set value of Int32 Array data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <param name="value">New array value</param>
        static public void Int32ArrayValueSet(CyreLinData handle, int[] value)
        {
            if (TypeGet(handle) != Data.Types.Int32Array)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " Int32 array");
            }
            // The lengths must match exactly; resizing is left to the caller through ArrayRedim.
            if (ArrayLengthGet(handle) != value.Length)
            {
                throw new Exception("Attempting to set Data array object of length " + ArrayLengthGet(handle) +
                    " elements with array of " + value.Length + ".  Consider redimensioning the Data array object.");
            }

            // Writes happen one element at a time from index 0, so a failure partway leaves
            // earlier elements already changed.
            for (int i = 0; i < value.Length; i++)
            {
                Int32ArrayValueSet(handle.Handle, i, value[i]);
            }
        }
        #endregion

        #region String manipulators
        /// <summary>Create an instance of a Data object of type String</summary>
        /// <param name="value">String value</param>
        /// <returns>CyreLinData object</returns>
        static public CyreLinData StringCreate(string value)
        {
            // The string is marshalled as ANSI, so characters outside the current code page may
            // change on the way in.
            System.IntPtr result = StringCreateUta(value);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }

        }

        /// <summary>Return value of String Data Object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <returns>CyreLinData value</returns>
        static public string StringValueGet(CyreLinData handle)
        {
            if (TypeGet(handle) != Data.Types.String)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " string");
            }
            else
            {
                // Any exception raised while reading or converting the string is swallowed, so
                // callers get an empty string and cannot tell a failure from a real empty value.
                try
                {
                    System.IntPtr result = StringValueGet(handle.Handle);
                    // Copies the native characters, and a null pointer gives null; the native
                    // memory is left with the core.
                    return Marshal.PtrToStringAnsi(result);
                }
                catch (System.Exception )
                {
                    return "";
                }
            }
        }

        /// <summary>Set Data object type String value</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <param name="value">String Value</param>
        static public void StringValueSet(CyreLinData handle, string value)
        {
            if (TypeGet(handle) != Data.Types.String)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " string");
            }
            else
            {
                // The value is marshalled as ANSI for the duration of the call.
                StringValueSet(handle.Handle, value);
            }
        }
        #endregion

        #region String array manupulators

        /// <summary>Create an instance of a Data object of type StringArray</summary>
        /// <param name="lowerBound">Array dimension lower bound (>=0)</param>
        /// <param name="upperBound">Array dimension upper bound (i.e. array.length - 1)</param>
        /// <returns>CyreLinData object</returns>
        static public CyreLinData StringArrayCreate(int lowerBound, int upperBound)
        {
            // Bounds are inclusive, as for the numeric arrays.
            System.IntPtr result = StringArrayCreateUta(lowerBound, upperBound);
            if (result == System.IntPtr.Zero)
            {
                return null;
            }
            else
            {
                return new CyreLinData(result);
            }
        }

        /// <summary>Get value of String Array data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <returns>Data array value</returns>
        static public string[] StringArrayValueGet(CyreLinData handle)
        {
            if (TypeGet(handle) != Data.Types.StringArray)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " string array");
            }
            int elements = ArrayLengthGet(handle);
            string[] array = new string[elements];
            // Strings are read one native call per element because there is no contiguous buffer
            // to copy from.
            for (int i = 0; i < elements; i++)
            {

                System.IntPtr result = StringArrayValueGet(handle.Handle, i);
                // A null element pointer becomes a null entry in the result array.
                array[i] = Marshal.PtrToStringAnsi(result);
            }
            return array;
        }

        /// <summary>Set value of String Array data object</summary>
        /// <param name="handle">Handle to the CyreLinData object</param>
        /// <param name="value">New array value</param>
        static public void StringArrayValueSet(CyreLinData handle, string[] value)
        {
            if (TypeGet(handle) != Data.Types.StringArray)
            {
                throw new Exception("Attempting to convert Data object of type " + TypeGet(handle) + " string array");
            }
            // The lengths must match exactly before any element is written.
            if (ArrayLengthGet(handle) != value.Length)
            {
                throw new Exception("Attempting to set Data array object of length " + ArrayLengthGet(handle) +
                    " elements with array of " + value.Length + ".  Consider redimensioning the Data array object.");
            }

            // Each string is marshalled as ANSI for its own call; a failure partway leaves earlier
            // elements already changed.
            for (int i = 0; i < value.Length; i++)
            {
                StringArrayValueSet(handle.Handle, i, value[i]);
            }
        }
        #endregion
    }
}
