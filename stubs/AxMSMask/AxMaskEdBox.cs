// Stand-in for the masked edit ActiveX control's wrapper (AxMSMask.AxMaskEdBox): a Windows Forms
// masked text box with the members and events the operator program calls.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxMSMask
{
	public class AxMaskEdBox : MaskedTextBox, ISupportInitialize
	{
		public event EventHandler Change;
		public event MaskEdBoxEvents_KeyPressEventHandler KeyPressEvent;
		public event MaskEdBoxEvents_ValidationErrorEventHandler ValidationError;

		/// <summary>The control's saved state; there is no ActiveX control here to hand it to.</summary>
		public AxHost.State OcxState { get; set; }

		public string CtlText { get => Text; set => Text = value; }

		protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Change?.Invoke(this, e); }

		protected override void OnKeyPress(KeyPressEventArgs e)
		{
			var args = new MaskEdBoxEvents_KeyPressEvent((short)e.KeyChar);
			KeyPressEvent?.Invoke(this, args);
			if (args.keyAscii == 0) e.Handled = true;
			else base.OnKeyPress(e);
		}

		public AxMaskEdBox()
		{
			MaskInputRejected += (s, e) => ValidationError?.Invoke(this, new MaskEdBoxEvents_ValidationErrorEvent(Text, e.Position));
		}

		public void BeginInit() { }
		public void EndInit() { }
	}

	public delegate void MaskEdBoxEvents_KeyPressEventHandler(object sender, MaskEdBoxEvents_KeyPressEvent e);
	public delegate void MaskEdBoxEvents_ValidationErrorEventHandler(object sender, MaskEdBoxEvents_ValidationErrorEvent e);

	public class MaskEdBoxEvents_KeyPressEvent
	{
		public short keyAscii;
		public MaskEdBoxEvents_KeyPressEvent(short keyAscii) { this.keyAscii = keyAscii; }
	}

	public class MaskEdBoxEvents_ValidationErrorEvent
	{
		public string invalidText;
		public int startPosition;
		public MaskEdBoxEvents_ValidationErrorEvent(string invalidText, int startPosition) { this.invalidText = invalidText; this.startPosition = startPosition; }
	}
}
