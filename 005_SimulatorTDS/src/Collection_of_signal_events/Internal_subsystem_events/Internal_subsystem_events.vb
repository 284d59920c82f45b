' Defines fifteen serializable event messages with consecutive Ids from 97 to 111, continuing the
' numbering used by the Events TDS messages. Each class pairs a fixed Id, studio identifier and
' display name with the SMEventMessage base, and implements ICopyable and ITextable the same way.
' Copy takes the payload from another instance of the same class and returns True only on a
' change, and ToText appends the payload to a caller-owned string. Only two classes carry data:
' Cd_Close_PDI holds a close reason and Cd_PDI_Version_Check holds a version string. Three classes
' report SMVBPrivateEvent instead of SMVBEvent, and those same three use display names with spaces
' rather than underscores.
Option Strict Off
Option Explicit On

Imports System
Imports SySimFWK
Imports SubS_TDS
Imports SMSupport
Imports VBSimLibs

Namespace Collection_of_signal_events.Internal_subsystem_events 

''' <summary>
''' Carries a single RequestedCloseReason, set either by the payload constructor or later through
''' Copy.
''' </summary>
<Serializable> Friend Class Cd_Close_PDI 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   ''' <summary>
   ''' Public payload field; the Sndr constructor never assigns it, so there it keeps the default
   ''' value of Simulation_Package.CloseReason.
   ''' </summary>
   Public RequestedCloseReason As Simulation_Package.CloseReason
   Public Const Id As Integer = 97
   ''' <summary>
   ''' The sender passed to the base is Nothing, so a message built this way carries a reason but no
   ''' sender.
   ''' </summary>
   Public Sub New(ByVal RequestedCloseReason As Simulation_Package.CloseReason)
      MyBase.New(Id, Nothing)
      Me.RequestedCloseReason = RequestedCloseReason
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "679a6a80-bf6c-4128-8040-66391633d8d1"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Cd_Close_PDI"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   ''' <summary>
   ''' Records Sndr in the base and sets no reason, so a caller needing one must assign
   ''' RequestedCloseReason afterwards or Copy it in.
   ''' </summary>
   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   ''' <summary>
   ''' Returns False for a Nothing origin or an equal reason, and True only after overwriting a
   ''' different one; an origin of another class fails in the CType cast.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Cd_Close_PDI
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Cd_Close_PDI)
      ' Comparing before assigning turns the return value into a change flag: copying a message
      ' whose reason equals this one's leaves it untouched and returns False.
      If RequestedCloseReason <> Pos.RequestedCloseReason Then
        RequestedCloseReason = Pos.RequestedCloseReason
        Res = True
      End IF
      Return Res
   End Function

  
   ''' <summary>
   ''' Appends the reason, preceded by a comma when Txt already holds text not ending in an opening
   ''' parenthesis, and wrapped in parentheses when ShowContainment is True.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      ' The emptiness test comes first, so under VB string comparison a Nothing Txt counts as
      ' empty, and AndAlso keeps EndsWith from being called on it.
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
      ODataUtils.ToText( RequestedCloseReason, Txt, false)
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' No payload: Copy only checks the origin and ToText only adds optional empty parentheses.
''' </summary>
<Serializable> Friend Class Cd_Initialisation_Request 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   ''' <summary>
   ''' Id 98 sits between Cd_Close_PDI (97) and Cd_PDI_Version_Check (99) in this file's unbroken
   ''' sequence.
   ''' </summary>
   Public Const Id As Integer = 98
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "ba56b09f-438d-4fc1-ad6d-db3c482e50e6"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Cd_Initialisation_Request"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Cd_Initialisation_Request
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Cd_Initialisation_Request)
      ' Returns False whatever the origin holds, since there is nothing to compare.
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' The only message in this file with a String payload, PDI_Version.
''' </summary>
<Serializable> Friend Class Cd_PDI_Version_Check 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   ''' <summary>
   ''' Stays Nothing when the Sndr constructor is used, since that path never assigns it.
   ''' </summary>
   Public PDI_Version As String
   Public Const Id As Integer = 99
   ''' <summary>
   ''' Stores the version exactly as given, Nothing included, and records no sender.
   ''' </summary>
   Public Sub New(ByVal PDI_Version As String)
      MyBase.New(Id, Nothing)
      Me.PDI_Version = PDI_Version
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "9d0b6912-ce1a-4efb-9390-f84b4fd1ce83"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Cd_PDI_Version_Check"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Cd_PDI_Version_Check
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Cd_PDI_Version_Check)
      ' VB string comparison treats Nothing and the empty string as equal, so copying an empty
      ' version onto a Nothing one, or the reverse, neither assigns nor reports a change; any
      ' other difference, such as "A" against "B", is copied and returns True.
      If PDI_Version <> Pos.PDI_Version Then
        PDI_Version = Pos.PDI_Version
        Res = True
      End IF
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      ' Traced: with Txt empty and ShowContainment False, no comma is added and only the version
      ' text is appended; with Txt "M" and False, the result is "M," followed by the version.
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
      ' The version text comes from ODataUtils.ToText, given the same Txt after the separator
      ' step.
      ODataUtils.ToText( PDI_Version, Txt, false)
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less message with Id 100.
''' </summary>
<Serializable> Friend Class Cd_Release_PDI_for_Maintenance 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 100
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Cd_Release_PDI_for_Maintenance
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Cd_Release_PDI_for_Maintenance)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less; it shares the private event kind with Disconnection_requested and
''' Formal_Telegram_Error_Detected.
''' </summary>
<Serializable> Friend Class Content_Telegram_Error 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 101
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "c90aa269-155e-4246-8fea-40ddb54ef496"
   End Function

   Public Overrides Function GetMessageName() As String
      ' The display name uses spaces where the class name uses underscores, so it cannot be
      ' derived from the type name.
      Return "Internal subsystem events.Content Telegram Error"
   End Function

   ''' <summary>
   ''' Returns SMVBPrivateEvent here, while most classes in this file return SMVBEvent.
   ''' </summary>
   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBPrivateEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Content_Telegram_Error
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Content_Telegram_Error)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, with Id 102.
''' </summary>
<Serializable> Friend Class Data_Update_Finished 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 102
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "dd962973-cc90-400f-9edc-7ceefed78120"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Data_Update_Finished"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Data_Update_Finished
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Data_Update_Finished)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, with Id 103; Copy returns False for every input.
''' </summary>
<Serializable> Friend Class Data_Update_Stop 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 103
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Data_Update_Stop"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Data_Update_Stop
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Data_Update_Stop)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, Id 104, reported as SMVBPrivateEvent under the spaced name "Disconnection
''' requested".
''' </summary>
<Serializable> Friend Class Disconnection_requested 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 104
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "20be1435-e633-4871-9c3e-f0c03ccad159"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Disconnection requested"
   End Function

   ''' <summary>
   ''' One of the three private-kind messages in this file; the others are Content_Telegram_Error
   ''' and Formal_Telegram_Error_Detected.
   ''' </summary>
   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBPrivateEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Disconnection_requested
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Disconnection_requested)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, with Id 105.
''' </summary>
<Serializable> Friend Class EST_Ready_For_Maintenance 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 105
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.EST_Ready_For_Maintenance"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As EST_Ready_For_Maintenance
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,EST_Ready_For_Maintenance)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, Id 106, with a private event kind and a spaced display name.
''' </summary>
<Serializable> Friend Class Formal_Telegram_Error_Detected 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 106
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Formal Telegram Error Detected"
   End Function

   ''' <summary>
   ''' Private kind, as for the other two classes whose display names contain spaces.
   ''' </summary>
   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBPrivateEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Formal_Telegram_Error_Detected
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Formal_Telegram_Error_Detected)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, with Id 107.
''' </summary>
<Serializable> Friend Class MDM_Commanded_Maintenance 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 107
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.MDM_Commanded_Maintenance"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As MDM_Commanded_Maintenance
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,MDM_Commanded_Maintenance)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, with Id 108.
''' </summary>
<Serializable> Friend Class MDM_Triggered_Reset 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 108
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "b51552ea-b226-40f2-849a-33886fcd4d94"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.MDM_Triggered_Reset"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As MDM_Triggered_Reset
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,MDM_Triggered_Reset)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, with Id 109.
''' </summary>
<Serializable> Friend Class Msg_Initialisation_Completed 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 109
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "2bb5640a-ca59-4836-a584-03f6392104c1"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_Initialisation_Completed"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Msg_Initialisation_Completed
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Msg_Initialisation_Completed)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Msg_PDI_Available and Msg_PDI_Not_Available have the same shape and differ only by Id (110 and
''' 111), studio id and name.
''' </summary>
<Serializable> Friend Class Msg_PDI_Available 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 110
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "f7d3ddcd-b556-4619-ab43-ccf8f025f697"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_PDI_Available"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Msg_PDI_Available
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Msg_PDI_Available)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Last message of the file, Id 111, with no payload.
''' </summary>
<Serializable> Friend Class Msg_PDI_Not_Available 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 111
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "e527c1fd-9336-45c6-974e-b341e1937039"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_PDI_Not_Available"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Msg_PDI_Not_Available
      Dim Res As Boolean = False

      ' As in every class here, a Nothing origin returns False before any cast is tried.
      If POrigin Is Nothing Then Return Res
      ' The cast follows the null check, so an origin of another type raises InvalidCastException;
      ' on success nothing is read because the class has no fields.
      Pos = CType(POrigin,Msg_PDI_Not_Available)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      ' With ShowContainment True this appends "()", the only text a payload-less message
      ' produces; with False, Txt is returned unchanged.
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
End Namespace
