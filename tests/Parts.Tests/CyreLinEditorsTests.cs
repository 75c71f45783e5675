/*
 * Tests the event providers of the editor interop interfaces without any COM editor. Join reads
 * the ComEventInterface attribute of an event interface and builds an Editor that serves as both
 * connection point container and connection point for the named source interface. It then creates
 * the named provider over that Editor. Adding a handler makes the provider advise a sink, and
 * Editor.Raise calls each sink through the source interface. Removing handlers or disposing the
 * provider must unadvise, which the tests check through Sinks.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using Agilent.TestExecSL.Interop.CyreLinEditors;
using Xunit;

public class CyreLinEditorsTests
{
	// The editor control can't be made here (no COM): this object offers its connection point instead,
	// and only for the source interface the event interface names.
	sealed class Editor : IConnectionPointContainer, IConnectionPoint
	{
		/// <summary>
		/// IID of the only source interface this editor serves; FindConnectionPoint throws for any
		/// other.
		/// </summary>
		readonly Guid source;
		/// <summary>
		/// Last cookie handed out; cookies start at 1 and increase, so none is reused.
		/// </summary>
		int next;
		public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
		public Editor(Guid source) { this.source = source; }
		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
		{
			if (riid != source) throw new ArgumentException("no connection point for " + riid);
			ppCP = this;
		}
		/// <summary>
		/// Each Advise stores the sink under a new cookie, so Sinks holds one entry per live
		/// connection.
		/// </summary>
		public void Advise(object pUnkSink, out int pdwCookie) { Sinks.Add(pdwCookie = ++next, pUnkSink); }
		/// <summary>
		/// Unadvising an unknown or already removed cookie throws, so a provider that unadvises
		/// twice fails the test.
		/// </summary>
		public void Unadvise(int dwCookie) { if (!Sinks.Remove(dwCookie)) throw new ArgumentException("cookie"); }
		/// <summary>
		/// Iterates a copy so that handlers may advise or unadvise during a raise; the cast throws
		/// if a sink doesn't implement TSource.
		/// </summary>
		public void Raise<TSource>(Action<TSource> call) { foreach (object sink in Sinks.Values.ToList()) call((TSource) sink); }
		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
		public void GetConnectionInterface(out Guid pIID) { pIID = source; }
		public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = this; }
		public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
	}

	// Joins the way the runtime does for an editor: the provider that the event interface names, made over the editor.
	static T Join<T>(out Editor editor)
	{
		// The attribute names both the source interface, whose GUID the editor answers to, and the
		// provider type.
		var named = typeof(T).GetCustomAttribute<ComEventInterfaceAttribute>();
		editor = new Editor(named.SourceInterface.GUID);
		// The binding flags also allow a non-public constructor; the provider is given the
		// container as its one argument.
		return (T) Activator.CreateInstance(named.EventProvider, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, new object[] { editor }, null);
	}

	[Fact]
	public void DataEditorCallsEachHandlerUntilItIsRemovedAndDisposeUnadvisesTheRest()
	{
		var events = Join<__DataEditor_Event>(out var editor);
		int shown = 0, cancelled = 0;
		// Kept in a variable so that the same delegate can be removed later.
		__DataEditor_ShowEditEventHandler show = handle => shown = handle;
		events.ShowEdit += show;
		events.__DataEditor_Event_CancelEdit += () => cancelled++;
		editor.Raise<__DataEditor>(s => s.ShowEdit(7));
		editor.Raise<__DataEditor>(s => s.CancelEdit());
		Assert.Equal(new[] { 7, 1 }, new[] { shown, cancelled });

		events.ShowEdit -= show;
		editor.Raise<__DataEditor>(s => s.ShowEdit(9));
		Assert.Equal(7, shown);
		// ShowEdit stays at 7 after removal, while the CancelEdit handler still holds one sink.
		Assert.Single(editor.Sinks);

		((IDisposable) events).Dispose();
		// Dispose unadvises every sink still held.
		Assert.Empty(editor.Sinks);
	}

	[Fact]
	public void RefValuesAHandlerWritesComeBackUntilItIsRemoved()
	{
		// Each editor: a handler rewrites the ref values, a second one stays, then the first is removed and Dispose ends the rest.
		var types = Join<__DataTypeSelector_Event>(out var typeEditor);
		__DataTypeSelector_KeyDownEventHandler keyDown = (ref short code, ref short shift) => { code = 13; shift = 1; };
		types.KeyDown += keyDown;
		types.Change += (ref string newClass) => newClass = "Real64";
		short key = 65, shiftState = 0;
		string dataClass = "Int32";
		// One raise sends both events: key 65 becomes 13, shift 0 becomes 1, and Int32 becomes
		// Real64.
		typeEditor.Raise<__DataTypeSelector>(s => { s.KeyDown(ref key, ref shiftState); s.Change(ref dataClass); });
		Assert.Equal("13 1 Real64", key + " " + shiftState + " " + dataClass);
		types.KeyDown -= keyDown;
		key = 65;
		typeEditor.Raise<__DataTypeSelector>(s => s.KeyDown(ref key, ref shiftState));
		Assert.Equal((short) 65, key);
		((IDisposable) types).Dispose();
		Assert.Empty(typeEditor.Sinks);

		var symbols = Join<__SymbolSelector_Event>(out var symbolEditor);
		__SymbolSelector_KeyPressEventHandler keyPress = (ref short ascii) => ascii = 0;
		string changed = null;
		symbols.KeyPress += keyPress;
		// error is empty here, so changed reads just Locals.Vcc.
		symbols.Change += (table, symbol, error) => changed = table + "." + symbol + error;
		short typed = 97;
		symbolEditor.Raise<__SymbolSelector>(s => { s.KeyPress(ref typed); s.Change("Locals", "Vcc", ""); });
		Assert.Equal("0 Locals.Vcc", typed + " " + changed);
		symbols.KeyPress -= keyPress;
		typed = 97;
		symbolEditor.Raise<__SymbolSelector>(s => s.KeyPress(ref typed));
		Assert.Equal((short) 97, typed);
		((IDisposable) symbols).Dispose();
		Assert.Empty(symbolEditor.Sinks);

		var block = Join<__ParmBlockEditor_Event>(out var blockEditor);
		// Upper-cases the new name, so gain2 becomes GAIN2.
		__ParmBlockEditor_ParameterRenamedEventHandler renamed = (ref string table, ref string from, ref string to) => to = to.ToUpper();
		block.ParameterRenamed += renamed;
		block.EditingModeChanged += (ref bool name, ref bool value, ref bool type, ref bool description) => { value = false; description = true; };
		string t = "Parms", f = "Gain", n = "gain2";
		bool[] mode = { true, true, true, false };
		blockEditor.Raise<__ParmBlockEditor>(s => { s.ParameterRenamed(ref t, ref f, ref n); s.EditingModeChanged(ref mode[0], ref mode[1], ref mode[2], ref mode[3]); });
		Assert.Equal("GAIN2", n);
		// {true, true, true, false} becomes {true, false, true, true}: value cleared and
		// description set.
		Assert.Equal(new[] { true, false, true, true }, mode);
		block.ParameterRenamed -= renamed;
		n = "gain3";
		blockEditor.Raise<__ParmBlockEditor>(s => s.ParameterRenamed(ref t, ref f, ref n));
		Assert.Equal("gain3", n);
		((IDisposable) block).Dispose();
		Assert.Empty(blockEditor.Sinks);

		var field = Join<__ParmFieldEditor_Event>(out var fieldEditor);
		__ParmFieldEditor_DisplayErrorEventHandler error = (ref string message) => message = "";
		int edited = 0;
		field.DisplayError += error;
		field.__ParmFieldEditor_Event_DialogEdit += handle => edited = handle;
		string shown = "Out of range";
		fieldEditor.Raise<__ParmFieldEditor>(s => { s.DisplayError(ref shown); s.DialogEdit(42); });
		Assert.Equal(("", 42), (shown, edited));
		field.DisplayError -= error;
		shown = "Out of range";
		fieldEditor.Raise<__ParmFieldEditor>(s => s.DisplayError(ref shown));
		Assert.Equal("Out of range", shown);
		((IDisposable) field).Dispose();
		Assert.Empty(fieldEditor.Sinks);

		var limits = Join<__LimitsEditor_Event>(out var limitsEditor);
		int calls = 0;
		__LimitsEditor_EditingModeChangedEventHandler measured = (ref bool isMeasured, ref bool isNull, ref bool valid, ref bool required) => { isMeasured = true; required = false; };
		limits.EditingModeChanged += measured;
		// Two handlers on one event: one raise sets isMeasured and counts one call.
		limits.EditingModeChanged += (ref bool a, ref bool b, ref bool c, ref bool d) => calls++;
		bool m = false, nul = false, v = true, r = true;
		limitsEditor.Raise<__LimitsEditor>(s => s.EditingModeChanged(ref m, ref nul, ref v, ref r));
		Assert.Equal((true, false, 1), (m, r, calls));
		limits.EditingModeChanged -= measured;
		m = false;
		limitsEditor.Raise<__LimitsEditor>(s => s.EditingModeChanged(ref m, ref nul, ref v, ref r));
		// With the first handler removed, m stays false while the counter still reaches 2.
		Assert.Equal((false, 2), (m, calls));
		((IDisposable) limits).Dispose();
		Assert.Empty(limitsEditor.Sinks);
	}
}
