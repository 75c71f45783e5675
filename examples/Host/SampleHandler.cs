using System;
using System.Windows.Forms;
using CyreLinModule = Agilent.TestExecSL.CInterop.CyreLinModule;
using Module = Agilent.TestExecSL.CInterop.Module;
using Agilent.TestExecSL.Interop.tcobjects;

namespace Host
{
	static partial class Program
	{
		/// <summary>
		/// SampleHandler [SECONDS]: the switch handler declares its parameters, nodes, channels and
		/// status, switch 2 is closed and read back, the status string is shown, then the front
		/// panel opens (clicking a switch closes or opens it) until it is closed, or for SECONDS;
		/// the status is shown again, and after a reset.
		/// </summary>
		static void SampleHandler(string[] args)
		{
			var module = new TCModule("Switch1") { Handle = UtaNative.Engine.DeclareModule("Switch1") };
			var block = new TCParameters();
			var handler = new global::SampleHandler.ExampleHandler();
			handler.DeclareParms(module, block);
			handler.DeclareNodes(module, block);
			handler.Load(module);
			handler.Init(module, block);
			handler.Activate(module, block, new TCInstClass(), module.PrivateParameters);
			handler.DeclareStatus();
			Console.WriteLine("ResourceName=" + ((TCString)block["ResourceName"].Data).Value + " idQuery=" + ((TCInteger)block["idQuery"].Data).Value + " Reset=" + ((TCInteger)block["Reset"].Data).Value);
			foreach (string[] node in module.Nodes)
				Console.WriteLine("Node " + node[0]);
			foreach (var adjacent in module.Adjacencies)
				Console.WriteLine("Switch " + adjacent.Item3 + " joins " + adjacent.Item1 + " and " + adjacent.Item2);
			var native = new CyreLinModule(module.Handle);
			for (int id = 1; Module.ChannelGet(native, id) != IntPtr.Zero; id++)
				Console.WriteLine("Channel " + Module.NameGet(new CyreLinModule(Module.ChannelGet(native, id))));
			foreach (var status in module.Statuses)
				Console.WriteLine("Status " + status.Key + " " + status.Value);

			handler.SetPosition(2, 1);
			Console.WriteLine("Switch 2 position: " + handler.GetPosition(2));
			string buffer = "";
			handler.GetStatus(1, ref buffer, 16);
			Console.WriteLine("Status: " + buffer);
			handler.AdviseUserDefinedMessage(10020, "red");
			Console.Write("Trace: " + string.Join("", module.TraceLines));

			handler.CreatePanel();
			Form panel = Application.OpenForms[Application.OpenForms.Count - 1];
			if (args.Length > 0)
			{
				var timer = new Timer { Interval = (int)(double.Parse(args[0]) * 1000) };
				timer.Tick += (s, e) => { timer.Stop(); handler.ReleasePanel(); };
				timer.Start();
			}
			Application.Run(panel);
			handler.GetStatus(1, ref buffer, 16);
			Console.WriteLine("Status after the panel: " + buffer);
			handler.Reset();
			handler.GetStatus(1, ref buffer, 16);
			Console.WriteLine("Status after reset: " + buffer);
			handler.Deactivate();
			handler.Close();
			handler.Unload();
		}
	}
}
