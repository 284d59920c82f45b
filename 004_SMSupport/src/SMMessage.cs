namespace SMSupport;

public enum SMMessageType
{
    Operation, OpaqueEvent, SignalEvent
}

/// <summary>
/// Base for all messages: a numeric id plus the object that sent it.
/// </summary>
public abstract class SMMessage
{
    /// <summary>
    /// Id is fixed at construction; only the sender can be changed later.
    /// </summary>
    private int Id;
    private object Sender;

    public abstract string GetStudioId();
    public abstract string GetMessageName();
    public abstract SMMessageType GetMessageKind();

    public SMMessage(int PId, object Snd)
    {
        Id = PId;
        Sender = Snd;
    }

    /// <summary>
    /// Messages without parameters report empty text and a count of zero.
    /// </summary>
    public virtual string GetParameterText()
    {
        return "";
    }

    public virtual int GetParameterCount()
    {
        return 0;
    }

    public int GetId()
    {
        return Id;
    }

    public object GetSender()
    {
        return Sender;
    }

    public void SetSender(object P)
    {
        Sender = P;
    }
}
