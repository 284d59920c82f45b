/*
 * Helpers for a 32-bit native memory layout: structures are read and written at fixed byte
 * offsets, and stored pointers sit in 4-byte int slots. Allocate and Deallocate work as a pair:
 * blocks of 4096 bytes or more are aligned to 32 bytes, with the original address kept just before
 * them, and every typed allocate and deallocate wrapper here calls into them. Reference-counted
 * TStrBuf.TSharedBuf headers keep their count at offset 12, and the string types hold one pointer
 * to such a header; the field ty is filled on first need from GetHeapTItsSmartHeapManager(16,
 * 16384). Stream-buffer helpers work from a flags word at offset 60 and a pointer at offset 56,
 * while TBuf, TId, TFreePtr and the bank helpers handle positions, ids, free lists and a bank
 * pointer stored ahead of each block.
 */
using System;
using System.Linq;
using System.Runtime.InteropServices;

using std;

partial class Module1
{
    internal unsafe static void DestroyExceptionPtr(exception_ptr* s)
    {
        // Both exception_ptr helpers only pass the raw addresses on to the __ExceptionPtr calls;
        // CopyExceptionPtr returns its destination so calls can be chained like an assignment.
        __ExceptionPtrDestroy((void*)s);
    }

    [System.Runtime.CompilerServices.SpecialName]
    internal unsafe static exception_ptr* CopyExceptionPtr(exception_ptr* s, exception_ptr* _Rhs)
    {
        __ExceptionPtrCopy((void*)s, (void*)_Rhs);
        return s;
    }

    /// <summary>
    /// _N counts 2-byte chars, so shifting left by one turns it into a byte count for memmove; for
    /// example, 10 chars move 20 bytes.
    /// </summary>
    internal unsafe static char* wmemmove(char* _S1,
        char* _S2, uint _N)
    {
        return (char*)memmove(_S1, _S2, _N << 1);
    }

    /// <summary>
    /// This is placement form: no storage is obtained, and the caller's address comes back
    /// unchanged, with _Size ignored.
    /// </summary>
    internal unsafe static void* @new(uint _Size, void* _Where)
    {
        return (_Where);
    }

    /// <summary>
    /// A zero count skips memmove and returns the destination unchanged; otherwise the char count
    /// is doubled into bytes, as in wmemmove.
    /// </summary>
    internal unsafe static char* MoveChars(char* _First1, char* _First2,
        uint _Count)
    {
        return (_Count == 0
            ? _First1
            : (char*)memmove(_First1, _First2, _Count << 1));
    }

    internal unsafe static void AssignChar(char* _Left, char* _Right)
    {
        *_Left = *_Right;
    }

    /// <summary>
    /// Same as MoveChars but for single bytes, so _Count is passed on without scaling.
    /// </summary>
    internal unsafe static sbyte* MoveBytes(sbyte* _First1, sbyte* _First2,
        uint _Count)
    {
        return (_Count == 0
            ? _First1
            : (sbyte*)memmove(_First1, _First2, _Count));
    }

