/*
 * Implements a file-backed stream buffer, string and list helpers, a family of peer messages, and
 * a client that queues incoming messages and waits on a socket. The stream buffer keeps its C
 * `FILE*` at +76 and an optional converter at +56, and routes put-back through a one-byte slot at
 * +60 whose swapped-out get area is saved at +80 and +84. Each message type has a numeric kind.
 * Its Serialize, Deserialize and Assign run the base type's step first, then its own fields. The
 * client appends incoming messages to a list under a mutex and signals a counting semaphore, and
 * WaitAndProcess consumes that signal. Pointers are stored as 4-byte ints, so every field offset
 * assumes 4-byte pointers.
 */
using System.Runtime.InteropServices;

internal partial class Module1
{
    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsOpen(std.kd* s) => *(int*)((nint)s + 92) != 0;

    /// <summary>
    /// Stores 0 in the converter slot when the facet reports it never converts. This lets
    /// PutBackFailure treat the stream as raw bytes and use ungetc. Otherwise it stores the facet
    /// and reinitialises the buffer through StreambufInit.
    /// </summary>
    internal unsafe static void InitConverter(std.kf* s, std.locale* _Loc)
    {
        std.cv* converter = GetCodecvt(_Loc);
        if (CodecvtAlwaysNoConv((std.codecvt_base*)converter))
            *(int*)((nint)s + 56) = 0;
        else
        {
            *(int*)((nint)s + 56) = (int)converter;
            StreambufInit((std.dq*)s);
        }
    }

    /// <summary>
    /// Fails with null when no file is attached or setvbuf rejects the request. On success it
    /// re-runs bcz with the same file and _Openfl and returns the buffer itself.
    /// </summary>
    internal unsafe static std.dq* SetBuffer(std.kf* s, sbyte* _Buffer, long _Count)
    {
        uint file = (uint)(*(int*)((nint)s + 76));
        if (file != 0u)
        {
            int mode;
            // Modes 4 and 0 are the CRT's _IONBF and _IOFBF. So a null buffer with count 0 turns
            // buffering off, and any other pair asks for full buffering using the given memory and
            // size.
            if (_Buffer == null && _Count == 0L)
                mode = 4;
            else
                mode = 0;
            if (setvbuf((_iobuf*)file, _Buffer, mode, (uint)_Count) == 0)
            {
                bcz(s, (_iobuf*)file, std.kf._Initfl._Openfl);
                return (std.dq*)s;
            }
        }

        return null;
    }

    /// <summary>
    /// Tries three ways to push _Meta back, in order. First it steps back over a matching byte
    /// already in the get area. Next it uses ungetc on the file when there is no converter. Last it
    /// uses the one-byte put-back slot. It returns -1 when none applies, and returns 0 rather than
    /// -1 when -1 (end of file) was pushed back successfully.
    /// </summary>
    internal unsafe static int PutBackFailure(std.kf* s, int _Meta)
    {
        // The get area has room to step back only when bzf is set and lies beyond bzg. The byte
        // just before bzf is then the candidate for a match.
        if (bzf((std.dq*)s) != null && (nuint)bzg((std.dq*)s) < (nuint)bzf((std.dq*)s))
        {
            // A -1 argument matches any byte. For example, _Meta 65 succeeds here only if the
            // previous byte is 65, and then cas steps back by one.
            if (_Meta == -1 || (byte)(*(sbyte*)((nint)bzf((std.dq*)s) - 1)) == _Meta)
            {
                cas((std.dq*)s);
                int result;
                if (_Meta == -1)
                    result = 0;
                else
                    result = _Meta;
                return result;
            }
        }

        uint file = (uint)(*(int*)((nint)s + 76));
        // Pushing back -1 with no byte in the buffer cannot be satisfied from the file, so that
        // case falls through to -1.
        if (file != 0u && _Meta != -1)
        {
            // ungetc is only tried without a converter, because with a converter the file bytes do
            // not map one-to-one onto buffer bytes.
            if (*(int*)((nint)s + 56) == 0)
            {
                if (ungetc((byte)_Meta, (_iobuf*)file) != -1)
                    return _Meta;
            }

            sbyte* putBack = (sbyte*)((nint)s + 60);
            // If the get area already points at the slot, the slot holds an earlier pushed-back
            // byte. Only one byte fits, so the call fails.
            if ((nint)bzf((std.dq*)s) != (nint)putBack)
            {
                *putBack = (sbyte)_Meta;
                SetBack(s);
                return _Meta;
            }

            return -1;
        }

        return -1;
    }

