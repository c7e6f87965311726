/*
 * Declares a single-method contract for objects that can persist themselves.
 */
namespace Interfaces
{
	public interface ISaveable
	{
		void Save();
	}
}
