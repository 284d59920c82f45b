/*
 * Declares a class with no members beyond a parameterless constructor.
 */
namespace SMSupport;

public class StringArray
{
    public StringArray()
    {
    }
}
