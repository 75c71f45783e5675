// Part of the engine stand-in (stubs/TestExecSLEngine): the connection point through which the
// control's event sinks are advised, as the COM connection-point protocol has it.
using System;
using System.Collections.Generic;
using System.Linq;
using ComTypes = System.Runtime.InteropServices.ComTypes;

namespace TestExecSLEngine
{
	internal sealed class ConnectionPoint<TSink> : ComTypes.IConnectionPoint where TSink : class
	{
		private readonly ComTypes.IConnectionPointContainer container;
		private readonly Dictionary<int, TSink> sinks = new Dictionary<int, TSink>();
		private int nextCookie = 1;

		public ConnectionPoint(ComTypes.IConnectionPointContainer container)
		{
			this.container = container;
		}

		public void Raise(Action<TSink> fire)
		{
			foreach (TSink sink in sinks.Values.ToArray())
				fire(sink);
		}

		public void Advise(object pUnkSink, out int pdwCookie)
		{
			TSink sink = pUnkSink as TSink;
			// COM's connection-point protocol answers CONNECT_E_CANNOTCONNECT for a sink lacking
			// the interface; this stub throws InvalidCastException instead, which reaches COM
			// callers as E_NOINTERFACE.
			if (sink == null)
				throw new InvalidCastException("The sink does not implement " + typeof(TSink).Name);
			pdwCookie = nextCookie++;
			sinks.Add(pdwCookie, sink);
		}

		public void Unadvise(int dwCookie)
		{
			if (!sinks.Remove(dwCookie))
				throw new ArgumentException("No connection with cookie " + dwCookie);
		}

		public void GetConnectionInterface(out Guid pIID)
		{
			pIID = typeof(TSink).GUID;
		}

		public void GetConnectionPointContainer(out ComTypes.IConnectionPointContainer ppCPC)
		{
			ppCPC = container;
		}

		public void EnumConnections(out ComTypes.IEnumConnections ppEnum)
		{
			throw new NotSupportedException();
		}
	}
}
