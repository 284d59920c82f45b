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
		static unsafe public void Assign(exception_ptr* Target, exception_ptr* Source)
		{
			// Copies the exception held by Source into Target through native code.
			Module1.__ExceptionPtrCopy(Target, Source);
		}

		// destructor

		[SpecialName]
		static unsafe public void Destroy(exception_ptr* Target)
		{
			// Releases the exception reference held by Target through native code.
			Module1.__ExceptionPtrDestroy(Target);
		}
	}
}
