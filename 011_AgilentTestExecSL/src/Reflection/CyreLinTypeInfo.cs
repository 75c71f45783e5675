/*
 * Wraps one reflected Type behind ICyreLinTypeInfo and exposes its names, its kind, and its public
 * constructors, fields and methods as arrays of the matching CyreLin wrappers. The Get methods
 * turn reflection results into interface-typed arrays and return an empty array on any exception,
 * so callers never receive null from them. The Find methods take a hash code reported earlier by a
 * wrapper and scan the same reflection list again for a member whose GetHashCode matches. They
 * give back a fresh wrapper, or null when nothing matches. Every member reads wrappedType, which
 * only the constructor sets.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace Agilent.TestExecSL.Reflection
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("9269C0E8-218D-44e4-9743-1090BC381306")]
	public class CyreLinTypeInfo : MarshalByRefObject, ICyreLinTypeInfo
	{
		public CyreLinTypeInfo(Type t)
		{
			wrappedType = t;
		}

		String typeName;
		String fullTypeName;
		Type wrappedType;

    public String DisplayName
    {
      [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
      get 
      {
        String fullName = wrappedType.FullName;
        String nameSpace = wrappedType.Namespace;
        // Strips the namespace and its dot, so "A.B.Outer+Inner" with namespace "A.B" (length 3)
        // is cut from index 4 to give "Outer+Inner"; a type with no namespace keeps its full name.
        String displayString = (nameSpace == null) ? fullName : fullName.Substring(nameSpace.Length + 1);

        return displayString;
      }
      [ComVisible(false)]
      [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
      set { typeName = value; }
    }

    public String FullTypeName
    {
      [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
      get
      {
        String fullName = wrappedType.FullName;
        // FullName includes the namespace and uses '+' between nested type names.
        return fullName;
      }
      [ComVisible(false)]
      [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
      set { fullTypeName = value; }
    }

    public Boolean IsClass
		{
			get { return wrappedType.IsClass; }
		}

    public Boolean IsInterface
		{
			get { return wrappedType.IsInterface; }
		}

    public Boolean IsEnum
    {
      get { return wrappedType.IsEnum; }
    }

		public NETTypeIdentifier TypeIdentifier 
		{
			get
			{ 
			  // The checks run in order and the first match wins; IsEnum must come before
			  // IsValueType because every enum is also a value type. A type that matches none of
			  // the checks throws.
			  if (wrappedType.IsClass)
				  return NETTypeIdentifier.ClassType;

			  if (wrappedType.IsInterface)
  				return NETTypeIdentifier.InterfaceType;

        if (wrappedType.IsEnum)
          return NETTypeIdentifier.EnumType;

        if (wrappedType.IsValueType)
          return NETTypeIdentifier.StructType;

        if (wrappedType.Equals(typeof(Enum)))
          return NETTypeIdentifier.ClassType;

				throw new Exception("Unknown Type Identifier");
			}
		}

    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
  	public void GetConstructors(out ICyreLinConstructorInfo[] constructorInfoArray)
    {
      try
      {
        Type theType = wrappedType;
        // GetConstructors without flags returns only public instance constructors.
        ConstructorInfo [] constructorInfo = theType.GetConstructors();
        int numConstructorInfo = constructorInfo.Length;

        ArrayList alConstructorInfo = new ArrayList(numConstructorInfo);

        for (int i = 0; i < numConstructorInfo; i++)
        {
          ConstructorInfo nextInfo = constructorInfo[i];
          CyreLinConstructorInfo nextCyreLinInfo = new CyreLinConstructorInfo(nextInfo);
          alConstructorInfo.Add(nextCyreLinInfo);
        }

        if (alConstructorInfo.Count == 0)
        {
          constructorInfoArray = new ICyreLinConstructorInfo[0];
          return;
        }

        // Trimming only drops unused capacity; ToArray copies just Count items either way.
        if (alConstructorInfo.Count < alConstructorInfo.Capacity)
        {
          alConstructorInfo.TrimToSize();
        }

        // ToArray with the interface type builds an ICyreLinConstructorInfo[] directly, so the cast
        // succeeds.
        Array itemArray = alConstructorInfo.ToArray(typeof(ICyreLinConstructorInfo));
        constructorInfoArray = (ICyreLinConstructorInfo[])itemArray;

      }
      catch (Exception)
      {
        constructorInfoArray = new ICyreLinConstructorInfo[0];
        return;
      }
    }

    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public void GetExposedFields(out ICyreLinFieldInfo[] fieldInfoArray)
    {
      try
      {
        Type theType = wrappedType;
        // GetFields without flags returns public fields only.
        FieldInfo[] fields = theType.GetFields();
        int numFields = fields.Length;

        ArrayList alFields = new ArrayList(numFields);

        for (int i = 0; i < numFields; i++)
        {
          FieldInfo nextField = fields[i];
          CyreLinFieldInfo nextCyreLinField = new CyreLinFieldInfo(nextField);
          alFields.Add(nextCyreLinField);
        }

        if (alFields.Count == 0)
        {
          fieldInfoArray = new ICyreLinFieldInfo[0];
          return;
        }

        if (alFields.Count < alFields.Capacity)
        {
          alFields.TrimToSize();
        }

        Array itemArray = alFields.ToArray(typeof(ICyreLinFieldInfo));
        fieldInfoArray = (ICyreLinFieldInfo[])itemArray;
      }
      catch (Exception)
      {
        fieldInfoArray = new ICyreLinFieldInfo[0];
        return;
      }
    }

    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public void GetExposedMethods(out ICyreLinMethodInfo[] methodInfoArray)
    {
      try
      {
        Type theType = wrappedType;

        // First collect the ordinary member functions,
        // then the property accessors.
        MethodInfo[] methods = theType.GetMethods();
        int numMethods = methods.Length;

        ArrayList alMethods = new ArrayList(numMethods);

        for (int i = 0; i < numMethods; i++)
        {
          MethodInfo nextMethod = methods[i];

          // Skips special-name methods, which include property and event accessors and operators;
          // only public property accessors are added back below.
          if (!nextMethod.IsSpecialName)
          {
            CyreLinMethodInfo nextCyreLinMethod = new CyreLinMethodInfo(nextMethod);
            alMethods.Add(nextCyreLinMethod);
          }
        }

        // Now do the property get's and set's.
        PropertyInfo[] properties = theType.GetProperties();
        int numProps = properties.Length;

        for (int i = 0; i < numProps; i++)
        {
          PropertyInfo nextProp = properties[i];
          MethodInfo getSetMethod;

          // Add the get first, then the set
          getSetMethod = nextProp.GetGetMethod(false);
          if (getSetMethod != null)
          {
            CyreLinMethodInfo nextCyreLinMethod = new CyreLinMethodInfo(getSetMethod);
            alMethods.Add(nextCyreLinMethod);
          }

          getSetMethod = nextProp.GetSetMethod(false);
          if (getSetMethod != null)
          {
            CyreLinMethodInfo nextCyreLinMethod = new CyreLinMethodInfo(getSetMethod);
            alMethods.Add(nextCyreLinMethod);
          }
        }

        if (alMethods.Count == 0)
        {
          methodInfoArray = new ICyreLinMethodInfo[0];
          return;
        }

        if (alMethods.Count < alMethods.Capacity)
        {
          alMethods.TrimToSize();
        }

        // Methods come out in two groups: ordinary methods first, then each property's getter
        // followed by its setter.
        Array itemArray = alMethods.ToArray(typeof(ICyreLinMethodInfo));
        methodInfoArray = (ICyreLinMethodInfo[])itemArray;
      }
      catch (Exception)
      {
        methodInfoArray = new ICyreLinMethodInfo[0];
        return;
      }
    }

    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public void FindField(int hashCode, ref CyreLinFieldInfo fieldInfo)
    {
			try
			{
				fieldInfo = null;

        Type theType = wrappedType;
        // This is the same GetFields call GetExposedFields uses, so a field it returned is in this
        // list.
        FieldInfo[] fields = theType.GetFields();
        int numFields = fields.Length;

        for (int i = 0; i < numFields; i++)
        {
          FieldInfo nextField = fields[i];
          // The hash is the one CyreLinFieldInfo.HashCode reported; the first field with an equal
          // hash wins.
          if (nextField.GetHashCode() == hashCode)
          {
            fieldInfo = new CyreLinFieldInfo(nextField);
            break;
          }
        }
			}
			catch (Exception)
			{
				fieldInfo = null;
			}
		}

    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public void FindMethod(int hashCode, ref CyreLinMethodInfo methodInfo)
    {
			try
			{
				methodInfo = null;

        Type theType = wrappedType;
        // The list includes special-name accessors, so it covers every method GetExposedMethods
        // returns.
        MethodInfo[] methods = theType.GetMethods();
        int numMethods = methods.Length;

        for (int i = 0; i < numMethods; i++)
        {
          MethodInfo nextMethod = methods[i];

          // The first method whose hash equals the given value is wrapped; later matches are not
          // looked at.
          if (nextMethod.GetHashCode() == hashCode)
          {
            methodInfo = new CyreLinMethodInfo(nextMethod);
            break;
          }
        }
			}
			catch (Exception)
			{
				methodInfo = null;
			}
		}

    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public void FindConstructor(int hashCode, ref CyreLinConstructorInfo constructorInfo)
    {
			try
			{
				constructorInfo = null;

        Type theType = wrappedType;
        // This is the same public constructor list that GetConstructors wraps, here searched by
        // hash.
        ConstructorInfo[] constructors = theType.GetConstructors();
        int numConstructors = constructors.Length;

        for (int i = 0; i < numConstructors; i++)
        {
          ConstructorInfo nextConstructor = constructors[i];

          if (nextConstructor.GetHashCode() == hashCode)
          {
            constructorInfo = new CyreLinConstructorInfo(nextConstructor);
            break;
          }
        }
			}
			catch (Exception)
			{
				constructorInfo = null;
			}
		}
	}
}
