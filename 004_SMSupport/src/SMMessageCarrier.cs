/*
 * Gathers messages in insertion order for SMQueue.AddMsgs to enqueue, skipping nulls and messages
 * already held.
 */
using System;
using System.Collections.Generic;

namespace SMSupport;

public class SMMessageCarrier
{
    private List<SMMessage> Msgs;

    public SMMessageCarrier()
    {
        Msgs = new List<SMMessage>();
    }

    public void ClearMsgs()
    {
        Msgs.Clear();
    }

    public List<SMMessage> GetMsgs()
    {
        return Msgs;
    }

    /// <summary>
    /// Returns null instead of throwing for an index outside the list.
    /// </summary>
    public SMMessage GetMsgs(int P)
    {
        SMMessage ReturnValue = null;
        try
        {
            ReturnValue = Msgs[P];
        }
        catch (Exception)
        {
        }
        return ReturnValue;
    }

    public void AddMsgs(SMMessage P)
    {
        // Contains compares by reference unless a message type overrides Equals.
        if (((P != null) && !Msgs.Contains(P)))
        {
            Msgs.Add(P);
        }
    }

    public void SetMsgs(SMMessage P)
    {
        AddMsgs(P);
    }
}
