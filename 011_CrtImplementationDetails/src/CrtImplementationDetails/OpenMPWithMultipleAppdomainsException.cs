using System;
using System.Runtime.Serialization;

namespace CrtImplementationDetails
{
	// CLASS OpenMPWithMultipleAppdomainsException
	[Serializable()]
	internal class OpenMPWithMultipleAppdomainsException : Exception
	{	// exception for OpenMP initialized in multiple appdomains
		/// <summary>
		/// Deserialization constructor, needed so the exception can cross appdomain boundaries.
		/// </summary>
		protected OpenMPWithMultipleAppdomainsException(
			SerializationInfo info, StreamingContext context)
			: base(info, context)
		{	// construct by deserializing
		}

		/// <summary>
		/// Raised when OpenMP is initialized in more than one appdomain.
		/// </summary>
		public OpenMPWithMultipleAppdomainsException()
		{
		}
	}
}
