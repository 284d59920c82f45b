namespace SMSupport;

/// <summary>
/// Marks messages that carry events rather than operations.
/// </summary>
public abstract class SMEventMessage : SMMessage
{
    public SMEventMessage(int PId, object Snd) : base(PId, (Snd))
    {
    }
}
