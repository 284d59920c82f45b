/*
 * Buffers messages first in, first out for a target that implements SMQueued. PutMsg appends a
 * message, stamps a sender on it when one is passed and tells the attached SMThread via AddMsg.
 * GetMsg takes from the front and returns null when the queue is empty. DispatchAllExisting
 * empties the queue and hands each message to the subclass's DispatchOne.
 */
using System.Collections.Generic;

namespace SMSupport;

// Objects of this type represent buffers of messages
public abstract class SMQueue
{
    private List<SMMessage> Msgs;
    private SMThread TheThread;

    protected SMQueue()
    {
        Msgs = new List<SMMessage>();
    }

    public void PutMsg(SMMessage M, object Sender = null)
    {
        Lock();
        if ((Sender != null))
        {
            M.SetSender(Sender);
        }
        Msgs.Add(M);
        if ((TheThread != null))
        {
            TheThread.AddMsg();
        }
        UnLock();
    }

    public SMMessage GetMsg()
    {
        SMMessage ReturnValue = null;
        Lock();
        if (Msgs.Count > 0)
        {
            ReturnValue = Msgs[0];
            Msgs.RemoveAt(0);
        }
        UnLock();
        return ReturnValue;
    }

    public void AddMsgs(SMMessageCarrier Carrier)
    {
        foreach (SMMessage M in Carrier.GetMsgs())
        {
            PutMsg(M);
        }
    }

    public void DispatchAllExisting(SMQueued Target)
    {
        // Because the whole backlog is taken first, messages queued during dispatch are handled on
        // the next call rather than in this one.
        List<SMMessage> Temp = new List<SMMessage>();
        SMMessage M = GetMsg();
        while (!(M == null))
        {
            Temp.Add(M);
            M = GetMsg();
        }
        foreach (SMMessage M2 in Temp)
        {
            DispatchOne(Target, M2);
        }
    }

    public abstract void DispatchOne(SMQueued Target, SMMessage Msg);
    protected void Lock()
    {
    }
    protected void UnLock()
    {
    }

    public bool IsEmpty()
    {
        return (Msgs.Count == 0);
    }

    public void SetTheThread(SMThread P)
    {
        // A null thread leaves the current one in place.
        if ((P != null))
        {
            TheThread = P;
        }
    }
}
