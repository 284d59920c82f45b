namespace SMSupport;

/// <summary>
/// Marks messages that carry events rather than operations.
/// </summary>
public abstract class SMEventMessage : SMMessage
{
    public SMEventMessage(int PId, object Snd) : base(PId, (Snd))
    {
    }

    /// <summary>
    /// A message whose sender is set later (SetSender) or not at all.
    /// </summary>
    public SMEventMessage(int PId) : base(PId, null)
    {
    }
}
