/*
 * Abstract base for operation messages, passing id and sender straight to SMMessage.
 */
namespace SMSupport;

public abstract class SMOperationMessage : SMMessage
{
    public SMOperationMessage(int PId, object Snd) : base(PId, Snd)
    {
    }
}
