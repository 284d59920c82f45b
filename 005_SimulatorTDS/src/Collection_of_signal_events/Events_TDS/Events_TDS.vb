' Defines eight serializable event messages, each a subclass of SMEventMessage with a fixed
' integer Id (89 to 96), a fixed studio identifier string, a dotted display name and the SMVBEvent
' kind. Three of them (Request_DRFC, Request_FC_C and Request_FC_U) carry one ReportedSource
' value, and the other five carry nothing. Every class follows the same contract. A payload
' constructor leaves the sender as Nothing, and a sender constructor leaves the payload at its
' default. Copy pulls the payload from another instance of the same class and reports whether it
' changed, and ToText appends the payload to a running string.
Option Strict Off
Option Explicit On

Imports System
Imports SySimFWK
Imports SubS_TDS
Imports SMSupport
Imports VBSimLibs

Namespace Collection_of_signal_events.Events_TDS 

''' <summary>
''' Carries no payload, so it is told apart only by its Id, studio id and message name, and Copy and
''' ToText have no fields to handle.
''' </summary>
<Serializable> Friend Class Request_Cancel 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   ''' <summary>
   ''' Both constructors pass this Id to the SMEventMessage base, so every instance reports 89; the
   ''' Ids in this file run consecutively from 89 to 96 without repeats.
   ''' </summary>
   Public Const Id As Integer = 89
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "e7086161-a21e-47b4-8c6e-e148a4c6ac01"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_Cancel"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   ''' <summary>
   ''' Used when the sending object must be recorded; the base receives the same Id with Sndr
   ''' instead of Nothing.
   ''' </summary>
   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   ''' <summary>
   ''' Follows the ICopyable convention of returning True only when this instance's data changed;
   ''' with no fields here it returns False for every input.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Request_Cancel
      Dim Res As Boolean = False

      ' A Nothing origin returns False without raising, leaving this instance unchanged.
      If POrigin Is Nothing Then Return Res
      ' The cast still runs, so an origin of any other class raises InvalidCastException even
      ' though nothing is read from it.
      Pos = CType(POrigin,Request_Cancel)
      Return Res
   End Function

  
   ''' <summary>
   ''' Appends to the caller's string: with ShowContainment True, "X" becomes "X()", and with False,
   ''' Txt is left as it was.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Same shape as Request_Cancel but carries ReportedSource, which both Copy and ToText handle.
''' </summary>
<Serializable> Friend Class Request_DRFC 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   ''' <summary>
   ''' The only payload; the Sndr constructor never assigns it, so it stays at its type's default
   ''' there.
   ''' </summary>
   Public ReportedSource As Simulation_Package.SourceOfCommand
   Public Const Id As Integer = 90
   ''' <summary>
   ''' The parameter shadows the field, hence the Me qualifier when storing it; no sender is
   ''' recorded on this path.
   ''' </summary>
   Public Sub New(ByVal ReportedSource As Simulation_Package.SourceOfCommand)
      MyBase.New(Id, Nothing)
      Me.ReportedSource = ReportedSource
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "5db0735a-e649-43ac-a917-ea5a562089dc"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_DRFC"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Request_DRFC
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Request_DRFC)
      ' Assigns and flags a change only when the values differ, so copying from an equal message
      ' returns False.
      If ReportedSource <> Pos.ReportedSource Then
        ReportedSource = Pos.ReportedSource
        Res = True
      End IF
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      ' Adds a separator only between items: no comma on an empty string or straight after an
      ' opening parenthesis. Traced: Txt "A" with ShowContainment True becomes "A(" and gets no
      ' comma, while with False it becomes "A," before the value follows.
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
      ' The value's text comes from ODataUtils.ToText, given the same Txt after the separator
      ' step.
      ODataUtils.ToText( ReportedSource, Txt, false)
      ' Closes the parenthesis opened above, so with ShowContainment True the appended part reads
      ' "(" plus value plus ")".
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Matches Request_DRFC except for Id 91, its studio id and its name.
''' </summary>
<Serializable> Friend Class Request_FC_C 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public ReportedSource As Simulation_Package.SourceOfCommand
   Public Const Id As Integer = 91
   Public Sub New(ByVal ReportedSource As Simulation_Package.SourceOfCommand)
      MyBase.New(Id, Nothing)
      Me.ReportedSource = ReportedSource
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "4ab5df1f-8491-4c73-8352-00ef0912978d"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_FC_C"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Request_FC_C
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Request_FC_C)
      If ReportedSource <> Pos.ReportedSource Then
        ReportedSource = Pos.ReportedSource
        Res = True
      End IF
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
      ODataUtils.ToText( ReportedSource, Txt, false)
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less like Request_Cancel, with Id 92.
''' </summary>
<Serializable> Friend Class Request_FC_P 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 92
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "47940c9f-745b-4f5d-81c3-be0241b139b8"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_FC_P"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Request_FC_P
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Request_FC_P)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less; its name differs from Request_FC_P only by the _A suffix, and Id 93 keeps it a
''' separate message.
''' </summary>
<Serializable> Friend Class Request_FC_P_A 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 93
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "813b6b9c-c3e0-4dc5-aa6d-9b0430edf194"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_FC_P_A"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Request_FC_P_A
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Request_FC_P_A)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Carries ReportedSource like Request_DRFC and Request_FC_C, with Id 94.
''' </summary>
<Serializable> Friend Class Request_FC_U 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public ReportedSource As Simulation_Package.SourceOfCommand
   Public Const Id As Integer = 94
   Public Sub New(ByVal ReportedSource As Simulation_Package.SourceOfCommand)
      MyBase.New(Id, Nothing)
      Me.ReportedSource = ReportedSource
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "990a6945-c5dc-400b-9c12-d922b5fcf917"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_FC_U"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Request_FC_U
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Request_FC_U)
      ' The same compare-then-assign rule as in the other ReportedSource messages, so the result
      ' is a change flag rather than a success flag.
      If ReportedSource <> Pos.ReportedSource Then
        ReportedSource = Pos.ReportedSource
        Res = True
      End IF
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
      ODataUtils.ToText( ReportedSource, Txt, false)
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Payload-less, with Id 95.
''' </summary>
<Serializable> Friend Class Request_UFL 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 95
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "05dcd3ac-33f1-48d1-a6af-023a551f35e5"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_UFL"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Request_UFL
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Request_UFL)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
''' <summary>
''' Last message of this file, Id 96; with no payload, Copy only checks the origin's type.
''' </summary>
<Serializable> Friend Class Request_Visual_Sweeping_Confirmation 
   Inherits SMEventMessage
   Implements ICopyable
   Implements ITextable

   Public Const Id As Integer = 96
   Public Sub New()
      MyBase.New(Id, Nothing)
   End Sub

   Public Overrides Function GetStudioId() As String
      Return "671b72af-c675-4e95-ada8-de53ddb6f859"
   End Function

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_Visual_Sweeping_Confirmation"
   End Function

   Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.SMVBEvent
   End Function

   Public Sub New(ByVal Sndr As Object)
       MyBase.New(Id, Sndr)
   End Sub

  
   Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) _
     As Boolean Implements SySimFWK.ICopyable.Copy
      Dim Pos As Request_Visual_Sweeping_Confirmation
      Dim Res As Boolean = False

      If POrigin Is Nothing Then Return Res
      Pos = CType(POrigin,Request_Visual_Sweeping_Confirmation)
      Return Res
   End Function

  
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
     Implements ITextable.ToText
      If ShowContainment Then Txt &= "("
      If ShowContainment Then Txt &= ")"
   End Sub
End Class
End Namespace
