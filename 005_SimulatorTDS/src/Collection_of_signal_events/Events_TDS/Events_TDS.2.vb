' Defines eighteen signal event message classes, each deriving from SMEventMessage and
' implementing ICopyable and ITextable. Each class passes its own fixed numeric Id, from 71 to 88,
' to the base constructor, returns a fixed identifier string and a dotted message name, and
' reports its kind as Signal. Classes that carry data keep it in public fields set by a value
' constructor. A second constructor records only a sender and leaves those fields at their
' defaults. Copy pulls field values from another instance of the same class and returns True when
' any field changed. ToText appends the values to a caller's string as a comma-separated list,
' wrapped in parentheses when ShowContainment is set.
Option Explicit On
Option Strict On
Option Infer Off

Imports SySimFWK
Imports SMSupport
Imports VBSimLibs
Imports Simulation_Package

Namespace Collection_of_signal_events.Events_TDS

''' <summary>
''' Carries one ChangeTrigger value. Being marked Serializable lets .NET serialization include its
''' public field.
''' </summary>
<Serializable()> _
Friend Class Change_Trigger
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   ''' <summary>
   ''' The reported value. It is set by the value constructor or by Copy, and keeps its type's
   ''' default when the sender constructor is used.
   ''' </summary>
   Public ReportedChangeTrigger As ChangeTrigger

   ''' <summary>
   ''' Identifier handed to the base constructor. Each class in this file has its own value, and
   ''' together they run consecutively from 71 to 88.
   ''' </summary>
   Public Const Id As Integer = 71

   ''' <summary>
   ''' Value constructor that records no sender and stores the given trigger. An argument typed
   ''' ChangeTrigger binds here, while any other object binds to the sender constructor further
   ''' down.
   ''' </summary>
   Public Sub New (ByVal ReportedChangeTrigger As ChangeTrigger)
      ' VB requires MyBase.New as the first statement of a constructor, so the field assignment
      ' has to follow it.
      MyBase.New(Id, Nothing)
      Me.ReportedChangeTrigger = ReportedChangeTrigger
   End Sub ' New

   ''' <summary>
   ''' Returns a fixed string that differs from every other class in this file. It is the same for
   ''' every instance.
   ''' </summary>
   Public Overrides Function GetStudioId() As String
      Return "febdfa33-2fa7-471e-9c31-ed090c6204e8"
   End Function ' GetStudioId

   ''' <summary>
   ''' The name is "Events TDS." followed by the class name, the pattern every class here follows.
   ''' </summary>
   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Change_Trigger"
   End Function ' GetMessageName

   ''' <summary>
   ''' Every class in this file reports Signal here; none returns another kind.
   ''' </summary>
   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   ''' <summary>
   ''' Sender constructor that passes Sndr to the base but sets no field. ReportedChangeTrigger
   ''' keeps its default until Copy or a direct assignment changes it.
   ''' </summary>
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Copies the field from POrigin into this instance and returns whether anything changed. A
   ''' Nothing origin leaves the instance as it is and returns False.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Change_Trigger
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         ' Option Strict requires CType for this downcast. An origin of any other ICopyable class
         ' makes it throw InvalidCastException instead of returning False.
         O = CType(POrigin, Change_Trigger)
         ' The field is assigned only when the values differ, so Diff is True exactly when the
         ' copy altered this instance. Copying from a message holding the same trigger returns
         ' False.
         If Me.ReportedChangeTrigger <> O.ReportedChangeTrigger Then
            Me.ReportedChangeTrigger = O.ReportedChangeTrigger
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Appends this message's field text to Txt. Because Txt is ByRef, the caller's string grows in
   ''' place across calls.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      ' With ShowContainment the value is bracketed: starting from an empty Txt, the result is
      ' "(", then the value, then ")".
      If ShowContainment Then
         Txt = Txt & "("
      End If
      ' The comma separates this value from text already present. It is skipped when Txt is empty
      ' or ends in "(", so an empty Txt receives the bare value, while "A" becomes "A," before the
      ' value.
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ' Formatting of the value itself is left to ODataUtils.ToText, which receives the same Txt
      ' to extend.
      ODataUtils.ToText(Me.ReportedChangeTrigger, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Change_Trigger

''' <summary>
''' Has no data fields, so the message is conveyed by its class, Id and sender alone.
''' </summary>
<Serializable()> _
Friend Class Confirm_Acknowledgement
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 72

   ''' <summary>
   ''' Parameterless constructor that records no sender.
   ''' </summary>
   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "773e3df0-5468-427a-a860-4fdb0287d450"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Confirm_Acknowledgement"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   ''' <summary>
   ''' Differs from the parameterless constructor only in the sender passed to the base, since there
   ''' is no field to fill.
   ''' </summary>
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' With no fields to compare, Copy always returns False. For a non-Nothing origin the CType
   ''' still runs, so an origin of another class throws.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Confirm_Acknowledgement
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Confirm_Acknowledgement)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' With no fields, ShowContainment True appends "()" and False leaves Txt unchanged. No comma is
   ''' ever added, so "A" becomes "A()".
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Confirm_Acknowledgement

''' <summary>
''' A data-less signal with the same shape as Confirm_Acknowledgement; only its Id, identifier
''' string and name differ.
''' </summary>
<Serializable()> _
Friend Class Execute_Cancel
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 73

   ''' <summary>
   ''' Creates the message with a Nothing sender.
   ''' </summary>
   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "cd003cd8-c884-4755-9a61-ea583948026e"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Execute_Cancel"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   ''' <summary>
   ''' Stores the sender through the base constructor. Nothing else is set because the class has no
   ''' fields.
   ''' </summary>
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Always returns False, including for a Nothing origin. A non-Nothing origin must still be an
   ''' Execute_Cancel, or the cast throws.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Execute_Cancel
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Execute_Cancel)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Produces "()" or nothing at all, depending only on ShowContainment.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Execute_Cancel