    /// <summary>
    /// Both lock helpers do nothing when no file is attached, so they are safe to pair on a closed
    /// buffer.
    /// </summary>
    internal unsafe static void UnlockFile(std.kf* s)
    {
        uint file = (uint)(*(int*)((nint)s + 76));
        if (file == 0u)
            return;
        _unlock_file((_iobuf*)file);
    }

    internal unsafe static void LockFile(std.kf* s)
    {
        uint file = (uint)(*(int*)((nint)s + 76));
        if (file == 0u)
            return;
        _lock_file((_iobuf*)file);
    }

    internal unsafe static sbyte* Unwrap(std.aq* s) => *(sbyte**)s;

    /// <summary>
    /// Writes the start of the character data into the iterator t and returns t. A value at +20 of
    /// 16 or more means the first field holds a heap pointer. Below 16, the characters sit in place
    /// at the start of the object.
    /// </summary>
    internal unsafe static std.aq* Begin(std.bt* s, std.aq* t)
    {
        sbyte* p;
        if (16u <= *(uint*)((nint)s + 20))
            p = *(sbyte**)s;
        else
            p = (sbyte*)s;
        *(int*)t = (int)p;
        return t;
    }

    /// <summary>
    /// Switches reading to the one-byte slot [+60, +61). It saves bzg and bzc first so ResetBack
    /// can restore them. It skips the save when the slot is already active, because saving then
    /// would overwrite the real area with the slot's own bounds.
    /// </summary>
    internal unsafe static void SetBack(std.kf* s)
    {
        sbyte* putBack = (sbyte*)((nint)s + 60);
        if ((nint)bzg((std.dq*)s) != (nint)putBack)
        {
            *(int*)((nint)s + 80) = (int)bzg((std.dq*)s);
            *(int*)((nint)s + 84) = (int)bzc((std.dq*)s);
        }

        SetGetArea((std.dq*)s, putBack, putBack, (sbyte*)((nint)s + 61));
    }

    /// <summary>
    /// Does nothing unless the slot is the active get area. Otherwise it restores the saved area,
    /// with both its start and its current position set to the saved start.
    /// </summary>
    internal unsafe static void ResetBack(std.kf* s)
    {
        if ((nint)bzg((std.dq*)s) != (nint)s + 60)
            return;
        sbyte* saved = (sbyte*)(*(int*)((nint)s + 80));
        SetGetArea((std.dq*)s, saved, saved, (sbyte*)(*(int*)((nint)s + 84)));
    }

