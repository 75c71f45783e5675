// Stand-in for the visual switch control library (Agilent.TestExecSL.VisualSwitchLibrary): the
// controls a switch handler's front panel draws its switches, nodes and wires with. Each control
// paints itself; a switch raises SwitchClicked on a click, then toggles between open and closed.
using System.Drawing;
using System.Windows.Forms;

namespace Agilent.TestExecSL.VisualSwitchLibrary
{
	public enum SwitchState { Open, Closed }
	public enum SwitchOrientation { Horizontal, Vertical }
	public enum NodeOrientation { Up, Down }

	public delegate void ClickDelegate(int switchId);

	public interface IVisualSwitch
	{
		SwitchState State { get; }
		void Open();
		void Close();
	}

	public class Switch : Control, IVisualSwitch
	{
		public event ClickDelegate SwitchClicked;
		public int SwitchId { get; set; }
		public Color ActivatedColor { get; set; } = Color.Yellow;
		public SwitchOrientation Orientation { get; set; }
		public SwitchState State { get; private set; }

		public void Open() { State = SwitchState.Open; Invalidate(); }
		public void Close() { State = SwitchState.Closed; Invalidate(); }

		protected override void OnClick(System.EventArgs e)
		{
			base.OnClick(e);
			SwitchClicked?.Invoke(SwitchId);
			if (State == SwitchState.Closed) Open(); else Close();
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			int y = Height / 2;
			using (var pen = new Pen(State == SwitchState.Closed ? ActivatedColor : ForeColor, 3))
			{
				e.Graphics.DrawLine(pen, 0, y, Width / 3, y);
				e.Graphics.DrawLine(pen, Width / 3, y, Width * 2 / 3, State == SwitchState.Closed ? y : y - Height / 3);
				e.Graphics.DrawLine(pen, Width * 2 / 3, y, Width, y);
			}
		}
	}

	public class Node : Control
	{
		public string NodeText { get; set; }
		public NodeOrientation Orientation { get; set; }

		protected override void OnPaint(PaintEventArgs e)
		{
			int y = Orientation == NodeOrientation.Up ? Height / 4 : Height * 3 / 4;
			e.Graphics.DrawString(NodeText, Font, Brushes.Black, 0, Orientation == NodeOrientation.Up ? Height / 2 : 0);
			e.Graphics.FillEllipse(Brushes.Black, Width - 10, y - 5, 10, 10);
		}
	}

	public class Wire : Control
	{
		public SwitchOrientation Orientation { get; set; }

		protected override void OnPaint(PaintEventArgs e)
		{
			if (Orientation == SwitchOrientation.Horizontal)
				e.Graphics.DrawLine(Pens.Black, Width / 2, 0, Width / 2, Height);
			else
				e.Graphics.DrawLine(Pens.Black, 0, Height / 2, Width, Height / 2);
		}
	}

	public class WireCross : Control
	{
		public bool Connected { get; set; }
		public SwitchOrientation Orientation { get; set; }

		protected override void OnPaint(PaintEventArgs e)
		{
			e.Graphics.DrawLine(Pens.Black, 0, Height / 2, Width, Height / 2);
			e.Graphics.DrawLine(Pens.Black, Width / 2, 0, Width / 2, Height);
			if (Connected)
				e.Graphics.FillEllipse(Brushes.Black, Width / 2 - 3, Height / 2 - 3, 6, 6);
		}
	}
}
