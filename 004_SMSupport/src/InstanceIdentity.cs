/*
 * Numbers each new instance from one static counter shared by all instances: 0, 1, 2 and so on.
 */
namespace SMSupport;

public class InstanceIdentity
{
    private readonly int Id;
    private static int MaxId = 0;

    public InstanceIdentity()
    {
        Id = MaxId;
        MaxId = MaxId + 1;
    }

    public int GetId()
    {
        return Id;
    }
}