    /// <summary>
    /// Same rule as InitConverter, but for a facet the caller supplies directly.
    /// </summary>
    internal unsafe static void SetConverter(std.kf* s, std.cv* _Newpcvt)
    {
        if (CodecvtAlwaysNoConv((std.codecvt_base*)_Newpcvt))
            *(int*)((nint)s + 56) = 0;
        else
        {
            *(int*)((nint)s + 56) = (int)_Newpcvt;
            StreambufInit((std.dq*)s);
        }
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsOpen(std.kf* s) => *(int*)((nint)s + 76) != 0;

    internal unsafe static long GetOffset(std.dm* s) => *(long*)((nint)s + 8);

    internal unsafe static sbyte* Unwrap(std.ao* s) => *(sbyte**)s;

    /// <summary>
    /// Only the pointer is stored; the container argument is ignored.
    /// </summary>
    internal unsafe static std.aq* InitIterator(std.aq* s, sbyte* _Parg, std._Container_base0* _Pstring)
    {
        *(int*)s = (int)_Parg;
        return s;
    }

    internal unsafe static sbyte* AddressOf(std.ei* s, sbyte* _Val) => _Val;

    internal unsafe static sbyte* Forward(sbyte* _Val) => _Val;

    internal unsafe static std.ao* InitIterator(std.ao* s, sbyte* _Parg, std._Container_base0* _Pstring)
    {
        *(int*)s = (int)_Parg;
        return s;
    }

    internal unsafe static sbyte* Move(sbyte* _Val) => _Val;

    /// <summary>
    /// Kinds form a hierarchy by membership. A type's IsKindOf accepts its own code plus the codes
    /// of its bases, with 55 at the root. For example, MConnectPeer accepts 102, 100 and 55.
    /// </summary>
    internal unsafe static uint GetKind(FromPeer* s) => 100;

    internal static uint FromPeerKind() => 100;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsFromPeerKind(uint What) => What is 55 or 100;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(FromPeer* s, uint What) => What is 55 or 100;

    /// <summary>
    /// FromPeer adds no fields of its own, so its wire form is whatever SimulationMsg writes.
    /// </summary>
    internal unsafe static void Deserialize(FromPeer* s, TBuf* In) => Deserialize((SimulationMsg*)s, In);

    internal unsafe static void Serialize(FromPeer* s, TBuf* Out) => Serialize((SimulationMsg*)s, Out);

    internal unsafe static FromPeer* Assign(FromPeer* s, FromPeer* O)
    {
        Assign((SimulationMsg*)s, (SimulationMsg*)O);
        return s;
    }

    internal unsafe static uint GetKind(MConnectPeer* s) => 102;

    internal static uint ConnectPeerKind() => 102;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsConnectPeerKind(uint What) => What is 55 or 100 or 102;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(MConnectPeer* s, uint What) => What is 55 or 100 or 102;

    /// <summary>
    /// Copies the base part first, then the peer coordinates stored at +4.
    /// </summary>
    internal unsafe static MConnectPeer* Assign(MConnectPeer* s, MConnectPeer* O)
    {
        Assign((FromPeer*)s, (FromPeer*)O);
        Assign((TPeerCoords*)((nint)s + 4), (TPeerCoords*)((nint)O + 4));
        return s;
    }

    internal unsafe static uint GetKind(MConnectPeerRpy* s) => 2;

    internal static uint ConnectPeerReplyKind() => 2;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsConnectPeerReplyKind(uint What) => What is > 0 and (<= 2 or 55);

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(MConnectPeerRpy* s, uint What) => What is > 0 and (<= 2 or 55);

    internal unsafe static void Deserialize(MConnectPeerRpy* s, TBuf* In) => Deserialize((ToPeer*)s, In);

    internal unsafe static void Serialize(MConnectPeerRpy* s, TBuf* Out) => Serialize((ToPeer*)s, Out);

    internal unsafe static MConnectPeerRpy* Assign(MConnectPeerRpy* s, MConnectPeerRpy* O)
    {
        Assign((ToPeer*)s, (ToPeer*)O);
        return s;
    }

    internal unsafe static uint GetKind(MDoSomething* s) => 3;

    internal static uint DoSomethingKind() => 3;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsDoSomethingKind(uint What) => What is 1 or 3 or 55;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(MDoSomething* s, uint What) => What is 1 or 3 or 55;

    internal unsafe static void Deserialize(MDoSomething* s, TBuf* In) => Deserialize((ToPeer*)s, In);

    internal unsafe static void Serialize(MDoSomething* s, TBuf* Out) => Serialize((ToPeer*)s, Out);

    internal unsafe static MDoSomething* Assign(MDoSomething* s, MDoSomething* O)
    {
        Assign((ToPeer*)s, (ToPeer*)O);
        return s;
    }

    internal unsafe static uint GetKind(MReadInputs* s) => 4;

    internal static uint ReadInputsKind() => 4;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsReadInputsKind(uint What) => What is 1 or 4 or 55;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(MReadInputs* s, uint What) => What is 1 or 4 or 55;

    /// <summary>
    /// Reads the base part and then the 8-byte value at +8. Serialize writes in the same order, so
    /// the two must stay in step.
    /// </summary>
    internal unsafe static void Deserialize(MReadInputs* s, TBuf* In)
    {
        Deserialize((ToPeer*)s, In);
        ReadFromBuf((void*)((nint)s + 8), 8, In);
    }

    internal unsafe static void Serialize(MReadInputs* s, TBuf* Out)
    {
        Serialize((ToPeer*)s, Out);
        WriteToBuf((void*)((nint)s + 8), 8, Out);
    }

    internal unsafe static MReadInputs* Assign(MReadInputs* s, MReadInputs* O)
    {
        Assign((ToPeer*)s, (ToPeer*)O);
        *(double*)((nint)s + 8) = *(double*)((nint)O + 8);
        return s;
    }

    internal unsafe static uint GetKind(MReadInputsArray* s) => 5;

    internal static uint ReadInputsArrayKind() => 5;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsReadInputsArrayKind(uint What) => What is 1 or 5 or 55;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(MReadInputsArray* s, uint What) => What is 1 or 5 or 55;

    /// <summary>
    /// The value list lives at +4 inside the message; bhs appends P to it.
    /// </summary>
    internal unsafe static void AddValue(MReadInputsArray* s, TValue* P) => bhs((kp*)((nint)s + 4), P);

    /// <summary>
    /// Nodes hold the item at +0, the next pointer at +4 and the previous pointer at +8. A null
    /// Curr yields null instead of being dereferenced.
    /// </summary>
    internal unsafe static kq* GetPrevious(kp* s, kq* Curr) => Curr != null ? (kq*)(*(int*)((nint)Curr + 8)) : null;

    internal unsafe static kq* GetNext(kp* s, kq* Curr) => Curr != null ? (kq*)(*(int*)((nint)Curr + 4)) : null;

    internal unsafe static kq* GetLast(kp* s) => (kq*)(*(int*)((nint)s + 8));

    internal unsafe static kq* GetFirst(kp* s) => (kq*)(*(int*)((nint)s + 4));

    /// <summary>
    /// Emptiness is judged only by the first-node pointer at +4 being zero.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsEmpty(kp* s) => *(int*)((nint)s + 4) == 0;

    internal unsafe static void Remove(kp* s, TValue* E)
    {
        kr* node = FindNode(s, E);
        RemoveNode(s, node);
    }

    /// <summary>
    /// An index that GetNodeAt cannot resolve returns a null item rather than failing.
    /// </summary>
    internal unsafe static TValue* GetAt(kp* s, int I)
    {
        TValue* item;
        kr* node = GetNodeAt(s, I);
        if (node != null)
            item = (TValue*)(*(int*)node);
        else
            item = null;
        return item;
    }

    internal unsafe static void Append(kp* s, TValue* E) => bhs(s, E);

    internal unsafe static void Erase(kp* s, TValue* E)
    {
        kr* node = FindNode(s, E);
        RemoveNode(s, node);
    }

    /// <summary>
    /// The size argument S is ignored; every node comes from the shared 12-byte-block heap in abx.
    /// That heap is created on first use with the same arguments as GetValueNodeHeap.
    /// </summary>
    internal unsafe static void* AllocateValueNode(uint S)
    {
        if (abx == null)
            abx = GetHeapTItsSmartHeapManager(12u, 16384u);
        return atd(abx);
    }

    /// <summary>
    /// Also creates the heap lazily, so a free never runs against a null abx.
    /// </summary>
    internal unsafe static void FreeValueNode(void* P)
    {
        if (abx == null)
            abx = GetHeapTItsSmartHeapManager(12u, 16384u);
        ate(abx, P);
    }

    /// <summary>
    /// Copies the item pointer and clears both links. The node is detached until Link places it.
    /// </summary>
    internal unsafe static kr* InitNode(kr* s, TValue** E)
    {
        *(int*)s = *(int*)E;
        *(int*)((nint)s + 4) = 0;
        *(int*)((nint)s + 8) = 0;
        return s;
    }

    /// <summary>
    /// Sets That's next and previous pointers and writes That into both caller-chosen slots. The
    /// caller must pass the neighbours' link fields, or the list's first and last fields at the
    /// ends, for the chain to stay consistent.
    /// </summary>
    internal unsafe static void Link(kp* s, kr* That, kr* Prev, kr* Next, kr** PrevP, kr** NextP)
    {
        *(int*)((nint)That + 4) = (int)Next;
        *(int*)((nint)That + 8) = (int)Prev;
        *PrevP = That;
        *NextP = That;
    }

    internal unsafe static TItsSmartHeapWT* GetValueNodeHeap() => GetHeapTItsSmartHeapManager(12u, 16384u);

    internal unsafe static kq* AsNode(kq* s) => s;

    internal unsafe static TValue* GetItem(kp* s, int I)
    {
        TValue* item;
        kr* node = GetNodeAt(s, I);
        if (node != null)
            item = (TValue*)(*(int*)node);
        else
            item = null;
        return item;
    }

    internal unsafe static kq* GetCurrent(ks* s) => (kq*)(*(int*)((nint)s + 4));

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool HasCurrent(ks* s) => *(int*)((nint)s + 4) != 0;

    internal unsafe static uint GetKind(MSendOutputs* s) => 103;

    internal static uint SendOutputsKind() => 103;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsSendOutputsKind(uint What) => What is 55 or 100 or 103;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(MSendOutputs* s, uint What) => What is 55 or 100 or 103;

    /// <summary>
    /// Writes the FromPeer part first, then the 8-byte value at +8.
    /// </summary>
    internal unsafe static void Deserialize(MSendOutputs* s, TBuf* In)
    {
        Deserialize((FromPeer*)s, In);
        ReadFromBuf((void*)((nint)s + 8), 8, In);
    }

    internal unsafe static void Serialize(MSendOutputs* s, TBuf* Out)
    {
        Serialize((FromPeer*)s, Out);
        WriteToBuf((void*)((nint)s + 8), 8, Out);
    }

    internal unsafe static MSendOutputs* Assign(MSendOutputs* s, MSendOutputs* O)
    {
        Assign((FromPeer*)s, (FromPeer*)O);
        *(double*)((nint)s + 8) = *(double*)((nint)O + 8);
        return s;
    }

    internal unsafe static uint GetKind(MSendOutputsArray* s) => 104;

    internal static uint SendOutputsArrayKind() => 104;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsSendOutputsArrayKind(uint What) => What is 55 or 100 or 104;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(MSendOutputsArray* s, uint What) => What is 55 or 100 or 104;

    /// <summary>
    /// Same list layout as MReadInputsArray: the list sits at +4 and bhs appends.
    /// </summary>
    internal unsafe static void AddValue(MSendOutputsArray* s, TValue* P) => bhs((kp*)((nint)s + 4), P);

    internal unsafe static uint GetKind(SimulationMsg* s) => 55;

    internal static uint SimulationMsgKind() => 55;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsSimulationMsgKind(uint What) => What is 55;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(SimulationMsg* s, uint What) => What is 55;

    /// <summary>
    /// The root message carries no data, so every chain of Serialize and Deserialize ends here
    /// doing nothing.
    /// </summary>
    internal unsafe static void Deserialize(SimulationMsg* s, TBuf* In)
    {
    }

    internal unsafe static void Serialize(SimulationMsg* s, TBuf* Out)
    {
    }

    internal unsafe static SimulationMsg* Assign(SimulationMsg* s, SimulationMsg* O) => s;

    internal unsafe static uint GetKind(ToPeer* s) => 1;

    internal static uint ToPeerKind() => 1;

    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool IsToPeerKind(uint What) => What is 1 or 55;

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsKindOf(ToPeer* s, uint What) => What is 1 or 55;

    internal unsafe static void Deserialize(ToPeer* s, TBuf* In) => Deserialize((SimulationMsg*)s, In);

    internal unsafe static void Serialize(ToPeer* s, TBuf* Out) => Serialize((SimulationMsg*)s, Out);

    internal unsafe static ToPeer* Assign(ToPeer* s, ToPeer* O)
    {
        Assign((SimulationMsg*)s, (SimulationMsg*)O);
        return s;
    }

    /// <summary>
    /// Shares the source's buffer instead of copying characters. It releases the target's old
    /// buffer, adds one to the source buffer's count at +12, and copies the pointer.
    /// </summary>
    internal unsafe static TItsStr* Assign(TItsStr* s, TItsStr* S)
    {
        int* source;
        if (S != null)
            source = (int*)((nint)S + 4);
        else
            source = null;
        int* target = (int*)((nint)s + 4);
        // When both point at the same slot, as in self-assignment, the release and increment are
        // skipped. Without this check, the release could free the buffer just before it is counted
        // again.
        if ((nint)source != (nint)target)
        {
            ReleaseSharedBuf((TStrBuf.TSharedBuf*)(*target));
            TStrBuf.TSharedBuf* buffer = (TStrBuf.TSharedBuf*)(*source);
            if (buffer != null)
                *(int*)((nint)buffer + 12) = *(int*)((nint)buffer + 12) + 1;
            *target = *source;
        }

        // A non-zero +8 on the source is deep-copied through akh into a fresh 12-byte object.
        if (*(int*)((nint)S + 8) != 0)
        {
            TItsStr* copy = (TItsStr*)@new(12u);
            TItsStr* result;
            // The flag stays false if akh throws, and the finally block then frees the raw 12
            // bytes. Once akh returns, the object is kept.
            bool mustNotDelete = false;
            try
            {
                if (copy != null)
                    result = akh(copy, (TItsStr*)(*(int*)((nint)S + 8)));
                else
                    result = null;
                mustNotDelete = true;
            }
            finally
            {
                if (!mustNotDelete)
                    @delete((void*)copy, 12u);
            }

            *(int*)((nint)s + 8) = (int)result;
        }

        return s;
    }

    /// <summary>
    /// Reads the two strings at +4 and +16 in that order. Serialize writes them in the same order.
    /// </summary>
    internal unsafe static void Deserialize(TPeerCoords* s, TBuf* In)
    {
        Deserialize((TItsStr*)((nint)s + 4), In);
        Deserialize((TItsStr*)((nint)s + 16), In);
    }

    internal unsafe static void Serialize(TPeerCoords* s, TBuf* Out)
    {
        Serialize((TItsStr*)((nint)s + 4), Out);
        Serialize((TItsStr*)((nint)s + 16), Out);
    }

    internal unsafe static TPeerCoords* Assign(TPeerCoords* s, TPeerCoords* O)
    {
        Assign((TItsStr*)((nint)s + 4), (TItsStr*)((nint)O + 4));
        Assign((TItsStr*)((nint)s + 16), (TItsStr*)((nint)O + 16));
        return s;
    }

    /// <summary>
    /// Only the 8-byte value at +8 goes on the wire.
    /// </summary>
    internal unsafe static void Deserialize(TValue* s, TBuf* In) => ReadFromBuf((void*)((nint)s + 8), 8, In);

    internal unsafe static void Serialize(TValue* s, TBuf* Out) => WriteToBuf((void*)((nint)s + 8), 8, Out);

    internal unsafe static TValue* Assign(TValue* s, TValue* O)
    {
        *(double*)((nint)s + 8) = *(double*)((nint)O + 8);
        return s;
    }

    /// <summary>
    /// Allocates and constructs an MConnectPeer under the same throw-guard as TItsStr's Assign. It
    /// then copies the client's coordinates block at +64 into the message at +4, so the message
    /// carries its own reference-counted strings.
    /// </summary>
    internal unsafe static FromPeer* CreateConnectMessage(TPeerClient* s)
    {
        MConnectPeer* result;
        MConnectPeer* message = (MConnectPeer*)@new(32u);
        bool mustNotDelete = false;
        try
        {
            if (message != null)
                result = Construct(message);
            else
                result = null;
            mustNotDelete = true;
        }
        finally
        {
            if (!mustNotDelete)
                @delete((void*)message, 32u);
        }

        Assign((TPeerCoords*)((nint)result + 4), (TPeerCoords*)((nint)s + 64));
        return (FromPeer*)result;
    }

    internal unsafe static void CloseConnection(TPeerClient* s) => Close((TWin32Socket*)((nint)s + 8));

    /// <summary>
    /// Stores the two strings into short-string fields at +72 and +84.
    /// </summary>
    internal unsafe static void SetTarget(TPeerClient* s, sbyte* Model, sbyte* Port)
    {
        awg((TItsShortStr*)((nint)s + 72), Model);
        awg((TItsShortStr*)((nint)s + 84), Port);
    }

    /// <summary>
    /// Calls blb and sleeps 100 ms per round until the socket at +8 reports connected. It then
    /// returns true, so it blocks for as long as the connection stays down.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool WaitUntilConnected(TPeerClient* s)
    {
        TPeerClient* socket = (TPeerClient*)((nint)s + 8);
        if (!IsConnected((TWin32Socket*)socket))
        {
            do
            {
                blb(s);
                Sleep(100u);
            }
            while (!IsConnected((TWin32Socket*)socket));
        }
        return true;
    }

    /// <summary>
    /// Polls the queue in one-second waits until a message is processed or the socket drops. A set
    /// flag at +112 means the result at +104 is valid. A dropped connection sets Err. Otherwise it
    /// returns 0.0 with Err false.
    /// </summary>
    internal unsafe static double WaitForValue(TPeerClient* s, bool* Err)
    {
        double value = 0.0;
        *(sbyte*)Err = 0;
        *(sbyte*)((nint)s + 112) = 0;
        while (!WaitAndProcess(s, 1000) && IsConnected((TWin32Socket*)((nint)s + 8)))
            ;
        if (*(byte*)((nint)s + 112) != 0)
            value = *((double*)((nint)s + 104));
        else if (!IsConnected((TWin32Socket*)((nint)s + 8)))
            *(sbyte*)Err = 1;
        return value;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool Send(TPeerClient* s, FromPeer* Msg, int Tim) => bll(s, Msg, Tim, 0);

    internal unsafe static void OnIdle(TPeerClient* s)
    {
    }

    internal unsafe static void OnSent(TPeerClient* s, FromPeer* Msg)
    {
    }

    /// <summary>
    /// Packs the non-null socket handles into the array at +120 and stores how many at +132. For
    /// example, if only the secondary handle exists, it lands at +120 and the count is 1.
    /// </summary>
    internal unsafe static void CollectWaitHandles(TPeerClient* s)
    {
        int count = 0;
        TWin32Socket* socket = (TWin32Socket*)((nint)s + 8);
        void* first = GetPrimaryHandle(socket);
        if (first != null)
        {
            *(int*)((nint)s + 120) = (int)first;
            count = 1;
        }

        void* second = GetSecondaryHandle(socket);
        if (second != null)
        {
            *(int*)(count * 4 + (nint)s + 120) = (int)second;
            count++;
        }
        *(int*)((nint)s + 132) = count;
    }

    internal unsafe static void* GetPrimaryHandle(TPeerClient* s) => GetPrimaryHandle((TWin32Socket*)((nint)s + 8));

    internal unsafe static void* GetSecondaryHandle(TPeerClient* s) => GetSecondaryHandle((TWin32Socket*)((nint)s + 8));

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsConnected(TPeerClient* s) => IsConnected((TWin32Socket*)((nint)s + 8));

    /// <summary>
    /// Receiving this message only raises the flag at +96.
    /// </summary>
    internal unsafe static void Handle(TPeerClient* s, MDoSomething** Msg) => *(sbyte*)((nint)s + 96) = 1;

    /// <summary>
    /// Clears the caller's pointer to the message. Nothing is freed here.
    /// </summary>
    internal unsafe static void Handle(TPeerClient* s, MReadInputsArray** Msg) => *(int*)Msg = 0;

    /// <summary>
    /// Appends under the mutex at +148. It signals the semaphore at +152 only after unlocking, so
    /// each queued message adds one count and a woken waiter can take the lock at once.
    /// </summary>
    internal unsafe static void Enqueue(TPeerClient* s, ToPeer* Msg)
    {
        TPeerClient* mutex = (TPeerClient*)((nint)s + 148);
        Lock((TWin32Mutex*)mutex);
        bmx((kx*)((nint)s + 136), Msg);
        Unlock((TWin32Mutex*)mutex);
        Signal((TWin32CountSem*)((nint)s + 152));
    }

    /// <summary>
    /// Returns false on timeout without touching the queue. Otherwise it returns bly's result for
    /// the message the semaphore admitted.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool WaitAndProcess(TPeerClient* s, uint HowLong)
    {
        bool processed = false;
        if (Wait((TWin32CountSem*)((nint)s + 152), HowLong))
            processed = bly(s);
        return processed;
    }

    /// <summary>
    /// Exposes the semaphore's handle so it can be waited on alongside the socket handles.
    /// </summary>
    internal unsafe static void* GetQueueHandle(TPeerClient* s) => GetHandle((TWin32CountSem*)((nint)s + 152));

    internal unsafe static void Handle(TPeerClient* s, ToPeer* BaseMsg)
    {
    }

    internal unsafe static ky* GetPrevious(kx* s, ky* Curr) => Curr != null ? (ky*)(*(int*)((nint)Curr + 8)) : null;

    internal unsafe static ky* GetNext(kx* s, ky* Curr) => Curr != null ? (ky*)(*(int*)((nint)Curr + 4)) : null;

    internal unsafe static ky* GetLast(kx* s) => (ky*)(*(int*)((nint)s + 8));

    internal unsafe static ky* GetFirst(kx* s) => (ky*)(*(int*)((nint)s + 4));

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsEmpty(kx* s) => *(int*)((nint)s + 4) == 0;

    /// <summary>
    /// Looks up the item at Index and then removes by value. The node removed is whichever one
    /// FindNode returns for that item.
    /// </summary>
    internal unsafe static void RemoveAt(kx* s, int Index)
    {
        ToPeer* item;
        kz* node = GetNodeAt(s, Index);
        if (node != null)
            item = (ToPeer*)(*(int*)node);
        else
            item = null;
        kz* found = FindNode(s, item);
        RemoveNode(s, found);
    }

    internal unsafe static void Remove(kx* s, ToPeer* E)
    {
        kz* node = FindNode(s, E);
        RemoveNode(s, node);
    }

    internal unsafe static ToPeer* GetAt(kx* s, int I)
    {
        ToPeer* item;
        kz* node = GetNodeAt(s, I);
        if (node != null)
            item = (ToPeer*)(*(int*)node);
        else
            item = null;
        return item;
    }

    internal unsafe static void Append(kx* s, ToPeer* E) => bmx(s, E);

    internal unsafe static void Erase(kx* s, ToPeer* E)
    {
        kz* node = FindNode(s, E);
        RemoveNode(s, node);
    }

    /// <summary>
    /// Works like AllocateValueNode but keeps its own heap in adq, so peer-list and value-list
    /// nodes never share a pool.
    /// </summary>
    internal unsafe static void* AllocatePeerNode(uint S)
    {
        if (adq == null)
            adq = GetHeapTItsSmartHeapManager(12u, 16384u);
        return atd(adq);
    }

    internal unsafe static void FreePeerNode(void* P)
    {
        if (adq == null)
            adq = GetHeapTItsSmartHeapManager(12u, 16384u);
        ate(adq, P);
    }

    internal unsafe static kz* InitNode(kz* s, ToPeer** E)
    {
        *(int*)s = *(int*)E;
        *(int*)((nint)s + 4) = 0;
        *(int*)((nint)s + 8) = 0;
        return s;
    }

    internal unsafe static void Link(kx* s, kz* That, kz* Prev, kz* Next, kz** PrevP, kz** NextP)
    {
        *(int*)((nint)That + 4) = (int)Next;
        *(int*)((nint)That + 8) = (int)Prev;
        *PrevP = That;
        *NextP = That;
    }

    internal unsafe static TItsSmartHeapWT* GetPeerNodeHeap() => GetHeapTItsSmartHeapManager(12u, 16384u);

    internal unsafe static ky* AsNode(ky* s) => s;

    internal unsafe static ToPeer* GetItem(kx* s, int I)
    {
        ToPeer* item;
        kz* node = GetNodeAt(s, I);
        if (node != null)
            item = (ToPeer*)(*(int*)node);
        else
            item = null;
        return item;
    }

    internal unsafe static ky* GetCurrent(la* s) => (ky*)(*(int*)((nint)s + 4));

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool HasCurrent(la* s) => *(int*)((nint)s + 4) != 0;

    /// <summary>
    /// Clears the slot before allocating. If construction throws, the guard frees the 160 bytes and
    /// the slot remains null.
    /// </summary>
    internal unsafe static TPeerClientInterface* Construct(TPeerClientInterface* s)
    {
        TPeerClient* result;
        *(int*)s = 0;
        TPeerClient* client = (TPeerClient*)@new(160u);
        bool mustNotDelete = false;
        try
        {
            if (client != null)
                result = Construct(client);
            else
                result = null;
            mustNotDelete = true;
        }
        finally
        {
            if (!mustNotDelete)
                @delete((void*)client, 160u);
        }

        *(int*)s = (int)result;
        return s;
    }

    /// <summary>
    /// Destroys and frees the 160-byte client only when one was created.
    /// </summary>
    internal unsafe static void Destroy(TPeerClientInterface* s)
    {
        TPeerClient* client = (TPeerClient*)(*(int*)s);
        if (client != null)
        {
            Destroy(client);
            @delete((void*)client, 160u);
        }
    }

    /// <summary>
    /// Always destroys the client's contents. The memory itself is freed only when bit 0 of A_0 is
    /// set, so a 0 argument ends its life without freeing storage.
    /// </summary>
    internal unsafe static void* Release(TPeerClient* s, uint A_0)
    {
        Destroy(s);
        if ((A_0 & 1u) != 0u)
            @delete((void*)s, 160u);
        return (void*)s;
    }
}
