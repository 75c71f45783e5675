// Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6): the control
// arrays that the operator program's designer builds, with the members its code calls.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
	/// <summary>Controls of one kind under short indexes; raises their events with the control as sender.</summary>
	public abstract class BaseControlArray<T> : Component, ISupportInitialize where T : Control, new()
	{
		readonly SortedDictionary<short, T> items = new SortedDictionary<short, T>();

		public event EventHandler Click;
		public event EventHandler TextChanged;
		public event EventHandler Leave;

		protected BaseControlArray(IContainer container) { container?.Add(this); }

		public T this[short index] => items[index];

		public void SetIndex(T control, short index)
		{
			items[index] = control;
			control.Click += (s, e) => Click?.Invoke(s, e);
			control.TextChanged += (s, e) => TextChanged?.Invoke(s, e);
			control.Leave += (s, e) => Leave?.Invoke(s, e);
			Hook(control);
		}

		public short GetIndex(T control)
		{
			foreach (var pair in items)
				if (pair.Value == control) return pair.Key;
			return -1;
		}

		/// <summary>Makes a new, hidden element copied from the lowest one, in the same container.</summary>
		public void Load(short index)
		{
			T source = null;
			foreach (var pair in items) { source = pair.Value; break; }
			var c = new T { Location = source.Location, Size = source.Size, Font = source.Font, ForeColor = source.ForeColor, BackColor = source.BackColor, Enabled = OwnEnabled(source), Text = source.Text, Cursor = source.Cursor, Visible = false };
			if (c is TextBoxBase box) box.ReadOnly = ((TextBoxBase)(Control)source).ReadOnly;
			source.Parent?.Controls.Add(c);
			SetIndex(c, index);
		}

		// VB6 copies the element's own Enabled; WinForms' Enabled is also false inside a disabled
		// container (Mono keeps the own value in is_enabled).
		static bool OwnEnabled(Control c) => (bool?)typeof(Control).GetField("is_enabled", BindingFlags.NonPublic | BindingFlags.Instance)?.GetValue(c) ?? c.Enabled;

		protected virtual void Hook(T control) { }
		public void BeginInit() { }
		public void EndInit() { }
	}

	public class CheckBoxArray : BaseControlArray<CheckBox> { public CheckBoxArray(IContainer c) : base(c) { } }
	public class GroupBoxArray : BaseControlArray<GroupBox> { public GroupBoxArray(IContainer c) : base(c) { } }
	public class RichTextBoxArray : BaseControlArray<RichTextBox> { public RichTextBoxArray(IContainer c) : base(c) { } }
	public class TextBoxArray : BaseControlArray<TextBox> { public TextBoxArray(IContainer c) : base(c) { } }

	public class RadioButtonArray : BaseControlArray<RadioButton>
	{
		public event EventHandler CheckedChanged;
		public RadioButtonArray(IContainer c) : base(c) { }
		protected override void Hook(RadioButton control) { control.CheckedChanged += (s, e) => CheckedChanged?.Invoke(s, e); }
	}
}