    internal unsafe static void AssignByte(sbyte* _Left, sbyte* _Right)
    {
        *_Left = *_Right;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool CharEquals(sbyte* _Left, sbyte* _Right)
    {
        return (*_Left == *_Right);
    }

    internal unsafe static sbyte ToCharType(int* _Meta)
    {
        return (sbyte)*_Meta;
    }

    /// <summary>
    /// Going through byte maps negative sbyte values to 128..255, so a stored 0xFF gives 255 and
    /// never equals the -1 end marker from Eof.
    /// </summary>
    internal unsafe static int ToIntType(sbyte* _Ch)
    {
        return (byte)(*_Ch);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IntTypeEquals(int* _Left, int* _Right)
    {
        return (*_Left == *_Right);
    }

    /// <summary>
    /// Any value other than -1 comes back unchanged, while -1 becomes 0, so the result is never
    /// mistaken for the end marker.
    /// </summary>
    internal unsafe static int NotEof(int* _Meta)
    {
        return ((*_Meta == -1) ? 0 : *_Meta);
    }

    internal static int Eof()
    {
        return -1;
    }

    /// <summary>
    /// Clears the first word of s and ignores _Right entirely; the assigned object does not take on
    /// anything from the source.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    internal unsafe static _Container_base12* AssignContainerBase(_Container_base12* s,
        _Container_base12* _Right)
    {
        *(int*)s = 0;
        return s;
    }

    /// <summary>
    /// Copies the parent's first word into the iterator; with a null parent the iterator's word is
    /// left as it was.
    /// </summary>
    internal unsafe static void AdoptContainer(_Iterator_base12* s,
        _Container_base12* _Parent)
    {
        if (_Parent != null)
            *(int*)s = *(int*)_Parent;
    }

    /// <summary>
    /// Callers pass a nonzero _Sz, because it is used as a divisor in the overflow check below.
    /// </summary>
    internal unsafe static void* Allocate(uint _Count, uint _Sz,
        [MarshalAs(UnmanagedType.U1)] bool _Try_aligned_allocation)
    {	// allocate storage for _Count elements of size _Sz
        if (_Count == 0)
            return null;
        // Checks whether _Count * _Sz would go past 32 bits before multiplying; for example, _Sz 2
        // with _Count 0x80000000 goes to bzl.
        if (uint.MaxValue / _Sz < _Count)
            bzl();

        void* _Ptr;
        uint _Bytes = _Count * _Sz;

        // Deallocate takes any block of 4096 bytes or more to be from this branch, so large blocks
        // that will be freed there need _Try_aligned_allocation set to true, as every caller here
        // sets it.
        if (_Try_aligned_allocation && _Bytes >= 4096)
        {	// large block: align to 32 bytes and keep the original pointer before it
            // 35 is 31 bytes of room to reach a 32-byte boundary plus 4 bytes for the saved
            // original address; if the addition wraps, the sum is no larger than _Bytes and bzl is
            // called.
            uint _Usize = _Bytes + 35;
            if (_Usize <= _Bytes)
                bzl();
            uint _Original = (uint)@new(_Usize);
            if (_Original == 0)
                _invalid_parameter_noinfo_noreturn();
            // Adding 35 and clearing the low five bits gives an address that is a multiple of 32
            // and at least 4 bytes past the original; for example, original 0x1004 gives 0x1020, a
            // gap of 28.
            _Ptr = (void*)((_Original + 35) & 4294967264u);
            *(int*)((byte*)_Ptr - 4) = (int)_Original;
        }
        else
        {
            // Small blocks, and all blocks when alignment is not asked for, come straight from
            // @new with no header; a null result is passed to _invalid_parameter_noinfo_noreturn.
            _Ptr = @new(_Bytes);
            if (_Ptr == null)
                _invalid_parameter_noinfo_noreturn();
        }
        return (_Ptr);
    }

    /// <summary>
    /// _Count and _Sz must match the allocation, since their product alone decides whether the
    /// aligned header path is used.
    /// </summary>
    internal unsafe static void Deallocate(void* _Ptr, uint _Count, uint _Sz)
    {	// free storage for _Count elements of size _Sz
        if (_Count > uint.MaxValue / _Sz)
            _invalid_parameter_noinfo_noreturn();

        if (4096 <= _Count * _Sz)
        {	// block is large, recover original storage pointer
            // These checks undo Allocate's layout: the pointer must be a multiple of 32, and the
            // saved address 4 bytes before it must be lower, by 4 to 35 bytes, the only gaps
            // Allocate can produce.
            if (((uint)_Ptr & 31) != 0)
                _invalid_parameter_noinfo_noreturn();
            uint _Address = (uint)*(int*)((byte*)_Ptr - 4);
            if (!(_Address < (uint)_Ptr))
                _invalid_parameter_noinfo_noreturn();
            uint _Diff = (uint)_Ptr - _Address;
            if (_Diff < 4)
                _invalid_parameter_noinfo_noreturn();
            if (_Diff > 35)
                _invalid_parameter_noinfo_noreturn();
            _Ptr = (void*)_Address;
        }

        // By this point _Ptr is the address @new returned, either as passed in or as recovered
        // from the header.
        delete(_Ptr);
    }

    /// <summary>
    /// Returns s untouched; nothing is copied from _Right.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    internal unsafe static bs* AssignBs(bs* s, bs* _Right)
    {
        return s;
    }

    internal unsafe static void DestroyOstrstream(ostrstream* s)
    {
        alw((dl*)s);
    }

    /// <summary>
    /// The object being destroyed starts 80 bytes into s; alw and then byu are called on that
    /// shifted address, in that order.
    /// </summary>
    internal unsafe static void DestroyOstrstreamVirtualBase(ostrstream* s)
    {	// adjust virtual bases
        ostrstream* _Fake_base;
        _Fake_base = (ostrstream*)((sbyte*)s + 80);
        alw((dl*)_Fake_base);
        byu((dr*)_Fake_base);
    }

    /// <summary>
    /// Each smart-heap helper first fills ty if it is null, so whichever is called first sets it
    /// up; AllocSmartHeapBlock ignores its size argument.
    /// </summary>
    internal unsafe static void FreeSmartHeapBlock(void* P)
    {
        if (ty == null)
            ty = GetHeapTItsSmartHeapManager(16, 16384);
        ate(ty, P);
    }

    internal unsafe static void* AllocSmartHeapBlock(uint S)
    {
        if (ty == null)
            ty = GetHeapTItsSmartHeapManager(16, 16384);
        return atd(ty);
    }

    /// <summary>
    /// A new header owns no data (all three pointers zero) and starts with a count of 1 for its
    /// creator.
    /// </summary>
    internal unsafe static TStrBuf.TSharedBuf* InitSharedBuf(TStrBuf.TSharedBuf* s)
    {
        *(int*)s = 0;       // Data
        *(int*)((byte*)s + 4) = 0;  // DataEnd
        *(int*)((byte*)s + 8) = 0;  // Allocated
        *(int*)((byte*)s + 12) = 1;          // RefCount
        return s;
    }

    /// <summary>
    /// A null header, meaning an empty string, is skipped by both AddRefSharedBuf and
    /// ReleaseSharedBuf.
    /// </summary>
    internal unsafe static void AddRefSharedBuf(TStrBuf.TSharedBuf* s)
    {
        if (s != null)
            *(int*)((byte*)s + 12) += 1;
    }

    internal unsafe static void ReleaseSharedBuf(TStrBuf.TSharedBuf* s)
    {
        if (s != null)
        {
            *(int*)((byte*)s + 12) -= 1;
            // When the last reference goes, the count drops to 0 and DeleteSharedBuf runs with
            // flag 1, which also returns the header to ty; so headers released here must come from
            // atd(ty), as MakeSharedBufUnique's do.
            if (*(int*)((byte*)s + 12) < 1)
                DeleteSharedBuf(s, 1);
        }
    }

    internal unsafe static TItsSmartHeapWT* GetSmartHeap()
    {
        if (ty == null)
            ty = GetHeapTItsSmartHeapManager(16, 16384);
        return ty;
    }

    /// <summary>
    /// Releases only the data at offset 0, through bzm; the header itself stays allocated.
    /// </summary>
    internal unsafe static void DestroySharedBuf(TStrBuf.TSharedBuf* s)
    {
        uint _Data = (uint)*(int*)s;
        if (_Data != 0)
            bzm(_Data);
    }

    internal unsafe static void* DeleteSharedBuf(TStrBuf.TSharedBuf* s, uint flags)
    {
        uint _Data = (uint)*(int*)s;
        if (_Data != 0)
            bzm(_Data);
        // Flag bit 1 also frees the header; bit 4 then picks delete with size 16 over ate(ty). The
        // pointer is returned even when it has been freed.
        if ((flags & 1) != 0)
        {
            if ((flags & 4) == 0)
            {
                if (ty == null)
                    ty = GetHeapTItsSmartHeapManager(16, 16384);
                ate(ty, (void*)s);
            }
            else
                delete((void*)s, 16);
        }
        return (void*)s;
    }

    /// <summary>
    /// A TItsShortStr holds only a header pointer in its first word, so destroying it gives up one
    /// reference.
    /// </summary>
    internal unsafe static void DestroyShortStr(TItsShortStr* s)
    {
        ReleaseSharedBuf((TStrBuf.TSharedBuf*)*(int*)s);
    }

    internal unsafe static void DestroyStr(TItsStr* s)
    {
        akx(s);
    }

    internal unsafe static TItsShortStr* AssignShortStr(TItsShortStr* s, TItsShortStr* S)
    {
        // Skipped for self-assignment. If the two strings share one header, its count is at least
        // 2, so the release leaves it alive before the count goes back up, for example 2 to 1 to
        // 2.
        if ((sbyte*)S != (sbyte*)s)
        {
            ReleaseSharedBuf((TStrBuf.TSharedBuf*)*(int*)s);
            TStrBuf.TSharedBuf* r = (TStrBuf.TSharedBuf*)*(int*)S;
            if (r != null)
                *(int*)((byte*)r + 12) += 1;
            *(int*)s = *(int*)S;
        }
        return s;
    }

    internal unsafe static void SetShortStr(TItsShortStr* s, sbyte* S, int SLen)
    {
        // A null source or zero length leaves the string unchanged instead of calling aln.
        if (S != null && SLen != 0)
            aln((TStrBuf*)s, S, SLen);
    }

    /// <summary>
    /// Returns a header the caller owns alone: a fresh empty one for null, the same one when its
    /// count is 1, and otherwise a new copy.
    /// </summary>
    internal unsafe static TStrBuf.TSharedBuf* MakeSharedBufUnique(TStrBuf.TSharedBuf* s)
    {
        if (s == null)
        {
            if (ty == null)
                ty = GetHeapTItsSmartHeapManager(16, 16384);
            TStrBuf.TSharedBuf* _T0 = (TStrBuf.TSharedBuf*)atd(ty);
            bool id = false;
            TStrBuf.TSharedBuf* _Result0;
            // If anything in the try block throws before id is set, the block from atd is handed
            // to ___CxxCallUnwindDelDtor along with FreeSmartHeapBlock; a null result from atd
            // yields null without an error.
            try
            {
                if (_T0 != null)
                {
                    *(int*)_T0 = 0;
                    *(int*)((byte*)_T0 + 4) = 0;
                    *(int*)((byte*)_T0 + 8) = 0;
                    *(int*)((byte*)_T0 + 12) = 1;
                    _Result0 = _T0;
                }
                else
                    _Result0 = null;
                id = true;
            }
            finally
            {
                if (!id)
                    ___CxxCallUnwindDelDtor((delegate*<void*, void>)&FreeSmartHeapBlock, (void*)_T0);
            }
            return _Result0;
        }
        if (*(int*)((byte*)s + 12) == 1)
            return (s);
        // The count is above 1 here, so releasing the caller's reference leaves s alive for the
        // others, and ajv can still read it to fill the new copy.
        ReleaseSharedBuf(s);
        if (ty == null)
            ty = GetHeapTItsSmartHeapManager(16, 16384);
        TStrBuf.TSharedBuf* _T1 = (TStrBuf.TSharedBuf*)atd(ty);
        bool @if = false;
        TStrBuf.TSharedBuf* _Result1;
        try
        {
            if (_T1 != null)
                _Result1 = ajv(_T1, s);
            else
                _Result1 = null;
            @if = true;
        }
        finally
        {
            if (!@if)
                ___CxxCallUnwindDelDtor((delegate*<void*, void>)&FreeSmartHeapBlock, (void*)_T1);
        }
        return _Result1;
    }

    /// <summary>
    /// Requests under 128 bytes are taken exactly; from 128 on, the larger of the current size at
    /// offset 8 and the request is doubled. For example, 200 current and 150 requested gives 400,
    /// and 300 requested gives 600.
    /// </summary>
    internal unsafe static void GrowSharedBuf(TStrBuf.TSharedBuf* s, int MinimalNewSize)
    {
        int _gTmp;
        if (MinimalNewSize < 128)
            _gTmp = MinimalNewSize;
        else
        {
            int _lhs = *(int*)((byte*)s + 8),
                _rhs = MinimalNewSize;
            _gTmp = (_rhs <= _lhs
                ? _lhs
                : _rhs)
                << 1;
        }
        aku(s, _gTmp);
    }

    /// <summary>
    /// As with the other virtual-base destructors, but with the object 88 bytes into s, and ala
    /// called before byu.
    /// </summary>
    internal unsafe static void DestroyItsOStrStream(TItsOStrStream* s)
    {	// adjust virtual bases
        TItsOStrStream* _Fake_base;
        _Fake_base = (TItsOStrStream*)((sbyte*)s + 88);
        ala(_Fake_base);
        byu((dr*)_Fake_base);
    }

    /// <summary>
    /// A TItsStr keeps its TItsShortStr at offset 4; StrTest and StrTestAlt differ only in passing
    /// it to akr or to aks.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool StrTest(TItsStr* s, sbyte* What)
    {
        return (akr((TItsShortStr*)((sbyte*)s + 4), What));
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool StrTestAlt(TItsStr* s, sbyte* What)
    {
        return (aks((TItsShortStr*)((sbyte*)s + 4), What));
    }

    /// <summary>
    /// A zero header pointer is how an empty buffer looks; the release functions and
    /// AddRefSharedBuf skip it.
    /// </summary>
    internal unsafe static TStrBuf* InitStrBuf(TStrBuf* s)
    {
        *(int*)s = 0;
        return s;
    }

    internal unsafe static void DestroyStrBuf(TStrBuf* s)
    {
        ReleaseSharedBuf((TStrBuf.TSharedBuf*)*(int*)s);
    }

    [System.Runtime.CompilerServices.SpecialName]
    internal unsafe static TStrBuf* InitStrBuf(TStrBuf* s, TStrBuf* O)
    {
        if ((sbyte*)O != (sbyte*)s)
        {
            TStrBuf.TSharedBuf* _Tmp = (TStrBuf.TSharedBuf*)*(int*)O;
            if (_Tmp != null)
                *(int*)((byte*)_Tmp + 12) += 1;
            *(int*)s = *(int*)O;
        }
        return s;
    }

    /// <summary>
    /// Unlike the copy constructor, assignment first releases the header s already holds; the self
    /// check keeps the only reference from being freed before it is taken again.
    /// </summary>
    internal unsafe static TStrBuf* AssignStrBuf(TStrBuf* s, TStrBuf* O)
    {
        if ((sbyte*)O != (sbyte*)s)
        {
            ReleaseSharedBuf((TStrBuf.TSharedBuf*)*(int*)s);
            TStrBuf.TSharedBuf* _Tmp = (TStrBuf.TSharedBuf*)*(int*)O;
            if (_Tmp != null)
                *(int*)((byte*)_Tmp + 12) += 1;
            *(int*)s = *(int*)O;
        }
        return s;
    }

    /// <summary>
    /// WriteToBuf and ReadFromBuf only change the argument order for aqz and ara, which take the
    /// buffer first.
    /// </summary>
    internal unsafe static void WriteToBuf(void* What, int Len, TBuf* Dest)
    {
        aqz(Dest, What, Len);
    }

    internal unsafe static void ReadFromBuf(void* What, int Len, TBuf* Src)
    {
        ara(Src, What, Len);
    }

    internal unsafe static dk* GetStreamBuf(dl* s)
    {	// get pointer to stream buffer
        return ((dk*)((sbyte*)s + 4));
    }

    /// <summary>
    /// Returns the next byte as 0..255 without moving past it, or -1. A byte below the bzc limit is
    /// returned directly; otherwise the read area may be extended up to the pointer at offset 56.
    /// </summary>
    internal unsafe static int Underflow(dk* s)
    {
        if (bzf((dq*)s) == null)
            return -1;
        if (bzf((dq*)s) < bzc((dq*)s))
            return (byte)(*bzf((dq*)s));
        // Extending needs bit 4 clear in the flags at offset 60 and a non-null bzd value that, or
        // the offset-56 pointer, lies beyond the bzf position.
        if ((*(int*)((byte*)s + 60) & 4) == 0
            && bzd((dq*)s) != null
            && (bzd((dq*)s) > bzf((dq*)s)
                || (uint)*(int*)((byte*)s + 56) > (uint)bzf((dq*)s)))
        {
            // The offset-56 pointer is raised to bzd when it is lower, so it never drops below
            // that value, and the read area is then reset to end there.
            if ((uint)*(int*)((byte*)s + 56) < (uint)bzd((dq*)s))
                *(int*)((byte*)s + 56) = (int)bzd((dq*)s);
            SetGetArea((dq*)s, bzg((dq*)s),
                bzf((dq*)s), (sbyte*)*(int*)((byte*)s + 56));
            return (byte)(*bzf((dq*)s));
        }
        return -1;
    }

    /// <summary>
    /// Steps the read position back one byte if there is room. A character is accepted if it is -1,
    /// matches the byte before, or bit 2 of the flags is clear; for example, putting back x over y
    /// with bit 2 set returns -1.
    /// </summary>
    internal unsafe static int PutBackFail(dk* s, int _Meta)
    {
        if (bzf((dq*)s) != null
            && bzf((dq*)s) > bzg((dq*)s))
        {
            if (-1 == _Meta
                || (sbyte)_Meta == *(bzf((dq*)s) - 1)
                || (*(int*)((byte*)s + 60) & 2) == 0)
            {
                BumpGet((dq*)s, -1);

                // The -1 marker only moves the position back; any other value overwrites the byte,
                // and success returns 0 for -1 or the value itself.
                if (-1 != _Meta)
                    *bzf((dq*)s) = (sbyte)_Meta;
                return ((_Meta == -1) ? 0 : _Meta);
            }
        }
        return -1;  // EOF
    }

    /// <summary>
    /// The result is the sum of the two 64-bit values at offsets 8 and 0.
    /// </summary>
    internal unsafe static long PCount(dm* s)
    {
        return *(long*)((byte*)s + 8) + *(long*)s;
    }

    internal unsafe static void DestroyDy(dy* s)
    {
    }

    internal unsafe static void DestroyDz(dz* s)
    {
    }

    internal unsafe static void DestroyEc(ec* s)
    {
    }

    internal unsafe static void DestroyEd(ed* s)
    {
    }

    internal unsafe static void DestroyStreamVirtualBase(dl* s)
    {	// adjust virtual bases
        dl* _Fake_base;
        _Fake_base = (dl*)((sbyte*)s + 80);
        alw(_Fake_base);
        byu((dr*)_Fake_base);
    }

    internal unsafe static void DestroyEg(eg* s)
    {
    }

    internal unsafe static void DestroyEh(eh* s)
    {
    }

    internal unsafe static void DestroyEgBxty(eg._Bxty* s)
    {
    }

    internal unsafe static void DestroyEhBxty(eh._Bxty* s)
    {
    }

    /// <summary>
    /// Of the two allocator arguments, t comes back unchanged, and s and the _Nil argument are not
    /// used.
    /// </summary>
    internal unsafe static ei* SelectCharAllocator(ei* s, ei* t, _Nil _Unused)
    {
        return t;
    }

    /// <summary>
    /// These accessors and the As* casts below return s itself or a fixed field address; the casts
    /// add no offset, so each retyped view starts at offset 0.
    /// </summary>
    internal unsafe static uint* GetDataSizeRef(dz* s)
    {
        return (uint*)((byte*)s + 16);
    }

    internal unsafe static ei* AsCharAllocator(dz* s)
    {
        return (ei*)s;
    }

    internal unsafe static ei* AsCharAllocatorConst(dz* s)
    {
        return (ei*)s;
    }

    internal unsafe static void Tidy(dk* s)
    {
        // Bit 1 of the flags word marks storage to be freed. Its extent runs from bzg to byz when
        // bzd is non-null, and to bzc otherwise.
        if ((*(int*)((byte*)s + 60) & 1) != 0)
        {	// delete allocated storage
            sbyte* _Ptr;
            if (bzd((dq*)s) != null)
                _Ptr = byz((dq*)s);
            else
                _Ptr = bzc((dq*)s);
            uint _Count = (uint)(_Ptr - bzg((dq*)s));
            // The count from the pointer difference must equal the size first allocated, because
            // Deallocate looks for the aligned header only when count times size reaches 4096.
            Deallocate(bzg((dq*)s), _Count, 1);
        }
        // After freeing, the read and write areas and the offset-56 pointer are cleared, and bit 1
        // is removed so a second Tidy frees nothing.
        SetGetArea((dq*)s, null, null, null);
        SetPutArea((dq*)s, null, null);
        *(int*)((byte*)s + 56) = 0;
        *(int*)((byte*)s + 60) &= -2;
    }

    internal unsafe static sbyte* AllocateBytes(ek* s, uint _Count)
    {	// allocate storage for _Count elements
        return ((sbyte*)Allocate(_Count, 1, true));
    }

    internal unsafe static void DeallocateBytes(ek* s, sbyte* _Ptr,
        uint _Count)
    {	// deallocate storage for _Count elements
        Deallocate(_Ptr, _Count, 1);
    }

    internal unsafe static void DeallocateChars(ep* s, char* _Ptr,
        uint _Count)
    {	// deallocate storage for _Count elements
        Deallocate(_Ptr, _Count, 2);
    }

    internal unsafe static ep* SelectWideAllocator(ep* s, ep* t, _Nil _Unused)
    {
        return t;
    }

    internal unsafe static uint* GetReservedRef(dy* s)
    {
        return (uint*)((byte*)s + 20);
    }

    internal unsafe static uint* GetSizeRef(dy* s)
    {
        return (uint*)((byte*)s + 16);
    }

    internal unsafe static uint* GetSizeRefConst(dy* s)
    {
        return (uint*)((byte*)s + 16);
    }

    internal unsafe static eg._Bxty* AsStringBuffer(dy* s)
    {
        return (eg._Bxty*)s;
    }

    internal unsafe static eg* AsStringBase(dy* s)
    {
        return (eg*)s;
    }

    internal unsafe static eg* AsStringBaseConst(dy* s)
    {
        return (eg*)s;
    }

    internal unsafe static ep* AsStringWideAllocator(dy* s)
    {
        return (ep*)s;
    }

    internal unsafe static ep* AsStringWideAllocatorConst(dy* s)
    {
        return (ep*)s;
    }

    internal unsafe static ei* AsStreamCharAllocator(ed* s)
    {
        return (ei*)s;
    }

    internal unsafe static ei* AsStreamCharAllocatorConst(ed* s)
    {
        return (ei*)s;
    }

    internal unsafe static ek* CopyByteAllocator(ek* s,
        ek* _Al)
    {
        return s;
    }

    internal unsafe static void DeallocateCharBytes(ei* s, sbyte* _Ptr,
        uint _Count)
    {	// deallocate storage for _Count elements
        Deallocate(_Ptr, _Count, 1);
    }

    internal unsafe static uint* GetFileBufReservedRef(dz* s)
    {
        return (uint*)((byte*)s + 20);
    }

    internal unsafe static uint* GetFileBufSizeRef(dz* s)
    {
        return (uint*)((byte*)s + 16);
    }

    internal unsafe static eh._Bxty* AsFileBufBuffer(dz* s)
    {
        return (eh._Bxty*)s;
    }

    internal unsafe static eh* AsFileBuf(dz* s)
    {
        return (eh*)s;
    }

    internal unsafe static eh* AsFileBufConst(dz* s)
    {
        return (eh*)s;
    }

    /// <summary>
    /// Length is at offset 16 and capacity at offset 20. With a capacity of 8 or more the chars are
    /// at the pointer stored at offset 0; with less they sit inline from offset 0.
    /// </summary>
    internal unsafe static void SetWideStringLength(cj* s, uint _Newsize)
    {	// set new length of sequence
        *(int*)((byte*)s + 16) = (int)_Newsize;
        char* _Data;
        if (8 <= (uint)*(int*)((byte*)s + 20))
            _Data = (char*)*(int*)s;
        else
            _Data = (char*)s;
        // The terminator lands at index _Newsize, so the storage needs room for _Newsize + 1
        // chars.
        _Data[_Newsize] = '\0';
    }

    /// <summary>
    /// _Off must not exceed the length at offset 16, or the unsigned subtraction wraps. For
    /// example, length 10, offset 4 and size 20 give 6.
    /// </summary>
    internal unsafe static uint ClampSuffixSize(bt* s, uint _Off, uint _Size)
    {	// return min(_Size, length() - _Off)
        uint _Left = (uint)*(int*)((byte*)s + 16) - _Off;
        return (_Size > _Left
            ? _Left
            : _Size);
    }

    /// <summary>
    /// Bit 1 of the mode clears the 4 flag, and without bit 2 the result gets 2; bits 8 and 4 add 8
    /// and 16. For example, mode 1 gives 2, mode 2 gives 4 and mode 3 gives 0.
    /// </summary>
    internal unsafe static int TranslateOpenMode(dk* s, int _Mode)
    {	// translate open mode to I/O flags
        int _Ioflags = ((_Mode & 1) != 0
            ? 0
            : 4);
        if ((_Mode & 2) == 0)
            _Ioflags |= 2;
        if ((_Mode & 8) != 0)
            _Ioflags |= 8;
        if ((_Mode & 4) != 0)
            _Ioflags |= 16;
        return _Ioflags;
    }

    internal unsafe static ek* ByteAllocatorSelf(ek* s)
    {
        return (s);
    }

    internal unsafe static eg* AsOutStringBase(ec* s)
    {
        return (eg*)s;
    }

    internal unsafe static eg* AsOutStringBaseConst(ec* s)
    {
        return (eg*)s;
    }

    internal unsafe static ep* AsOutStringWideAllocator(ec* s)
    {
        return (ep*)s;
    }

    internal unsafe static ep* AsOutStringWideAllocatorConst(ec* s)
    {
        return (ep*)s;
    }

    internal unsafe static es* CopyWideStringAllocator(es* s,
        es* _Al)
    {
        return s;
    }

    internal unsafe static eh* AsStreamFileBuf(ed* s)
    {
        return (eh*)s;
    }

    internal unsafe static eh* AsStreamFileBufConst(ed* s)
    {
        return (eh*)s;
    }

    internal unsafe static uint ClampWideSuffixSize(cj* s, uint _Off, uint _Size)
    {	// return min(_Size, length() - _Off)
        uint _Left = (uint)*(int*)((byte*)s + 16) - _Off;
        return (_Size > _Left
            ? _Left
            : _Size);
    }

    /// <summary>
    /// These size limits are fixed constants that do not depend on the object passed in.
    /// </summary>
    internal unsafe static uint WideMaxSize(cj* s)
    {
        return 2147483646; // 7ffffffe
    }

    internal unsafe static uint ByteMaxSize(bt* s)
    {
        return 4294967294; // fffffffe
    }

    internal unsafe static void DeallocateWideChars(es* s, char* _Ptr,
        uint _Count)
    {	// deallocate storage for _Count elements
        Deallocate(_Ptr, _Count, 2);
    }

    [System.Runtime.CompilerServices.SpecialName]
    internal unsafe static es* AssignWideStringAllocator(es* s,
        es* _Al)
    {
        return s;
    }

    [System.Runtime.CompilerServices.SpecialName]
    internal unsafe static ek* AssignByteAllocator(ek* s,
        ek* _Al)
    {
        return s;
    }

    internal unsafe static uint WideAllocatorMaxSize(ep* s, _Nil _Unused)
    {	// return maximum number of elements that can be allocated
        return 2147483647;
    }

    internal unsafe static char* AllocateWideChars(ep* s, uint _Count)
    {	// allocate storage for _Count elements
        return ((char*)Allocate(_Count, 2, true));
    }

    internal unsafe static uint CharAllocatorMaxSize(ei* s, _Nil _Unused)
    {	// return maximum number of elements that can be allocated
        return uint.MaxValue;
    }

    internal unsafe static sbyte* AllocateCharBytes(ei* s, uint _Count)
    {	// allocate storage for _Count elements
        return ((sbyte*)Allocate(_Count, 1, true));
    }

    internal unsafe static uint WideStringAllocatorMaxSize(es* _Al)
    {	// return maximum number of elements that can be allocated
        return 2147483647;
    }

    internal unsafe static uint ByteAllocatorMaxSize(ek* _Al)
    {	// return maximum number of elements that can be allocated
        return uint.MaxValue;
    }

    internal unsafe static char* AllocateWideStringChars(es* s, uint _Count)
    {	// allocate storage for _Count elements
        return ((char*)Allocate(_Count, 2, true));
    }

    internal unsafe static uint WideStringMaxLength(es* s)
    {	// maximum length of string
        return 2147483647;
    }

    internal unsafe static uint ByteStringMaxLength(ek* s)
    {	// maximum length of string
        return uint.MaxValue;
    }

    internal unsafe static ei* DestroyCharAllocator(ei* _Arg)
    {
        return (_Arg);
    }

    internal unsafe static ei* ConvertByteAllocator(ei* s,
        ek* _Right)
    {
        return s;
    }

    internal unsafe static char** GetWideCharPtr(char** _Val)
    {
        return _Val;
    }

    internal unsafe static void StoreWideCharPtr(ep* s, char** _Ptr)
    {
    }

    internal unsafe static char* PassWideCharPointer(char* _Ptr)
    {
        return (_Ptr);
    }

    internal unsafe static sbyte** GetCharPtr(sbyte** _Val)
    {
        return _Val;
    }

    internal unsafe static void StoreCharPtr(ei* s, sbyte** _Ptr)
    {
    }

    internal unsafe static sbyte* PassCharPointer(sbyte* _Ptr)
    {
        return (_Ptr);
    }

    /// <summary>
    /// Every Construct* helper copies one 4-byte pointer from _Val into _Ptr and does nothing when
    /// _Ptr is null; the matching Destroy* slot helpers leave memory as it is.
    /// </summary>
    internal unsafe static void ConstructCharPtr(ei* s, sbyte** _Ptr, sbyte** _Val)
    {	// construct in place
        if (_Ptr != null)
            *(int*)_Ptr = *(int*)_Val;
    }

    internal unsafe static ep* ConvertWideAllocator(ep* s,
        es* _Right)
    {
        return s;
    }

    internal unsafe static void ConstructWideCharPtr(ep* s, char** _Ptr,
        char** _Val)
    {	// construct in place
        if (_Ptr != null)
            *(int*)_Ptr = *(int*)_Val;
    }

    internal unsafe static ep* DestroyWideAllocator(ep* _Arg)
    {
        return (_Arg);
    }

    internal unsafe static eg._Bxty* DestroyStringBuffer(eg._Bxty* s)
    {
        return (s);
    }

    internal unsafe static eh._Bxty* DestroyFileBuffer(eh._Bxty* s)
    {
        return (s);
    }

    internal unsafe static ei* DestroyCharAllocatorBase(ei* _Arg)
    {
        return (_Arg);
    }

    internal unsafe static ek* DestroyByteAllocator(ek* _Arg)
    {	// destroy object (do nothing)
        return (_Arg);
    }

    internal unsafe static void DestroyWideCharSlot(es* _Al, char** _Ptr)
    {	// destroy object at _Ptr (do nothing)
    }

    internal unsafe static ep* DestroyWideAllocatorBase(ep* _Arg)
    {
        return (_Arg);
    }

    internal unsafe static void DestroyCharSlot(ek* _Al, sbyte** _Ptr)
    {	// destroy object at _Ptr (do nothing)
    }

    internal unsafe static sbyte** PassCharPtrArg(sbyte** _Arg)
    {
        return (_Arg);
    }

    internal unsafe static void ConstructCharSlot(ek* _Al, sbyte** _Ptr, sbyte** _Val)
    {	// construct
        if (_Ptr != null)
            *(int*)_Ptr = *(int*)_Val;
    }

    internal unsafe static es* DestroyWideStringAllocator(es* _Arg)
    {
        return (_Arg);
    }

    internal unsafe static char** PassWideCharPtrArg(char** _Arg)
    {
        return (_Arg);
    }

    internal unsafe static void ConstructWideCharSlot(es* _Al, char** _Ptr,
        char** _Val)
    {	// construct
        if (_Ptr != null)
            *(int*)_Ptr = *(int*)_Val;
    }

    internal unsafe static ep* CopyWideAllocator(ep* s,
        ep* _Right)
    {	// construct by copying _Right
        return s;
    }

    internal unsafe static ei* CopyCharAllocator(ei* s,
        ei* _Right)
    {	// construct by copying _Right
        return s;
    }

    internal unsafe static void DestroyWideCharSlotDirect(es* s, char** _Ptr)
    {	// destroy object at _Ptr (do nothing)
    }

    internal unsafe static void DestroyCharSlotDirect(ek* s, sbyte** _Ptr)
    {	// destroy object at _Ptr (do nothing)
    }

    internal unsafe static void ConstructCharSlotDirect(ek* s, sbyte** _Ptr, sbyte** _Val)
    {	// construct
        if (_Ptr != null)
            *(int*)_Ptr = *(int*)_Val;
    }

    internal unsafe static void ConstructWideCharSlotDirect(es* s, char** _Ptr,
        char** _Val)
    {	// construct
        if (_Ptr != null)
            *(int*)_Ptr = *(int*)_Val;
    }

    /// <summary>
    /// TBuf layout: position at offset 0, data pointer at offset 4, length at offset 8; an all-zero
    /// TBuf has no data.
    /// </summary>
    internal unsafe static TBuf* InitBuf(TBuf* s)
    {
        *(int*)s = 0;
        *(int*)((byte*)s + 4) = 0;
        *(int*)((byte*)s + 8) = 0;
        return s;
    }

    /// <summary>
    /// The given pointer becomes the data, with the position at 0; DestroyBuf and AttachBuf later
    /// pass this pointer to bzm.
    /// </summary>
    internal unsafe static TBuf* InitBuf(TBuf* s, void* PBuf, int PLen)
    {
        *(int*)((byte*)s + 4) = (int)PBuf;
        *(int*)s = 0;
        *(int*)((byte*)s + 8) = PLen;
        return s;
    }

    internal unsafe static void DestroyBuf(TBuf* s)
    {
        uint _Tmp = (uint)*(int*)((byte*)s + 4);
        if (_Tmp != 0)
            bzm(_Tmp);
    }

    /// <summary>
    /// The old data pointer goes to bzm before the new one is stored, and the position is reset to
    /// 0.
    /// </summary>
    internal unsafe static void AttachBuf(TBuf* s, void* PBuf, int PLen)
    {
        uint _Tmp = (uint)*(int*)((byte*)s + 4);
        if (_Tmp != 0)
            bzm(_Tmp);
        *(int*)((byte*)s + 4) = (int)PBuf;
        *(int*)((byte*)s + 8) = PLen;
        *(int*)s = 0;
    }

    internal unsafe static int GetBufPos(TBuf* s)
    {
        return *(int*)s;
    }

    /// <summary>
    /// A position equal to or past the length is ignored, so with length 16, position 15 is stored
    /// and 16 leaves the old one; negative values pass the check.
    /// </summary>
    internal unsafe static void SetBufPos(TBuf* s, int P)
    {
        if (P < *(int*)((byte*)s + 8))
            *(int*)s = P;
    }

    /// <summary>
    /// Gives length minus position, but never below 0; for example, length 16 and position 20 give
    /// 0.
    /// </summary>
    internal unsafe static int BufFree(TBuf* s)
    {
        int _BufLen = *(int*)((byte*)s + 8);
        int _Len = *(int*)s;
        return (_BufLen > _Len
            ? _BufLen - _Len
            : 0);
    }

    /// <summary>
    /// With no data this returns null whatever the position; otherwise it adds the position to the
    /// start address.
    /// </summary>
    internal unsafe static void* BufCurrentPtr(TBuf* s)
    {
        uint _BufStart = (uint)*(int*)((byte*)s + 4);
        return (_BufStart == 0
            ? null
            : (void*)((int)_BufStart + *(int*)s));
    }

    internal unsafe static cd* GetStreamWord(TItsOStrStream* s, int N)
    {
        return bzn((cd*)s, N);
    }

    internal unsafe static TItsShortStr* InitShortStr(TItsShortStr* s)
    {
        *(int*)s = 0;
        return s;
    }

    /// <summary>
    /// A TId keeps its value at offset 4, and only that word is set, copied, read or written.
    /// </summary>
    internal unsafe static TId* InitId(TId* s, int O)
    {
        *(int*)((byte*)s + 4) = O;
        return s;
    }

    /// <summary>
    /// A negative id moves to 0 and any other goes up by one, so an id starting at -1 reads 0 after
    /// the first call.
    /// </summary>
    internal unsafe static void NextId(TId* s)
    {
        int _Val = *(int*)((byte*)s + 4);
        if (_Val < 0)
            *(int*)((byte*)s + 4) = 0;
        else
            *(int*)((byte*)s + 4) = _Val + 1;
    }

    internal unsafe static int GetId(TId* s)
    {
        return *(int*)((byte*)s + 4);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool IsValidId(TId* s)
    {
        return *(int*)((byte*)s + 4) >= 0;
    }

    internal unsafe static void ReadId(TId* s, TBuf* In)
    {
        ReadFromBuf((void*)((byte*)s + 4), 4, In);
    }

    internal unsafe static void WriteId(TId* s, TBuf* Out)
    {
        WriteToBuf((void*)((byte*)s + 4), 4, Out);
    }

    internal unsafe static TId* InitId(TId* s, TId* O)
    {
        *(int*)((byte*)s + 4) = *(int*)((byte*)O + 4);
        return s;
    }

    /// <summary>
    /// -1 sets every bit of the cell's first word.
    /// </summary>
    internal unsafe static TBitCell* InitBitCell(TBitCell* s)
    {
        *(int*)s = -1;
        return s;
    }

    internal unsafe static TFreePtr* InitFreePtr(TFreePtr* s)
    {
        *(int*)s = 0;
        return s;
    }

    internal unsafe static void ClearFreePtr(TFreePtr* s)
    {
        *(int*)s = 0;
    }

    internal unsafe static void SetFreePtr(TFreePtr* s, TFreePtr* P)
    {
        *(int*)s = (int)P;
    }

    /// <summary>
    /// Entries are 4 bytes wide, so the byte distance from Base is shifted right by 2; for example,
    /// Base 0x1000 and link 0x100C give 3. An empty link gives -1 as uint, which is uint.MaxValue.
    /// </summary>
    internal unsafe static uint FreePtrIndex(TFreePtr* s, TFreePtr* Base)
    {
        uint _FPtr = (uint)*(int*)s;
        nint _Index;
        if (_FPtr != 0)
            _Index = ((nint)(int)_FPtr - (nint)Base) >> 2;  // TFreePtr size
        else
            _Index = -1;
        return (uint)(int)_Index;
    }

    /// <summary>
    /// Pushes E on the front of the list headed by s: E takes the old head as its link, then
    /// becomes the head.
    /// </summary>
    internal unsafe static void PushFreePtr(TFreePtr* s, TFreePtr* E)
    {
        *(int*)E = *(int*)s;
        *(int*)s = (int)E;
    }

    internal unsafe static THeapAllocator* InitHeapAllocator(THeapAllocator* s)
    {
        *(int*)((byte*)s + 8) = 0;
        *(int*)((byte*)s + 12) = 0;
        *(int*)s = 0;
        *(int*)((byte*)s + 4) = 0;
        return s;
    }

    internal unsafe static void DestroyHeapAllocator(THeapAllocator* s)
    {
        asp(s);
    }

    /// <summary>
    /// The allocator at offset 12 is passed to asp first, then the word at offset 8 to bzm, and
    /// words 0 and 4 are zeroed last.
    /// </summary>
    internal unsafe static void DestroyItsHeap(TItsHeap* s)
    {
        asp((THeapAllocator*)((byte*)s + 12));
        uint _Tmp = (uint)*(int*)((byte*)s + 8);
        if (_Tmp != 0)
            bzm(_Tmp);
        *(int*)s = 0;
        *(int*)((byte*)s + 4) = 0;
    }

    /// <summary>
    /// The 4 extra bytes hold the bank pointer that AllocFromBank writes and BankOf reads.
    /// </summary>
    internal unsafe static void InitHeapBank(TItsBankedHeap.THeapBank* s, uint PBlkSize, uint PBlkCount)
    {	// adds 4 bytes to PBlkSize for the bank pointer
        ask((TItsHeap*)s, PBlkSize + 4, PBlkCount);
    }

    internal unsafe static void* AllocFromBank(TItsBankedHeap.THeapBank* s)
    {	// alloc one blk
        // The caller gets the address just past the stored bank pointer; a null block from asl is
        // returned as null.
        TItsBankedHeap.THeapBank** _Result = (TItsBankedHeap.THeapBank**)asl((TItsHeap*)s);
        if (_Result != null)
        {	// store pointer to this bank in front of the block
            *(int*)_Result = (int)s;
            _Result = (TItsBankedHeap.THeapBank**)((byte*)_Result + 4);
        }
        return ((void*)_Result);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool FreeToBank(TItsBankedHeap.THeapBank* s, void* P)
    {	// free one blk
        // Steps back 4 bytes to the start of the block from asl before freeing; the result is true
        // when the word at offset 28 has reached zero.
        asn((TItsHeap*)s, (void*)((byte*)P - 4));
        return (*(int*)((byte*)s + 28) == 0);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool BankWorthShrinking(TItsBankedHeap.THeapBank* s)
    {	// may be worth freeing some space
        // True when the total at offset 4, minus the word at offset 28, is more than a sixteenth
        // of the total; with 160 total, 150 gives false (10 is not more than 10), and 149 gives
        // true.
        uint _Total = (uint)*(int*)((byte*)s + 4);
        return ((uint)((int)_Total - *(int*)((byte*)s + 28)) > _Total >> 4);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool BankEmpty(TItsBankedHeap.THeapBank* s)
    {
        return (*(int*)((byte*)s + 28) == 0);
    }

    internal unsafe static int GetBankIndex(TItsBankedHeap.THeapBank* s)
    {
        return *(int*)((byte*)s + 40);
    }

    internal unsafe static void SetBankIndex(TItsBankedHeap.THeapBank* s, int PBankIndex)
    {
        *(int*)((byte*)s + 40) = PBankIndex;
    }

    internal unsafe static uint BankBlockTotal(TItsBankedHeap.THeapBank* s)
    {
        return (uint)*(int*)((byte*)s + 4);
    }

    /// <summary>
    /// Only works for pointers from AllocFromBank, since it reads the 4 bytes written just before
    /// the returned block.
    /// </summary>
    internal unsafe static TItsBankedHeap.THeapBank* BankOf(void* El)
    {	// given a block from a bank, get pointer to its bank
        return (TItsBankedHeap.THeapBank*)*(int*)((byte*)El - 4);
    }
}
