/*
 * Low-level routines that work on raw native structures through fixed int and byte offsets. They
 * cover a fixed-size block pool (TItsHeap, with a slot allocator embedded at byte offset 12),
 * banked and smart heap wrappers, and manager heap descriptors. They also cover growable arrays of
 * 4-byte slots, reference-counted shared string buffers, TSmartBuf byte buffers, socket handles,
 * and C-runtime file and time wrappers. The pool routines share one layout: int 0 block size, int
 * 1 block count, int 2 region base, ints 3 to 6 allocator, int 7 live count, int 8 peak, int 9
 * failure count.
 */
using System.Runtime.InteropServices;

using std;

namespace ObriNix
{
    internal partial class Module1
    {
        /// <summary>
        /// Sets up a pool of PBlkCount blocks of PBlkSize bytes. When either is zero, the fields
        /// past arz are left unset. Otherwise the region comes from bzi(size * count); for example,
        /// 16-byte blocks with a count of 1024 request 16384 bytes. The embedded allocator is then
        /// sized to the block count, and the live and peak counters start at zero.
        /// </summary>
        unsafe internal static void ask(TItsHeap* s, uint PBlkSize, uint PBlkCount)
        {
            {
                arz(s);
                if (PBlkSize != 0 && PBlkCount != 0)
                {
                    ((int*)s)[0] = (int)(PBlkSize);
                    ((int*)s)[1] = (int)(PBlkCount);
                    ((int*)s)[2] = (int)(bzi(PBlkSize * PBlkCount));
                    aso((THeapAllocator*)(((int)s) + 12), (uint)(((int*)s)[1]));
                    ((int*)s)[7] = 0;
                    ((int*)s)[8] = 0;
                }
            }
        }
        /// <summary>
        /// Allocates one block. asq returns a slot ordinal, or uint.MaxValue when none is free. The
        /// address is base + size * ordinal, so with 16-byte blocks, ordinal 3 lands 48 bytes past
        /// the base.
        /// </summary>
        unsafe internal static void* asl(TItsHeap* s)
        {
            void* R = null;
            {
                uint MemOffset;
                MemOffset = asq((THeapAllocator*)(((int)s) + 12));
                if (MemOffset != uint.MaxValue)
                {
                    R = (void*)(((((int*)s)[0]) * (int)(MemOffset)) + ((int*)s)[2]);
                }
                // A non-null result raises the live count (int 7) and, if needed, the peak (int
                // 8). A null result raises the failure count (int 9).
                if (R != null)
                {
                    ((int*)s)[7]++;
                    uint Lvl;
                    Lvl = (uint)(((int*)s)[7]);
                    if (Lvl > (uint)(((int*)s)[8]))
                    {
                        ((int*)s)[8] = (int)(Lvl);
                    }
                }
                else{
                    ((int*)s)[9]++;
                }
                return R;
            }
        }
        /// <summary>
        /// Reports whether P lies inside the pool region [base, base + count * size). Both
        /// comparisons are unsigned, so an address below the base fails the first test. For
        /// example, with base 1000, size 16 and count 4, 1063 is inside and 1064 is not.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool asm(TItsHeap* s, void* P)
        {
            bool R = false;
            {
                uint A = (uint)(((int*)s)[2]);
                if (!((uint)(P) < A))
                {
                    bool InRange;
                    if (!((uint)((int)((uint)(P) - A)) < (uint)(((int*)s)[1] * ((int*)s)[0])))
                    {
                        InRange = R;
                    }
                    else{
                        InRange = true;
                    }
                    R=InRange;
                }
            }
            return R;
        }
        /// <summary>
        /// Returns the block at P to the pool, ignoring pointers outside the region. The ordinal is
        /// offset / size using integer division. With 16-byte blocks, offsets 48 through 63 all map
        /// to ordinal 3.
        /// </summary>
        unsafe internal static void asn(TItsHeap* s, void* P)
        {
            {
                uint A;
                A = (uint)(((int*)s)[2]);
                if (!((uint)(P) < A))
                {
                    void* Offs;
                    Offs = (void*)((int)((uint)(P) - A));
                    uint Sz;
                    Sz = (uint)(((int*)s)[0]);
                    if (!((uint)(Offs) >= (((uint)(((int*)s)[1]))*Sz)))
                    {
                        // The live count drops only for pointers that passed the range check. The
                        // peak (int 8) is left as it was.
                        asr((THeapAllocator*)(((int)s) + 12), (uint)(Offs) / Sz);
                        ((int*)s)[7]--;
                    }
                }
            }
        }
        /// <summary>
        /// Releases the allocator's two buffers (ints 0 and 1) through bzm, skipping null ones. It
        /// then zeroes all four allocator fields, so a second call frees nothing.
        /// </summary>
        unsafe internal static void asp(THeapAllocator* s)
        {
            {
                uint ZP;
                ZP = (uint)(((int*)s)[0]);
                if (ZP != 0)
                {
                    bzm(ZP);
                }
                ZP = (uint)(((int*)s)[1]);
                if (ZP != 0)
                {
                    bzm(ZP);
                }
            }
            ((int*)s)[0] = 0;
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
            ((int*)s)[3] = 0;
        }
        /// <summary>
        /// Frees slot Ord. Ints 0 and 1 hold arrays with one 32-bit entry per group of 32 slots,
        /// and int 3 holds the group count, so valid ordinals are below int 3 * 32. For example,
        /// ordinal 70 is group 2 (byte offset 8), bit 6.
        /// </summary>
        unsafe internal static void asr(THeapAllocator* s, uint Ord)
        {
            if (Ord < (uint)(((int*)s)[3] << 5))
            {
                int ByteOffset = ((int)(Ord >> 5)) * 4;
                // Only when bzp returns true for that bit is the group's entry in the int 1 array
                // pushed onto the free list. The entry takes the old head (int 2) as its link,
                // then becomes the new head.
                if (bzp(ByteOffset + ((int*)s)[0], Ord & 31))
                {
                    TFreePtr* FP;
                    FP = (TFreePtr*)(((int*)s)[1] + ByteOffset);
                    ((int*)FP)[0] = ((int*)s)[2];
                    ((int*)s)[2] = (int)(FP);
                }
            }
        }
        /// <summary>
        /// One-time setup guarded by the byte flag at offset 52. It clears ints 2 and 3, stores
        /// ast's result in int 12, and sets the flag, so later calls do nothing.
        /// </summary>
        unsafe internal static void ass(TItsBankedHeap* s)
        {
            if (!(((sbyte*)s)[52] != 0))
            {
                ((int*)s)[2] = 0;
                ((int*)s)[3] = 0;
                ((int*)s)[12] = (int)(ast(s));
                ((sbyte*)s)[52] = (sbyte)(1);
            }
        }
        /// <summary>
        /// Runs ary on the bank viewed as a TItsHeap and returns the same pointer, so the call can
        /// be chained.
        /// </summary>
        unsafe internal static TItsBankedHeap.THeapBank* asu(TItsBankedHeap.THeapBank* s)
        {
            ary((TItsHeap*)s);
            return s;
        }
        unsafe internal static void asv(TItsHeap* s)
        {
            asp((THeapAllocator*)(((int)s) + 12));
        }
        /// <summary>
        /// Releases the bank's allocator. When bit 0 of A_0 is set it also deletes the bank itself.
        /// The returned pointer must not be used after that deletion.
        /// </summary>
        unsafe internal static void* asx(TItsBankedHeap.THeapBank* s, uint A_0)
        {
            asp((THeapAllocator*)(((int)s) + 12));
            if ((A_0 & 1) != 0)
            {
                delete(s);
            }
            return s;
        }
        unsafe internal static void asy(TItsBankedHeap.THeapBank* s)
        {
            asp((THeapAllocator*)(((int)s) + 12));
        }
        /// <summary>
        /// Allocates a 60-byte TItsBankedHeap and builds it with asz, passing 65536 as the bank
        /// argument, then stores the result in int 0 of s.
        /// </summary>
        unsafe internal static TItsSmartHeapWT* atc(TItsSmartHeapWT* s, uint Size, uint PBlkPerBank)
        {
            TItsBankedHeap* P;
            P = (TItsBankedHeap*)@new(60);
            TItsBankedHeap* Heap;
            bool Escape = false;
            // The Escape flag is set only after asz returns. If asz throws, the finally block
            // deletes the raw allocation, so no memory leaks. On success P is kept and owned by s.
            try
            {
                if (P != null)
                {
                    Heap = asz(P, Size, 65536);
                }
                else{
                    Heap = null;
                }
                Escape = true;
            }
            finally
            {
                if (!(Escape))
                {
                    delete(P);
                }
            }
            ((int*)s)[0] = (int)(Heap);
            return s;
        }
        /// <summary>
        /// Allocates from the TItsBankedHeap held in int 0 by forwarding to ata. The paired release
        /// is ate, which forwards to atb.
        /// </summary>
        unsafe internal static void* atd(TItsSmartHeapWT* s)
        {
            return ata(((int*)s)[0]);
        }
        unsafe internal static void ate(TItsSmartHeapWT* s, void* P)
        {
            atb(((int*)s)[0], P);
        }
        /// <summary>
        /// Steps back one 4-byte slot in the array whose first slot is at int 1. For example, Curr
        /// at first + 8 (index 2) yields first + 4. Curr at the first slot, a null Curr, or an
        /// empty array yields null.
        /// </summary>
        unsafe internal static io* atg(im* s, io*  Curr)
        {
            io* R = null;
            {
                uint FV = (uint)(((int*)s)[1]);
                if (Curr != null && FV != 0)
                {
                    int Pos = (int)(((int)Curr - (int)FV) >> 2) - 1;
                    if (Pos >= 0)
                    {
                        R=(io*)(((uint)(Pos*4)) + FV);
                    }
                }
            }
            return R;
        }
        /// <summary>
        /// Steps forward one slot, bounded by the count in int 3. With 3 slots, Curr at index 2
        /// gives index 3, which is not below 3, so the result is null.
        /// </summary>
        unsafe internal static io* ath(im* s, io*  Curr)
        {
            io* R = null;
            {
                uint FV = (uint)(((int*)s)[1]);
                if (Curr != null && FV != 0)
                {
                    int Pos = (int)(((int)Curr - (int)FV) >> 2) + 1;
                    if (Pos < ((int*)s)[3])
                    {
                        R=(io*)(((uint)(Pos*4)) + FV);
                    }
                }
            }
            return R;
        }
        /// <summary>
        /// Returns the last slot, first + 4 * count - 4, or null when the count is zero. For
        /// example, a count of 3 gives first + 8.
        /// </summary>
        unsafe internal static io* ati(im* s)
        {
            int ResCount = ((int*)s)[3];
            io* R;
            if (ResCount != 0)
            {
                R=(io*)(ResCount * 4 + ((int*)s)[1] - 4);
            }
            else{
                R=null;
            }
            return R;
        }
        unsafe internal static io* atj(im* s)
        {
            io* R;
            if (((int*)s)[3] != 0)
            {
                R=(io*)(((int*)s)[1]);
            }
            else{
                R=null;
            }
            return R;
        }
        /// <summary>
        /// Picks a new array size and passes it to auc. The size is old count * Coefficient, or
        /// BasicSize when empty. A result that does not grow (Coefficient 1, or an overflow into
        /// negative values) becomes old + 1. A zero BasicSize on an empty array gives 1, so the
        /// size always grows by at least one slot.
        /// </summary>
        unsafe internal static void atk(im* s, uint Coefficient, uint BasicSize)
        {
            {
                int OldResCount = ((int*)s)[3];
                int NewResCount = ((OldResCount != 0)? (OldResCount * (int)(Coefficient)) : ((int)(BasicSize)));
                if (NewResCount <= OldResCount)
                {
                    NewResCount = OldResCount + 1;
                }
                auc(s, (uint)((NewResCount != 0)? NewResCount : 1));
            }
        }
        /// <summary>
        /// Membership test: aud returns an index, negative when E is absent.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool atl(im* s, TItsBankedHeap.THeapBank* E)
        {
            return (aud(s, E) >= 0);
        }
        /// <summary>
        /// Removes E through atm at the index aud found. An absent E changes nothing.
        /// </summary>
        unsafe internal static void atn(im* s, TItsBankedHeap.THeapBank* E)
        {
            int P = aud(s, E);
            if (P >= 0)
            {
                atm(s, P);
            }
        }
        unsafe internal static int atq(im* s)
        {
            return ((int*)s)[3];
        }
        unsafe internal static TItsBankedHeap.THeapBank* aty(ip* s)
        {
            return (TItsBankedHeap.THeapBank*)(((int*)s)[0]);
        }
        unsafe internal static ip* aua(ip* s, TItsBankedHeap.THeapBank** E)
        {
            ((int*)s)[0] = ((int*)E)[0];
            return s;
        }
        /// <summary>
        /// Clears the array fields without releasing the buffer at int 1. auf is the variant that
        /// frees it first.
        /// </summary>
        unsafe internal static void aue(im* s)
        {
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
            ((int*)s)[3] = 0;
        }
        unsafe internal static void auf(im* s)
        {
            {
                uint O = (uint)(((int*)s)[1]);
                if (O != 0)
                {
                    bzm(O);
                }
            }
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
            ((int*)s)[3] = 0;
        }
        /// <summary>
        /// Two iterators are equal when their stored slot pointers match.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool aug(ip* s, TItsBankedHeap.THeapBank** O)
        {
            return (((int*)s)[0] == ((int*)O)[0]);
        }
        unsafe internal static ip* aua(ip* s)
        {
            return s;
        }
        unsafe internal static io* auh(io* s)
        {
            return s;
        }
        /// <summary>
        /// Reads the byte flag at offset 16 of the manager core. auq and aux test the same byte
        /// before tearing down.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool auk(TItsSmartHeapManagerCore* s)
        {
            return (((sbyte*)s)[16] != 0);
        }
        /// <summary>
        /// Fills a heap descriptor: int 0 block size, int 1 blocks per bank, int 2 a 4-byte
        /// TItsSmartHeapWT built by atc.
        /// </summary>
        unsafe internal static TItsSmartHeapManagerCore.THeapDesc* aul(TItsSmartHeapManagerCore.THeapDesc* s, uint PBlkSize, uint PBlkPerBank)
        {
            ((int*)s)[0] = (int)(PBlkSize);
            ((int*)s)[1] = (int)(PBlkPerBank);
            TItsSmartHeapWT* P;
            P = (TItsSmartHeapWT*)@new(4);
            TItsSmartHeapWT* Heap;
            bool Escape = false;
            // The same guarded construction as atc: the raw 4-byte allocation is deleted only if
            // atc throws before Escape is set.
            try
            {
                if (P != null)
                {
                    Heap = atc(P, (uint)(((int*)s)[0]), (uint)(((int*)s)[1]));
                }
                else{
                    Heap = null;
                }
                Escape = true;
            }
            finally
            {
                if (!(Escape))
                {
                    delete(P);
                }
            }
            ((int*)s)[2] = (int)(Heap);
            return s;
        }
        /// <summary>
        /// Deletes only the smart heap in int 2. The descriptor itself is left to its owner.
        /// </summary>
        unsafe internal static void aum(TItsSmartHeapManagerCore.THeapDesc* s)
        {
            delete(((int*)s)[2]);
        }
        unsafe internal static uint aun(TItsSmartHeapManagerCore.THeapDesc* s)
        {
            return (uint)(((int*)s)[0]);
        }
        unsafe internal static uint auo(TItsSmartHeapManagerCore.THeapDesc* s)
        {
            return (uint)(((int*)s)[1]);
        }
        unsafe internal static TItsSmartHeapWT* aup(TItsSmartHeapManagerCore.THeapDesc* s)
        {
            return (TItsSmartHeapWT*)(((int*)s)[2]);
        }
        /// <summary>
        /// Acts only when vv is non-null and its byte 16 is set. The pointer is copied into Core
        /// before aut runs, so delete receives the value that passed the check.
        /// </summary>
        unsafe internal static void auq(TItsSmartHeapManager* s)
        {
            if (vv != null && ((byte*)vv)[16] != 0)
            {
                TItsSmartHeapManagerCore* Core = vv;
                aut(vv);
                delete(Core);
            }
        }
        /// <summary>
        /// Runs aut, then deletes s when bit 0 of A_0 is set. s must not be used afterward in that
        /// case.
        /// </summary>
        unsafe internal static void* aur(TItsSmartHeapManagerCore* s, uint A_0)
        {
            aut(s);
            if ((A_0 & 1) != 0)
            {
                delete(s);
            }
            return s;
        }
        /// <summary>
        /// Deletes the descriptor's smart heap, and the descriptor itself when bit 0 of A_0 is set.
        /// </summary>
        unsafe internal static void* auu(TItsSmartHeapManagerCore.THeapDesc* s, uint A_0)
        {
            delete(((int*)s)[2]);
            if ((A_0 & 1) != 0)
            {
                delete(s);
            }
            return s;
        }
        /// <summary>
        /// Registers aux to run at process exit. aux performs the same guarded teardown as auq.
        /// </summary>
        unsafe internal static void auw()
        {
            _atexit_m(&aux);
        }
        unsafe internal static void aux()
        {
            if (vv != null && ((byte*)vv)[16] != 0)
            {
                TItsSmartHeapManagerCore* Core = vv;
                aut(vv);
                delete(Core);
            }
        }
        /// <summary>
        /// Same previous-slot step as atg, for the je array: first slot in int 1, count in int 3,
        /// 4-byte slots.
        /// </summary>
        unsafe internal static jf* auz(je* s, jf*  Curr)
        {
            jf* R = null;
            {
                uint FV = (uint)(((int*)s)[1]);
                if (Curr != null && FV != 0)
                {
                    int Pos = (int)(((int)Curr - (int)FV) >> 2) - 1;
                    if (Pos >= 0)
                    {
                        R=(jf*)(((uint)(Pos*4)) + FV);
                    }
                }
            }
            return R;
        }
        /// <summary>
        /// Next-slot step bounded by the count in int 3. There is no lower-bound check.
        /// </summary>
        unsafe internal static jf* ava(je* s, jf*  Curr)
        {
            jf* R = null;
            {
                uint FV = (uint)(((int*)s)[1]);
                if (Curr != null && FV != 0)
                {
                    int Pos = (int)(((int)Curr - (int)FV) >> 2) + 1;
                    if (Pos < ((int*)s)[3])
                    {
                        R=(jf*)(((uint)(Pos*4)) + FV);
                    }
                }
            }
            return R;
        }
        /// <summary>
        /// Last slot of the je array, or null when empty.
        /// </summary>
        unsafe internal static jf* avb(je* s)
        {
            int ResCount = ((int*)s)[3];
            jf* R;
            if (ResCount != 0)
            {
                R=(jf*)(ResCount * 4 + ((int*)s)[1] - 4);
            }
            else{
                R=null;
            }
            return R;
        }
        unsafe internal static jf* avc(je* s)
        {
            jf* R;
            if (((int*)s)[3] != 0)
            {
                R=(jf*)(((int*)s)[1]);
            }
            else{
                R=null;
            }
            return R;
        }
        /// <summary>
        /// Same growth rule as atk: multiply by Coefficient or start at BasicSize, fall back to old
        /// + 1 when that does not grow, and never pass zero to avt.
        /// </summary>
        unsafe internal static void avd(je* s, uint Coefficient, uint BasicSize)
        {
            {
                int OldResCount = ((int*)s)[3];
                int NewResCount = ((OldResCount != 0)? (OldResCount * (int)(Coefficient)) : ((int)(BasicSize)));
                if (NewResCount <= OldResCount)
                {
                    NewResCount = OldResCount + 1;
                }
                avt(s, (uint)((NewResCount != 0)? NewResCount : 1));
            }
        }
        /// <summary>
        /// Removes E only when avu finds it at a non-negative index.
        /// </summary>
        unsafe internal static void ave(je* s, TItsSmartHeapManagerCore.THeapDesc* E)
        {
            int P = avu(s, E);
            if (P >= 0)
            {
                avw(s, P);
            }
        }
        unsafe internal static int avh(je* s)
        {
            return ((int*)s)[3];
        }
        unsafe internal static TItsSmartHeapManagerCore.THeapDesc* avp(jg* s)
        {
            return (TItsSmartHeapManagerCore.THeapDesc*)(((int*)s)[0]);
        }
        unsafe internal static jg* avr(jg* s, TItsSmartHeapManagerCore.THeapDesc** E)
        {
            ((int*)s)[0] = ((int*)E)[0];
            return s;
        }
        unsafe internal static void avv(je* s)
        {
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
            ((int*)s)[3] = 0;
        }
        /// <summary>
        /// Frees the buffer at int 1 when non-null, then zeroes the three array fields.
        /// </summary>
        unsafe internal static void avx(je* s)
        {
            {
                uint O = (uint)(((int*)s)[1]);
                if (O != 0)
                {
                    bzm(O);
                }
            }
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
            ((int*)s)[3] = 0;
        }
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool avy(jg* s, TItsSmartHeapManagerCore.THeapDesc** O)
        {
            return (((int*)s)[0] == ((int*)O)[0]);
        }
        unsafe internal static jg* avr(jg* s)
        {
            return s;
        }
        unsafe internal static jf* avz(jf* s)
        {
            return s;
        }
        /// <summary>
        /// Counts the bytes before the terminating zero. For example, "abc" gives 3 and an empty
        /// string gives 0.
        /// </summary>
        unsafe internal static uint awb(sbyte* _First)
        {
            uint R;
            if (_First[0] == 0)
            {
                R=0;
            }
            else{
                sbyte* P;
                P=_First;
                do{
                    P=P+1;
                    } while(P[0] != 0);
                R=(uint)((int)P - (int)_First);
            }
            return R;
        }
        /// <summary>
        /// Replaces the string's contents with S. awp empties the shared buffer first, so a null or
        /// empty S leaves an empty string.
        /// </summary>
        unsafe internal static void awg(TItsShortStr* s, sbyte* S)
        {
            ((TStrBuf.TSharedBuf**)s)[0] = awp(((TStrBuf.TSharedBuf**)s)[0]);
            if (S != null)
            {
                sbyte* SEnd;
                SEnd = S;
                if (S[0] != 0)
                {
                    do{
                        SEnd=SEnd+1;
                        } while(SEnd[0] != 0);
                }
                int SLen = (int)((int)SEnd - (int)S);
                if (SLen != 0)
                {
                    aln((TStrBuf*)s, S, SLen);
                }
            }
        }
        /// <summary>
        /// Applies awn and then awo with the same character.
        /// </summary>
        unsafe internal static void awi(TItsShortStr* s, sbyte TrimChar)
        {
            awn(s, TrimChar);
            awo(s, TrimChar);
        }
        unsafe internal static void awk(TItsShortStr* s)
        {
            ((TStrBuf.TSharedBuf**)s)[0] = awp(((TStrBuf.TSharedBuf**)s)[0]);
        }
        /// <summary>
        /// Appends S without emptying first. This is the difference from awg, which calls awp
        /// before appending.
        /// </summary>
        unsafe internal static void awl(TItsShortStr* s, sbyte* S)
        {
            if (S != null)
            {
                sbyte* SEnd;
                SEnd = S;
                if (S[0] != 0)
                {
                    do{
                        SEnd=SEnd+1;
                        } while(SEnd[0] != 0);
                }
                int SLen = (int)((int)SEnd - (int)S);
                if (SLen != 0)
                {
                    aln((TStrBuf*)s, S, SLen);
                }
            }
        }
        /// <summary>
        /// Returns a shared buffer that s alone owns and that holds no data. A buffer with
        /// reference count 1 (int 3) is reused. Otherwise this holder's reference is released, and
        /// a 16-byte block is taken from ty and built by ajv.
        /// </summary>
        unsafe internal static TStrBuf.TSharedBuf* awp(TStrBuf.TSharedBuf* s)
        {
            TStrBuf.TSharedBuf* R = null;
            if (s != null)
            {
                if (((int*)s)[3] == 1)
                {
                    R=s;
                }
                else{
                    ReleaseSharedBuf(s);
                    // ty is created on first use with GetHeapTItsSmartHeapManager(16, 16384), and
                    // every later call reuses it.
                    if (ty == null)
                    {
                        ty = GetHeapTItsSmartHeapManager(16, 16384);
                    }
                    TStrBuf.TSharedBuf* Repl = (TStrBuf.TSharedBuf*)atd(ty);
                    bool Done = false;
                    // If ajv throws, the unwind helper hands Repl to FreeSmartHeapBlock, so the
                    // heap block is not lost.
                    try
                    {
                        if (Repl != null)
                        {
                            R = ajv(Repl, s);
                        }
                        else{
                            R = null;
                        }
                        Done = true;
                    }
                    finally
                    {
                        if (!(Done)) ___CxxCallUnwindDelDtor(&FreeSmartHeapBlock, Repl);
                    }
                }
                // Whichever buffer was chosen, its data pointer (int 0) is deleted, and ints 0 to
                // 2 are zeroed.
                uint Buf = ((uint*)R)[0];
                if (Buf != 0)
                {
                    delete(Buf, 1);
                }
                ((int*)R)[0] = 0;
                ((int*)R)[2] = 0;
                ((int*)R)[1] = 0;
            }
            return R;
        }
        /// <summary>
        /// Empties a TStrBuf in place through awp and stores the buffer awp returns.
        /// </summary>
        unsafe internal static void awr(TStrBuf* s)
        {
            ((TStrBuf.TSharedBuf**)s)[0] = awp(((TStrBuf.TSharedBuf**)s)[0]);
        }
        /// <summary>
        /// Copy constructor: the fields are zeroed first so that bao does not free an uninitialised
        /// pointer.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName]
        unsafe internal static TSmartBuf* awu(TSmartBuf* s, TSmartBuf* O)
        {
            ((int*)s)[0] = 0;
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
            bao(s, O);
            return s;
        }
        unsafe internal static void awv(TSmartBuf* s)
        {
            ((int*)s)[0] = 0;
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
        }
        /// <summary>
        /// A new socket object starts with handle -1, meaning none. A 4-byte counter set to 1 is
        /// allocated and stored in int 1.
        /// </summary>
        unsafe internal static TItsSock* aww(TItsSock* s)
        {
            ((int*)s)[0] = -1;
            void* R;
            R = @new(4);
            ((int*)s)[1] = (int)(R);
            ((int*)R)[0] = 1;
            return s;
        }
        unsafe internal static void awx(TItsSock* s)
        {
            ((int*)s)[0] = -1;
        }
        /// <summary>
        /// True once a handle other than -1 is stored.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool awy(TItsSock* s)
        {
            return (((int*)s)[0] != -1);
        }
        unsafe internal static uint awz(TItsSock* s)
        {
            return (uint)(((int*)s)[0]);
        }
        /// <summary>
        /// Creates a socket through socket(2, 1, 0) and stores the raw handle. A failed call leaves
        /// the failure value from socket().
        /// </summary>
        unsafe internal static void axg(TItsSock* s)
        {
            ((int*)s)[0] = (int)(socket(2, 1, 0));
        }
        /// <summary>
        /// Closes the handle unless it is uint.MaxValue, the unsigned form of -1. It then resets
        /// the handle to -1, so repeated calls do not close twice.
        /// </summary>
        unsafe internal static void axh(TItsSock* s)
        {
            {
                uint SckV = (uint)(((int*)s)[0]);
                if (SckV != uint.MaxValue)
                {
                    closesocket(SckV);
                }
            }
            ((int*)s)[0] = -1;
        }
        /// <summary>
        /// Sent is zeroed first, so a null S reports 0 bytes. Otherwise the string's length up to
        /// its terminating zero is measured, and the terminator is not sent.
        /// </summary>
        unsafe internal static void axn(TItsSock* s, sbyte* S, int* Sent)
        {
            *Sent = 0;
            if (S != null)
            {
                sbyte* p;
                p = S;
                if (S[0] != 0)
                {
                    do{
                        p=p+1;
                        } while(p[0] != 0);
                }
                int l = (int)((int)p - (int)S);
                axn(s, (void*)S, l, Sent);
            }
        }
        /// <summary>
        /// Calls WSACleanup only when the flag xd is set.
        /// </summary>
        unsafe internal static void axr()
        {
            if (xd)
            {
                WSACleanup();
            }
        }
        /// <summary>
        /// Passes zero for both the event handle and the event mask, which stops WSAEventSelect
        /// notifications for this socket.
        /// </summary>
        unsafe internal static void axu(TItsSock* s)
        {
            WSAEventSelect((uint)(((int*)s)[0]), 0, 0);
        }
        /// <summary>
        /// Works on the sub-object at byte offset 96, first with ayb and then with byu.
        /// </summary>
        unsafe internal static void ayf(jm* s)
        {
            jm* Buf = (jm*)(((int)s) + 96);
            ayb(Buf);
            byu((dr*)Buf);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool ayg(cd.sentry* s)
        {
            return (((sbyte*)s)[4] != 0);
        }
        unsafe internal static uint ayl(bt* s)
        {
            return (uint)(((int*)s)[4]);
        }
        /// <summary>
        /// Measures _Ptr up to its terminating zero and forwards to the three-argument amy. _Ptr
        /// must not be null, because its first byte is read.
        /// </summary>
        unsafe internal static bt* amy(bt* s, sbyte* _Ptr)
        {
            uint CN;
            if (_Ptr[0] == 0)
            {
                CN=0;
            }
            else{
                sbyte* p;
                p=_Ptr;
                do{
                    p=p+1;
                    } while(p[0] != 0);
                CN=(uint)((int)p - (int)_Ptr);
            }
            return amy(s, _Ptr, CN);
        }
        /// <summary>
        /// Moves _Right into s. Ints 4 and 5 hold the length and capacity. When the capacity is
        /// below 16 the text is stored inline, so length + 1 bytes, including the terminator, are
        /// copied with memmove. Otherwise the heap pointer in int 0 is taken over and cleared in
        /// _Right.
        /// </summary>
        unsafe internal static void aym(bt* s, bt* _Right)
        {
            if ((uint)(((int*)_Right)[5]) < 16)
            {
                {
                    uint Count=(uint)(((int*)_Right)[4] + 1);
                    if (Count != 0)
                    {
                        memmove(s, _Right, Count);
                    }
                }
            }
            else{
                if (s != null)
                {
                    ((int*)s)[0] = ((int*)_Right)[0];
                }
                ((int*)_Right)[0] = 0;
            }
            ((int*)s)[4] = ((int*)_Right)[4];
            ((int*)s)[5] = ((int*)_Right)[5];
            // After its length and capacity are copied, _Right is reset through amx.
            amx(_Right, false, 0);
        }
        /// <summary>
        /// True when _Ptr points into s's current text, [Begin, Begin + length). Begin is the
        /// inline storage when the capacity is below 16, and the pointer in int 0 otherwise. For
        /// example, with capacity 15 the inline bytes are checked.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool ayp(bt* s, sbyte* _Ptr)
        {
            if (_Ptr != null)
            {
                sbyte* Begin;
                uint LV = (uint)(((int*)s)[5]);
                if (16 <= LV)
                {
                    Begin=((sbyte**)s)[0];
                }
                else{
                    Begin=(sbyte*)s;
                }
                if ((uint)(_Ptr) >= (uint)(Begin))
                {
                    if ((uint)(((int*)s)[4] + (int)(Begin)) > (uint)(_Ptr))
                    {
                        return true;
                    }
                }
            }
            return false;
        }
        unsafe internal static bt* ayt(bt* _Arg)
        {
            return _Arg;
        }
        unsafe internal static void ayv(dp.sentry* s)
        {
            ayy((dp._Sentry_base*)s);
        }
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool ayw(dp.sentry* s)
        {
            return (((sbyte*)s)[4] != 0);
        }
        unsafe internal static ei* aql(ei* s)
        {
            return s;
        }
        /// <summary>
        /// Passes the result of bzn(S, N) to ayq together with zj.
        /// </summary>
        unsafe internal static void azc(int N, cd* S)
        {
            ayq(bzn(S, N), zj);
        }
        unsafe internal static void azg(TItsShortStr* X, cd* S)
        {
            aze(X, (cd*)S);
        }
        unsafe internal static void azh(TItsShortStr* X, dp* S)
        {
            azf(X, (dp*)S);
        }
        /// <summary>
        /// Reads up to Count bytes into Buf through cak, stopping at Delim. Buf[0] is cleared
        /// first, so a read that stores nothing leaves an empty string. A Count of zero or less
        /// leaves Buf untouched.
        /// </summary>
        unsafe internal static void azi(dp* S, sbyte* Buf, int Count, int Delim)
        {
            if (Count > 0)
            {
                Buf[0] = 0;
                cak(S, Buf, Count, (sbyte)(Delim));
                // With Delim 10, a final byte 13 is also removed. For example, "ab" followed by 13
                // becomes "ab".
                if (Delim == 10)
                {
                    sbyte* t;
                    t=Buf;
                    if (Buf[0] != 0)
                    {
                        do{
                            t=t+1;
                            } while(t[0] != 0);
                    }
                    int Len = (int)((int)t - (int)Buf);
                    if (Len != 0 && ((sbyte*)((uint)(Buf) + (uint)(Len)))[-1] == 13)
                    {
                        ((sbyte*)((uint)(Buf) + (uint)(Len)))[-1] = 0;
                    }
                }
            }
        }
        unsafe internal static void azj(TItsShortStr* s, dp* In)
        {
            azf(s, (dp*)In);
        }
        unsafe internal static void azk(TItsShortStr* s, cd* O)
        {
            aze(s, (cd*)O);
        }
        /// <summary>
        /// Finds Pattern through azl and passes a cut position to awh. With LeavePatternThere, the
        /// pattern's length is added, so a match at 3 of a 2-byte pattern gives 5. Returns false,
        /// leaving s unchanged, when there is no match.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool azn(TItsShortStr* s, sbyte* Pattern, [MarshalAs(UnmanagedType.U1)] bool LeavePatternThere)
        {
            bool R = false;
            {
                int L;
                L = azl(s, Pattern);
                if (L >= 0)
                {
                    if (LeavePatternThere)
                    {
                        sbyte* t;
                        t=Pattern;
                        if (Pattern[0] != 0)
                        {
                            do{
                                t=t+1;
                                } while(t[0] != 0);
                        }
                        L = (int)((int)t - (int)Pattern + L);
                    }
                    awh(s, L);
                    R=true;
                }
            }
            return R;
        }
        /// <summary>
        /// Thin wrappers over the 64-bit C runtime calls _localtime64 and _mktime64.
        /// </summary>
        unsafe internal static tm* azo(long* _Time)
        {
            return _localtime64((long*)_Time);
        }
        unsafe internal static long azp(tm* _Tm)
        {
            return _mktime64(_Tm);
        }
        /// <summary>
        /// A TItsTime whose int 0 is zero counts as unset, which azr reports as false.
        /// </summary>
        unsafe internal static void azq(TItsTime* s)
        {
            ((int*)s)[0] = 0;
        }
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool azr(TItsTime* s)
        {
            return (((int*)s)[0] != 0);
        }
        unsafe internal static void bai()
        {
        }
        /// <summary>
        /// Default constructor that zeroes the pointer, length and the int 2 field.
        /// </summary>
        unsafe internal static TSmartBuf* awu(TSmartBuf* s)
        {
            ((int*)s)[0] = 0;
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
            return s;
        }
        /// <summary>
        /// Frees the data through bzm when present, then zeroes all three fields, so the buffer can
        /// be reused. bam does exactly the same.
        /// </summary>
        unsafe internal static void baj(TSmartBuf* s)
        {
            {
                uint Buf = (uint)(((int*)s)[0]);
                if (Buf != 0)
                {
                    bzm(Buf);
                }
                ((int*)s)[0] = 0;
                ((int*)s)[1] = 0;
                ((int*)s)[2] = 0;
            }
        }
        unsafe internal static sbyte* bak(TSmartBuf* s)
        {
            return (sbyte*)(((int*)s)[0]);
        }
        unsafe internal static int bal(TSmartBuf* s)
        {
            return ((int*)s)[1];
        }
        unsafe internal static void bam(TSmartBuf* s)
        {
            {
                uint Buf = (uint)(((int*)s)[0]);
                if (Buf != 0)
                {
                    bzm(Buf);
                }
                ((int*)s)[0] = 0;
                ((int*)s)[1] = 0;
                ((int*)s)[2] = 0;
            }
        }
        /// <summary>
        /// Assignment: frees s's own data, then copies O's pointer and length (ints 0 and 1)
        /// through ban.
        /// </summary>
        unsafe internal static TSmartBuf* bao(TSmartBuf* s, TSmartBuf* O)
        {
            {
                uint Buf = (uint)(((int*)s)[0]);
                if (Buf != 0)
                {
                    bzm(Buf);
                }
                ((int*)s)[0] = 0;
                ((int*)s)[1] = 0;
                ((int*)s)[2] = 0;
            }
            ban(s, ((sbyte**)O)[0], ((int*)O)[1]);
            return s;
        }
        /// <summary>
        /// Hands the data and its length (through PLen) to the caller and empties s. Afterwards the
        /// caller owns the returned memory, and s no longer frees it.
        /// </summary>
        unsafe internal static sbyte* bar(TSmartBuf* s, int* PLen)
        {
            sbyte* R = ((sbyte**)s)[0];
            *PLen = ((int*)s)[1];
            ((int*)s)[0] = 0;
            ((int*)s)[1] = 0;
            ((int*)s)[2] = 0;
            return R;
        }
        unsafe internal static void bat(_Iterator_base0* s, void* A_0)
        {
        }
        /// <summary>
        /// Reads one byte with fgetc. A return of -1 (end of file or error) gives false and leaves
        /// _Byte unchanged.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool baw(sbyte* _Byte, _iobuf* _File)
        {
            int R = fgetc(_File);
            if (R == -1)
            {
                return false;
            }
            _Byte[0] = (sbyte)(R);
            return true;
        }
        /// <summary>
        /// Writes one byte with fputc and returns false when fputc returns -1.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool bax(sbyte _Byte, _iobuf* _File)
        {
            int R;
            if (fputc(_Byte, _File) == -1)
            {
                R=0;
            }
            else{
                R=1;
            }
            return R!=0;
        }
        /// <summary>
        /// Pushes _Byte[0] back onto the stream with ungetc and returns false when that fails.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool bay(sbyte* _Byte, _iobuf* _File)
        {
            int R;
            if (ungetc((byte)(_Byte[0]), _File) == -1)
            {
                R=0;
            }
            else{
                R=1;
            }
            return R!=0;
        }
        /// <summary>
        /// akt may return a different shared buffer, so the result is stored back before aku
        /// resizes it to NewSize.
        /// </summary>
        unsafe internal static void baz(TStrBuf* s, int NewSize)
        {
            TStrBuf.TSharedBuf* nsb = akt(((TStrBuf.TSharedBuf**)s)[0]);
            ((TStrBuf.TSharedBuf**)s)[0] = nsb;
            aku(nsb, NewSize);
        }
        /// <summary>
        /// Replaces the contents with the range [Start, FirstAfterEnd). If either pointer is null
        /// the string is left as it was, not emptied. An empty range leaves it empty.
        /// </summary>
        unsafe internal static void awg(TItsShortStr* s, sbyte* Start, sbyte* FirstAfterEnd)
        {
            if (Start != null && FirstAfterEnd != null)
            {
                ((TStrBuf.TSharedBuf**)s)[0] = awp(((TStrBuf.TSharedBuf**)s)[0]);
                int DLen = (int)((int)FirstAfterEnd - (int)Start);
                if (DLen != 0)
                {
                    aln((TStrBuf*)s, Start, DLen);
                }
            }
        }
        unsafe internal static void bbd(TItsShortStr* s, int NewSize)
        {
            TStrBuf.TSharedBuf* nsb = akt(((TStrBuf.TSharedBuf**)s)[0]);
            ((TStrBuf.TSharedBuf**)s)[0] = nsb;
            aku(nsb, NewSize);
        }
        /// <summary>
        /// Returns a pointer Where bytes into the buffer returned by akt, after storing that buffer
        /// back into s. Where is not range-checked here.
        /// </summary>
        unsafe internal static sbyte* bbi(TStrBuf* s, int Where)
        {
            TStrBuf.TSharedBuf* nsb = akt(((TStrBuf.TSharedBuf**)s)[0]);
            ((TStrBuf.TSharedBuf**)s)[0] = nsb;
            sbyte* R = (sbyte*)(((int*)nsb)[0] + Where);
            return R;
        }
        /// <summary>
        /// Forwards to the ANSI CreateDirectoryA and returns its nonzero-on-success result.
        /// </summary>
        unsafe internal static int CreateDirectory(sbyte* lpPathName, _SECURITY_ATTRIBUTES* lpSecurityAttributes)
        {
            return CreateDirectoryA(lpPathName, lpSecurityAttributes);
        }
        /// <summary>
        /// Works on the sub-object at byte offset 112 with bcb and then byu. bbq does the same at
        /// offset 104 with bby.
        /// </summary>
        unsafe internal static void bbo(kd* s)
        {
            kd* Buf = (kd*)(((int)s) + 112);
            bcb(Buf);
            byu((dr*)Buf);
        }
        unsafe internal static void bbq(ke* s)
        {
            ke* Buf = (ke*)(((int)s) + 104);
            bby(Buf);
            byu((dr*)Buf);
        }
        /// <summary>
        /// Splits In at the first SepStr found by strstr. On a match, Two receives the text after
        /// the separator and One the text before it. For example, "key=val" with "=" gives "key"
        /// and "val". With no match, One receives all of In and Two is left unchanged. The
        /// TItsShortStr inside each TItsStr sits at byte offset 4.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool bbt(sbyte* In, sbyte* SepStr, TItsStr* One, TItsStr* Two)
        {
            bool Y = false;
            {
                sbyte* t = strstr(In, SepStr);
                if (t != null)
                {
                    Y = true;
                    sbyte* str = SepStr;
                    if (SepStr[0] != 0)
                    {
                        do{
                            str=str+1;
                            } while(str[0] != 0);
                    }
                    int SL = (int)((int)str - (int)SepStr);
                    awg((TItsShortStr*)(((int)Two) + 4), (sbyte*)(((int)SL) + (t)));
                    TItsShortStr* s1;
                    s1=(TItsShortStr*)(((int)One) + 4);
                    if (In != null)
                    {
                        ((TStrBuf.TSharedBuf**)s1)[0] = awp(((TStrBuf.TSharedBuf**)s1)[0]);
                        int DLen = (int)((int)t - (int)In);
                        if (DLen != 0)
                        {
                            aln((TStrBuf*)s1, In, DLen);
                        }
                    }
                }
                else{
                    awg((TItsShortStr*)(((int)One) + 4), In);
                }
            }
            return Y;
        }
        /// <summary>
        /// Tries MoveFileExA with flags 9 up to 10 times and returns true on the first success.
        /// Every failure, including the last, is followed by a 100 ms sleep, so a move that keeps
        /// failing waits about one second before returning false.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool bbv(sbyte* OldName, sbyte* NewName)
        {
            int I;
            bool R = false;
            {
                I=0;
                do{
                    if (MoveFileExA(OldName, NewName, 9) != 0)
                    {
                        R=true;
                        break;
                    }
                    Sleep(100);
                    I=I+1;
                } while(I < 10);
            }
            return R;
        }
        /// <summary>
        /// True when int 20 of the object is nonzero.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        unsafe internal static bool bbx(ke* s)
        {
            return (((int*)s)[20] != 0);
        }
    }
}
