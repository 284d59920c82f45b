/*
 * Holds the queues a thread serves. SetQueues adds a queue and points that queue back at this
 * thread, so each PutMsg on the queue calls AddMsg here.
 */
using System;
using System.Collections.Generic;

namespace SMSupport;

public class SMThread
{
    private List<SMQueue> Queues;

    public SMThread()
    {
        Queues = new List<SMQueue>();
    }

    public void AddMsg()
    {
    }
    public void RemoveMsg()
    {
    }

    private List<SMQueue> GetQueues()
    {
        return Queues;
    }

    private SMQueue GetQueues(int P)
    {
        SMQueue ReturnValue = null;
        try
        {
            ReturnValue = Queues[P];
        }
        catch (Exception)
        {
        }
        return ReturnValue;
    }

    private void AddQueues(SMQueue P)
    {
        if ((P != null))
        {
            // The back-link is set even for a queue already in the list, and the list itself stays
            // free of duplicates.
            P.SetTheThread(this);
            if (!(Queues.Contains(P)))
            {
                Queues.Add(P);
            }
        }
    }

    public void SetQueues(SMQueue P)
    {
        AddQueues(P);
    }
}