''' <summary>
''' A data-less signal. Receivers can tell it apart from the other Execute_ classes only by its
''' class, Id 74 or its name.
''' </summary>
<Serializable()> _
Friend Class Execute_DRFC
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 74

   ''' <summary>
   ''' No-sender constructor. Use the Sndr overload when the base should know who sent the message.
   ''' </summary>
   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "5b6d187f-5f5c-48b2-8192-ca3e4965cb93"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Execute_DRFC"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Copy can never report a change here, because there is nothing to copy.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Execute_DRFC
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Execute_DRFC)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Leaves Txt as it was when ShowContainment is False, so this message adds nothing to a
   ''' comma-separated list.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Execute_DRFC

''' <summary>
''' A data-less signal with Id 75. Execute_FC_P and Execute_FC_P_A have the same shape but are
''' separate classes, not subclasses of this one.
''' </summary>
<Serializable()> _
Friend Class Execute_FC
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 75

   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "29560f1c-45fb-4ad4-81c1-83760778430e"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Execute_FC"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Because Execute_FC_P does not derive from this class, passing one here makes the CType throw
   ''' InvalidCastException.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Execute_FC
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Execute_FC)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Empty content: with ShowContainment True, a Txt of "X" becomes "X()".
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Execute_FC

''' <summary>
''' A data-less signal with Id 76, separate from both Execute_FC and Execute_FC_P_A.
''' </summary>
<Serializable()> _
Friend Class Execute_FC_P
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 76

   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "1aa6aefc-2f43-4f90-b38f-80687a77398f"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Execute_FC_P"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Returns False in every case. The cast only serves to reject an origin of another class.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Execute_FC_P
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Execute_FC_P)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' The opening and closing parentheses are added by two separate tests of ShowContainment, with
   ''' nothing between them.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Execute_FC_P

''' <summary>
''' A data-less signal with Id 77.
''' </summary>
<Serializable()> _
Friend Class Execute_FC_P_A
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 77

   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "2b84dc7c-4343-47cd-bb2c-bf91daa46fd4"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Execute_FC_P_A"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' An origin of type Execute_FC_P fails the cast here, even though the two classes have
   ''' identical members.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Execute_FC_P_A
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Execute_FC_P_A)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' No values are written, so ShowContainment alone decides whether "()" is appended.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Execute_FC_P_A

''' <summary>
''' A data-less signal with Id 78.
''' </summary>
<Serializable()> _
Friend Class Execute_UFL
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 78

   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "a0bf088d-1809-430f-b9ea-a6283d41e780"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Execute_UFL"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' The result is False for a Nothing origin and for any origin of this class, because there are
   ''' no fields to compare.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Execute_UFL
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Execute_UFL)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Adds at most the two parentheses. A caller building a list gets no comma from this message.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Execute_UFL

''' <summary>
''' A data-less signal with Id 79. Its message name is the longest in the file, but it behaves like
''' the other data-less classes.
''' </summary>
<Serializable()> _
Friend Class Execute_Visual_Sweeping_Confirmation
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 79

   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "f7e11a12-da48-49d6-8ef5-b5a7a06642a2"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Execute_Visual_Sweeping_Confirmation"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Constant False result. Only a cast failure, which throws, distinguishes a wrong origin from a
   ''' right one.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Execute_Visual_Sweeping_Confirmation
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Execute_Visual_Sweeping_Confirmation)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Appends "()" when ShowContainment is True, otherwise nothing.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Execute_Visual_Sweeping_Confirmation

