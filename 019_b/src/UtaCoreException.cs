/*
 * Carries an error code and two string arguments inside an exception so that they survive
 * serialization across an AppDomain boundary. The message is always the fixed base text; callers
 * read the values back through the three getters.
 */
using System;
using System.Runtime.Serialization;

    [Serializable()]
    class UtaCoreException : Exception
    {
        private UInt16 m_error;
        private String m_arg1;
        private String m_arg2;

        public UtaCoreException(SerializationInfo info, StreamingContext context) : base(info, context) 
        {
            // Keys read here must match those written in GetObjectData.
            m_error = Convert.ToUInt16(info.GetValue("m_error", typeof(UInt16)));
            m_arg1 = Convert.ToString(info.GetValue("m_arg1", typeof(String)));
            m_arg2 = Convert.ToString(info.GetValue("m_arg2", typeof(String)));
        }

        public UtaCoreException(UInt16 error, String arg1, String arg2) : base("Uta Core Exception")
        {
            m_error = error;
            m_arg1 = arg1;
            m_arg2 = arg2;
        }
        
        /// <summary>
        /// The own fields are written before the base data. The order does not matter, since
        /// entries are looked up by name.
        /// </summary>
        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {														
            info.AddValue("m_error", m_error, typeof(UInt16));
            info.AddValue("m_arg1", m_arg1, typeof(String));
            info.AddValue("m_arg2", m_arg2, typeof(String));
            base.GetObjectData(info, context);
        }

        public UInt16 GetError()
        {
            return m_error;
        }

        public String GetArg1()
        {
            return m_arg1;
        }

        public String GetArg2()
        {
            return m_arg2;
        }
    }
