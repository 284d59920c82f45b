/*
 * Keeps a registry of state-machine instances and routes calls from native code back into them.
 * RtsNotifySynchronous records an instance with its inject, get-attribute and set-attribute
 * callbacks under an integer id. InjectFromC, SetAttributeFromC and GetAttributeFromC look that id
 * up, turn the incoming C strings into managed strings, call the matching callback and return the
 * int it leaves in RetValue. WaitUntil blocks on a semaphore for a number of seconds and, when
 * signalled, runs the oldest queued inject request. The registry and the queue are static and
 * shared by all callers.
 */
using System;
using System.Collections.Generic;
using System.Threading;

namespace SimSupport {
	public class SimPrimitives
	{
		/// <summary>
		/// Arguments are passed by ref so the callee can write back; RetValue must come back as a
		/// boxed int, since the FromC methods unbox it with an (int) cast.
		/// </summary>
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
			DESTROY,
			// the names that the generated state machines of the simulators notify with
			Action, ActionExecuted, ActionText, BeginTransition, Behaviour, Completing, Constructor,
			CPxNotifyCreate, CPxNotifyEnter, CPxNotifyExit, CPxNotifyRaise, CREATED, Debug, Default,
			DefaultEntered, DefaultExited, Do, DoEnter, DoExit, DoRegister, DoTransition, EInitialize,
			ENotify, ENotifyEnter, ENotifyExit, Enter, Entered, EnterHierarchy, Entering, EnterState,
			ENTER_SCLASS, ENTER_SSTATE, ENTER_STATE, Entry, EnumEnterState, EnumExitState, EnumInjectEvent,
			EnumSendEvent, EstablishAssociation, EventSend, EvRTSInitializeModule, Exit, Exited, Exiting,
			ExitState, EXIT_SSTATE, EXIT_STATE, FiredTransition, FlowIntoState, FlowOutOfState,
			GlobalInitialization, I, Info, Init, InitContext, INITIALIZE, InitializeStart, Initializing,
			Inject, InjectEvent, Internal, IsRtsObjectConstructionEnd, IsRtsTransitionTaken, LeaveState,
			LOG_SEQUENCE, ltEnterComponent, ltEnterState, ltExitState, ltTransStart, NotifyAction, NotifyCD,
			NotifyClassDefinition, NotifyCreate, NotifyEnter, NotifyEnterState, NotifyEntry,
			NotifyEnumCreate, NotifyEnumEnterState, NotifyEnumExitState, NotifyEnumTransition,
			NotifyEnum_Entry, NotifyEnum_Exit, NotifyEnum_QueueCreate, NotifyEnum_Transition, NotifyEvent,
			NotifyExecute, NotifyExecuteTransition, NotifyExit, NotifyExitState, NotifyExt, NotifyingNow,
			NotifyingSync, NotifyInitialization, NotifyInitialState, notifyInject, NotifyInstantiation,
			NotifyOO, NotifyPM, NotifyPO, NotifyRegister, NotifySimInitialize, NotifySO,
			NotifyStateEntryBegin, NotifyStateExitBegin, NotifyTransition, NotifyTransitionBegin,
			Notify_EnterState, Notify_EnterTransition, Notify_ExitState, NtfcnsmClassEntered,
			NtfcnsmStateEntered, NtfcnsmStateExited, NtfcnsmTransitionFired, NtyCreateInstance,
			NtyEnterState, NtyExitState, NtyTransition, Null, OnEnter, OnExit, OnStart, PostCheck, R,
			Register, RtsActionNotifyEnum, RtsCall, RtsClassAttributes, RtsClassCreated, RtsCreateObject,
			RtsEnter, RtsEnterNotifyEnum, RtsEnterState, RtsENTER_BASIC_STATE, RtsEXECUTE_TRANSITION,
			RtsExit, RtsExitNotifyEnum, RtsExitState, RtsEXIT_BASIC_STATE, RtsInitialization,
			RtsInjectedEvent, RtsInjection, RtsNotifyAction, RtsNotifyActionEnter, RtsNotifyBegin,
			RtsNotifyClassInstanceBegin, RtsNotifyEnd, RtsNotifyEnterState, RtsNotifyEnum_CLASS_CREATED,
			RtsNotifyEnum_ENTER, RtsNotifyEnum_ENTER_STATE, RtsNotifyEnum_EXIT, RtsNotifyEnum_EXIT_STATE,
			RtsNotifyEnum_INJECT, RtsNotifyEnum_TRANS, RtsNotifyEnum_TRANSITION, RtsNotifyEvent,
			RtsNotifyExitState, RtsNotifyRegistration, RtsNotifySimInitialize, RtsNotifyState,
			RtsNotifyStateEnter, RtsNotifyStateExit, RtsNotifyTransition, RtsNotify_Enter,
			RtsNotify_EnterState, RtsNotify_Exit, RtsNotify_ExitState, RtsNotify_InitialAction,
			RtsNotify_Register, RtsNotify_Transition, RtsNotify_TransitionAction, RtsOperationEnter,
			RtsOperationExit, RtsOperationStep, RtsPreDefault, RtsPreSaveState, RtsRegisterNotifyEnum,
			RtsREGISTER_TARGET_OBJECT, RtsRunToCompletionStep, RtsStartTransition, RtsState, RtsState_Enter,
			RtsState_Exit, RtsTakeTransitionAction, RtsTransition, RtsTransitions, RtsTransitionsObserver,
			RunToCompletion, RunToCompletionStep, S, SimNotifyActivity, SimNotifyActivityEnd,
			SimNotifyAtomicEntry, SimNotifySetAttribute, SingleStep, SMInitialize, StartProcedural,
			StateEnter, STATEENTERED, StateExit, STATEEXITED, Step, Synchronous_Instance_Creation, T,
			TargetStateTaken, TraceEnter, TransitionEnd, TransitionTaken, TRANSITIONTRIGGERED, _dEnter,
			_dExit, _dInitialize, _dInternalTransition
		};