''' <summary>
''' Carries one ReasonForRejection value. Report_Command_Rejected holds the same field type, but the
''' two are distinct classes with Ids 80 and 87.
''' </summary>
<Serializable()> _
Friend Class Msg_Command_Rejected
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   ''' <summary>
   ''' Left at its type's default when the message is built with the sender constructor.
   ''' </summary>
   Public ReportedReasonForRejection As ReasonForRejection
   Public Const Id As Integer = 80

   ''' <summary>
   ''' Value constructor that records no sender and stores the rejection reason.
   ''' </summary>
   Public Sub New (ByVal ReportedReasonForRejection As ReasonForRejection)
      MyBase.New(Id, Nothing)
      Me.ReportedReasonForRejection = ReportedReasonForRejection
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "6d22c4f1-5bec-4dde-b65e-f387ccd6223f"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Msg_Command_Rejected"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   ''' <summary>
   ''' Sender constructor that does not set ReportedReasonForRejection.
   ''' </summary>
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Takes the reason from POrigin. The result is True only when it differed from this instance's
   ''' reason.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Msg_Command_Rejected
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         ' An origin of type Report_Command_Rejected does not pass this cast, despite holding the
         ' same field.
         O = CType(POrigin, Msg_Command_Rejected)
         If Me.ReportedReasonForRejection <> O.ReportedReasonForRejection Then
            Me.ReportedReasonForRejection = O.ReportedReasonForRejection
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' With ShowContainment and an empty Txt, the output is "(" plus the reason's text plus ")".
   ''' Without it, a comma precedes the reason whenever Txt already has text not ending in "(".
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedReasonForRejection, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Msg_Command_Rejected

''' <summary>
''' Carries two values, a StateOfPassing and a DirectionOfPassing, set together by the value
''' constructor.
''' </summary>
<Serializable()> _
Friend Class Msg_TDP_Status
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   ''' <summary>
   ''' The first value written by ToText and the first argument of the value constructor.
   ''' </summary>
   Public ReportedStateOfPassing As StateOfPassing
   ''' <summary>
   ''' The second value written by ToText and the second constructor argument.
   ''' </summary>
   Public ReportedDirectionOfPassing As DirectionOfPassing
   Public Const Id As Integer = 81

   ''' <summary>
   ''' Records no sender and sets both fields, in the same order in which ToText emits them.
   ''' </summary>
   Public Sub New (ByVal ReportedStateOfPassing As StateOfPassing,ByVal ReportedDirectionOfPassing As DirectionOfPassing)
      MyBase.New(Id, Nothing)
      Me.ReportedStateOfPassing = ReportedStateOfPassing
      Me.ReportedDirectionOfPassing = ReportedDirectionOfPassing
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "50158625-7a0d-43bc-ba8a-48293dad6cb0"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Msg_TDP_Status"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   ''' <summary>
   ''' Both fields keep their defaults after this constructor.
   ''' </summary>
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Both fields are compared independently, with no early exit. When both differ, both are copied
   ''' and Diff is True; when only the direction differs, the state stays and Diff is still True.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Msg_TDP_Status
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         ' A mismatched origin type throws here, before either field is touched, so this instance
         ' stays unchanged.
         O = CType(POrigin, Msg_TDP_Status)
         If Me.ReportedStateOfPassing <> O.ReportedStateOfPassing Then
            Me.ReportedStateOfPassing = O.ReportedStateOfPassing
            Diff = True
         End If

         If Me.ReportedDirectionOfPassing <> O.ReportedDirectionOfPassing Then
            Me.ReportedDirectionOfPassing = O.ReportedDirectionOfPassing
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Writes both values separated by a comma. From an empty Txt with ShowContainment, the output
   ''' has the form "(state,direction)".
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      ' Skipped right after "(" or on an empty Txt, so the first value is not preceded by a comma.
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedStateOfPassing, Txt, False)
      ' The test runs again after the first value. Once that value has appended text, Txt no
      ' longer ends in "(", so a comma separates the two values.
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedDirectionOfPassing, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Msg_TDP_Status

