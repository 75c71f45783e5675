/*
 * Declares the handler signature FrontPanel uses to report a requested switch state.
 */
using System.Windows.Forms;
using Agilent.TestExecSL;
using Agilent.TestExecSL.VisualSwitchLibrary;

namespace SampleHandler
{
	public delegate void SwitchChangeDelegate( int switchNumber, bool closed);
}