		private class SimInstanceRecord
		{
			/// <summary>
			/// Shared id counter: the first record gets 1 and the next gets 2, so no record gets id
			/// 0 from it.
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
		/// Two views of the same records: by instance object, using its Equals and GetHashCode, and
		/// by id so native callers can pass a plain int. GetOrCreateRecord adds to both together.
		/// </summary>
		private static Dictionary<object, SimInstanceRecord> Instances = new Dictionary<object, SimInstanceRecord>();
		private static Dictionary<int, SimInstanceRecord> InstancesById = new Dictionary<int, SimInstanceRecord>();
		
		public static String NullString = null;

		/// <summary>
		/// Pending injections consumed by WaitUntil, oldest at index 0.
		/// </summary>
		private static List<InjectEventRecord> InjectRequests = new List<InjectEventRecord>();
		/// <summary>
		/// Counts queued requests. It starts at 0, so a wait blocks until it is released, and it
		/// can count up to 1000.
		/// </summary>
		private static Semaphore CntSem = null;

		static SimPrimitives()
		{
			CntSem = new Semaphore(0, 1000);
		}

		public static bool TimersPaused()
		{
			// Any non-zero value from Module1.TimersPausedC means paused.
			return (0 != Module1.TimersPausedC());
		}
		
		static private bool SimInitializeDone = false;
		static private bool SimAnimationActive = false;
		static private String SimModelId = null;

		/// <summary>
		/// Called by every state machine before it notifies. The native half it set up is gone (see
		/// Module1), so it only marks the simulation initialised.
		/// </summary>
		public static void SimInitialize()
		{
			SimInitializeDone = true;
		}

		/// <summary>
		/// The model the state machines belong to, for the animation side.
		/// </summary>
		public static void SimSetModelId(String ModelId)
		{
			SimModelId = ModelId;
		}

		/// <summary>
		/// Returns the existing record for Obj, or creates one with a fresh id and adds it to both
		/// dictionaries. Repeated notifications for one instance therefore reuse one id. A null Obj
		/// throws, because Dictionary keys may not be null.
		/// </summary>
		private static SimInstanceRecord GetOrCreateRecord(Object Obj)
		{
			SimInstanceRecord Rec = null;
			if (!Instances.TryGetValue(Obj, out Rec))
			{
				Rec = new SimInstanceRecord(Obj);
				Instances.Add(Obj, Rec);
				InstancesById.Add(Rec.GetInstanceId(), Rec);
			}
			return Rec;
		}

		/// <summary>
		/// Tells the animation side what a state machine did (entered, exited, took a transition ...).
		/// The animation side is the native half, which is gone (see Module1), and SimAnimationActive
		/// is never set, so there is nobody to tell.
		/// </summary>
		public static void RtsNotify(Object Obj, NotifyEnum What, String WithState, ValueType NewState = null, String WithName = null)
		{
		}