''' <summary>
''' Carries one ReasonForFailure value. Reason_FC_P_A_failed has the same member but is a distinct
''' class with a different Id.
''' </summary>
<Serializable()> _
Friend Class Msg_TVPS_FC_P_A_failed
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public ReportedReasonForFailure As ReasonForFailure
   Public Const Id As Integer = 82

   ''' <summary>
   ''' Records no sender and stores the failure reason.
   ''' </summary>
   Public Sub New (ByVal ReportedReasonForFailure As ReasonForFailure)
      MyBase.New(Id, Nothing)
      Me.ReportedReasonForFailure = ReportedReasonForFailure
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "b68c8b81-8b22-4fd6-902b-12563180760f"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Msg_TVPS_FC_P_A_failed"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   ''' <summary>
   ''' Leaves ReportedReasonForFailure at its default.
   ''' </summary>
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Returns True only when the origin's reason differs and has been copied over.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Msg_TVPS_FC_P_A_failed
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Msg_TVPS_FC_P_A_failed)
         If Me.ReportedReasonForFailure <> O.ReportedReasonForFailure Then
            Me.ReportedReasonForFailure = O.ReportedReasonForFailure
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Emits the single reason, preceded by a comma when earlier text exists that does not end in
   ''' "(".
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Msg_TVPS_FC_P_A_failed

''' <summary>
''' Same shape as Msg_TVPS_FC_P_A_failed but a separate class with Id 83. Instances of the two are
''' not interchangeable in Copy.
''' </summary>
<Serializable()> _
Friend Class Msg_TVPS_FC_P_failed
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public ReportedReasonForFailure As ReasonForFailure
   Public Const Id As Integer = 83

   Public Sub New (ByVal ReportedReasonForFailure As ReasonForFailure)
      MyBase.New(Id, Nothing)
      Me.ReportedReasonForFailure = ReportedReasonForFailure
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "f56cf167-1081-4c49-bdbc-194fabe16443"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Msg_TVPS_FC_P_failed"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Copies the reason from another Msg_TVPS_FC_P_failed. Any other origin class throws at the
   ''' cast.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Msg_TVPS_FC_P_failed
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Msg_TVPS_FC_P_failed)
         If Me.ReportedReasonForFailure <> O.ReportedReasonForFailure Then
            Me.ReportedReasonForFailure = O.ReportedReasonForFailure
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' From a Txt of "A" with ShowContainment False, the result is "A," followed by the reason's
   ''' text.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Msg_TVPS_FC_P_failed

''' <summary>
''' Carries six values describing one report. ToText writes them in declaration order, which also
''' matches the value constructor's parameter order.
''' </summary>
<Serializable()> _
Friend Class Msg_TVPS_Occupancy_Status
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public ReportedOccupancyStatus As OccupancyStatus
   Public ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear
   Public ReportedPOM_Status As POM_Status
   ''' <summary>
   ''' The only plain Integer field here; it is compared and copied numerically like the others.
   ''' </summary>
   Public FillingLevel As Integer
   Public ReportedDisturbanceStatus As DisturbanceStatus
   Public ReportedChangeTrigger As ChangeTrigger
   Public Const Id As Integer = 84

   ''' <summary>
   ''' Takes all six values in declaration order and records no sender.
   ''' </summary>
   Public Sub New (ByVal ReportedOccupancyStatus As OccupancyStatus,ByVal ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear,ByVal ReportedPOM_Status As POM_Status,ByVal FillingLevel As Integer,ByVal ReportedDisturbanceStatus As DisturbanceStatus,ByVal ReportedChangeTrigger As ChangeTrigger)
      MyBase.New(Id, Nothing)
      Me.ReportedOccupancyStatus = ReportedOccupancyStatus
      Me.ReportedAbilityToBeForcedToClear = ReportedAbilityToBeForcedToClear
      Me.ReportedPOM_Status = ReportedPOM_Status
      Me.FillingLevel = FillingLevel
      Me.ReportedDisturbanceStatus = ReportedDisturbanceStatus
      Me.ReportedChangeTrigger = ReportedChangeTrigger
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "9100180d-2e26-494b-ab3f-c30995ee9dd9"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Msg_TVPS_Occupancy_Status"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   ''' <summary>
   ''' All six fields keep their defaults, so FillingLevel is 0.
   ''' </summary>
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Each of the six fields is compared separately and copied only when different. Diff becomes
   ''' True if at least one changed, and the checks are not cut short after the first change.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Msg_TVPS_Occupancy_Status
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Msg_TVPS_Occupancy_Status)
         If Me.ReportedOccupancyStatus <> O.ReportedOccupancyStatus Then
            Me.ReportedOccupancyStatus = O.ReportedOccupancyStatus
            Diff = True
         End If

         If Me.ReportedAbilityToBeForcedToClear <> O.ReportedAbilityToBeForcedToClear Then
            Me.ReportedAbilityToBeForcedToClear = O.ReportedAbilityToBeForcedToClear
            Diff = True
         End If

         If Me.ReportedPOM_Status <> O.ReportedPOM_Status Then
            Me.ReportedPOM_Status = O.ReportedPOM_Status
            Diff = True
         End If

         ' Example: with 3 here and 5 in the origin, FillingLevel becomes 5 and Diff is True,
         ' while equal fields are left untouched.
         If Me.FillingLevel <> O.FillingLevel Then
            Me.FillingLevel = O.FillingLevel
            Diff = True
         End If

         If Me.ReportedDisturbanceStatus <> O.ReportedDisturbanceStatus Then
            Me.ReportedDisturbanceStatus = O.ReportedDisturbanceStatus
            Diff = True
         End If

         If Me.ReportedChangeTrigger <> O.ReportedChangeTrigger Then
            Me.ReportedChangeTrigger = O.ReportedChangeTrigger
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Writes six comma-separated values, giving "(a,b,c,d,e,f)" from an empty Txt with
   ''' ShowContainment True.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      ' Only the first value can follow "(" directly. Each later test finds the previous value's
      ' text at the end of Txt and inserts a comma.
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedOccupancyStatus, Txt, False)
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedAbilityToBeForcedToClear, Txt, False)
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedPOM_Status, Txt, False)
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ' FillingLevel goes through the same ODataUtils.ToText call as the other values, so its
      ' formatting is decided there.
      ODataUtils.ToText(Me.FillingLevel, Txt, False)
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedDisturbanceStatus, Txt, False)
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedChangeTrigger, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Msg_TVPS_Occupancy_Status

