/*
 * Wraps a reflected MethodInfo so COM clients can read a method's prototype text, static flag,
 * return data type, return array rank, parameters and enum return values. The constructor and
 * SetMethodInfo both rebuild the cached prototype from the MethodInfo. The two stay in step unless
 * the MethodPrototype setter overwrites the string directly. Return types go through
 * TypeInterpretation.GetCyrelinEquivalent, and each parameter is wrapped in a
 * CyreLinParameterInfo.
 */
using System;
using System.Text;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Reflection;


using Agilent.TestExecSL.Interop.tcobjects;

namespace Agilent.TestExecSL.Reflection
{
    /// <summary>
    /// COM clients see only ICyreLinMethodInfo because no class interface is generated. Deriving from
    /// MarshalByRefObject makes calls from another app domain go through a proxy instead of copying
    /// the object.
    /// </summary>
    [Guid("C6A04A19-EA54-4f25-8C5D-20DA9F835515")]
    [ClassInterface(ClassInterfaceType.None)]
    public class CyreLinMethodInfo : MarshalByRefObject, ICyreLinMethodInfo
    {
        /// <summary>
        /// Cached text built by GeneratePrototype, so MethodPrototype returns it without rebuilding
        /// it on each read.
        /// </summary>
        private string methodPrototype;
        private MethodInfo methodInfo;

        /// <summary>
        /// A null mi throws as soon as GeneratePrototype reads its name.
        /// </summary>
        public CyreLinMethodInfo(MethodInfo mi)
        {
            methodInfo = mi;
            methodPrototype = GeneratePrototype(methodInfo);
        }
        
        [ComVisible(false)]
        public MethodInfo GetMethodInfo()
        {
            return methodInfo;
        }

        [ComVisible(false)]
        public void SetMethodInfo(MethodInfo mi)
        {
            // The prototype is rebuilt here, so any text set earlier through MethodPrototype is
            // replaced.
            methodInfo = mi;
            methodPrototype = GeneratePrototype(methodInfo);
        }

        #region ICyreLinMethodInfo Members

        public string MethodPrototype
        {
            get
            {
                return methodPrototype;
            }
            // Hidden from COM, so COM clients see a read-only property as ICyreLinMethodInfo declares
            // it.
            [ComVisible(false)]
            set
            {
                methodPrototype = value; 
            }
        }

        public bool IsStatic
        {
            get
            {
                return methodInfo.IsStatic;
            }
        }

        public int HashCode
        {
            get
            {
                // This comes from MethodInfo.GetHashCode, so it is not guaranteed unique. The Find
                // calls on ICyreLinTypeInfo take an int hash code of this kind.
                return methodInfo.GetHashCode();
            }
        }

        public CyreLinDataType GetReturnType()
        {
            return TypeInterpretation.GetCyrelinEquivalent(methodInfo.ReturnType);
        }

        public int GetArrayRank()
        {
            Type returnType = methodInfo.ReturnType;
            // Rank counts dimensions, so int[] gives 1 and int[,] gives 2. A non-array return,
            // including void, gives -1.
            if (returnType.IsArray)
            {
                return returnType.GetArrayRank();
            }
            else
            {
                return -1;
            }
        }

        public CyreLinParameterInfo[] GetParameters()
        {
            try
            {
                ParameterInfo[] declaredParameters = methodInfo.GetParameters();
                int parameterCount = declaredParameters.Length;
                CyreLinParameterInfo[] parameterInfo = new CyreLinParameterInfo[parameterCount];
                for (int i = 0; i < parameterCount; i++)
                {
                    CyreLinParameterInfo pInfo = new CyreLinParameterInfo(declaredParameters[i]);
                    parameterInfo[i] = pInfo;
                }
                return parameterInfo;
            }
            catch (Exception)
            {
                return new CyreLinParameterInfo[0];
            }
        }

        public void GetEnumerationStrings(out string[] names, out double[] values)
        {
            Type returnType = methodInfo.ReturnType;
            // A by-reference return type is unwrapped to its element type, so a ref enum return is
            // still recognised as an enum.
            if (returnType.IsByRef)
            {
                returnType = returnType.GetElementType();
            }
            if (returnType.IsEnum)
            {
                names = Enum.GetNames(returnType);
                int nitems = names.Length;
                values = new double[nitems];
                for (int i = 0; i < nitems; i++)
                {
                    string name = names[i];
                    // Each name is parsed back to its value, formatted with "d" as a decimal
                    // string, then converted to double. For example, enum { A = 2, B = 5 } gives
                    // names A, B and values 2.0, 5.0.
                    string valueAsString = Enum.Format(returnType, Enum.Parse(returnType, name), "d");
                    double valueAsDouble = Convert.ToDouble(valueAsString);
                    values[i] = valueAsDouble;
                }
            }
            else
            {
                // A non-enum return gives two empty arrays, never null.
                names = new string[0];
                values = new double[0];
            }
        }
        #endregion
        #region Private
        /// <summary>
        /// Builds text such as "Add (Int32 a, Int32 b) As Int32" for int Add(int a, int b). A ref
        /// or out parameter shows its type name with a trailing &amp;, as in Int32&amp;.
        /// </summary>
        private string GeneratePrototype(MethodInfo mi)
        {
            StringBuilder buffer = new StringBuilder(256);
            buffer.Append(mi.Name);
            buffer.Append(" (");
            ParameterInfo[] parameters = mi.GetParameters();
            int count = parameters.Length;
            if (count == 0)
            {
                // With no parameters a space sits between the parentheses, as in "Reset ( )".
                buffer.Append(" ");
            }
            for (int i = 0; i < count; i++)
            {
                ParameterInfo info = parameters[i];
                buffer.Append(info.ParameterType.Name);
                buffer.Append(" ");
                buffer.Append(info.Name);
                // The separator goes after every parameter except the last.
                if (i < count - 1)
                {
                    buffer.Append(", ");
                }
            }
            buffer.Append(")");
            Type returnType = mi.ReturnType;
            // A void method gets no " As " suffix.
            if (returnType != typeof(void))
            {
                buffer.Append(" As ");
                buffer.Append(returnType.Name);
            }
            return buffer.ToString();
        }
        #endregion
    }
}
