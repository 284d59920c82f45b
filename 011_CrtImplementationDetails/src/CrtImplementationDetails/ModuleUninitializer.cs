/*
 * Collects cleanup handlers and runs them when the current AppDomain unloads or the process exits.
 * The single instance, built by the static constructor, subscribes SingletonDomainUnload to both
 * events. AddHandler pushes onto the underlying Stack and SingletonDomainUnload invokes every
 * pushed handler. Both take the same static lock, so no handler can be added while handlers are
 * running.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using System.Security;
using System.Threading;

namespace CrtImplementationDetails
{
	internal class ModuleUninitializer : Stack
	{
		// add a handler
		[SecuritySafeCritical]
		internal void AddHandler(EventHandler handler)
		{
			bool lockTaken = false;
			RuntimeHelpers.PrepareConstrainedRegions();
			try
			{
				RuntimeHelpers.PrepareConstrainedRegions();
				// lockTaken becomes true only once the lock is held, so the finally block releases
				// it only then.
				Monitor.Enter(@lock, ref lockTaken);
				RuntimeHelpers.PrepareDelegate(handler);
				this.Push(handler);
			}
			finally
			{
				if (lockTaken)
					Monitor.Exit(@lock);
			}
		}

		[SecurityCritical]
		static ModuleUninitializer()
		{
			_ModuleUninitializer = new ModuleUninitializer();
		}
		[SecuritySafeCritical]
		private ModuleUninitializer()
		{
			EventHandler handler = new EventHandler(SingletonDomainUnload);
			AppDomain.CurrentDomain.DomainUnload += handler;
			AppDomain.CurrentDomain.ProcessExit += handler;
		}


		[PrePrepareMethod]
		

		[SecurityCritical]
		private void SingletonDomainUnload(Object source,
			EventArgs arguments)
		{
			bool lockTaken = false;
			RuntimeHelpers.PrepareConstrainedRegions();
			try
			{
				RuntimeHelpers.PrepareConstrainedRegions();
				Monitor.Enter(@lock, ref lockTaken);
				IEnumerator enumerator;
				enumerator = GetEnumerator();
				try
				{
					// A Stack enumerates from its top, so the most recently added handler runs
					// first.
					while (enumerator.MoveNext())
						((EventHandler)(enumerator.Current))(source, arguments);
				}
				finally
				{
					IDisposable disposable = enumerator as IDisposable;
					if (disposable != null)
						disposable.Dispose();
				}
			}
			finally
			{
				if (lockTaken)
					Monitor.Exit(@lock);
			}
		}

		internal static ModuleUninitializer _ModuleUninitializer;
		private static Object @lock = new Object();
	}
}