''' <summary>
''' Carries one ReasonForFailure with Id 85, the same member as Msg_TVPS_FC_P_A_failed but a
''' different class.
''' </summary>
<Serializable()> _
Friend Class Reason_FC_P_A_failed
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public ReportedReasonForFailure As ReasonForFailure
   Public Const Id As Integer = 85

   ''' <summary>
   ''' Value constructor that records no sender.
   ''' </summary>
   Public Sub New (ByVal ReportedReasonForFailure As ReasonForFailure)
      MyBase.New(Id, Nothing)
      Me.ReportedReasonForFailure = ReportedReasonForFailure
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "f65f9acb-be36-43bc-9ec6-34861e3c1b5a"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Reason_FC_P_A_failed"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' A Msg_TVPS_FC_P_A_failed origin fails the cast here, even though it holds the same field
   ''' type.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Reason_FC_P_A_failed
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Reason_FC_P_A_failed)
         If Me.ReportedReasonForFailure <> O.ReportedReasonForFailure Then
            Me.ReportedReasonForFailure = O.ReportedReasonForFailure
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Single-value output, wrapped in parentheses when ShowContainment is set.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Reason_FC_P_A_failed

''' <summary>
''' Carries one ReasonForFailure with Id 86.
''' </summary>
<Serializable()> _
Friend Class Reason_FC_P_failed
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public ReportedReasonForFailure As ReasonForFailure
   Public Const Id As Integer = 86

   Public Sub New (ByVal ReportedReasonForFailure As ReasonForFailure)
      MyBase.New(Id, Nothing)
      Me.ReportedReasonForFailure = ReportedReasonForFailure
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "ff102688-1bc1-4936-98d0-a8b298f242bc"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Reason_FC_P_failed"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Returns True when the reason was changed by the copy, and False when the origin is Nothing or
   ''' holds the same reason.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Reason_FC_P_failed
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Reason_FC_P_failed)
         If Me.ReportedReasonForFailure <> O.ReportedReasonForFailure Then
            Me.ReportedReasonForFailure = O.ReportedReasonForFailure
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' The separator rule means that with ShowContainment False and an empty Txt, only the reason's
   ''' text is produced.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Reason_FC_P_failed

''' <summary>
''' Carries one ReasonForRejection with Id 87, the same member as Msg_Command_Rejected.
''' </summary>
<Serializable()> _
Friend Class Report_Command_Rejected
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public ReportedReasonForRejection As ReasonForRejection
   Public Const Id As Integer = 87

   ''' <summary>
   ''' Records no sender and stores the reason.
   ''' </summary>
   Public Sub New (ByVal ReportedReasonForRejection As ReasonForRejection)
      MyBase.New(Id, Nothing)
      Me.ReportedReasonForRejection = ReportedReasonForRejection
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "ec095b32-63a8-4d5c-afc9-bbba9768c780"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Report_Command_Rejected"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Copies from another Report_Command_Rejected only. A Msg_Command_Rejected origin throws at the
   ''' cast.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Report_Command_Rejected
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Report_Command_Rejected)
         If Me.ReportedReasonForRejection <> O.ReportedReasonForRejection Then
            Me.ReportedReasonForRejection = O.ReportedReasonForRejection
            Diff = True
         End If

      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' Appends the reason after a comma when Txt already has text not ending in "(".
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
         Txt = Txt & ","
      End If
      ODataUtils.ToText(Me.ReportedReasonForRejection, Txt, False)
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Report_Command_Rejected

