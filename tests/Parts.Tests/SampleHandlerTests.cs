/*
 * Drives ExampleHandler, a handler for four switches, through its declare, status, message and
 * front-panel calls, using a module backed by a native engine module. Started does the setup each
 * test needs. Status reads the status string into a buffer primed with a known word, so an
 * untouched buffer shows that the write was refused. SetPosition, Reset, GetStatus and the panel's
 * switch controls all act on the same switch state, and the tests check that a change made through
 * one shows in the others.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Agilent.TestExecSL.Handlers;
using Agilent.TestExecSL.Interop.tcobjects;
using Agilent.TestExecSL.VisualSwitchLibrary;
using SampleHandler;
using Xunit;
using CInterop = Agilent.TestExecSL.CInterop;

namespace Parts.Tests
{
	public class SampleHandlerTests
	{
		static ExampleHandler Started(out TCModule module, out TCParameters block)
		{
			// A random suffix gives each test its own native module name, so a declaration in one
			// test does not collide with another's.
			string name = "Switch" + Guid.NewGuid().ToString("N").Substring(0, 6);
			module = new TCModule(name) { Handle = UtaNative.Engine.DeclareModule(name) };
			block = new TCParameters();
			var handler = new ExampleHandler();
			// Parameters are declared first, and Init then receives the filled block.
			handler.DeclareParms(module, block);
			handler.Init(module, block);
			return handler;
		}

		static string Status(ExampleHandler handler, int bufferSize = 16)
		{
			// This text survives only if GetStatus does not write to the buffer.
			string buffer = "unchanged";
			handler.GetStatus(1, ref buffer, bufferSize);
			return buffer;
		}

		[Fact]
		public void DeclaresItsParametersNodesAndNativeChannels()
		{
			ExampleHandler handler = Started(out TCModule module, out TCParameters block);
			handler.DeclareNodes(module, block);
			// These are the default values the handler declares.
			Assert.Equal(("GPIB:0", 1, 1), (((TCString)block["ResourceName"].Data).Value, ((TCInteger)block["idQuery"].Data).Value, ((TCInteger)block["Reset"].Data).Value));
			Assert.Equal(new[] { "ConnectorA.1", "ConnectorA.2", "ConnectorB.1", "ConnectorB.2" }, module.Nodes.Select(n => n[0]));
			// The adjacencies carry the values 1 to 4, in order, in their third item.
			Assert.Equal(new[] { 1, 2, 3, 4 }, module.Adjacencies.Select(a => a.Item3));
			var native = new CInterop.CyreLinModule(module.Handle);
			// The native module gets two channels, each named after the module plus _Chan and the
			// channel id, starting at 1.
			for (int id = 1; id <= 2; id++)
			{
				var channel = new CInterop.CyreLinModule(CInterop.Module.ChannelGet(native, id));
				Assert.Equal(module.Name + "_Chan" + id, CInterop.Module.NameGet(channel));
				Assert.True(CInterop.Module.IsChannel(channel));
			}
		}

		[Fact]
		public void SwitchPositionsMakeTheStatusStringAndResetOpensThem()
		{
			ExampleHandler handler = Started(out TCModule module, out _);
			handler.DeclareStatus();
			handler.AdviseMonitor();
			Assert.Equal(new[] { "Row 0", "Column 0", "Column 1", "Column 2" }, module.Statuses.Select(s => s.Value));
			// SetPosition returns 0 on success.
			Assert.Equal(0u, handler.SetPosition(2, 1));
			handler.SetPosition(4, 1);
			Assert.Equal(1, handler.GetPosition(2));
			// With switches 2 and 4 closed, the status has one character per switch, 1 meaning
			// closed: 0101.
			Assert.Equal("0101", Status(handler));
			// A buffer size of 3 cannot hold the four characters, so the buffer is left as it was.
			Assert.Equal("unchanged", Status(handler, 3));
			// Reset returns 0 and opens every switch.
			Assert.Equal(0ul, handler.Reset());
			Assert.Equal("0000", Status(handler));
			// Switch ids outside 1 to 4 throw IndexOutOfRangeException.
			Assert.Throws<IndexOutOfRangeException>(() => handler.SetPosition(5, 1));
			Assert.Throws<IndexOutOfRangeException>(() => handler.GetPosition(0));
		}

		[Fact]
		public void OnlyTheWarningLightMessageIsTraced()
		{
			ExampleHandler handler = Started(out TCModule module, out _);
			// Only message 10020 is traced, with its id, its text and a trailing newline; 10021
			// leaves no line.
			handler.AdviseUserDefinedMessage(10021, "ignored");
			handler.AdviseUserDefinedMessage(10020, "red");
			Assert.Equal(new[] { "Operator interface wants to turn on a warning light 10020, red\n" }, module.TraceLines);
		}

		[Fact]
		public void FrontPanelClicksCloseAndOpenSwitchesAndFollowsSetPosition()
		{
			ExampleHandler handler = Started(out _, out _);
			handler.CreatePanel();
			try
			{
				// The panel is taken to be the most recently opened form.
				Form panel = Application.OpenForms.Cast<Form>().Last();
				Switch Find(int id) => panel.Controls.OfType<Switch>().Single(s => s.SwitchId == id);
				// Calling the protected OnClick acts as a user click on a switch control.
				MethodInfo click = typeof(Control).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic);
				// The first click closes switch 3 and the second opens it again.
				click.Invoke(Find(3), new object[] { EventArgs.Empty });
				Assert.Equal("0010", Status(handler));
				Assert.Equal(SwitchState.Closed, Find(3).State);
				click.Invoke(Find(3), new object[] { EventArgs.Empty });
				Assert.Equal("0000", Status(handler));
				// The panel follows SetPosition as well as its own clicks.
				handler.SetPosition(1, 1);
				Assert.Equal(SwitchState.Closed, Find(1).State);
				handler.SetPosition(1, 0);
				Assert.Equal(SwitchState.Open, Find(1).State);
			}
			finally
			{
				// Closes the panel even if an assertion failed.
				handler.ReleasePanel();
			}
		}
	}
}
