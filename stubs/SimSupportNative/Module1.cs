// Stand-in for the native half of SimSupport (the C++ bridge that the managed code calls through Module1).
// That native library is gone; there is no native runtime behind it here, so nothing is paused and nothing needs telling.
internal static class Module1
{
    internal static int TimersPausedC()
    {
        return 0;
    }

    internal static void RtsUnregisterC(int InstanceId)
    {
    }

    internal static unsafe void __ExceptionPtrCopy(void* A_0, void* A_1)
    {
    }

    internal static unsafe void __ExceptionPtrDestroy(void* A_0)
    {
    }
}