		/// <summary>
		/// Registers the instance with its inject / get / set callbacks, so that InjectFromC,
		/// GetAttributeFromC and SetAttributeFromC reach it by its id, then notifies as RtsNotify does.
		/// </summary>
		public static void RtsNotifySynchronous(Object Obj, NotifyEnum What, String WithState, ValueType NewState, String WithName, DInjectEvent InjectDelagate, DGetAttribute AttributeDelegate, DSetAttribute SetAttributeDelegate)
		{
			// Each call replaces the stored callbacks, so the latest registration for an instance
			// wins.
			SimInstanceRecord Rec = GetOrCreateRecord(Obj);
			Rec.Inject = InjectDelagate;
			Rec.AtrGet = AttributeDelegate;
			Rec.AtrSet = SetAttributeDelegate;
			RtsNotify(Obj, What, WithState, NewState, WithName);
		}
		public static void RtsUnregister(Object Obj)
		{
			SimInstanceRecord Rec;

			// Native code is told to drop the id only while animation is active; the managed
			// records stay in both dictionaries either way.
			if( SimAnimationActive)
			{
				if (Instances.TryGetValue(Obj, out Rec))
				{
					Module1.RtsUnregisterC(Rec.GetInstanceId());
				}
			}
		}
		public static void WaitUntil(ValueType HowLong)
		{
			InjectEventRecord InjectRequest;

			// HowLong is in seconds and is truncated to milliseconds: 0.25 becomes 250 and 1.9999
			// becomes 1999. On timeout nothing runs.
			if (CntSem.WaitOne((int)(Convert.ToDouble(HowLong) * 1000.0)))
			{
				// The semaphore count must match the number of queued requests, or index 0 may be
				// absent.
				InjectRequest = InjectRequests[0];
				InjectRequests.Remove(InjectRequest);

				ValueType intres = null;
				// The request's own fields are passed by ref, so the callback can change them in
				// the record; its result is discarded.
				InjectRequest.Inject(ref intres, ref InjectRequest.TheEvent, ref InjectRequest.TheParams, ref InjectRequest.TheInstance);
			}
		}
		unsafe public static int InjectFromC(int InstanceId, sbyte* Event, int NumParams, sbyte** Params)
		{
			SimInstanceRecord Rec;
			int TheRes = 0;
			String EvtStr = "";
			SimStringArray Strings = null;
			ValueType intres = null;

			// For an unknown id Rec stays null and the method returns 0 without calling anything.
			InstancesById.TryGetValue(InstanceId, out Rec);
			if (Rec!=null )
			{
				// new string(sbyte*) reads up to the first zero byte using the system default code
				// page, so Event must be non-null and zero-terminated.
				EvtStr = new string(Event);
				Strings = new SimStringArray();
				// With NumParams 0 the callback gets an empty list.
				Strings.LoadFrom(Params, NumParams);

				var obj = Rec.GetInstance();
				Rec.Inject(ref intres, ref EvtStr, ref Strings, ref obj);
				// The cast throws if the callback left anything other than a boxed int.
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

			InstancesById.TryGetValue(InstanceId, out Rec);
			if (Rec!=null ) 

			{
				AtrName = new string(Name);
				// The callback gets both strings by ref, but changes it makes to them are not
				// passed back to native code.
				AtrValue = new string(Value);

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

			AtrName = null;

			InstancesById.TryGetValue(InstanceId, out Rec);
			if (Rec!=null ) 
			{

				// A zero-length buffer has no room even for the terminator, so the method returns
				// 0 without reading Name or calling back.
				if (BufLen != 0)
				{
					AtrName = new string(Name);
					// The buffer's current text is handed to the callback as the starting value.
					AtrValue = new string(Value);

					var obj = Rec.GetInstance();
					Rec.AtrGet(ref intres, ref AtrName, ref AtrValue, BufLen, ref obj);
					// If the callback sets the value to null, the buffer is left unchanged.
					if (AtrValue != null)
					{
						byte[] ValBytes = System.Text.Encoding.Default.GetBytes(AtrValue);
						// Room is kept for the terminating zero. With BufLen 4 and a value of 5
						// bytes, n is 3, so 3 bytes are copied and Value[3] becomes 0. Longer
						// values are cut, not rejected.
						int n = Math.Min(ValBytes.Length, BufLen - 1);
						for (int i = 0; i < n; i++)
							Value[i] = (sbyte)ValBytes[i];
						Value[n] = 0;
					}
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