''' <summary>
''' A data-less signal with Id 88, the highest in the file.
''' </summary>
<Serializable()> _
Friend Class Request_Acknowledgement
   Inherits SMEventMessage
   Implements ICopyable, ITextable

   Public Const Id As Integer = 88

   ''' <summary>
   ''' Constructor with a Nothing sender.
   ''' </summary>
   Public Sub New ()
      MyBase.New(Id, Nothing)
   End Sub ' New

   Public Overrides Function GetStudioId() As String
      Return "02baedac-c525-4596-b430-3bc8c3d3fb89"
   End Function ' GetStudioId

   Public Overrides Function GetMessageName() As String
      Return "Events TDS.Request_Acknowledgement"
   End Function ' GetMessageName

   Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
      Return SMSupport.SMMessageType.Signal 
   End Function ' GetMessageKind
   
   Public Sub New (ByVal Sndr As Object)
      MyBase.New(Id, Sndr)
   End Sub ' New

   ''' <summary>
   ''' Always False. The cast only checks that the origin, when given, is a Request_Acknowledgement.
   ''' </summary>
   Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Dim O As Request_Acknowledgement
      Dim Diff As Boolean
      Diff = False
      If POrigin IsNot Nothing Then
         O = CType(POrigin, Request_Acknowledgement)
      End If
      Return Diff
   End Function ' Copy

   ''' <summary>
   ''' With no fields, the output is "()" or nothing, depending on ShowContainment.
   ''' </summary>
   Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then
         Txt = Txt & "("
      End If
      If ShowContainment Then
         Txt = Txt & ")"
      End If
   End Sub ' ToText

End Class ' Request_Acknowledgement


' GENERATOR_ID=1f332b8f-7488-4906-a58a-4e18f8e180ff
End Namespace 'Collection_of_signal_events.Events_TDS
