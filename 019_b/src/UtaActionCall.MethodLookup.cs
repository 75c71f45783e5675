using System;
using System.Collections.Generic;
using System.Reflection;

    partial class UtaActionCall
    {
        /// <summary>
        /// Finds the method or field a prototype names in the given type of the assembly, matching
        /// the parameters by short type name and name, e.g. "Add (Int32 x, Int32 y) As Int32". A
        /// field is named by its get form "Count ( ) As Int32" or its set form "Count (Int32)".
        /// Returns null when the assembly, the type or the member is not there.
        /// </summary>
        protected MemberInfo MeasGetMethodInfo(Assembly pAssembly, String methodSignature, String typeName, String libraryName, bool bPublicOnly)
        {
            _FunctionInfo pFunctionInfo = ParseMethodSignature(methodSignature);
            if (pAssembly == null || pFunctionInfo == null)
            {
                return null;
            }
            Type type = pAssembly.GetType(String.IsNullOrEmpty(typeName) ? pFunctionInfo.ClassName : typeName, false);
            if (type == null)
            {
                return null;
            }
            BindingFlags flags = BindingFlags.Public | BindingFlags.Instance | BindingFlags.Static;
            if (!bPublicOnly)
            {
                flags |= BindingFlags.NonPublic;
            }
            String returnTypeName = pFunctionInfo.ReturnTypeName == null ? "Void" : pFunctionInfo.ReturnTypeName;
            foreach (MethodInfo method in type.GetMethods(flags))
            {
                ParameterInfo[] parameters = method.GetParameters();
                if (method.Name != pFunctionInfo.FunctionName || method.ReturnType.Name != returnTypeName || parameters.Length != pFunctionInfo.szParameterNames.Length)
                {
                    continue;
                }
                int i = 0;
                while (i < parameters.Length && parameters[i].ParameterType.Name == pFunctionInfo.szParameterTypeNames[i] && parameters[i].Name == pFunctionInfo.szParameterNames[i])
                {
                    ++i;
                }
                if (i == parameters.Length)
                {
                    return method;
                }
            }
            FieldInfo field = type.GetField(pFunctionInfo.FunctionName, flags);
            if (field != null && (pFunctionInfo.bField ? pFunctionInfo.szParameterTypeNames[0] : returnTypeName) == field.FieldType.Name
                && pFunctionInfo.szParameterNames.Length == (pFunctionInfo.bField ? 1 : 0))
            {
                return field;
            }
            return null;
        }

        /// <summary>
        /// Splits "[Class::]Name (Type name, ...) [As Type]" into its parts; a parameter given by
        /// its type alone marks a field's set form. Returns null when there is no parameter list.
        /// </summary>
        protected _FunctionInfo ParseMethodSignature(String signature)
        {
            int open = signature.IndexOf('(');
            int close = signature.LastIndexOf(')');
            if (open < 0 || close < open)
            {
                return null;
            }
            _FunctionInfo info = new _FunctionInfo();
            String name = signature.Substring(0, open).Trim();
            int colons = name.LastIndexOf("::");
            info.ClassName = colons < 0 ? null : name.Substring(0, colons);
            info.FunctionName = colons < 0 ? name : name.Substring(colons + 2);
            String rest = signature.Substring(close + 1).Trim();
            if (rest.StartsWith("As "))
            {
                info.ReturnTypeName = rest.Substring(3).Trim();
            }
            // Commas inside brackets belong to an array type such as "Int32[,]".
            List<String> parms = new List<String>();
            int depth = 0, start = open + 1;
            for (int i = open + 1; i < close; ++i)
            {
                if (signature[i] == '[') ++depth;
                else if (signature[i] == ']') --depth;
                else if (signature[i] == ',' && depth == 0)
                {
                    parms.Add(signature.Substring(start, i - start));
                    start = i + 1;
                }
            }
            parms.Add(signature.Substring(start, close - start));
            if (parms.Count == 1 && parms[0].Trim().Length == 0)
            {
                parms.Clear();
            }
            info.szParameterTypeNames = new String[parms.Count];
            info.szParameterNames = new String[parms.Count];
            for (int i = 0; i < parms.Count; ++i)
            {
                String[] words = parms[i].Split(new char[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
                info.szParameterTypeNames[i] = words.Length > 0 ? words[0] : String.Empty;
                if (words.Length > 1)
                {
                    info.szParameterNames[i] = words[1];
                }
                else
                {
                    info.bField = true;
                }
            }
            return info;
        }

        /// <summary>
        /// Builds the action's instance here in the action domain, by the constructor the prototype
        /// names, on CDotNetActivity's worker thread; the wrapper holds null when the prototype names
        /// no constructor.
        /// </summary>
        public ActionObjectWrapper ConstructInstance(String constructorName, String typeName)
        {
            ConstructorInfo constructor = GetConstructorInfo(constructorName, typeName);
            if (constructor == null)
            {
                return new ActionObjectWrapper(null);
            }
            using (CDotNetActivity activity = new CDotNetActivity())
            {
                return new ActionObjectWrapper(activity.ConstructInstanceInThread(constructor));
            }
        }
    }
