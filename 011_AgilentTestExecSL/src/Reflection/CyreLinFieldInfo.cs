/*
 * Wraps one reflected field behind the COM-visible ICyreLinFieldInfo interface. It reports whether
 * the field is static or read-only, its type mapped through TypeInterpretation, its array rank and
 * a prototype string. For enum-typed fields it also gives the member names and numeric values. The
 * FieldInfo lives in one private field, replaced by the constructor and SetFieldInfo, and every
 * other member reads it. HashCode reports the field's hash so CyreLinTypeInfo.FindField can find
 * the same field again.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using System.Security.Permissions;

namespace Agilent.TestExecSL.Reflection
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("BF52BB09-0925-49ed-A24C-FF630C4FEF56")]
	public class CyreLinFieldInfo : MarshalByRefObject, ICyreLinFieldInfo
	{
		private FieldInfo fieldInfo;

		public CyreLinFieldInfo(FieldInfo fi) 
		{ 
			fieldInfo = fi; 
		}

    [ComVisible(false)]
    public FieldInfo GetFieldInfo()
		{ 
			return fieldInfo; 
		}

    [ComVisible(false)]
    public void SetFieldInfo(FieldInfo fi) 
		{ 
			fieldInfo = fi; 
		}

		public bool IsStatic 
		{ 
			get { return fieldInfo.IsStatic; } 
		}

		public bool IsReadOnly 
		{ 
			// Both readonly fields (IsInitOnly) and constants (IsLiteral) count as read-only.
			get { return fieldInfo.IsInitOnly || fieldInfo.IsLiteral; } 
		}

		public int HashCode
		{
			// CyreLinTypeInfo.FindField matches against this value to get the same field back.
			get { return fieldInfo.GetHashCode(); }
		}

    /// <summary>
    /// With getFieldValue true the text reads like a getter, for example "Count ( ) As Int32";
    /// otherwise it reads "Count (Int32)". The type is the short Name, without its namespace.
    /// </summary>
    public String GetFieldPrototype(Boolean getFieldValue)
    {
      StringBuilder proto = new StringBuilder(256);
      proto.Append(fieldInfo.Name);

      Type fieldType = fieldInfo.FieldType;

      if (getFieldValue)
      {
        proto.Append(" ( ) As ");
        proto.Append(fieldType.Name);
      }
      else 
      {
        proto.Append(" (" + fieldType.Name + ")");
      }

      return proto.ToString();
    }

		public CyreLinDataType CyreLinFieldType
		{
			get { return TypeInterpretation.GetCyrelinEquivalent(fieldInfo.FieldType); } 
		}

		public int GetArrayRank()
		{
			Type fieldType = fieldInfo.FieldType;
			// A by-reference type is unwrapped to its element type before the array check.
			if (fieldType.IsByRef)
				fieldType = fieldType.GetElementType();

			// If it's an array return the rank.
			if (fieldType.IsArray)
			{
				// For example, an int[,] field gives 2 and an int[] field gives 1.
				return (fieldType.GetArrayRank());
			}

			// Not an array return -1.
			return -1;
		}

    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public void GetEnumerationStrings(out String[] names, out double[] values)
		{
			Type fieldType = fieldInfo.FieldType;
			if (fieldType.IsByRef)
				fieldType = fieldType.GetElementType();

			// If it's an enumeration, get the appropriate info.
			if (fieldType.IsEnum)
			{
				names = Enum.GetNames(fieldType);

				int length = names.Length;
				values = new double[length];

				for(int iMember = 0; iMember < length; iMember++)
				{
					String name = names[iMember];
					// Each name is parsed back to its enum value and formatted with "d" as its
					// underlying number; a member equal to 3 gives "3", which becomes 3.0.
					String formattedNumber = Enum.Format(fieldType, Enum.Parse(fieldType, name), "d");
					double memberValue = Convert.ToDouble(formattedNumber);
					values[iMember] = memberValue;
				}

				return;
			}

			// Not an enumeration.
			names = new String[0];
			values = new double[0];

			return;
		}
	}
}
