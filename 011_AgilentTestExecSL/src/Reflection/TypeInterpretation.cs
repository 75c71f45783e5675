using System;
using Agilent.TestExecSL.Interop.tcobjects;
using Agilent.TestExecSL.Reflection;

namespace Agilent.TestExecSL.Reflection
{
	/// <summary>
	/// Maps a .NET type to a CyreLinDataType. Checks run in order and the first match wins; anything
	/// unmatched falls through to InstanceReference.
	/// </summary>
	internal class TypeInterpretation
	{
		/// <summary>
		/// Returns the CyreLinDataType enumeration value whose description matches the 
		/// given type.
		/// </summary>
		public static CyreLinDataType GetCyrelinEquivalent(Type dotNetType) 
		{
			// By-ref and out parameters are unwrapped first so that "ref int" maps the same as
			// "int".
			if (dotNetType.IsByRef)
			{
				dotNetType = dotNetType.GetElementType();
			}

			// Cannot use a switch statement here, since the items aren't string or integral type

			if (dotNetType == typeof(void))
			{
				return CyreLinDataType.Void;
			}

			// The enum test must come before the integer checks, because an enum type never equals
			// typeof(Int32) and would otherwise end up as InstanceReference.
			if (dotNetType.IsEnum) 
			{
				return CyreLinDataType.Enum;
			}


			if (dotNetType == typeof(Boolean))
			{
				return CyreLinDataType.Boolean;
			}

			if (dotNetType == typeof(SByte))
			{
				return CyreLinDataType.Integer;
			}

			if (dotNetType == typeof(Int16))
			{
				return CyreLinDataType.Integer;
			}

			if (dotNetType == typeof(Int32))
			{
				return CyreLinDataType.Integer;
			}

			if (dotNetType == typeof(Byte))
			{
				return CyreLinDataType.Integer;
			}

			if (dotNetType == typeof(UInt16))
			{
				return CyreLinDataType.Integer;
			}

			// UInt32, Int64 and UInt64 can exceed the Integer range, so they map to Real instead.
			if (dotNetType == typeof(UInt64))
			{
				return CyreLinDataType.Real;
			}

			if (dotNetType == typeof(Int64))
			{
				return CyreLinDataType.Real;
			}

			if (dotNetType == typeof(UInt32))
			{
				return CyreLinDataType.Real;
			}

			if (dotNetType == typeof(Single))
			{
				return CyreLinDataType.Real;
			}

			if (dotNetType == typeof(Double))
			{
				return CyreLinDataType.Real;
			}

			if (dotNetType == typeof(Decimal))
			{
				return CyreLinDataType.Real;
			}

			// A single Char is treated as a one-character String.
			if (dotNetType == typeof(Char))
			{
				return CyreLinDataType.String;
			}

			if (dotNetType == typeof(String))
			{
				return CyreLinDataType.String;
			}

			// Only the element type decides an array's category. Rank is ignored here, so int[,]
			// and int[] both give IntegerArray.
			if (dotNetType.IsArray == true)
			{
				Type ArrayType = dotNetType.GetElementType();
				if (ArrayType == typeof(SByte))
				{
					return CyreLinDataType.IntegerArray;
				}

				if (ArrayType == typeof(Int16))
				{
					return CyreLinDataType.IntegerArray;
				}

				if (ArrayType == typeof(Int32))
				{
					return CyreLinDataType.IntegerArray;
				}

				if (ArrayType == typeof(Byte))
				{
					return CyreLinDataType.IntegerArray;
				}

				if (ArrayType == typeof(UInt16))
				{
					return CyreLinDataType.IntegerArray;
				}

				// Bool and enum elements count as integers inside arrays, though on their own they
				// map to Boolean and Enum.
				if (ArrayType == typeof(Boolean))
				{
					return CyreLinDataType.IntegerArray;
				}

				if (ArrayType.IsEnum) 
				{
					return CyreLinDataType.IntegerArray;
				}

				if (ArrayType == typeof(UInt64))
				{
					return CyreLinDataType.RealArray;
				}

				if (ArrayType == typeof(Int64))
				{
					return CyreLinDataType.RealArray;
				}

				if (ArrayType == typeof(UInt32))
				{
					return CyreLinDataType.RealArray;
				}

				if (ArrayType == typeof(Single))
				{
					return CyreLinDataType.RealArray;
				}

				if (ArrayType == typeof(Double))
				{
					return CyreLinDataType.RealArray;
				}

				if (ArrayType == typeof(Decimal))
				{
					return CyreLinDataType.RealArray;
				}

				if (ArrayType == typeof(Char))
				{
					return CyreLinDataType.StringArray;
				}

				if (ArrayType == typeof(String))
				{
					return CyreLinDataType.StringArray;
				}

				// Jagged arrays are collapsed by element type up to three levels deep; int[][] and
				// int[][][] both give IntegerArray.
				if (ArrayType.IsArray)
				{
					  // Currently CyreLin supports only a single-dimension array.
					  // For 2-d arrays an Executive receives a Type = "typename[][]". 
					  // ArrayType.IsArray == true means that an Executive named
					  // one of its parameters as an array of arrays, which is not technically  
					  // a multi-dimensional array type. Therefore, we must again take
					  // another additional step to detect the underlying array-of-arrays 
					  // assigned type. had the parameter been declared in TestStand as a real-2d
					  // carray(), typeof(dotNetType) would be a "System.Single[,] so 
					  // typeof(dotNetType.GetElementType().IsArray) is false.
					Type ExtraArrayType = ArrayType.GetElementType();
					if (ExtraArrayType == typeof(SByte))
					{
						return CyreLinDataType.IntegerArray;
					}

					if (ExtraArrayType == typeof(Int16))
					{
						return CyreLinDataType.IntegerArray;
					}

					if (ExtraArrayType == typeof(Int32))
					{
						return CyreLinDataType.IntegerArray;
					}

					if (ExtraArrayType == typeof(Byte))
					{
						return CyreLinDataType.IntegerArray;
					}

					if (ExtraArrayType == typeof(UInt16))
					{
						return CyreLinDataType.IntegerArray;
					}
					if (ExtraArrayType == typeof(Boolean))
					{
						return CyreLinDataType.IntegerArray;
					}

					if (ExtraArrayType == typeof(UInt64))
					{
						return CyreLinDataType.RealArray;
					}

					if (ExtraArrayType == typeof(Int64))
					{
						return CyreLinDataType.RealArray;
					}

					if (ExtraArrayType == typeof(UInt32))
					{
						return CyreLinDataType.RealArray;
					}

					if (ExtraArrayType == typeof(Single))
					{
						return CyreLinDataType.RealArray;
					}

					if (ExtraArrayType == typeof(Double))
					{
						return CyreLinDataType.RealArray;
					}

					if (ExtraArrayType == typeof(Decimal))
					{
						return CyreLinDataType.RealArray;
					}

					// Char and String are not accepted at the jagged levels, so char[][] or
					// string[][] becomes InstanceReference.
					if (ExtraArrayType.IsArray)
					{
						// One more level of array-of-arrays nesting
						Type InnerArrayType = ExtraArrayType.GetElementType();
						if (InnerArrayType == typeof(SByte) || InnerArrayType == typeof(Int16) || InnerArrayType == typeof(Int32) ||
							InnerArrayType == typeof(Byte) || InnerArrayType == typeof(UInt16) || InnerArrayType == typeof(Boolean))
						{
							return CyreLinDataType.IntegerArray;
						}

						if (InnerArrayType == typeof(UInt64) || InnerArrayType == typeof(Int64) || InnerArrayType == typeof(UInt32) ||
							InnerArrayType == typeof(Single) || InnerArrayType == typeof(Double) || InnerArrayType == typeof(Decimal))
						{
							return CyreLinDataType.RealArray;
						}
						return CyreLinDataType.InstanceReference;
					}
					return CyreLinDataType.InstanceReference;
				}
				return CyreLinDataType.InstanceReference;
			}

			// Only the exact TCInstClass type is recognized here; derived classes are not equal to
			// it and fall through.
			if (dotNetType == typeof(TCInstClass))
			{
				return CyreLinDataType.Instrument;
			}

			return CyreLinDataType.InstanceReference;			
		}
	}
}
