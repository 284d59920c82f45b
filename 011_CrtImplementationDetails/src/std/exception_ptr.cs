using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace std
{
	// STRUCT exception_ptr
	[StructLayout(LayoutKind.Sequential, Size = 8)]
	[NativeCppClass]
	unsafe internal struct exception_ptr
	{
		// operator=

		[SpecialName]
		static unsafe public void rf(exception_ptr* A_0, exception_ptr* A_1)
		{
			// Copies the exception held by A_1 into A_0 through native code.
			Module1.__ExceptionPtrCopy((void*)A_0, (void*)A_1);
		}

		// destructor

		[SpecialName]
		static unsafe public void rg(exception_ptr* A_0)
		{
			// Releases the exception reference held by A_0 through native code.
			Module1.__ExceptionPtrDestroy((void*)A_0);
		}
	}
}
