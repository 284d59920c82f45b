/*
 * Declares the native calls that the rest of Module1 relies on, plus a set of fixed-address static
 * fields. The native calls fall into a few groups: kernel32 pointer encoding, members named after
 * C++ stream, buffer and locale operations (called with ThisCall), C++ exception and allocation
 * helpers, C runtime string, time and file functions, Winsock networking, and Win32
 * synchronization. Every method is extern, so the managed side only describes the shape of each
 * call. Argument order, calling convention and bool width must match the native side exactly, or
 * the stack and return values are misread. The static fields keep one address for their whole
 * lifetime, so native code can hold pointers to them between calls.
 */
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using System.Runtime.InteropServices;
using System.Security;

internal partial class Module1
{
    /// <summary>
    /// FixedAddressValueType makes the runtime keep this static at one address, so a pointer taken
    /// to it stays valid across garbage collections. progress2 to progress4 follow the same rule.
    /// </summary>
    [FixedAddressValueType]
    internal static Progress progress1;

    /// <summary>
    /// An int with a stable address, so reads through a native pointer and through this field see
    /// the same storage.
    /// </summary>
    [FixedAddressValueType]
    internal static int count1;

    /// <summary>
    /// Second Progress value, kept at its own fixed address apart from progress1.
    /// </summary>
    [FixedAddressValueType]
    internal static Progress progress2;

    /// <summary>
    /// Second int with a stable address, separate from count1.
    /// </summary>
    [FixedAddressValueType]
    internal static int count2;

    /// <summary>
    /// Third Progress value at a fixed address.
    /// </summary>
    [FixedAddressValueType]
    internal static Progress progress3;

    /// <summary>
    /// A bool with a stable address. C# bool is one byte, so native code must read it as a single
    /// byte.
    /// </summary>
    [FixedAddressValueType]
    internal static bool flag1;

    /// <summary>
    /// Fourth Progress value at a fixed address.
    /// </summary>
    [FixedAddressValueType]
    internal static Progress progress4;

    /// <summary>
    /// Typed as a pointer to entries that are themselves parameterless, void-returning function
    /// pointers. By type it pairs with __onexitbegin_app_domain, and it is kept at a fixed address
    /// like the other statics.
    /// </summary>
    [FixedAddressValueType]
    internal static unsafe delegate*<void>* __onexitend_app_domain;

    /// <summary>
    /// An untyped native pointer at a fixed address. Nothing in its type says what it points to or
    /// who frees it.
    /// </summary>
    [FixedAddressValueType]
    internal static unsafe void* nativePointer;

    /// <summary>
    /// An int kept at a fixed address next to nativePointer.
    /// </summary>
    [FixedAddressValueType]
    internal static int nativeValue;

    /// <summary>
    /// An unsigned size kept at a fixed address. Being uint, it cannot go negative and wraps at
    /// uint.MaxValue.
    /// </summary>
    [FixedAddressValueType]
    internal static uint __exit_list_size_app_domain;

    /// <summary>
    /// Same function-pointer-list type as __onexitend_app_domain, also at a fixed address.
    /// </summary>
    [FixedAddressValueType]
    internal static unsafe delegate*<void>* __onexitbegin_app_domain;

