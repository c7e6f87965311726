/*
 * Declares a contract for objects that can reload their current value.
 */
namespace Interfaces
{
	public interface IRefreshable
	{
		void RefreshValue();
	}
}
