/*
 * Defines the message kinds and the abstract base that message types derive from. A message keeps
 * an integer id and a sender object given at construction; subclasses must supply the studio id,
 * message name and kind, and may override the parameter text and count, which otherwise read as an
 * empty string and zero. SMQueue.PutMsg replaces the sender through SetSender when it is given
 * one.
 */
namespace SMSupport;

public enum SMMessageType
{
    Operation, OpaqueEvent, SignalEvent,
    // the kinds that the generated messages of the simulators return
    alarm, ClassFO, Command, DataMessage, DATA_MSG, Defined_Communication, eControl, EmptyMessage,
    ErrorMessage, ERROR_MSG, EVENT, EventMessage, EventWM, Event_, Event_message, Event_Type, fault,
    InputSignal, Internal, Message, Msg_Reporting, Msg_Suicidal, NoResponse, Occurence, Output,
    OutputMessage, Pseudo_State, P_InternalMsg, Q_InternalMsg, Reply, REQUEST, Response,
    SendReceiveReply, Signal, SignalStatus, SMCommand, SMErrorKind, SMIndication, SMMessageAlarm,
    SMMessageIndication, SMMessageKind, SMMessageType_Event, SMMessageType_Request, SMVBEvent,
    SMVBPrivateEvent, SM_EventMsg, SpontaneousMessage, State, SY_MSG_SIG, Telegram, Triggered,
    User_Message
}

public abstract class SMMessage
{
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

    /// <summary>
    /// Accepts null, which clears the sender.
    /// </summary>
    public void SetSender(object P)
    {
        Sender = P;
    }
}
