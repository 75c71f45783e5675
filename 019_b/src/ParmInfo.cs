/*
 * Describes one parameter or field of a member as plain values that can cross an AppDomain
 * boundary: its name, type name, enum flag and direction. Descriptors are built from reflection
 * objects or from raw values. They round-trip through ISerializable under four fixed keys, with
 * the behavior enum stored as its Int32 value. ConvertTypeName reports enum arrays as Int32
 * arrays, which matches the conversion UtaActionCall applies to enum-array results before it
 * returns them.
 */
using System;
using System.Reflection;
using System.Security.Permissions;
using System.Runtime.Serialization;

    [Serializable()]
    class ParmInfo : ISerializable
    {
        private String m_typeName;
        private String m_parmName;
        private bool m_isEnum;
        private ParmBehavior m_parmBehavior;

        /// <summary>
        /// Deserialization constructor. Each key read here must match a key written by
        /// GetObjectData, or the lookup throws on the missing entry.
        /// </summary>
        public ParmInfo(SerializationInfo info, StreamingContext context)
        {
            m_typeName = info.GetString("m_typeName");
            m_parmName = info.GetString("m_parmName");
            m_isEnum = info.GetBoolean("m_isEnum");
            m_parmBehavior = (ParmBehavior)info.GetInt32("m_parmBehavior");
        }

        /// <summary>
        /// Direction comes from the by-ref flag and the out/in attributes. A plain parameter is In
        /// and an out parameter is Out. A ref parameter, or an out parameter also marked In, is
        /// Out|In.
        /// </summary>
        public ParmInfo(ParameterInfo parmInfo)
        {
            Type parmType = parmInfo.ParameterType;
            if (parmType.IsByRef)
            {
                // The by-ref type is unwrapped so that the recorded type name and enum flag
                // describe the element type, for example System.Int32 rather than System.Int32&.
                parmType = parmType.GetElementType();
                if (parmInfo.IsOut )
                {
                    m_parmBehavior = ParmBehavior.Out;
                    if(parmInfo.IsIn )
                    {
                        m_parmBehavior = ParmBehavior.Out | ParmBehavior.In;
                    }
                }
                else
                {
                    m_parmBehavior = ParmBehavior.Out | ParmBehavior.In;
                }
            }
            else
            {
                m_parmBehavior = ParmBehavior.In;
            }
            m_typeName = ConvertTypeName(parmType);
            m_parmName = parmInfo.Name;
            m_isEnum = parmType.IsEnum;
        }

        public ParmInfo(FieldInfo fieldInfo)
        {
            Type parmType = fieldInfo.FieldType;
            if (parmType.IsByRef)
            {
                parmType = parmType.GetElementType();
            }
            // We hard code the name to a GUID so that we can be sure at the other end 
            // that it is a field passed in.  I don't know that a method can't have a parameter
            // with this name.  
            m_typeName = ConvertTypeName(parmType);
            m_parmName = "{C662312A-B5D0-4c71-A493-EB0CC83A4305}";
            m_isEnum = parmType.IsEnum;
            // Field marks the descriptor as a field access rather than a method parameter, so no
            // In or Out direction is recorded.
            m_parmBehavior = ParmBehavior.Field;
        }

        public ParmInfo(String typeName, String parmName, bool isEnum, ParmBehavior parmBehavior)
        {
            m_typeName = typeName;
            m_parmName = parmName;
            m_isEnum = isEnum;
            m_parmBehavior = parmBehavior;
        }

        [SecurityPermission(SecurityAction.LinkDemand, Flags=SecurityPermissionFlag.SerializationFormatter)]
        public virtual void GetObjectData(
            SerializationInfo info,
            StreamingContext context)
        {
            info.AddValue("m_typeName", m_typeName);
            info.AddValue("m_parmName", m_parmName);
            info.AddValue("m_isEnum", m_isEnum);
            // The behavior is written as an Int32, and the deserialization constructor casts it
            // back.
            info.AddValue("m_parmBehavior", (int)m_parmBehavior);
        }

        public String ParmName
        {
            get { return m_parmName; }
        }

        public String TypeName
        {
            get { return m_typeName; }
        }

        public bool IsEnum
        {
            get { return m_isEnum; }
        }

        public ParmBehavior Behavior
        {
            get { return m_parmBehavior; }
        }

        /// <summary>
        /// Any array whose element type is an enum is named System.Int32[], whatever its rank.
        /// Every other type keeps its FullName.
        /// </summary>
        public static String ConvertTypeName(Type type)
        {
            if (type.IsArray && type.GetElementType().IsEnum)
                return "System.Int32[]";
            return type.FullName;
        }
    }
