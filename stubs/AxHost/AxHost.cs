// Stand-in for System.Windows.Forms.AxHost, the Windows Forms host of ActiveX controls. Mono's AxHost
// can't host ActiveX, so this class, in the namespace of the wrapper in 005, is what the wrapper's
// unqualified AxHost binds to. In place of creating a COM object it makes the managed class whose
// Guid is the wrapper's CLSID (the engine stand-in in stubs/TestExecSLEngine) and opens the event
// connection through that object's IConnectionPointContainer.
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ComTypes = System.Runtime.InteropServices.ComTypes;

namespace AxHPTestExecSL
{
	public abstract class AxHost : Control, ISupportInitialize
	{
		private readonly Guid clsid;
		private object instance;

		protected AxHost(string clsid)
		{
			this.clsid = new Guid(clsid);
		}

		/// <summary>The designer's persisted control state; kept as given.</summary>
		[Browsable(false)]
		public System.Windows.Forms.AxHost.State OcxState { get; set; }

		public void BeginInit()
		{
		}

		public void EndInit()
		{
			CreateInstance();
		}

		protected override void OnHandleCreated(EventArgs e)
		{
			CreateInstance();
			base.OnHandleCreated(e);
		}

		private void CreateInstance()
		{
			if (instance != null)
				return;
			instance = Activator.CreateInstance(FindClass(clsid));
			AttachInterfaces();
			CreateSink();
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && instance != null)
			{
				DetachSink();
				instance = null;
			}
			base.Dispose(disposing);
		}

		/// <summary>The control object, made on first use.</summary>
		protected object GetOcx()
		{
			CreateInstance();
			return instance;
		}

		protected virtual void AttachInterfaces()
		{
		}

		protected virtual void CreateSink()
		{
		}

		protected virtual void DetachSink()
		{
		}

		protected void SetAboutBoxDelegate(AboutBoxDelegate d)
		{
		}

		/// <summary>
		/// The class that plays the control: a managed, non-[ComImport] class whose Guid is the CLSID,
		/// in a loaded assembly or in one beside the program.
		/// </summary>
		private static Type FindClass(Guid clsid)
		{
			Func<Assembly, Type> find = a =>
			{
				Type[] types;
				try { types = a.GetTypes(); }
				catch (ReflectionTypeLoadException ex) { types = ex.Types.Where(t => t != null).ToArray(); }
				return types.FirstOrDefault(t => t.IsClass && !t.IsImport && !t.IsAbstract
					&& t.IsDefined(typeof(GuidAttribute), false) && t.GUID == clsid);
			};
			foreach (Assembly a in AppDomain.CurrentDomain.GetAssemblies())
			{
				if (a.IsDynamic)
					continue;
				Type t = find(a);
				if (t != null)
					return t;
			}
			string[] dirs = { AppDomain.CurrentDomain.BaseDirectory, Path.GetDirectoryName(typeof(AxHost).Assembly.Location) };
			foreach (string file in dirs.Distinct().SelectMany(d => Directory.GetFiles(d, "*.dll")))
			{
				Assembly a;
				try { a = Assembly.LoadFrom(file); }
				catch (BadImageFormatException) { continue; }
				catch (FileLoadException) { continue; }
				Type t = find(a);
				if (t != null)
					return t;
			}
			throw new COMException("Class not registered: {" + clsid + "}", unchecked((int)0x80040154));
		}

		public delegate void AboutBoxDelegate();

		public enum ActiveXInvokeKind
		{
			MethodInvoke,
			PropertyGet,
			PropertySet,
		}

		public class InvalidActiveXStateException : Exception
		{
			public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
				: base(kind + " of " + name + ": the control has not been created")
			{
			}
		}

		[AttributeUsage(AttributeTargets.Class, Inherited = false)]
		public sealed class ClsidAttribute : Attribute
		{
			public ClsidAttribute(string clsid)
			{
				Value = clsid;
			}

			public string Value { get; }
		}

		/// <summary>An event connection: the sink advised on the source's connection point for the event interface.</summary>
		public class ConnectionPointCookie
		{
			private ComTypes.IConnectionPoint connectionPoint;
			private int cookie;

			public ConnectionPointCookie(object source, object sink, Type eventInterface)
			{
				Guid iid = eventInterface.GUID;
				((ComTypes.IConnectionPointContainer)source).FindConnectionPoint(ref iid, out connectionPoint);
				connectionPoint.Advise(sink, out cookie);
			}

			public void Disconnect()
			{
				if (connectionPoint == null)
					return;
				connectionPoint.Unadvise(cookie);
				connectionPoint = null;
			}
		}
	}
}
