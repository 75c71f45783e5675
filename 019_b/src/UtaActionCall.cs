/*
 * Loads a parent assembly and optionally a child assembly, resolves numbered action entries to
 * methods or fields, and runs them by reflection on a caller-supplied instance, returning named
 * results. Call order matters. Load the assemblies, set the child-library flag, then call
 * LoadMethods and, when a child library is present, LoadParentMethod. Replacing either assembly
 * empties the entry table, and replacing the parent also drops the handler method. ExecuteRoutine
 * converts arguments with ConvertToDesiredType, invokes the member directly or through the
 * handler, and passes every output through MakeValueMarshallable.
 */
using System;
using System.Collections;
using System.Collections.Specialized;
using System.Reflection;
using System.Security.Policy;
using System.Security.Permissions;
using System.Security;
using System.Diagnostics;

    /// <summary>
    /// This is the core logic for the Measurement Application Loader.  
    /// </summary>
    partial class UtaActionCall : MarshalByRefObject, IDisposable
    {
        private Assembly m_pParentAssembly;
        private Assembly m_pChildAssembly;
        /// <summary>
        /// Table indexed by action entry number. A null slot means the entry has no resolved
        /// member.
        /// </summary>
        private Array m_mizMemberInfo;
        /// <summary>
        /// Decides which assembly entries resolve from, and whether ExecuteRoutine invokes methods
        /// through the handler method.
        /// </summary>
        private bool m_bChildLibraryPresent;
        /// <summary>
        /// Signature string that LoadParentMethod hands to MeasGetMethodInfo to find the handler
        /// method in the parent assembly.
        /// </summary>
        private String m_sParentLibraryMethodSignature;
        private String m_sParentLibraryClassName;
        /// <summary>
        /// Handler method set by LoadParentMethod. While the child flag is on, ExecuteRoutine
        /// invokes every method entry through it, so it must be loaded before those calls.
        /// </summary>
        private MethodInfo m_mParentMethodInfo;

        public UtaActionCall()
        {
            m_pParentAssembly = null;
            m_pChildAssembly = null;
            // Fixed at 17 slots, so valid action entries are 0 through 16. A larger index makes
            // GetValue or SetValue throw IndexOutOfRangeException.
            m_mizMemberInfo = Array.CreateInstance(typeof(MemberInfo), 17);
            m_bChildLibraryPresent = false;
            m_sParentLibraryMethodSignature = "galrabexIVI.Handler::ExecuteDotNetMethod (Object pMethodInfo, Object[]& parameters) As Object";

            m_sParentLibraryClassName = "galrabexIVI.Handler";
            m_mParentMethodInfo = null;
        }

        #region Assembly management methods

        /// <summary>
        /// Loads by display name and installs the result through SetChildAssembly, which empties
        /// the entry table, so LoadMethods must run again afterwards.
        /// </summary>
        public void LoadChildAssembly(String childAsmName)
        {
            //Load the assembly and catch any load errors.
            Assembly childAsm = Assembly.Load(childAsmName);
            if (childAsm == null)
            {
                throw new AssemblyLoadFailedException(childAsmName);
            }
            SetChildAssembly(childAsm);
        }

        public void LoadParentAssembly(String parentAsmName)
        {
            //Load the assembly and catch any load errors.
            Assembly parentAsm = Assembly.Load(parentAsmName);
            if (parentAsm == null)
            {
                throw new AssemblyLoadFailedException(parentAsmName);
            }
            SetParentAssembly(parentAsm);
        }

        /// <summary>
        /// Takes a file path instead of a display name. The same table reset follows.
        /// </summary>
        public void LoadChildAssemblyFrom(String childAsmPath)
        {
            //Load the assembly and catch any load errors.
            Assembly childAsm = Assembly.LoadFrom(childAsmPath);
            if (childAsm == null)
            {
                throw new AssemblyLoadFailedException(childAsmPath);
            }
            SetChildAssembly(childAsm);
        }

        /// <summary>
        /// Installing through SetParentAssembly also drops the handler method, so LoadParentMethod
        /// must run again afterwards.
        /// </summary>
        public void LoadParentAssemblyFrom(String parentAsmPath)
        {
            //Load the assembly and catch any load errors.
            Assembly parentAsm = Assembly.LoadFrom(parentAsmPath);
            if (parentAsm == null)
            {
                throw new AssemblyLoadFailedException(parentAsmPath);
            }
            SetParentAssembly(parentAsm);
        }

        /// <summary>
        /// Empties the entry table and drops the handler method, so HasMethod reports false for
        /// every entry.
        /// </summary>
        public void ClearAssemblies()
        {
            SetParentAssembly(null);
            SetChildAssembly(null);
        }
        #endregion Assembly management methods

        #region Query methods



        public bool GetChildAssemblyLoaded()
        {
            return (GetChildAssembly() != null);
        }

        public bool GetParentAssemblyLoaded()
        {
            return (GetParentAssembly() != null);
        }

        /// <summary>
        /// True when either assembly is loaded, not only when both are.
        /// </summary>
        public bool GetAssembliesLoaded()
        {
            return (GetParentAssembly() != null) || (GetChildAssembly() != null);
        }

        #endregion Query Methods

        #region Methodinfo management methods

        public bool IsChildLibraryPresent()
        {
            return m_bChildLibraryPresent;
        }

        public void SetChildLibraryPresent(bool childPresent)
        {
            m_bChildLibraryPresent = childPresent;
        }

        /// <summary>
        /// Walks indexes from low through high inclusive, using each index both into methodNames
        /// and as the table slot, so methodNames needs at least high+1 elements. Null or empty
        /// names leave their slot untouched. The first name that resolves to null stops the loop,
        /// so later slots keep whatever they held. Example: with low 2, high 4 and names[3] empty,
        /// slots 2 and 4 are filled and slot 3 is unchanged.
        /// </summary>
        public void LoadMethods(ushort lowMethodIndex, ushort highMethodIndex, String[] methodNames, String typeName, String libraryName)
        {
            MemberInfo member = null;
            for (int i = lowMethodIndex; i <= highMethodIndex; ++i)
            {
                if (methodNames[i] != null && methodNames[i] != String.Empty)
                {
                    if (IsChildLibraryPresent())
                    {
                        member = MeasGetMethodInfo(GetChildAssembly(), methodNames[i], typeName, libraryName, true);
                    }
                    else
                    {
                        member = MeasGetMethodInfo(GetParentAssembly(), methodNames[i], typeName, libraryName, true);
                    }
                    if (member != null)
                    {
                        GetMemberInfo().SetValue(member, i);
                    }
                    else
                    {
                        Debug.Assert(false);
                        break;
                    }
                }
            }

        }

        public void LoadParentMethod(String libraryName)
        {
            // The result is cast to MethodInfo, so the signature must resolve to a method, not a
            // field. If it resolves to null, the handler field keeps its previous value.
            MemberInfo member = MeasGetMethodInfo(GetParentAssembly(), m_sParentLibraryMethodSignature, m_sParentLibraryClassName, libraryName, true);
            if (member != null)
            {
                m_mParentMethodInfo = (MethodInfo)member;
            }
            else
            {
                Debug.Assert(false);
            }
        }

        /// <summary>
        /// The assembly checked follows the current child flag. An entry filled earlier reports
        /// missing if the assembly matching the flag is not loaded.
        /// </summary>
        public bool HasMethod(ushort actionEntry)
        {
            Assembly asm;
            if (IsChildLibraryPresent())
                asm = m_pChildAssembly;
            else
                asm = m_pParentAssembly;

            if (asm != null && GetMemberInfo() != null)
            {
                return (GetMemberInfo().GetValue(actionEntry) != null);
            }
            return false;
        }
        #endregion 

        #region Action Entry Methods

        /// <summary>
        /// An entry without a member yields an empty array. A method yields one descriptor per
        /// parameter, a field yields a single Field descriptor, and any other member type also
        /// yields an empty array.
        /// </summary>
        public ParmInfo[] GetActionEntryParms(ushort actionEntry)
        {
            ParmInfo[] parms = new ParmInfo[0];
            if (HasMethod(actionEntry))
            {
                MemberTypes pVarMemberType = ((MemberInfo)GetMemberInfo().GetValue(actionEntry)).MemberType;
                switch (pVarMemberType)
                {
                case MemberTypes.Method:
                    {
                        MethodInfo pVarInfo = (MethodInfo)GetMemberInfo().GetValue(actionEntry);
                        parms = GetParmInfoFromParameterInfo(pVarInfo.GetParameters());				            
                    }
                    break;

                case MemberTypes.Field:
                    {
                        parms = new ParmInfo[1];
                        parms[0] = new ParmInfo((FieldInfo)GetMemberInfo().GetValue(actionEntry));
                    }
                    break;
                }

            }

            return parms;
        }

        #endregion

        #region Constructor Management Methods

        /// <summary>
        /// Returns the actual parameters for the ctor given.
        /// </summary>
        public ParmInfo[] GetConstructorParms(String constructorName, String typeName)
        {
            // An unmatched or not-applicable constructor name gives an empty array rather than
            // null.
            ConstructorInfo constructor = GetConstructorInfo(constructorName, typeName);
            ParmInfo[] parms = new ParmInfo[0];
            if (constructor != null)
            {
                ParameterInfo[] paramInfos = constructor.GetParameters();				
                parms = GetParmInfoFromParameterInfo(paramInfos);
            }
            return parms;
        }

        #endregion
        
        /// <summary>
        ///  This is the main entry into the measuremenmt code.  
        ///  This class will run the appropriate code for a given test.
        /// </summary>
        /// <param name="idActionEntry">The index in the MemberInfo array to find the correct method/field to run.</param>
        /// <param name="pObj">The instance of the test class.</param>
        public ListDictionary ExecuteRoutine( ushort idActionEntry, Object pObj, ListDictionary pArgs, ListDictionary pOutputParmNames, String libraryName)
        {
            ListDictionary results = new ListDictionary();

            // The caller may pass a raw instance or a wrapper returned by an earlier call; either
            // way one wrapper results. A null pObj leaves an empty wrapper, whose IsNull drives
            // the static checks below.
            ActionObjectWrapper theInstance = new ActionObjectWrapper(null);
            if (pObj != null)
            {
                if (!pObj.GetType().Equals(typeof(ActionObjectWrapper)))
                {
                    theInstance = new ActionObjectWrapper(pObj);
                }
                else
                {
                    theInstance = (ActionObjectWrapper)pObj;
                }
            }

            // An entry with no resolved member returns an empty dictionary without touching pArgs.
            if (HasMethod(idActionEntry))
            {
                MemberTypes pVarMemberType = ((MemberInfo)GetMemberInfo().GetValue(idActionEntry)).MemberType;
                String key = @"value";
                switch (pVarMemberType)
                {
                    // Any member type other than Field goes through the method path.
                    default:
                    case MemberTypes.Method:

                        object[] userCallArgs, tempArgs;
                        MethodInfo pVarInfo = (MethodInfo)GetMemberInfo().GetValue(idActionEntry);
                        ParameterInfo[] parameters = pVarInfo.GetParameters();
                        int nParms = parameters.Length;					
                        // initialize Object[] array
                        tempArgs = null;
                        // With no parameters tempArgs stays null, which MethodInfo.Invoke accepts
                        // for a parameterless method.
                        if (nParms > 0)
                        {
                            tempArgs = new object[nParms];
                        }
                        // Fill Object[] array with param list
                        for( int i = 0; i < nParms; ++i )
                        {
                            ParameterInfo param = parameters[i];
                            // Arguments are matched by parameter name, not by position. Every
                            // parameter, out ones included, needs an entry, or
                            // ArgumentMissingException carries the missing name. Example: M(int a,
                            // out string b) needs keys "a" and "b".
                            if( pArgs.Contains(param.Name) )
                            {
                                tempArgs[i] = ConvertToDesiredType(param.ParameterType, pArgs[param.Name], param.Name);
                            }
                            else
                            {
                                throw new ArgumentMissingException(param.Name);
                            }
                        }
                        // This check runs after argument conversion, so argument errors are
                        // reported before a missing instance.
                        if (!pVarInfo.IsStatic && theInstance.IsNull)
                        {
                            throw new MissingMeasurementInstanceException("Non-static method requires a valid object instance");
                        }

                        Object functionCallResultObject = null;
                        try
                        {
                            // Through the handler, the target MethodInfo and the argument array go
                            // in as its two arguments. Slot 1 is read back afterwards so that ref
                            // and out values written during the call reach the output loop below.
                            if (IsChildLibraryPresent())
                            {
                                userCallArgs = new object[2];
                                userCallArgs[0] = pVarInfo; // put the user's intended method in index 0;
                                userCallArgs[1] = tempArgs;
                                functionCallResultObject = m_mParentMethodInfo.Invoke(theInstance.Instance, userCallArgs);
                                tempArgs = (object[])userCallArgs[1];
                            }
                            else
                            {
                                // MethodInfo.Invoke copies ref and out values back into tempArgs.
                                functionCallResultObject = pVarInfo.Invoke(theInstance.Instance, tempArgs);
                            }
                        }
                        catch (Exception ex)
                        {
                            // Reflection wraps exceptions thrown by invoked code in
                            // TargetInvocationException. GetBaseException reaches the innermost
                            // cause, which becomes the InnerException. Conversion and
                            // missing-instance errors are thrown before this block and are not
                            // wrapped.
                            Exception innermost = ex.GetBaseException();
                            throw new ActionExecutionException("Action threw Exception", innermost);
                        }

                        // Only parameters named in pOutputParmNames are returned, each under its
                        // parameter name and read from the array after the call. A listed in-only
                        // parameter therefore returns its converted input.
                        for (int i = 0; i < nParms; ++i)
                        {
                            ParameterInfo param = parameters[i];
                            if( pOutputParmNames.Contains(param.Name))
                            {
                                Object outputValue = tempArgs[i];
                                outputValue = MakeValueMarshallable(outputValue);
                                results.Add(param.Name, outputValue);
                            }
                        }
                        // Void methods add no "Return Value" entry. Any other method adds one,
                        // even when the result is null.
                        if (String.Compare(pVarInfo.ReturnType.ToString(), "System.Void") != 0)
                        {
                            functionCallResultObject = MakeValueMarshallable(functionCallResultObject);
                            results.Add("Return Value", functionCallResultObject);
                        }

                        break;
                    case MemberTypes.Field:

                        FieldInfo pVarField = (FieldInfo)GetMemberInfo().GetValue(idActionEntry);
                        if (!pVarField.IsStatic && theInstance.IsNull)
                        {
                            throw new MissingMeasurementInstanceException("Missing instance for non-static method");
                        }

                        // The ListDictionary indexer returns null for a missing key, so an absent
                        // "value" entry and a null value both mean a read. A field cannot be set
                        // to null through this path.
                        Object valueObj = pArgs[key];
                        if (valueObj == null)
                        {
                            //This is a "get"
                            //Place Retval in array that caller provided.
                            valueObj = pVarField.GetValue(theInstance.Instance);
                            // A read result is made marshallable and stored under the same "Return
                            // Value" key a method's return uses.
                            valueObj = MakeValueMarshallable(valueObj);
                            results.Add("Return Value", valueObj);
                        }
                        else
                        {
                            //This is a "set"
                            if (!pArgs.Contains(key))
                            {
                                throw new ArgumentMissingException(key);
                            }
                            else
                            {
                                // A write converts the value to the field type and leaves the
                                // result dictionary empty.
                                pVarField.SetValue(theInstance.Instance, ConvertToDesiredType(pVarField.FieldType, pArgs[key], key));
                            }
                        }					
                        break;
                }
            }
            return results;
        }

        /// <summary>
        /// We must do this or our server objects will be collected after 5 minutes of no activity.
        /// </summary>
        public override Object InitializeLifetimeService()
        {
            // An initial lease time of zero gives an infinite lease, so lease expiry never
            // disconnects this remoted object. Lease settings can only be changed while the lease
            // is still in the Initial state.
            System.Runtime.Remoting.Lifetime.ILease lease = base.InitializeLifetimeService() as System.Runtime.Remoting.Lifetime.ILease;
            if (lease.CurrentState == System.Runtime.Remoting.Lifetime.LeaseState.Initial)
            {
                lease.InitialLeaseTime = TimeSpan.Zero;
            }
            return lease;
        }

        /// <summary>
        /// Creates a ConstructorInfo object for the constructor specified by the given string.
        /// </summary>
        /// <param name="constructorName"> The string containing the specification of the ctor.  This string should be in the form specified by the MeasSig tool.</param>
        /// <param name="typeName">Declaring type for the constructor.</param>
        protected ConstructorInfo GetConstructorInfo(String constructorName, String typeName)
        {
            // "<Not Applicable>" or an empty name returns null without parsing.
            if ((String.Compare(constructorName, "<Not Applicable>") != 0) && (constructorName.Length > 0))
            {
                _FunctionInfo pFunctionInfo = ParseMethodSignature(constructorName);
                if (pFunctionInfo == null)
                {
                    return null;
                }

                ParameterInfo[] parameters;
                int i, nParms, numCorrect;				

                // Only public instance constructors of typeName in the parent assembly are
                // searched.
                ConstructorInfo[] constructors = GetParentAssembly().GetType(typeName, false).GetConstructors(BindingFlags.Instance | BindingFlags.Public);
                int numCtors = constructors.Length;
                for (int cIndex = 0; cIndex < numCtors; ++cIndex)
                {
                    ConstructorInfo ctor = constructors[cIndex];
                    parameters = ctor.GetParameters();
                    nParms = parameters.Length;
                    // A constructor matches when its parameter count equals the parsed count and,
                    // at each position, the short type name (Type.Name, such as Int32, or Int32&
                    // for a ref parameter) and the parameter name equal the parsed strings,
                    // case-sensitively. The first full match in reflection order wins. Example:
                    // types {Int32, String} with names {port, host} match ctor(int port, string
                    // host) but not ctor(string host, int port).
                    if (nParms == pFunctionInfo.szParameterNames.Length)
                    {
                        numCorrect = 0;
                        for (i = 0; i < nParms; ++i)
                        {
                            ParameterInfo parm = parameters[i];
                            String parmTypeName = (String)pFunctionInfo.szParameterTypeNames.GetValue(i);
                            if (String.Compare(parm.ParameterType.Name, parmTypeName) != 0)
                            {
                                // Breaking leaves numCorrect below nParms, so this constructor is
                                // skipped.
                                break;
                            }
                            String parmName = (String)pFunctionInfo.szParameterNames.GetValue(i);
                            if (String.Compare(parm.Name, parmName) != 0)
                            {
                                break;
                            }
                            ++numCorrect;
                        }
                        if (numCorrect == nParms)
                        {
                            return ctor;
                        }
                    }
                }
                return null;
            }
            return null;
        }

        /// <summary>
        /// Produces one descriptor per parameter, in declaration order. An empty input gives an
        /// empty array.
        /// </summary>
        protected ParmInfo[] GetParmInfoFromParameterInfo(ParameterInfo[] pzParameterInfo)
        {
            int numParams = pzParameterInfo.Length;
            ParmInfo[] parms = new ParmInfo[numParams];
            for (int i = 0; i < numParams; ++i)
            {
                parms[i] = new ParmInfo(pzParameterInfo[i]);
            }
            return parms;
        }

        protected object ConvertToDesiredType(Type pDesiredType, Object pValue, String argName)
        {
            // Ref and out parameter types are unwrapped so that conversion targets the element
            // type.
            if (pDesiredType.IsByRef)
            {
                pDesiredType = pDesiredType.GetElementType();
            }

            try
            {
                // Some caller arguments will be passed as wrapped objects.  Unwrap them.
                pValue = UnwrapMarshallableWrapper(pValue);

                // Null values and values already assignable to the target pass through unchanged.
                // Example: target Int32 with the string "42" goes through Convert.ChangeType to
                // 42. A target enum with "Red" uses Enum.Parse. A target enum with Int32 3 uses
                // Enum.ToObject, which accepts 3 even if no member has that value.
                if (pValue != null && !pDesiredType.IsAssignableFrom(pValue.GetType()))
                {
                    if (pDesiredType.IsEnum && pValue.GetType() == typeof(String))
                    {
                        pValue = Enum.Parse(pDesiredType, (String)pValue);
                    }
                    else if (pDesiredType.IsEnum && pValue.GetType() == typeof(Int32))
                    {
                        pValue = Enum.ToObject(pDesiredType, (Int32)pValue);
                    }
                    else
                    {
                        pValue = Convert.ChangeType(pValue, pDesiredType);
                    }
                }
            }
            catch (Exception ex) when (ex is InvalidCastException || ex is FormatException || ex is OverflowException || ex is ArgumentException)
            {
                // Only these four conversion failures become DataMarshallingException carrying the
                // argument name. Any other exception propagates unchanged.
                throw new DataMarshallingException(argName);
            }

            return pValue;
        }

        protected Array GetMemberInfo()
        {
            return m_mizMemberInfo;
        }

        protected Assembly GetParentAssembly()
        {
            return m_pParentAssembly;
        }

        protected Assembly GetChildAssembly()
        {
            return m_pChildAssembly;
        }

        protected void SetParentAssembly(Assembly pParentAsm)
        {
            // IList.Clear on the array sets every slot to null but keeps all 17 slots. Replacing
            // the parent also drops the handler method, so LoadParentMethod must follow.
            if (GetMemberInfo() != null)
            {
                ((IList)GetMemberInfo()).Clear();
            }
            if (m_mParentMethodInfo != null)
            {
                m_mParentMethodInfo = null;
            }
            m_pParentAssembly = pParentAsm;
        }

        protected void SetChildAssembly(Assembly pChildAsm)
        {
            // Only the entry table is emptied here; the handler method is kept.
            if (GetMemberInfo() != null)
            {
                ((IList)GetMemberInfo()).Clear();
            }
            m_pChildAssembly = pChildAsm;
        }

        protected Object MakeValueMarshallable(Object possiblyUnsafeObject)
        {
            Object safeObject = possiblyUnsafeObject;

            // All we know for sure is that the object is marshallable.  That means is to be serializable
            // or inherited from MBR.  It does NOT mean it is safe across AppDomains.  An example would be
            // if the object is defined in an assembly in the child AppDomain that inherits from MBR.  The 
            // parent AppDomain could never create an instance of that object.
            if (possiblyUnsafeObject != null)
            {
                // An object is returned as is only if it is serializable or
                // MarshalByRefObject-derived, its type comes from the assembly that defines Int32,
                // and IsArraySupportedByCyrelin accepts it. Otherwise it is wrapped. Example: a
                // string or double[] passes unchanged, while a serializable user type or a
                // string[][] is wrapped.
                if (!IsMarshallable(possiblyUnsafeObject) || !ObjectTypeIsInSafeAssembly(possiblyUnsafeObject) || !IsArraySupportedByCyrelin(possiblyUnsafeObject))
                    safeObject = new ActionObjectWrapper(possiblyUnsafeObject);
            }

            // An enum array will get converted to an object array, converting all values within it to Strings.	
            // This is a problem, a hack to fix the problem.
            if (IsEnumArray(possiblyUnsafeObject))
                safeObject = ConvertEnumArrayToInt32Array(possiblyUnsafeObject);

            // Null input returns null. For an enum array, the Int32 copy made just above replaces
            // any wrapper chosen earlier.
            return safeObject;
        }

        protected Object UnwrapMarshallableWrapper(Object possiblyWrappedObject)
        {
            Object unwrappedObject = possiblyWrappedObject;
            // The check is on the exact type, so only ActionObjectWrapper instances themselves are
            // unwrapped.
            if (possiblyWrappedObject != null && typeof(ActionObjectWrapper).Equals(possiblyWrappedObject.GetType()))
            {
                unwrappedObject = ((ActionObjectWrapper)possiblyWrappedObject).Instance;
            }
            return unwrappedObject;
        }

        private bool IsSerializable(Object pObj)
        {
            // Tests the type's Serializable attribute flag directly, so implementing ISerializable
            // without the attribute does not count.
            return ((((int)pObj.GetType().Attributes) & ((int)(System.Reflection.TypeAttributes.Serializable))) > 0);
        }

        private bool IsMarshalByRef(Object pObj)
        {
            return typeof(MarshalByRefObject).IsAssignableFrom(pObj.GetType());
        }

        private bool IsMarshallable(Object pObj)
        {
            return (IsSerializable(pObj) || IsMarshalByRef(pObj));
        }

        private bool ObjectTypeIsInSafeAssembly(Object pObj)
        {
            // Only types from the same assembly as Int32 pass this test.
            return pObj.GetType().Assembly.Equals(typeof(Int32).Assembly);
        }


        /// <summary>
        /// Non-arrays are accepted. One-level arrays of enums, strings, chars or the listed numeric
        /// and Boolean types are accepted. A jagged array is accepted when its element arrays, two
        /// or three levels deep, hold one of twelve numeric or Boolean types. Examples: int[][] and
        /// int[][][] give true; string[][] and int[][][][] give false. A multidimensional int[,]
        /// gives true because its element type is Int32.
        /// </summary>
        private bool IsArraySupportedByCyrelin(Object pObj)
        {
            if (pObj.GetType().IsArray)
            {
                Type arrayType = pObj.GetType().GetElementType();

                if (!arrayType.IsEnum &&
                    !(arrayType == (typeof(Int16))) &&
                    !(arrayType == (typeof(Int32))) &&
                    !(arrayType == (typeof(Char))) &&
                    !(arrayType == (typeof(Int64))) &&
                    !(arrayType == (typeof(Byte))) &&
                    !(arrayType == (typeof(UInt16))) &&
                    !(arrayType == (typeof(UInt32))) &&
                    !(arrayType == (typeof(Double))) &&
                    !(arrayType == (typeof(Single))) &&
                    !(arrayType == (typeof(String))) &&
                    !(arrayType == (typeof(SByte))) &&
                    !(arrayType == (typeof(Decimal))) &&
                    !(arrayType == (typeof(UInt64))) &&
                    !(arrayType == (typeof(Boolean))))
                {
                    // At the second level only numeric and Boolean elements are listed, so String
                    // and Char element arrays end in false.
                    if (arrayType.IsArray)
                    {
                        Type nestedType1 = arrayType.GetElementType();

                        if (
                            !(nestedType1 == (typeof(Int16))) &&
                            !(nestedType1 == (typeof(Int32))) &&
                            !(nestedType1 == (typeof(Int64))) &&
                            !(nestedType1 == (typeof(UInt16))) &&
                            !(nestedType1 == (typeof(UInt32))) &&
                            !(nestedType1 == (typeof(UInt64))) &&
                            !(nestedType1 == (typeof(Single))) &&
                            !(nestedType1 == (typeof(Double))) &&
                            !(nestedType1 == (typeof(Decimal))) &&
                            !(nestedType1 == (typeof(Byte))) &&
                            !(nestedType1 == (typeof(SByte))) &&
                            !(nestedType1 == (typeof(Boolean))))
                        {
                            if (nestedType1.IsArray)
                            {
                                Type nestedType2 = nestedType1.GetElementType();

                                if (
                                    !(nestedType2 == (typeof(Int16))) &&
                                    !(nestedType2 == (typeof(Int32))) &&
                                    !(nestedType2 == (typeof(Int64))) &&
                                    !(nestedType2 == (typeof(UInt16))) &&
                                    !(nestedType2 == (typeof(UInt32))) &&
                                    !(nestedType2 == (typeof(UInt64))) &&
                                    !(nestedType2 == (typeof(Single))) &&
                                    !(nestedType2 == (typeof(Double))) &&
                                    !(nestedType2 == (typeof(Decimal))) &&
                                    !(nestedType2 == (typeof(Byte))) &&
                                    !(nestedType2 == (typeof(SByte))) &&
                                    !(nestedType2 == (typeof(Boolean))))
                                {
                                    return false;
                                }
                                else
                                {
                                    return true;
                                }
                            }
                            else
                            {
                                return false;
                            }
                        }
                        else
                        {
                            return true;
                        }
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    return true;
                }
            }
            else
            {
                return true;
            }

        }

        private bool IsEnumArray(Object pObject)
        {
            if (pObject != null && pObject.GetType().IsArray && pObject.GetType().GetElementType().IsEnum)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        private object ConvertEnumArrayToInt32Array(Object pObject)
        {
            Debug.Assert(pObject != null);
            Debug.Assert(pObject.GetType().IsArray);
            Debug.Assert(pObject.GetType().GetElementType().IsEnum);

            // The copy keeps the source's rank, lengths and lower bounds, so indices valid in the
            // source are valid in the new Int32 array.
            Array pVarArray = pObject as Array;			
            int rank = pVarArray.Rank;
            int[] arrayLengths = new int[rank];
            int[] arrayLowerBounds = new int[rank];
            for (int i = 0; i < rank; ++i)
            {
                arrayLengths[i] = pVarArray.GetLength(i);
                arrayLowerBounds[i] = pVarArray.GetLowerBound(i);
            }

            Array newArray = Array.CreateInstance(typeof(Int32), arrayLengths, arrayLowerBounds);

            // A single index buffer is shared through the recursion; each level writes only its
            // own position.
            ConvertEnumArrayToInt32ArrayByRank(pVarArray, newArray, 0, new int[rank]);
            
            return newArray;
        }

        private void ConvertEnumArrayToInt32ArrayByRank(Array oldArray, Array newArray, Int32 rank, int[] indices)
        {
            // Once every dimension has an index, one element is copied as its Int32 value.
            // Otherwise the loop covers the current dimension and recurses into the next one.
            // Example: a 2x3 array visits [0,0],[0,1],[0,2],[1,0],[1,1],[1,2].
            if (oldArray.Rank == rank)
            {
                Object intObj = Convert.ToInt32(oldArray.GetValue(indices));
                newArray.SetValue(intObj, indices);
            }
            else
            {
                int lowerBound = oldArray.GetLowerBound(rank);
                int upperBound = lowerBound + oldArray.GetLength(rank);
                for (int i = lowerBound; i < upperBound; ++i)
                {
                    indices[rank] = i;
                    ConvertEnumArrayToInt32ArrayByRank(oldArray, newArray, rank + 1, indices);
                }
            }
        }

        #region IDisposable implementation

        /// <summary>
        /// No resources are held, so disposing only suppresses finalization.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion

    }
