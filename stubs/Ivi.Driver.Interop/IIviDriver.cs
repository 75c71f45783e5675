// Stand-in for the IVI driver interop assembly (Ivi.Driver.Interop): the interface that every IVI
// driver implements and through which a handler opens and closes it.
namespace Ivi.Driver.Interop
{
	public interface IIviDriver
	{
		bool Initialized { get; }
		void Initialize(string ResourceName, bool IdQuery, bool Reset, string OptionString);
		void Close();
	}
}
