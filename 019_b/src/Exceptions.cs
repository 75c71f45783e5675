using System;
using System.Runtime.Serialization;

    /// <summary>
    /// Thrown when an application control commands receives a null instance of a test class in a VendorTest class
    /// </summary>
    [Serializable()]
    class MissingMeasurementInstanceException : System.Exception
    {
        /// <summary>
        /// Needed for this exception to be deserialized when it crosses an AppDomain boundary.
        /// </summary>
        public MissingMeasurementInstanceException(SerializationInfo info, StreamingContext context) : base(info, context) 
        {
        }
        public MissingMeasurementInstanceException(String description) : base(description) 
        {
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {														
            base.GetObjectData(info, context);
        }
    }

    /// <summary>
    /// Thrown when a load activity fails.
    /// </summary>
    [Serializable()]
    class AssemblyLoadFailedException : System.Exception
    {
        /// <summary>
        /// Needed for this exception to be deserialized when it crosses an AppDomain boundary.
        /// </summary>
        public AssemblyLoadFailedException(SerializationInfo info, StreamingContext context) : base(info, context) 
        {
        }
        
        public AssemblyLoadFailedException(String description) : base(description) 
        {
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {														
            base.GetObjectData(info, context);
        }
    }

    /// <summary>
    /// Occurs when the child AppDomain cannot load and instance a child assembly type.
    /// </summary>
    [Serializable()]
    class AssemblyNotFoundException : System.Exception
    {
        /// <summary>
        /// Needed for this exception to be deserialized when it crosses an AppDomain boundary.
        /// </summary>
        public AssemblyNotFoundException(SerializationInfo info, StreamingContext context) : base(info, context) 
        {
        }
        
        public AssemblyNotFoundException(String description) : base(description) 
        {
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {														
            base.GetObjectData(info, context);
        }
    }

    /// <summary>
    /// Carries the assembly path as an extra serialized field next to the message.
    /// </summary>
    [Serializable()]
    class InvalidAssemblyException : System.Exception
    {
        String m_asmPath;

        public InvalidAssemblyException(SerializationInfo info, StreamingContext context) : base(info, context) 
        {
            // Reads the path with the same key that GetObjectData writes; the two must be kept in
            // step.
            m_asmPath = Convert.ToString(info.GetValue("m_asmPath", typeof(String)));
        }
        
        public InvalidAssemblyException(String description, String asmPath) : base(description) 
        {
            m_asmPath = asmPath;
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {														
            base.GetObjectData(info, context);
            info.AddValue("m_asmPath", m_asmPath, typeof(String));
        }

        public String AssemblyPath
        {
            get { return m_asmPath; }
        }
    }

    /// <summary>
    /// Occurs when the marshaller can't convert compatible types.  For instance, if the caller
    /// sends an enum as a string and it's not part of the enum the ChangeType function will fail.
    /// </summary>
    [Serializable()]
    class DataMarshallingException : System.Exception
    {
        /// <summary>
        /// Needed for this exception to be deserialized when it crosses an AppDomain boundary.
        /// </summary>
        public DataMarshallingException(SerializationInfo info, StreamingContext context) : base(info, context) 
        {
        }
        
        public DataMarshallingException(String description) : base(description) 
        {
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {														
            base.GetObjectData(info, context);
        }
    }

    /// <summary>
    /// Occurs when user fails to provide a required argument.
    /// </summary>
    [Serializable()]
    class ArgumentMissingException : System.Exception
    {
        /// <summary>
        /// Needed for this exception to be deserialized when it crosses an AppDomain boundary.
        /// </summary>
        public ArgumentMissingException(SerializationInfo info, StreamingContext context) : base(info, context) 
        {
        }
        
        public ArgumentMissingException(String description) : base(description) 
        {
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {														
            base.GetObjectData(info, context);
        }
    }

    /// <summary>
    /// Thrown when the action itself throws; InnerException holds the action's own exception.
    /// </summary>
    [Serializable()]
    class ActionExecutionException : System.Exception
    {
        /// <summary>
        /// Needed for this exception to be deserialized when it crosses an AppDomain boundary.
        /// </summary>
        public ActionExecutionException(SerializationInfo info, StreamingContext context) : base(info, context) 
        {
        }
        
        public ActionExecutionException(String description, Exception innerException) : base(description, innerException) 
        {
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {														
            base.GetObjectData(info, context);
        }
    }
