/*
 * Interface object offering a parameterless constructor and an Initialize call.
 */
namespace SMSupport;

public class SimCInterface
{
    public SimCInterface()
    {
    }

    public void Initialize()
    {
    }
}
