using System;
using System.Collections.Generic;
using System.Threading;

namespace SimSupport {
	/// <summary>
	/// Static bridge between native simulation code and managed instances, looked up by integer
	/// instance id.
	/// </summary>
	public class SimPrimitives
	{
		public delegate void DInjectEvent(ref ValueType RetValue, ref String TheEvent, ref SimStringArray Params, ref object TheInstance);
		public delegate void DSetAttribute(ref ValueType RetValue, ref String Name, ref String Value, ref object TheInstance);
		public delegate void DGetAttribute(ref ValueType RetValue, ref String Name, ref String Value, ValueType BufLen, ref object TheInstance);
		public enum NotifyEnum
		{
			SENTER,
			SEXIT,
			TRANSITION,
			SEVENT,
			CREATE,
			DESTROY
		};


		private class SimInstanceRecord
		{
			/// <summary>
			/// Ids start at 1 and only grow, so each record gets a distinct id for the life of the
			/// process.
			/// </summary>
			static private int MaxInstanceId = 1;
			private int InstanceId;
			private Object Obj;

			public DInjectEvent Inject;
			public DGetAttribute AtrGet;
			public DSetAttribute AtrSet;

			public SimInstanceRecord(Object PObj)
			{
				Obj = PObj;
				InstanceId = MaxInstanceId++;
			}
			public Object GetInstance()
			{
				return Obj;
			}
			public int GetInstanceId()
			{
				return InstanceId;
			}
		};

		private class InjectEventRecord
		{
			public String TheEvent;
			public SimStringArray TheParams;
			public Object TheInstance;
			public DInjectEvent Inject;
		};


		/// <summary>
		/// Instances maps an object to its record and InstancesById maps an id to its record;
		/// native callbacks use the id.
		/// </summary>
		private static Dictionary<object, SimInstanceRecord> Instances = new Dictionary<object, SimInstanceRecord>();
		private static Dictionary<int, SimInstanceRecord> InstancesById = new Dictionary<int, SimInstanceRecord>();
		
		public static String NullString = null;

		private static List<InjectEventRecord> InjectRequests = new List<InjectEventRecord>();
		private static Semaphore CntSem = null;

		static SimPrimitives()
		{
			// Counts queued inject requests, up to 1000; each WaitOne success consumes one entry
			// from InjectRequests.
			CntSem = new Semaphore(0, 1000);
		}

		public static bool TimersPaused()
		{
			// The native call returns nonzero while timers are paused.
			return (0 != Module1.TimersPausedC());
		}
		
		static private bool SimInitializeDone = false;
		static private bool SimAnimationActive = false;
		public static void RtsUnregister(Object Obj)
		{
			SimInstanceRecord Rec; ;

			// Native code is told only while animation is active, and only for objects that have a
			// record.
			if( SimAnimationActive)
			{
				Rec = null;
				if (Instances.TryGetValue(Obj, out Rec))
				{
					Module1.RtsUnregisterC(Rec.GetInstanceId());
				}
			}
		}
		/// <summary>
		/// HowLong is in seconds, so 2.5 gives a 2500 ms wait; on timeout nothing is delivered.
		/// </summary>
		public static void WaitUntil(ValueType HowLong)
		{
			InjectEventRecord InjectRequest;

			if (CntSem.WaitOne((int)((Single)HowLong * 1000.0)))
			{
				// Requests are taken oldest first, one per semaphore signal.
				InjectRequest = InjectRequests[0];
				InjectRequests.Remove(InjectRequest);

				ValueType intres = null;
				// The delegate's return value is ignored here.
				InjectRequest.Inject(ref intres, ref InjectRequest.TheEvent, ref InjectRequest.TheParams, ref InjectRequest.TheInstance);
			}
		}
		/// <summary>
		/// Returns 0 when the id is unknown; otherwise returns the delegate's result, which must be
		/// a boxed int or the cast throws.
		/// </summary>
		unsafe public static int InjectFromC(int InstanceId, sbyte* Event, int NumParams, sbyte** Params)
		{
			SimInstanceRecord Rec;
			int TheRes = 0;
			String EvtStr = "";
			SimStringArray Strings = null;
			ValueType intres = null;

			SimInstanceRecord TheRec = null;
			InstancesById.TryGetValue(InstanceId, out TheRec);
			Rec = TheRec;
			if (TheRec!=null )
			{
				EvtStr = new string(Event);
				Strings = new SimStringArray();
				// Copies the NumParams native strings into managed strings before the managed
				// handler runs.
				Strings.LoadFrom(Params, NumParams);

				intres = null;
				var obj = Rec.GetInstance();
				Rec.Inject(ref intres, ref EvtStr, ref Strings, ref obj);
				TheRes = (int) intres;
			}
			return TheRes;
		}
		unsafe public static int SetAttributeFromC(int InstanceId, sbyte* Name, sbyte* Value)
		{
			SimInstanceRecord Rec;
			int TheRes = 0;
			String AtrName = "";
			String AtrValue;
			ValueType intres = null;
			AtrValue= null;
			SimInstanceRecord TheRec = null;

			InstancesById.TryGetValue(InstanceId, out TheRec);
			Rec = TheRec;
			if (TheRec!=null ) 

			{
				// Both pointers must be null-terminated strings; they are copied to managed
				// strings before the setter runs.
				AtrName = new string(Name);
				AtrValue = new string(Value);

				intres = null;
				var obj = Rec.GetInstance();
				Rec.AtrSet(ref intres, ref AtrName, ref AtrValue, ref obj);
				TheRes = (int)intres;
			}
			return TheRes;
		}
		unsafe public static int GetAttributeFromC(int InstanceId, sbyte* Name, sbyte* Value, int BufLen)
		{
			SimInstanceRecord Rec;
			int TheRes = 0;
			String AtrName;
			String AtrValue = null;
			ValueType intres = null;
			ValueType tmpBufLen = null;;

			AtrName = null;

			SimInstanceRecord TheRec = null;
			InstancesById.TryGetValue(InstanceId, out TheRec);
			Rec = TheRec;
			if (TheRec!=null ) 
			{

				// A zero buffer length skips the getter and returns 0.
				if (BufLen != 0)
				{
					AtrName = new string(Name);
					AtrValue = new string(Value);

					intres = null;
					// The length is boxed because the delegate takes it as a ValueType.
					tmpBufLen = BufLen;
					var obj = Rec.GetInstance();
					Rec.AtrGet(ref intres, ref AtrName, ref AtrValue, tmpBufLen, ref obj);
					TheRes = (int)intres;
				}
			}

			return TheRes;
		}

		private static void Lock()
		{

		}

		private static void UnLock()
		{

		}
		private static SimInstanceRecord GetInstanceRecord(int InstanceId)
		{
			SimInstanceRecord Rec = null;
			InstancesById.TryGetValue(InstanceId, out Rec);
			return Rec;
		}
	}
}
