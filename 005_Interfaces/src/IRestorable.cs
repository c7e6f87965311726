/*
 * Adds change detection and restoring of state on top of refreshing.
 */
namespace Interfaces
{
	public interface IRestorable : IRefreshable
	{
		bool IsModified();

		void Restore();
	}
}
