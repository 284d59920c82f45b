namespace SMSupport;

// Objects of this type can be recipients of messages from queues
public interface SMQueued
{
    SMQueue GetQueue();
}