    /// <summary>
    /// Undoes EncodePointer within the same process, so DecodePointer(EncodePointer(p)) yields p.
    /// The ReliabilityContract declares that the call succeeds without corrupting state, which
    /// allows it inside constrained execution regions. SuppressUnmanagedCodeSecurity skips the
    /// permission stack walk on each call.
    /// </summary>
    [DllImport("KERNEL32.dll", EntryPoint = "DecodePointer")]
    [ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
    [System.Security.SecurityCritical]
    [SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* DecodePointer(void* _Ptr);
    
    /// <summary>
    /// Returns an encoded form of _Ptr that only DecodePointer in this process turns back into the
    /// original. The round trip holds for any pointer value, so a stored encoded value must be
    /// decoded before it is used as an address.
    /// </summary>
    [DllImport("KERNEL32.dll", EntryPoint = "EncodePointer")]
    [ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
    [System.Security.SecurityCritical]
    [SuppressUnmanagedCodeSecurity]
    public static extern unsafe void* EncodePointer(void* _Ptr);

    /// <summary>
    /// ThisCall passes p0 as the native this pointer (in ECX on x86), so p0 must be the object
    /// itself. SetLastError = true makes the marshaller capture the thread's Win32 error right
    /// after the call for Marshal.GetLastWin32Error, because runtime work can overwrite it later.
    /// Both settings repeat on every ThisCall import below.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void OstreamDestruct(std.cd* p0);

    /// <summary>
    /// p1 and p2 form a byte pointer and a 64-bit length. The long result is whatever the native
    /// member reports.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe long StreambufPutN(std.dq* p0, sbyte* p1, long p2);

    /// <summary>
    /// The caller supplies storage for the result as p1, and a pointer of that same type comes
    /// back. The caller owns that storage, so it must stay valid until the result has been read.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dm* StreambufSeekOff(std.dq* p0, std.dm* p1, long p2, int p3, int p4);

    /// <summary>
    /// Returns void, so no failure can come back through the return value.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void StreambufDestruct(std.dq* p0);
    
    /// <summary>
    /// Takes caller-provided storage of type std.dr and returns a pointer of the same type.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dr* IosConstruct(std.dr* p0);

    /// <summary>
    /// Takes the same std.dr pointer type that IosConstruct returns.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void IosDestruct(std.dr* p0);

    /// <summary>
    /// MarshalAs(U1) sends p2 as a one-byte value that matches a native bool, rather than the
    /// default four-byte Win32 BOOL. The other bool parameters and returns below use the same
    /// marshalling.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.cd* OstreamConstruct(std.cd* p0, std.dq* p1, [MarshalAs(UnmanagedType.U1)] bool p2, int p3);

    /// <summary>
    /// Returns a raw sbyte* with no length attached. GetBufferPointer1 through GetBufferPointer9
    /// share this exact signature, so using the wrong one still compiles and shows up only at run
    /// time.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer1(std.dq* p0);

    /// <summary>
    /// C# chooses this overload or the two-pointer one below by argument count, and each overload
    /// maps to its own native entry.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void SetPutArea(std.dq* p0, sbyte* p1, sbyte* p2, sbyte* p3);
    
    /// <summary>
    /// Two-pointer form of SetPutArea. Its parameter list differs from the overload above only in
    /// length.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void SetPutArea(std.dq* p0, sbyte* p1, sbyte* p2);

    /// <summary>
    /// Takes an int offset, so a single call cannot express a move larger than int.MaxValue.
    /// Negative values pass through unchanged.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void BumpPut(std.dq* p0, int p1);

    /// <summary>
    /// Same signature as GetBufferPointer1; only the native entry distinguishes them.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer2(std.dq* p0);

    /// <summary>
    /// Same three-pointer shape as the first SetPutArea overload.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void SetGetArea(std.dq* p0, sbyte* p1, sbyte* p2, sbyte* p3);
    
    /// <summary>
    /// Like BumpPut, takes a 32-bit offset even though other counts in this group are 64-bit long.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void BumpGet(std.dq* p0, int p1);

    /// <summary>
    /// Another entry with the shared GetBufferPointer signature.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer3(std.dq* p0);

    /// <summary>
    /// Shares the GetBufferPointer signature, so its correct use depends on the native entry rather
    /// than the type.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer4(std.dq* p0);

    /// <summary>
    /// Shares the GetBufferPointer signature.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer5(std.dq* p0);

    /// <summary>
    /// Shares the GetBufferPointer signature.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer6(std.dq* p0);

    /// <summary>
    /// Shares the GetBufferPointer signature.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer7(std.dq* p0);

    /// <summary>
    /// Takes and returns the same std.dq pointer type, like the other construct-shaped entries.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dq* StreambufConstruct(std.dq* p0);
    
    /// <summary>
    /// Cdecl means the caller cleans the stack; here there are no arguments. As the CRT's no-return
    /// invalid-parameter report, it ends the process instead of returning.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void _invalid_parameter_noinfo_noreturn();
    
    /// <summary>
    /// Takes no arguments and reports a size as int.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern int __CxxQueryExceptionSize();

    /// <summary>
    /// StdCall, unlike the Cdecl helpers around it: a mismatch would leave the x86 stack
    /// unbalanced. Raises a C++ exception whose object is p0 and whose type data is p1; control
    /// does not come back normally.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void _CxxThrowException(void* p0, _s__ThrowInfo* p1);

    /// <summary>
    /// Declared with MethodImpl alone, without DllImport; PreserveSig keeps the signature exactly
    /// as written. The size is uint, so a request above 4294967295 bytes cannot be expressed.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* AllocateBytes(uint p0);

    /// <summary>
    /// Takes an exception object pointer and returns an int.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int __CxxDetectRethrow(void* p0);

    /// <summary>
    /// Takes an exception object pointer plus an int.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void __CxxUnregisterExceptionObject(void* p0, int p1);
    
    /// <summary>
    /// Returns an int from three pointers and an int.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int __CxxExceptionFilter(void* p0, void* p1, int p2, void* p3);

    /// <summary>
    /// Compares at most p2 bytes and stops early at a terminator; the sign of the result orders p0
    /// against p1. For example, strncmp("abc", "abd", 2) is 0 because only "ab" is compared. The
    /// count is a uint here.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int strncmp(sbyte* p0, sbyte* p1, uint p2);

    /// <summary>
    /// Takes the address of an exception-pointer slot and returns nothing.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void __ExceptionPtrDestroy(void* p0);
    
    /// <summary>
    /// Sized overload: p1 carries the byte size of the block, next to the unsized form below.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern unsafe void delete(void* p0, uint p1);

    /// <summary>
    /// Unsized overload; C# picks it when only the pointer is passed.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern unsafe void delete(void* p0);
    
    /// <summary>
    /// Copies exception message data, source first and destination second. The destination then
    /// holds its own data, which __std_exception_destroy releases.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void __std_exception_copy(__std_exception_data* p0, __std_exception_data* p1);

    /// <summary>
    /// Takes a null-terminated message as its only argument.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void ThrowNativeError1(sbyte* p0);

    /// <summary>
    /// Same shape as ThrowNativeError1: one null-terminated string.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void ThrowNativeError2(sbyte* p0);

    /// <summary>
    /// Takes no arguments, unlike the two message-taking variants.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void ThrowNativeError3();

    /// <summary>
    /// Case-insensitive form of strncmp. For example, strnicmp("ABc", "abd", 2) is 0, since "AB"
    /// and "ab" match when case is ignored.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int strnicmp(sbyte* p0, sbyte* p1, uint p2);
    
    /// <summary>
    /// Two untyped pointers, destination and source by position.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void __ExceptionPtrCopy(void* p0, void* p1);

    /// <summary>
    /// The @ prefix lets the C# keyword new serve as a method name. The uint size limits one
    /// request to 4294967295 bytes.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* @new(uint p0);

    /// <summary>
    /// Registers an exception object given two pointers and returns an int.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int __CxxRegisterExceptionObject(void* p0, void* p1);

    /// <summary>
    /// Unlike memcpy, handles overlapping ranges. Moving 4 bytes from buf to buf+1 turns "abcd?"
    /// into "aabcd" instead of smearing one byte. Returns p0.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* memmove(void* p0, void* p1, uint p2);

    /// <summary>
    /// Compares whole strings, ignoring ASCII case: "GET" and "get" give 0, while a non-zero
    /// result's sign gives the order.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int stricmp(sbyte* p0, sbyte* p1);

    /// <summary>
    /// Sized overload; p1 is the byte size that accompanies the pointer.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern unsafe void FreeArray(void* p0, uint p1);
    
    /// <summary>
    /// Unsized overload, chosen by argument count.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern unsafe void FreeArray(void* p0);

    /// <summary>
    /// Releases what __std_exception_copy placed into a __std_exception_data.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void __std_exception_destroy(__std_exception_data* p0);

    /// <summary>
    /// The C# static type of the argument picks this overload or the uint one. The bits 0xFFFFFFFF
    /// reach this int entry as -1, but the uint entry as 4294967295.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.cd* OstreamWriteNumber(std.cd* p0, int p1);

    /// <summary>
    /// Reads leading whitespace, an optional sign and digits, and stops at the first non-digit:
    /// "42abc" gives 42 and "abc" gives 0. Because of that, a returned 0 cannot be told apart from
    /// text that has no number. Overflow is not reported as an error.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int atoi(sbyte* p0);

    /// <summary>
    /// The bool* lets native code write a second result next to the uint return. C# bool is one
    /// byte, so the slot matches a native one-byte bool.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint BitCellGet(TBitCell* p0, bool* p1);

    /// <summary>
    /// Without the U1 return marshalling, the marshaller would read four bytes of the return
    /// register and could take leftover upper bytes as true.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static extern unsafe bool BitCellSet(TBitCell* p0, uint p1);

    /// <summary>
    /// Returns the previous spin count. The section must already have been initialized.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint SetCriticalSectionSpinCount(_RTL_CRITICAL_SECTION* p0, uint p1);

    /// <summary>
    /// Must run once before any Enter or Leave. Because the OS keeps using the structure by
    /// address, it must live in memory that does not move.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void InitializeCriticalSection(_RTL_CRITICAL_SECTION* p0);

    /// <summary>
    /// Each Enter needs one Leave from the same thread. A thread that entered twice must leave
    /// twice before others can enter.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void LeaveCriticalSection(_RTL_CRITICAL_SECTION* p0);

    /// <summary>
    /// Blocks until the section is free; the owning thread may enter again without blocking, which
    /// raises its recursion count.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void EnterCriticalSection(_RTL_CRITICAL_SECTION* p0);

    /// <summary>
    /// One-byte bool return, read through U1 so stray upper register bytes are ignored.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static extern unsafe bool IosCheckState(std.ios_base* p0);

    /// <summary>
    /// Returns an int from the ios_base object.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int IosGetFlags(std.ios_base* p0);

    /// <summary>
    /// Getter form with no value argument.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe long IosWidth(std.ios_base* p0);
    
    /// <summary>
    /// Two-argument form; C# selects it over the getter by arity.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe long IosWidth(std.ios_base* p0, long p1);
    
    /// <summary>
    /// Returns the same stream pointer type it received, so successive calls can use the result
    /// directly.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.cd* OstreamPut(std.cd* p0, sbyte p1);

    /// <summary>
    /// Unsigned overload; passing a uint variable selects it instead of the int entry.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.cd* OstreamWriteNumber(std.cd* p0, uint p1);

    /// <summary>
    /// Takes the std.dp type that IstreamConstruct returns.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void IstreamDestruct(std.dp* p0);

    /// <summary>
    /// Same parameter layout as OstreamConstruct, but for std.dp: the object, a std.dq pointer, a
    /// one-byte bool and an int.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dp* IstreamConstruct(std.dp* p0, std.dq* p1, [MarshalAs(UnmanagedType.U1)] bool p2, int p3);

    /// <summary>
    /// The int result is wider than the sbyte argument, leaving room for a value outside the 256
    /// byte values.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int StreambufPutChar(std.dq* p0, sbyte p1);
    
    /// <summary>
    /// Returns a single sbyte from the std.dr object.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte IosFill(std.dr* p0);

    /// <summary>
    /// Returns a std.dq pointer taken from a std.dr object.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dq* IosRdbuf(std.dr* p0);

    /// <summary>
    /// p2 goes through U1 as one byte; p1 is an int bit set.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void IosSetState(std.dr* p0, int p1, [MarshalAs(UnmanagedType.U1)] bool p2);

    /// <summary>
    /// Returns the stream pointer it received, like OstreamPut.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.cd* OstreamFlush(std.cd* p0);

    /// <summary>
    /// Returns void and takes only the stream.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void OstreamSuffix(std.cd* p0);

    /// <summary>
    /// Returns a std.cd pointer from a std.dr object.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.cd* IosTie(std.dr* p0);

    /// <summary>
    /// Returns an int from the std.dq object.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int StreambufQuery(std.dq* p0);
    
    /// <summary>
    /// Converts one sbyte via the std.dr object and returns an sbyte.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte IosWiden(std.dr* p0, sbyte p1);
    
    /// <summary>
    /// Counterpart in shape to StreambufPutN: a buffer and a 64-bit count, with a long result.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe long StreambufGetN(std.dq* p0, sbyte* p1, long p2);
    
    /// <summary>
    /// Both the bool parameter and the bool return use one-byte U1 marshalling.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static extern unsafe bool IstreamPrefix(std.dp* p0, [MarshalAs(UnmanagedType.U1)] bool p1);

    /// <summary>
    /// Every successful WSAStartup must be balanced by one WSACleanup. Returns 0 on success, or -1
    /// with details from WSAGetLastError.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern int WSACleanup();

    /// <summary>
    /// p2 is in/out: set it to the size of the buffer at p1 (16 for an IPv4 sockaddr_in) before the
    /// call, and it holds the filled length afterwards. Sockets are uint here, so INVALID_SOCKET
    /// arrives as 0xFFFFFFFF.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint accept(uint p0, sockaddr* p1, int* p2);

    /// <summary>
    /// p2 is the byte length of the address at p1. Returns 0, or -1 when the address or port is
    /// already in use or invalid.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int bind(uint p0, sockaddr* p1, int p2);

    /// <summary>
    /// Releases the socket handle; the uint value must not be used afterwards.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern int closesocket(uint p0);
    
    /// <summary>
    /// The argument must be EOF or a value from 0 to 255. An sbyte byte such as -23 has to become
    /// 233 before the call.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern int isdigit(int p0);

    /// <summary>
    /// Returns a hostent owned by Winsock, valid only until the next such call on the same thread,
    /// so addresses must be copied out first. Returns null on failure.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe hostent* gethostbyname(sbyte* p0);

    /// <summary>
    /// Winsock ignores p0, which is kept for Berkeley compatibility. Returns the number of ready
    /// sockets, 0 on timeout, or -1. A null timeval waits indefinitely.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int select(int p0, fd_set* p1, fd_set* p2, fd_set* p3, timeval* p4);

    /// <summary>
    /// Reverses network byte order on little-endian hosts: ntohl(0x0100007F) gives 0x7F000001.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern uint ntohl(uint p0);
    
    /// <summary>
    /// p1 is the backlog of pending connections. bind must succeed first.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern int listen(uint p0, int p1);

    /// <summary>
    /// Creates a manual-reset event that starts unsignaled; failure returns null.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* WSACreateEvent();

    /// <summary>
    /// p1 is converted to char; returns the first match or null. Searching for 0 returns the
    /// terminator's address.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* strchr(sbyte* p0, int p1);

    /// <summary>
    /// p0 holds the major version in its low byte, so version 2.2 is 0x0202 (514). Returns an error
    /// code directly, because WSAGetLastError is not usable until startup succeeds.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int WSAStartup(ushort p0, WSAData* p1);

    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint inet_addr(sbyte* p0);
    
    /// <summary>
    /// Returns whatever the thread holds at this moment. After a P/Invoke,
    /// Marshal.GetLastWin32Error gives the value captured right after that call.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern uint GetLastError();
    
    /// <summary>
    /// Takes milliseconds: 0 gives up the rest of the time slice, and 0xFFFFFFFF never returns.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void Sleep(uint p0);

    /// <summary>
    /// Links the network events in mask p2 to event p1. This switches socket p0 to non-blocking
    /// mode while the link exists.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int WSAEventSelect(uint p0, void* p1, int p2);

    /// <summary>
    /// Returns the number of bytes accepted, which can be fewer than p2, so a full write needs a
    /// loop. -1 signals an error.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int send(uint p0, sbyte* p1, int p2, int p3);

    /// <summary>
    /// p0, p1 and p2 are family, type and protocol, for example AF_INET 2, SOCK_STREAM 1 and
    /// IPPROTO_TCP 6. Failure returns 0xFFFFFFFF.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern uint socket(int p0, int p1, int p2);
    
    /// <summary>
    /// p2 is the address length, 16 for sockaddr_in. On a non-blocking socket, -1 with
    /// WSAEWOULDBLOCK (10035) means the connection is still in progress.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int connect(uint p0, sockaddr* p1, int p2);
    
    /// <summary>
    /// p1 is the buffer size in bytes. The name is null-terminated, and too small a buffer gives
    /// -1.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int gethostname(sbyte* p0, int p1);

    /// <summary>
    /// Cdecl with no arguments; the one-byte bool return is read through U1.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static extern bool NativeCheck();

    /// <summary>
    /// Returns the bytes read, 0 once the peer has closed, or -1. A read loop must stop on 0 or it
    /// repeats without end. The data is not null-terminated.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int recv(uint p0, sbyte* p1, int p2, int p3);

    /// <summary>
    /// On little-endian hosts swaps byte order: htonl(0x7F000001) gives 0x0100007F.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern uint htonl(uint p0);

    /// <summary>
    /// On little-endian hosts swaps the two bytes: port 8080 (0x1F90) becomes 0x901F, which is
    /// 36895.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern ushort htons(ushort p0);

    /// <summary>
    /// p2 is in/out. The command is an int here, so command codes with the top bit set appear
    /// negative.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int ioctlsocket(uint p0, int p1, uint* p2);

    /// <summary>
    /// Read it right after the failing Winsock call, since any later Winsock call on the thread can
    /// replace it.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern int WSAGetLastError();

    /// <summary>
    /// A buffer and a 64-bit count, returning the stream pointer it received.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dp* IstreamRead(std.dp* p0, sbyte* p1, long p2);

    /// <summary>
    /// A 64-bit offset and an int origin, returning the same std.dp pointer.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dp* IstreamSeek(std.dp* p0, long p1, int p2);
    
    /// <summary>
    /// Buffer, 64-bit capacity and an sbyte delimiter, returning the stream pointer.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dp* IstreamGetLine(std.dp* p0, sbyte* p1, long p2, sbyte p3);

    /// <summary>
    /// Returns a pointer into p0 at the first occurrence of p1, or null when p1 does not occur.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* strstr(sbyte* p0, sbyte* p1);

    /// <summary>
    /// Converts the 64-bit time at p0 to local broken-down time. The tm lives in CRT-owned storage
    /// that the next call overwrites, and null comes back for times it cannot convert.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe tm* _localtime64(long* p0);

    /// <summary>
    /// The method shares its name with the struct type; C# tells them apart by context. Returns 0
    /// on success, or -1 with errno set.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int _stat64i32(sbyte* p0, _stat64i32* p1);

    /// <summary>
    /// Treats *p0 as local time and normalizes fields in place: day 32 of January becomes February
    /// 1. Returns the 64-bit time, or -1 if it cannot be represented.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe long _mktime64(tm* p0);

    /// <summary>
    /// Returns a uint from a locale id object.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint LocaleIdValue(std.locale.id* p0);

    /// <summary>
    /// One-byte bool return. True means the facet performs no conversion.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static extern unsafe bool CodecvtAlwaysNoConv(std.codecvt_base* p0);

    /// <summary>
    /// The caller provides p1 as storage for the result, and a pointer of that type is returned.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dm* IstreamTell(std.dp* p0, std.dm* p1);

    /// <summary>
    /// A 64-bit count and an int, returning the stream pointer.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.dp* IstreamIgnore(std.dp* p0, long p1, int p2);
    
    /// <summary>
    /// p2 to p4 are the source start, end and a slot for how far reading got; p5 to p7 do the same
    /// for the destination. The int return is the native status.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int CodecvtIn(std.cv* p0, _Mbstatet* p1, sbyte* p2, sbyte* p3, sbyte** p4, sbyte* p5, sbyte* p6, sbyte** p7);

    /// <summary>
    /// Same layout as CodecvtIn, with the source and destination triples in the same positions.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int CodecvtOut(std.cv* p0, _Mbstatet* p1, sbyte* p2, sbyte* p3, sbyte** p4, sbyte* p5, sbyte* p6, sbyte** p7);

    /// <summary>
    /// Shares the GetBufferPointer signature.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer8(std.dq* p0);

    /// <summary>
    /// Shares the GetBufferPointer signature.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe sbyte* GetBufferPointer9(std.dq* p0);

    /// <summary>
    /// Takes only a destination triple, start, end and progress slot, after the state.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int CodecvtUnshift(std.cv* p0, _Mbstatet* p1, sbyte* p2, sbyte* p3, sbyte** p4);

    /// <summary>
    /// Takes two triples of begin pointer, next pointer and int count, each passed by address so
    /// the native object can keep referring to them; that storage must outlive the object.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void StreambufInit(std.dq* p0, sbyte** p1, sbyte** p2, int* p3, sbyte** p4, sbyte** p5, int* p6);

    /// <summary>
    /// Single-argument overload, chosen when no external pointers are passed.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void StreambufInit(std.dq* p0);

    /// <summary>
    /// The caller supplies locale storage as p1, and a pointer of that type returns.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.ThisCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.locale* StreambufGetLocale(std.dq* p0, std.locale* p1);

    /// <summary>
    /// Cdecl; p0 is an out-slot for a facet pointer, and the uint result comes back separately.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint CodecvtGetCategory(std.locale.facet** p0, std.locale* p1);

    /// <summary>
    /// Fills three out-parameters with addresses tied to the file stream's buffer.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int _get_stream_buffer_pointers(_iobuf* p0, sbyte*** p1, sbyte*** p2, int** p3);

    /// <summary>
    /// p2 is SEEK_SET 0, SEEK_CUR 1 or SEEK_END 2. The 64-bit offset reaches positions beyond 2 GB.
    /// Returns 0 on success.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int _fseeki64(_iobuf* p0, long p1, int p2);
    
    /// <summary>
    /// Returns non-zero on success. An existing directory gives 0 with ERROR_ALREADY_EXISTS, so 0
    /// alone does not mean the directory is absent. Only the last path component is created.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int CreateDirectoryA(sbyte* p0, _SECURITY_ATTRIBUTES* p1);

    /// <summary>
    /// Restores a position captured by fgetpos; p1 points to a 64-bit value.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int fsetpos(_iobuf* p0, long* p1);

    /// <summary>
    /// Pushes back one character; only one pushback is guaranteed. Passing EOF (-1) fails and
    /// leaves the stream unchanged.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int ungetc(int p0, _iobuf* p1);

    /// <summary>
    /// Must be called after the stream is opened and before any other operation on it. p3 is the
    /// buffer size as uint.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int setvbuf(_iobuf* p0, sbyte* p1, int p2, uint p3);

    /// <summary>
    /// Stores the current position into the 64-bit value at p1 for later use with fsetpos.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int fgetpos(_iobuf* p0, long* p1);

    /// <summary>
    /// Returns the address of the calling thread's errno, so reading it right after a failing CRT
    /// call gives that call's code.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int* _errno();

    /// <summary>
    /// Returns whole elements written, not bytes: 3 elements of 4 bytes written fully returns 3. A
    /// smaller count means an error.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint fwrite(void* p0, uint p1, uint p2, _iobuf* p3);

    /// <summary>
    /// Holds the stream's lock so several CRT calls act as one unit. Each lock needs a matching
    /// _unlock_file on the same thread, or other threads using the stream block.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void _lock_file(_iobuf* p0);

    /// <summary>
    /// Releases the lock taken by _lock_file on the same stream.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void _unlock_file(_iobuf* p0);
    
    /// <summary>
    /// p2 holds flags; MOVEFILE_REPLACE_EXISTING (1) allows overwriting, and without it an existing
    /// target makes the call fail. Returns non-zero on success.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int MoveFileExA(sbyte* p0, sbyte* p1, uint p2);

    /// <summary>
    /// Unlike the noreturn variant, this can return to the caller if the installed handler returns.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void _invalid_parameter_noinfo();

    /// <summary>
    /// Returns the byte widened to 0–255, or EOF (-1) at end or on error. That is why the result is
    /// int rather than sbyte.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int fgetc(_iobuf* p0);
    
    /// <summary>
    /// Returns a file stream pointer from a name and two int arguments; fclose ends that stream.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe _iobuf* OpenFile(sbyte* p0, int p1, int p2);

    /// <summary>
    /// Takes no arguments and returns a locale implementation pointer.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe std.locale._Locimp* LocaleInit();

    /// <summary>
    /// Takes an int argument and returns nothing.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void LockAcquire(int p0);

    /// <summary>
    /// Same shape as LockAcquire.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void LockRelease(int p0);

    /// <summary>
    /// Flushes and closes the stream. The pointer must not be used again afterwards, even when EOF
    /// is returned.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int fclose(_iobuf* p0);

    /// <summary>
    /// Writes pending output for p0 and returns 0 or EOF. A null argument flushes every output
    /// stream.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int fflush(_iobuf* p0);

    /// <summary>
    /// Deletes a named file. Returns 0, or -1 with errno set.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int unlink(sbyte* p0);

    /// <summary>
    /// Writes p0 as an unsigned char, so 321 is written as 65 ('A'). Returns the character or EOF.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int fputc(int p0, _iobuf* p1);
    
    /// <summary>
    /// The initial count p1 must lie in 0..p2, with p2 positive, or null is returned. An existing
    /// named semaphore is opened instead, and GetLastError gives ERROR_ALREADY_EXISTS.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* CreateSemaphoreA(_SECURITY_ATTRIBUTES* p0, int p1, int p2, sbyte* p3);

    /// <summary>
    /// Each handle from CreateMutexA, CreateSemaphoreA and similar calls needs exactly one close.
    /// Returns non-zero on success.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int CloseHandle(void* p0);

    /// <summary>
    /// p1 is milliseconds, and 0xFFFFFFFF waits forever. Returns 0 when signaled, 258 on timeout,
    /// 0x80 for an abandoned mutex, or 0xFFFFFFFF on failure.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint WaitForSingleObject(void* p0, uint p1);

    /// <summary>
    /// Adds p1 to the count. A release that would exceed the maximum fails and leaves the count
    /// unchanged. p2 receives the previous count and may be null.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int ReleaseSemaphore(void* p0, int p1, int* p2);

    /// <summary>
    /// Only the owning thread can release it, and a thread that acquired it twice must release it
    /// twice.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int ReleaseMutex(void* p0);

    /// <summary>
    /// A non-zero p1 makes the caller the initial owner. If named mutex p2 already exists, that
    /// mutex is returned without ownership and GetLastError reports ERROR_ALREADY_EXISTS.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* CreateMutexA(_SECURITY_ATTRIBUTES* p0, int p1, sbyte* p2);
    
    /// <summary>
    /// Closes an event from WSACreateEvent. It must not be waited on afterwards.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int WSACloseEvent(void* p0);

    /// <summary>
    /// These events are manual-reset, so a signaled event stays signaled until this call, and
    /// without it the next wait returns at once.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int WSAResetEvent(void* p0);

    /// <summary>
    /// Waits on p0 events at p1 (at most 64); a non-zero p2 waits for all of them. Returns the
    /// index of the signaled event, such as 1 for the second entry, or 258 on timeout.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe uint WSAWaitForMultipleEvents(uint p0, void** p1, int p2, uint p3, int p4);

    /// <summary>
    /// Returns seconds since the Unix epoch in a 32-bit int, also stored at p0 when non-null. The
    /// range ends after 2147483647 seconds.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int _time32(int* p0);

    /// <summary>
    /// Blocks until the box is closed, then returns the id of the pressed button (1 for OK) or 0 on
    /// failure. p3 combines button and icon flags.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.StdCall, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int MessageBoxA(HWND__* p0, sbyte* p1, sbyte* p2, uint p3);

    /// <summary>
    /// Runs exit handlers and static destructors, flushes streams and ends the process; it does not
    /// return.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void exit(int p0);

    /// <summary>
    /// Returns null when p0 bytes cannot be provided. The memory contents are unspecified.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* malloc(uint p0);

    /// <summary>
    /// p0 receives the converted count including the terminator; p2 is the size of p1 in bytes and
    /// p4 the maximum to convert. A too-small buffer makes it fail instead of truncating.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int wcstombs_s(uint* p0, sbyte* p1, uint p2, char* p3, uint p4);

    /// <summary>
    /// Performs a run-time type cast. For a pointer cast (p4 zero) null means the object is not of
    /// the target type, and a non-zero p4 makes a failed cast throw.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* __RTDynamicCast(void* p0, int p1, void* p2, void* p3, int p4);

    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern unsafe void* _getFiberPtrId();

    /// <summary>
    /// Runs exit handlers and flushes streams, like exit, but returns to the caller without ending
    /// the process.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void _cexit();

    /// <summary>
    /// Ends the process at once, without exit handlers or flushing.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void abort();

    /// <summary>
    /// Sets the value the /GS buffer checks compare against. It has to run before any function
    /// using that check is entered, or the check would fail on return.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged)]
    internal static extern void __security_init_cookie();

    /// <summary>
    /// Takes exception pointers and returns an int.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern unsafe int __FrameUnwindFilter(_EXCEPTION_POINTERS* p0);

    /// <summary>
    /// Calls the current terminate handler, which aborts by default; it does not return.
    /// </summary>
    [DllImport("", EntryPoint = "", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
    [SuppressUnmanagedCodeSecurity]
    [MethodImpl(MethodImplOptions.Unmanaged)]
    internal static extern void terminate();
}
