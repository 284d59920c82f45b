Imports System.Math
Imports SMSupport
Imports SyVBFunctionAdapter
Imports SySimFWK
Imports SysimProjectBase

Namespace NEW_LS_Components
<System.ComponentModel.ToolboxItem(False)>
Partial Public Class F_Detect_Input_Channel_State
Implements SMQueued
#Region "State machine(s)"
#Region "F_Detect_Input_Channel_State machine"
#End Region
#End Region

#Region "Attributes"
    ''' <summary>
    ''' Each ChgFlg field is paired with a ChgFlgLast field of the same number.
    ''' </summary>
    Private ChgFlgLast28 As Boolean
    ''' <summary>
    ''' The 28 numbered flag pairs are declared in no numeric order, and that order has no effect on
    ''' behaviour; as Boolean fields they all start False, so at construction each ChgFlg equals its
    ''' ChgFlgLast partner.
    ''' </summary>
    Private ChgFlg28 As Boolean
    Private ChgFlgLast20 As Boolean
    Private ChgFlg20 As Boolean
    Private ChgFlgLast22 As Boolean
    Private ChgFlg22 As Boolean
    Private ChgFlgLast19 As Boolean
    Private ChgFlg19 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast15 As Boolean
    Private ChgFlg15 As Boolean
    Private ChgFlgLast24 As Boolean
    Private ChgFlg24 As Boolean
    Private ChgFlgLast18 As Boolean
    Private ChgFlg18 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast13 As Boolean
    Private ChgFlg13 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast21 As Boolean
    Private ChgFlg21 As Boolean
    Private ChgFlgLast23 As Boolean
    Private ChgFlg23 As Boolean
    Private ChgFlgLast25 As Boolean
    Private ChgFlg25 As Boolean
    Private ChgFlgLast12 As Boolean
    Private ChgFlg12 As Boolean
    Private ChgFlgLast27 As Boolean
    Private ChgFlg27 As Boolean
    Private ChgFlgLast11 As Boolean
    Private ChgFlg11 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast14 As Boolean
    Private ChgFlg14 As Boolean
    Private ChgFlgLast16 As Boolean
    Private ChgFlg16 As Boolean
    Private ChgFlgLast26 As Boolean
    Private ChgFlg26 As Boolean
    Private ChgFlgLast17 As Boolean
    Private ChgFlg17 As Boolean
    ''' <summary>
    ''' Const makes TickDivider a compile-time value that every instance shares and nothing can
    ''' change at run time; as a Single, 0.05F is stored only approximately in binary, so products
    ''' or quotients built from it can carry small rounding errors.
    ''' </summary>
    Const TickDivider As Single = 0.05F
    ''' <summary>
    ''' At class level Dim declares a Private instance field, so each component gets its own
    ''' OperatedStates, starting as an empty string rather than Nothing.
    ''' </summary>
    Dim OperatedStates As String = ""
    ''' <summary>
    ''' False until set, since Boolean fields start out False.
    ''' </summary>
    Dim SMStarted As Boolean
    ''' <summary>
    ''' Protected makes Sender reachable from derived classes as well; typed As Object, it must be
    ''' cast before its members can be used under Option Strict On.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Created with each instance, so no two components share a queue.
    ''' </summary>
    Dim TheQueue As F_Detect_Input_Channel_StateSMQueue = New F_Detect_Input_Channel_StateSMQueue
#End Region

#Region "Methods"

#Region "CallBacks For Timer(s)"
  
    ''' <summary>
    ''' Shared trampoline that forwards a timer expiry to the given instance's handler of the same
    ''' name; every timer callback below follows this pattern.
    ''' </summary>
    Private Shared Sub RtsSWITCHED_ON_Timer1_CallBack(ByRef pInstance As F_Detect_Input_Channel_State)
        ' The body never reassigns pInstance, so ByRef changes nothing for the caller here; being
        ' Shared, the method has no instance of its own, and a Nothing argument raises a
        ' NullReferenceException at this call.
        pInstance.RtsSWITCHED_ON_Timer1()
    End Sub
  
    ''' <summary>
    ''' Each of the eight callbacks pairs one timer with one instance handler, named after a state,
    ''' with _1 and _2 suffixes marking further variants.
    ''' </summary>
    Private Shared Sub RtsSWITCHED_OFF_Timer1_CallBack(ByRef pInstance As F_Detect_Input_Channel_State)
        pInstance.RtsSWITCHED_OFF_Timer1()
    End Sub
  
    Private Shared Sub RtsOPERATIONL_DISTURBED_Timer1_CallBack(ByRef pInstance As F_Detect_Input_Channel_State)
        pInstance.RtsOPERATIONL_DISTURBED_Timer1()
    End Sub
  
    Private Shared Sub RtsSWITCHED_ON_1_Timer1_CallBack(ByRef pInstance As F_Detect_Input_Channel_State)
        pInstance.RtsSWITCHED_ON_1_Timer1()
    End Sub
  
    Private Shared Sub RtsSWITCHED_OFF_1_Timer1_CallBack(ByRef pInstance As F_Detect_Input_Channel_State)
        pInstance.RtsSWITCHED_OFF_1_Timer1()
    End Sub
  
    Private Shared Sub RtsOPERATIONL_DISTURBED_1_Timer1_CallBack(ByRef pInstance As F_Detect_Input_Channel_State)
        pInstance.RtsOPERATIONL_DISTURBED_1_Timer1()
    End Sub
  
    Private Shared Sub RtsSWITCHED_ON_2_Timer1_CallBack(ByRef pInstance As F_Detect_Input_Channel_State)
        pInstance.RtsSWITCHED_ON_2_Timer1()
    End Sub
  
    Private Shared Sub RtsSWITCHED_OFF_2_Timer1_CallBack(ByRef pInstance As F_Detect_Input_Channel_State)
        pInstance.RtsSWITCHED_OFF_2_Timer1()
    End Sub

#End Region

#End Region

#Region "Ports"


    ''' <summary>
    ''' All three input ports are Protected, so derived classes can read them, and each carries
    ''' String values, so anything arriving on them is compared as text.
    ''' </summary>
    Protected D11in_State_RIC As OInputPort(Of String)

    Protected D22in_State_VIC As OInputPort(Of String)

    ''' <summary>
    ''' No initializer is given for any port, so each stays Nothing until something assigns it, and
    ''' using one before that raises a NullReferenceException.
    ''' </summary>
    Protected D4in_Con_Channel_Type As OInputPort(Of String)


#End Region

#Region "Connection points"

#End Region

#Region "SimCore Property"
    ''' <summary>
    ''' Hides the core object from the debugger's variable windows; it still takes part in
    ''' WithEvents handling like any other field.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)>
    Private WithEvents SimCore As OSimDeviceCore
#End Region

End Class
End Namespace
