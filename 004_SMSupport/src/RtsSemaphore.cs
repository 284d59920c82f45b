/*
 * Semaphore object handed to the RtsBase lock, unlock, create and delete helpers.
 */
namespace SMSupport;

public class RtsSemaphore
{
    public RtsSemaphore()
    {
    }

    public void Create()
    {
    }
    public void Delete()
    {
    }
    public void Lock()
    {
    }
    public void Unlock()
    {
    }
}
