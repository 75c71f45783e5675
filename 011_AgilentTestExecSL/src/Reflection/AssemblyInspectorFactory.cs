/*
 * Hands out AssemblyInspector instances created in one shared application domain, so inspected
 * assemblies load there and not in the caller's domain. The domain and a reference count are
 * static and guarded by one lock. The first CreateInstance creates the domain, and each call is
 * meant to be matched by ShutdownReflection, whose final call unloads the domain together with
 * every assembly loaded into it.
 */
using System;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Lifetime;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("73B751AD-E9D1-4cbe-A612-A62BEDFB19BE")]
	public class AssemblyInspectorFactory : IAssemblyInspectorFactory
	{
		ISponsor m_sponsor;
		private static AppDomain m_reflectionDomain = null ;
		private static int m_referenceCount = 0 ;
		private static object m_lockObj = new object();

        public AssemblyInspectorFactory() 
		{
			// Each lease registered with this sponsor is renewed by 30 seconds whenever it asks.
			m_sponsor = new ClientSponsor(TimeSpan.FromSeconds(30));
		}

        public IAssemblyInspector CreateInstance()
		{
			lock (m_lockObj)
			{
				//Create the reflection domain if this is the first reference.
				if (++m_referenceCount == 1)
				{
					m_reflectionDomain = AppDomain.CreateDomain("Action_Reflection_Domain");
				}
                
				try
				{
                    
					// Loads the file holding AssemblyInspector into the reflection domain and
					// builds the object there; Unwrap then yields a proxy to it.
					ObjectHandle reflectionHandle =  m_reflectionDomain.CreateInstanceFrom(typeof(AssemblyInspector).Assembly.Location,typeof(AssemblyInspector).FullName);
								
					object reflectionObject = reflectionHandle.Unwrap();
					AssemblyInspector reflection = (AssemblyInspector) reflectionObject;

					ILease lease = (ILease) reflection.GetLifetimeService();
					// Registering the sponsor keeps the remote inspector alive while it is still
					// in use.
					lease.Register(m_sponsor);

					return reflection.GetInspectorInterface();
				}
				catch (System.Exception)
				{
					throw;
				}
			}
		}

        public void ShutdownReflection() 
		{
			lock(m_lockObj)
			{
				//Destroy the AppDomain only when the reference count is 0
				if (--m_referenceCount == 0)
				{
					AppDomain.Unload(m_reflectionDomain);
					m_reflectionDomain = null;	
				}
			}
		}
	}
}
