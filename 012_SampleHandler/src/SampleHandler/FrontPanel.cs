/*
 * Shows four switches wired between connector nodes on a Windows Form and links them to outside
 * code in both directions. SetSwitch sets a switch's shown state by its 1-based number. A click
 * raises SwitchChanged asking for the opposite of the switch's current state but changes nothing
 * itself, so the subscriber decides whether to call SetSwitch back. Both paths index the shared
 * m_switches array.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Agilent.TestExecSL;
using Agilent.TestExecSL.VisualSwitchLibrary;

namespace SampleHandler
{
	internal class FrontPanel : System.Windows.Forms.Form
	{
		#region controls

		private Switch switch1;
		private Switch switch2;
		private Node nodea2;
		private Node nodeb1;
		private Node nodeb2;
		private Switch switch3;
		private Switch switch4;
		private Wire wire1;
		private WireCross wireCross2;
		private WireCross wireCross1;
		private WireCross wireCross4;
		private WireCross wireCross5;
		private WireCross wireCross6;
		private WireCross wireCross7;
		private Wire wire2;
		private Wire wire3;
		private Wire wire5;
		private Wire wire6;
		private Wire wire7;
		private Wire wire8;
		private Wire wire10;
		private Wire wire11;
		private Wire wire12;
		private WireCross wireCross3;
		private WireCross wireCross8;
		private Wire wire4;
		private Wire wire13;
		private Wire wire9;
		private WireCross wireCross9;
		private Wire wire14;
		private Node node1;

		#endregion

		#region form constructor

		/// <summary>
		/// InitializeComponent must run first, since the switch fields stay null until it creates
		/// them; the array order puts switch number n at index n-1.
		/// </summary>
		public FrontPanel()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			//m_switches contains array of switches
			m_switches = new IVisualSwitch[]{switch1, switch2, switch3, switch4} ;
		}

		#endregion
		
		#region Public methods for front panel

		/// <summary>
		/// Numbers 1 to 4 map to indexes 0 to 3; any other number throws IndexOutOfRangeException.
		/// </summary>
		public void SetSwitch(int switchNumber, bool close)
		{
			if(close)
			{
				//close the switch requested
				m_switches[switchNumber-1].Close();
			}
			else
			{
				//open the switch requested
				m_switches[switchNumber-1].Open();
			}
		}

		#endregion

		//event for switch change
		public event SwitchChangeDelegate SwitchChanged;

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.nodea2 = new Agilent.TestExecSL.VisualSwitchLibrary.Node();
            this.nodeb1 = new Agilent.TestExecSL.VisualSwitchLibrary.Node();
            this.nodeb2 = new Agilent.TestExecSL.VisualSwitchLibrary.Node();
            this.switch1 = new Agilent.TestExecSL.VisualSwitchLibrary.Switch();
            this.switch2 = new Agilent.TestExecSL.VisualSwitchLibrary.Switch();
            this.switch3 = new Agilent.TestExecSL.VisualSwitchLibrary.Switch();
            this.switch4 = new Agilent.TestExecSL.VisualSwitchLibrary.Switch();
            this.wire1 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wireCross2 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wireCross1 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wireCross4 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wireCross5 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wireCross6 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wireCross7 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wire2 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire3 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire5 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire6 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire7 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire8 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire10 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire11 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire12 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wireCross3 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wireCross8 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wire4 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire13 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wire9 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.wireCross9 = new Agilent.TestExecSL.VisualSwitchLibrary.WireCross();
            this.wire14 = new Agilent.TestExecSL.VisualSwitchLibrary.Wire();
            this.node1 = new Agilent.TestExecSL.VisualSwitchLibrary.Node();
            this.SuspendLayout();
            // 
            // nodea2
            // 
            this.nodea2.Location = new System.Drawing.Point(24, 216);
            this.nodea2.Name = "nodea2";
            this.nodea2.NodeText = "ConnectorA.2";
            this.nodea2.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.NodeOrientation.Up;
            this.nodea2.Size = new System.Drawing.Size(120, 64);
            this.nodea2.TabIndex = 2;
            // 
            // nodeb1
            // 
            this.nodeb1.Location = new System.Drawing.Point(376, 48);
            this.nodeb1.Name = "nodeb1";
            this.nodeb1.NodeText = "ConnectorB.1";
            this.nodeb1.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.NodeOrientation.Down;
            this.nodeb1.Size = new System.Drawing.Size(120, 64);
            this.nodeb1.TabIndex = 3;
            // 
            // nodeb2
            // 
            this.nodeb2.Location = new System.Drawing.Point(368, 216);
            this.nodeb2.Name = "nodeb2";
            this.nodeb2.NodeText = "ConnectorB.2";
            this.nodeb2.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.NodeOrientation.Down;
            this.nodeb2.Size = new System.Drawing.Size(120, 64);
            this.nodeb2.TabIndex = 4;
            // 
            // switch1
            // 
            this.switch1.ActivatedColor = System.Drawing.Color.Yellow;
            this.switch1.Location = new System.Drawing.Point(192, 48);
            this.switch1.Name = "switch1";
            this.switch1.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.switch1.Size = new System.Drawing.Size(96, 64);
            this.switch1.SwitchId = 1;
            this.switch1.TabIndex = 5;
            this.switch1.SwitchClicked += new Agilent.TestExecSL.VisualSwitchLibrary.ClickDelegate(this.switch_SwitchClicked);
            // 
            // switch2
            // 
            this.switch2.ActivatedColor = System.Drawing.Color.Yellow;
            this.switch2.Location = new System.Drawing.Point(192, 104);
            this.switch2.Name = "switch2";
            this.switch2.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.switch2.Size = new System.Drawing.Size(96, 64);
            this.switch2.SwitchId = 2;
            this.switch2.TabIndex = 6;
            this.switch2.SwitchClicked += new Agilent.TestExecSL.VisualSwitchLibrary.ClickDelegate(this.switch_SwitchClicked);
            // 
            // switch3
            // 
            this.switch3.ActivatedColor = System.Drawing.Color.Yellow;
            this.switch3.Location = new System.Drawing.Point(192, 160);
            this.switch3.Name = "switch3";
            this.switch3.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.switch3.Size = new System.Drawing.Size(96, 64);
            this.switch3.SwitchId = 3;
            this.switch3.TabIndex = 8;
            this.switch3.SwitchClicked += new Agilent.TestExecSL.VisualSwitchLibrary.ClickDelegate(this.switch_SwitchClicked);
            // 
            // switch4
            // 
            this.switch4.ActivatedColor = System.Drawing.Color.Yellow;
            this.switch4.Location = new System.Drawing.Point(192, 216);
            this.switch4.Name = "switch4";
            this.switch4.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.switch4.Size = new System.Drawing.Size(96, 64);
            this.switch4.SwitchId = 4;
            this.switch4.TabIndex = 9;
            this.switch4.SwitchClicked += new Agilent.TestExecSL.VisualSwitchLibrary.ClickDelegate(this.switch_SwitchClicked);
            // 
            // wire1
            // 
            this.wire1.Location = new System.Drawing.Point(152, 200);
            this.wire1.Name = "wire1";
            this.wire1.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Horizontal;
            this.wire1.Size = new System.Drawing.Size(32, 24);
            this.wire1.TabIndex = 13;
            // 
            // wireCross2
            // 
            this.wireCross2.Connected = true;
            this.wireCross2.Location = new System.Drawing.Point(304, 128);
            this.wireCross2.Name = "wireCross2";
            this.wireCross2.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross2.Size = new System.Drawing.Size(16, 16);
            this.wireCross2.TabIndex = 11;
            // 
            // wireCross1
            // 
            this.wireCross1.Connected = true;
            this.wireCross1.Location = new System.Drawing.Point(352, 72);
            this.wireCross1.Name = "wireCross1";
            this.wireCross1.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross1.Size = new System.Drawing.Size(16, 16);
            this.wireCross1.TabIndex = 10;
            // 
            // wireCross4
            // 
            this.wireCross4.Connected = false;
            this.wireCross4.Location = new System.Drawing.Point(280, 168);
            this.wireCross4.Name = "wireCross4";
            this.wireCross4.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross4.Size = new System.Drawing.Size(64, 48);
            this.wireCross4.TabIndex = 14;
            // 
            // wireCross5
            // 
            this.wireCross5.Connected = true;
            this.wireCross5.Location = new System.Drawing.Point(280, 208);
            this.wireCross5.Name = "wireCross5";
            this.wireCross5.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross5.Size = new System.Drawing.Size(64, 80);
            this.wireCross5.TabIndex = 15;
            // 
            // wireCross6
            // 
            this.wireCross6.Connected = true;
            this.wireCross6.Location = new System.Drawing.Point(136, 216);
            this.wireCross6.Name = "wireCross6";
            this.wireCross6.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross6.Size = new System.Drawing.Size(64, 64);
            this.wireCross6.TabIndex = 16;
            // 
            // wireCross7
            // 
            this.wireCross7.Connected = true;
            this.wireCross7.Location = new System.Drawing.Point(160, 184);
            this.wireCross7.Name = "wireCross7";
            this.wireCross7.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross7.Size = new System.Drawing.Size(16, 16);
            this.wireCross7.TabIndex = 17;
            // 
            // wire2
            // 
            this.wire2.Location = new System.Drawing.Point(176, 184);
            this.wire2.Name = "wire2";
            this.wire2.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire2.Size = new System.Drawing.Size(32, 16);
            this.wire2.TabIndex = 18;
            // 
            // wire3
            // 
            this.wire3.Location = new System.Drawing.Point(176, 128);
            this.wire3.Name = "wire3";
            this.wire3.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire3.Size = new System.Drawing.Size(32, 16);
            this.wire3.TabIndex = 19;
            // 
            // wire5
            // 
            this.wire5.Location = new System.Drawing.Point(176, 72);
            this.wire5.Name = "wire5";
            this.wire5.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire5.Size = new System.Drawing.Size(32, 16);
            this.wire5.TabIndex = 21;
            // 
            // wire6
            // 
            this.wire6.Location = new System.Drawing.Point(288, 72);
            this.wire6.Name = "wire6";
            this.wire6.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire6.Size = new System.Drawing.Size(16, 16);
            this.wire6.TabIndex = 22;
            // 
            // wire7
            // 
            this.wire7.Location = new System.Drawing.Point(288, 128);
            this.wire7.Name = "wire7";
            this.wire7.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire7.Size = new System.Drawing.Size(16, 16);
            this.wire7.TabIndex = 23;
            // 
            // wire8
            // 
            this.wire8.Location = new System.Drawing.Point(296, 144);
            this.wire8.Name = "wire8";
            this.wire8.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Horizontal;
            this.wire8.Size = new System.Drawing.Size(32, 24);
            this.wire8.TabIndex = 24;
            // 
            // wire10
            // 
            this.wire10.Location = new System.Drawing.Point(344, 240);
            this.wire10.Name = "wire10";
            this.wire10.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire10.Size = new System.Drawing.Size(24, 16);
            this.wire10.TabIndex = 29;
            // 
            // wire11
            // 
            this.wire11.Location = new System.Drawing.Point(144, 72);
            this.wire11.Name = "wire11";
            this.wire11.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire11.Size = new System.Drawing.Size(16, 16);
            this.wire11.TabIndex = 28;
            // 
            // wire12
            // 
            this.wire12.Location = new System.Drawing.Point(152, 88);
            this.wire12.Name = "wire12";
            this.wire12.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Horizontal;
            this.wire12.Size = new System.Drawing.Size(32, 40);
            this.wire12.TabIndex = 27;
            // 
            // wireCross3
            // 
            this.wireCross3.Connected = true;
            this.wireCross3.Location = new System.Drawing.Point(160, 128);
            this.wireCross3.Name = "wireCross3";
            this.wireCross3.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross3.Size = new System.Drawing.Size(16, 16);
            this.wireCross3.TabIndex = 26;
            // 
            // wireCross8
            // 
            this.wireCross8.Connected = true;
            this.wireCross8.Location = new System.Drawing.Point(160, 72);
            this.wireCross8.Name = "wireCross8";
            this.wireCross8.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross8.Size = new System.Drawing.Size(16, 16);
            this.wireCross8.TabIndex = 25;
            // 
            // wire4
            // 
            this.wire4.Location = new System.Drawing.Point(304, 72);
            this.wire4.Name = "wire4";
            this.wire4.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire4.Size = new System.Drawing.Size(48, 16);
            this.wire4.TabIndex = 31;
            // 
            // wire13
            // 
            this.wire13.Location = new System.Drawing.Point(368, 72);
            this.wire13.Name = "wire13";
            this.wire13.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire13.Size = new System.Drawing.Size(8, 16);
            this.wire13.TabIndex = 32;
            // 
            // wire9
            // 
            this.wire9.Location = new System.Drawing.Point(344, 88);
            this.wire9.Name = "wire9";
            this.wire9.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Horizontal;
            this.wire9.Size = new System.Drawing.Size(32, 96);
            this.wire9.TabIndex = 33;
            // 
            // wireCross9
            // 
            this.wireCross9.Connected = true;
            this.wireCross9.Location = new System.Drawing.Point(352, 184);
            this.wireCross9.Name = "wireCross9";
            this.wireCross9.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wireCross9.Size = new System.Drawing.Size(16, 16);
            this.wireCross9.TabIndex = 34;
            // 
            // wire14
            // 
            this.wire14.Location = new System.Drawing.Point(344, 184);
            this.wire14.Name = "wire14";
            this.wire14.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.SwitchOrientation.Vertical;
            this.wire14.Size = new System.Drawing.Size(8, 16);
            this.wire14.TabIndex = 35;
            // 
            // node1
            // 
            this.node1.Location = new System.Drawing.Point(24, 48);
            this.node1.Name = "node1";
            this.node1.NodeText = "ConnectorA.1";
            this.node1.Orientation = Agilent.TestExecSL.VisualSwitchLibrary.NodeOrientation.Up;
            this.node1.Size = new System.Drawing.Size(120, 64);
            this.node1.TabIndex = 36;
            // 
            // FrontPanel
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(536, 334);
            this.Controls.Add(this.node1);
            this.Controls.Add(this.wire14);
            this.Controls.Add(this.wireCross9);
            this.Controls.Add(this.wire9);
            this.Controls.Add(this.wire13);
            this.Controls.Add(this.wire4);
            this.Controls.Add(this.wire10);
            this.Controls.Add(this.wire11);
            this.Controls.Add(this.wire12);
            this.Controls.Add(this.wireCross3);
            this.Controls.Add(this.wireCross8);
            this.Controls.Add(this.wire8);
            this.Controls.Add(this.wire7);
            this.Controls.Add(this.wire6);
            this.Controls.Add(this.wire5);
            this.Controls.Add(this.wire3);
            this.Controls.Add(this.wire2);
            this.Controls.Add(this.wireCross7);
            this.Controls.Add(this.wireCross6);
            this.Controls.Add(this.wireCross5);
            this.Controls.Add(this.wireCross4);
            this.Controls.Add(this.wire1);
            this.Controls.Add(this.wireCross2);
            this.Controls.Add(this.wireCross1);
            this.Controls.Add(this.switch4);
            this.Controls.Add(this.switch3);
            this.Controls.Add(this.switch2);
            this.Controls.Add(this.switch1);
            this.Controls.Add(this.nodeb2);
            this.Controls.Add(this.nodeb1);
            this.Controls.Add(this.nodea2);
            this.Name = "FrontPanel";
            this.Text = "FrontPanel";
            this.TopMost = true;
            this.ResumeLayout(false);
        }
		#endregion

		/// <summary>
		/// switchId is the SwitchId set in the designer code (1 to 4), so it indexes m_switches the
		/// same way as SetSwitch; for example, a closed switch 2 reports (2, false).
		/// </summary>
		private void switch_SwitchClicked(int switchId)
		{
			
			if(m_switches[switchId -1].State == SwitchState.Closed)
			{
				this.SwitchChanged(switchId, false);
			}
			else
			{
				this.SwitchChanged(switchId, true);
			}
		}

		#region private data

		private System.ComponentModel.Container components;
		private IVisualSwitch[] m_switches;
		#endregion

	}
}
