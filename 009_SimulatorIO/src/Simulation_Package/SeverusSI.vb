' Defines the data types exchanged in a simulation: three field-less flow-specification classes
' and nineteen Friend event messages derived from SMSupport.SMEventMessage, all marked
' Serializable. Each message sets its identity from a distinct constant Id handed to the base
' constructor, plus a fixed identifier string, its namespace-qualified name and the Telegram
' message kind. Five messages carry payload fields, which are set by a payload constructor, by
' direct assignment to the public fields, or by Copy from another instance of the same class. Copy
' reports whether any field changed. ToText appends a comma-separated rendering of the fields to a
' string the caller owns, wrapped in parentheses when ShowContainment is True.
Namespace Simulation_Package
    
        ''' <summary>
        ''' A flow specification with no data fields. Equality, Copy and AssignFlow have nothing to
        ''' compare or transfer, and ToText writes at most an empty pair of parentheses.
        ''' Serializable lets instances pass through .NET serialization in the same way as the
        ''' message classes.
        ''' </summary>
        <Serializable> _
        Public Class SCI_GEN
            Implements SySimFWK.IFlowSpecification
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' Defined as the negation of the = operator, so the two operators always agree.
            ''' Because = returns True for every pair, this returns False for any two SCI_GEN
            ''' values.
            ''' </summary>
            Public Shared Operator <>(ByVal B As SCI_GEN, ByVal A As SCI_GEN) As Boolean
                Return Not (A = B)
            End Operator
            
            ''' <summary>
            ''' Returns whether copying changed this instance. With no fields to transfer, the
            ''' result is False for every origin. The cast still runs first, so an origin of another
            ''' ICopyable type raises InvalidCastException instead of returning.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                ' A Nothing origin skips the cast entirely and yields False without raising.
                If Not (POrigin Is Nothing) Then
                    Dim Origin As SCI_GEN = CType(POrigin,SCI_GEN)
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' Appends to the caller's string in place through ByRef. With ShowContainment True,
            ''' Txt = "A" becomes "A()". With False, Txt is left exactly as passed, and no separator
            ''' is added either.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                'OUTPUT DI UNA CLASSE DI DATI
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
            
            ''' <summary>
            ''' Any two values compare equal, including Nothing operands, because neither operand is
            ''' dereferenced and there are no fields to compare. As a Shared operator it is chosen
            ''' by static type, so it applies only when both operands are typed SCI_GEN.
            ''' </summary>
            Public Shared Operator =(ByVal B As SCI_GEN, ByVal A As SCI_GEN) As Boolean
                Return True
            End Operator
            
            ''' <summary>
            ''' Returns False for any arguments, and Conjugated does not alter the outcome. A
            ''' non-Nothing origin is cast to SCI_GEN first, so passing a different
            ''' IFlowSpecification raises InvalidCastException.
            ''' </summary>
            Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As SCI_GEN = CType(POrigin,SCI_GEN)
                    If Not Conjugated Then
                    Else
                    End If
                End If
                Return Modified
            End Function
        End Class
        
        ''' <summary>
        ''' Same shape as SCI_GEN, but a separate type. The casts in Copy and AssignFlow target
        ''' SCI_IO_1, so an SCI_GEN or SCI_IO_2 origin raises InvalidCastException here even though
        ''' all three classes carry no data.
        ''' </summary>
        <Serializable> _
        Public Class SCI_IO_1
            Implements SySimFWK.IFlowSpecification
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' Returns False for every pair, as the negation of the = operator that reports all
            ''' SCI_IO_1 values equal.
            ''' </summary>
            Public Shared Operator <>(ByVal B As SCI_IO_1, ByVal A As SCI_IO_1) As Boolean
                Return Not (A = B)
            End Operator
            
            ''' <summary>
            ''' Reports False whenever the origin is Nothing or the cast succeeds, since there is no
            ''' field whose value could change.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As SCI_IO_1 = CType(POrigin,SCI_IO_1)
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' Writes "()" after the existing text when ShowContainment is True and nothing
            ''' otherwise, so an empty Txt becomes "()".
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                'OUTPUT DI UNA CLASSE DI DATI
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
            
            ''' <summary>
            ''' Returns True without reading either operand, so comparing Nothing with an instance
            ''' does not throw.
            ''' </summary>
            Public Shared Operator =(ByVal B As SCI_IO_1, ByVal A As SCI_IO_1) As Boolean
                Return True
            End Operator
            
            ''' <summary>
            ''' Returns False in every case that does not raise. The Conjugated flag selects no
            ''' different result, and the origin's type is still checked by the cast.
            ''' </summary>
            Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As SCI_IO_1 = CType(POrigin,SCI_IO_1)
                    If Not Conjugated Then
                    Else
                    End If
                End If
                Return Modified
            End Function
        End Class
        
        ''' <summary>
        ''' Third field-less flow specification. It behaves like SCI_IO_1 except for the type its
        ''' casts require, which keeps SCI_IO_2 flows from being assigned or copied from the other
        ''' two classes.
        ''' </summary>
        <Serializable> _
        Public Class SCI_IO_2
            Implements SySimFWK.IFlowSpecification
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' Negates =, and therefore returns False for any pair of SCI_IO_2 values.
            ''' </summary>
            Public Shared Operator <>(ByVal B As SCI_IO_2, ByVal A As SCI_IO_2) As Boolean
                Return Not (A = B)
            End Operator
            
            ''' <summary>
            ''' A Nothing origin gives False, and so does an SCI_IO_2 origin, because no state is
            ''' copied.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As SCI_IO_2 = CType(POrigin,SCI_IO_2)
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' ShowContainment True adds an empty parenthesis pair, keeping the same output shape
            ''' as the message classes even though there are no fields to list.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                'OUTPUT DI UNA CLASSE DI DATI
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
            
            ''' <summary>
            ''' Equality is unconditional because the class holds no state that could differ between
            ''' two instances.
            ''' </summary>
            Public Shared Operator =(ByVal B As SCI_IO_2, ByVal A As SCI_IO_2) As Boolean
                Return True
            End Operator
            
            ''' <summary>
            ''' No flow data is transferred, so Modified is never set and the caller is told that
            ''' nothing changed.
            ''' </summary>
            Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As SCI_IO_2 = CType(POrigin,SCI_IO_2)
                    If Not Conjugated Then
                    Else
                    End If
                End If
                Return Modified
            End Function
        End Class
        
        ''' <summary>
        ''' Event message without payload. Like every message class in this namespace it is Friend,
        ''' so it is visible only inside its own assembly. It identifies itself to SMSupport through
        ''' the Id constant, GetStudioId, GetMessageName and GetMessageKind.
        ''' </summary>
        <Serializable> _
        Friend Class MDM_Triggered_Reset
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' Numeric message identity passed to the base constructor. Across this namespace the
            ''' Ids run from 0 to 18 and no value is used twice. Reusing a value for a new message
            ''' would give two classes the same base identity.
            ''' </summary>
            Public Const Id As Integer = 0
            
            ''' <summary>
            ''' Builds the message with only its Id. The overload taking Sndr also hands a sender
            ''' object to the base class.
            ''' </summary>
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            ''' <summary>
            ''' Returns a fixed identifier string. Each message class returns its own literal, and
            ''' no two of the literals here are equal.
            ''' </summary>
            Public Overrides Function GetStudioId() As String
                Return "00d06ee8-baf4-4b23-9d5a-05d4708efcf0"
            End Function
            
            ''' <summary>
            ''' The name is a string literal rather than one derived from the type. Renaming the
            ''' class leaves it returning the old name until this line is edited.
            ''' </summary>
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.MDM_Triggered_Reset"
            End Function
            
            ''' <summary>
            ''' Every message class in this namespace reports Telegram as its kind.
            ''' </summary>
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            ''' <summary>
            ''' Passes Sndr through to SMEventMessage together with the Id, so both constructors
            ''' produce the same Id.
            ''' </summary>
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' Only fields declared in this class are copied. Base-class state, including what the
            ''' constructor passed to SMEventMessage, is not touched here. With no such fields, the
            ''' result is False for a Nothing origin and for any origin of this type.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As MDM_Triggered_Reset = CType(POrigin,MDM_Triggered_Reset)
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' With no payload, the output is "()" when ShowContainment is True and nothing
            ''' otherwise. The payload messages, by contrast, insert commas between their values.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 1. Whether it is constructed with or without Sndr, it
        ''' carries the same Id and the same fixed name and kind.
        ''' </summary>
        <Serializable> _
        Friend Class Data_Update_Finished
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 1
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "0937d145-a58e-4ddd-886d-cb12fe5fd0eb"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Data_Update_Finished"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' The only way this can raise is a failed cast from an origin of another type.
            ''' Otherwise it returns False, since no field exists to differ.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Data_Update_Finished = CType(POrigin,Data_Update_Finished)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 2. Two instances have no fields of their own to tell them
        ''' apart, so any difference between them lies in base-class state set at construction.
        ''' </summary>
        <Serializable> _
        Friend Class NotReady_For_PDI_Connection
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 2
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "0b73073d-dcf9-458f-9a7f-c51766c5590c"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.NotReady_For_PDI_Connection"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' Whenever this returns, it returns False. A caller that uses the result to decide
            ''' whether anything changed will never see a change for this message.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As NotReady_For_PDI_Connection = CType(POrigin,NotReady_For_PDI_Connection)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 3. GetMessageName returns the namespace followed by the
        ''' class name, as the other messages do.
        ''' </summary>
        <Serializable> _
        Friend Class Start_Status_Report
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 3
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Start_Status_Report"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Start_Status_Report = CType(POrigin,Start_Status_Report)
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' With ShowContainment False, Txt is left unchanged. When this message is rendered as
            ''' part of a longer text, no comma is appended on its behalf.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Message with Id 4 carrying two OutputChannelControllableState values. Copy and ToText
        ''' both handle CommandedOutputState1 first and CommandedOutputStateN second.
        ''' </summary>
        <Serializable> _
        Friend Class Cd_Set_Output_Channels
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' First commanded state. It is public, so it can be set after construction as well as
            ''' through the payload constructor.
            ''' </summary>
            Public CommandedOutputState1 As OutputChannelControllableState
            
            ''' <summary>
            ''' Second commanded state. It is compared, copied and rendered after
            ''' CommandedOutputState1.
            ''' </summary>
            Public CommandedOutputStateN As OutputChannelControllableState
            
            Public Const Id As Integer = 4
            
            ''' <summary>
            ''' Payload constructor. It sets both states but passes no sender to the base class,
            ''' unlike the Sndr overload.
            ''' </summary>
            Public Sub New(ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
                MyBase.New(Id)
                Me.CommandedOutputState1 = CommandedOutputState1
                Me.CommandedOutputStateN = CommandedOutputStateN
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "3b5f9c91-e433-4819-b6be-fcfd61aa7b85"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Cd_Set_Output_Channels"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            ''' <summary>
            ''' Sender constructor. It leaves both states at their type's default value until Copy
            ''' or a direct assignment fills them: Nothing for a class type, the zero value for an
            ''' enumeration or structure.
            ''' </summary>
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' Copies each state that differs from the origin's and returns True if at least one
            ''' was assigned. Example: this holds (X, Y) and the origin holds (X, Z). The first
            ''' check finds X equal and skips it, and the second assigns Z and sets Modified, so the
            ''' call returns True. Repeating the call then returns False.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Cd_Set_Output_Channels = CType(POrigin,Cd_Set_Output_Channels)
                    ' Each field is checked on its own, so one differing field does not force the
                    ' other to be reassigned. Equality here uses the = operator of
                    ' OutputChannelControllableState.
                    If Not (CommandedOutputState1 = Origin.CommandedOutputState1) Then
                        CommandedOutputState1 = Origin.CommandedOutputState1
                        Modified = True
                    End If
                    ' Runs whatever the first comparison found. Modified only ever goes from False
                    ' to True, so a later equal field cannot clear an earlier change.
                    If Not (CommandedOutputStateN = Origin.CommandedOutputStateN) Then
                        CommandedOutputStateN = Origin.CommandedOutputStateN
                        Modified = True
                    End If
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' Renders both states separated by a comma. Tracing Txt = "" with ShowContainment
            ''' True: "(" is appended, and the comma check sees the trailing "(" and adds nothing.
            ''' Then come the first state's text, a comma, the second state and ")", giving
            ''' "(s1,sN)", where s1 and sN are whatever ODataUtils.ToText writes.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                ' A comma is added only after existing content, never into an empty string or
                ' right after an opening parenthesis. With ShowContainment False and Txt = "prev",
                ' this yields "prev," before the first state.
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(CommandedOutputState1,Object), Txt, False)
                ' If Txt was empty and the first state rendered as nothing, this check adds no
                ' comma, so an empty leading value leaves no separator behind. A rendered value
                ' that ends in "(" also suppresses the comma.
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(CommandedOutputStateN,Object), Txt, False)
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 5. It is built through either constructor and carries no
        ''' fields beyond what the base class holds.
        ''' </summary>
        <Serializable> _
        Friend Class Cd_Release_PDI_for_Maintenance
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 5
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "3e43cdab-a35d-4ef9-b090-a453a6873278"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Cd_Release_PDI_for_Maintenance"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' An origin of another message type raises InvalidCastException here rather than
            ''' returning False.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Cd_Release_PDI_for_Maintenance = CType(POrigin,Cd_Release_PDI_for_Maintenance)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 6. With no fields, Copy returns False and ToText adds only
        ''' parentheses.
        ''' </summary>
        <Serializable> _
        Friend Class PDI_Released_For_Maintenance
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 6
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "3f7ce166-2108-410d-8016-aa06ec1f935e"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.PDI_Released_For_Maintenance"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As PDI_Released_For_Maintenance = CType(POrigin,PDI_Released_For_Maintenance)
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' The output for this message is "()" or nothing, depending only on ShowContainment.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 7, following the same constructor, identity and text
        ''' pattern as the other field-less messages.
        ''' </summary>
        <Serializable> _
        Friend Class Msg_Start_Initialisation
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 7
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "43d2568f-f9e5-4e3f-b652-23542d4d1205"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Msg_Start_Initialisation"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' A Nothing origin returns False immediately, without a cast.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Msg_Start_Initialisation = CType(POrigin,Msg_Start_Initialisation)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 8. Its identifier literal and name are fixed strings, like
        ''' those of every other message here.
        ''' </summary>
        <Serializable> _
        Friend Class PDI_Connection_Established
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 8
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "4cbf9fcc-c130-4977-9da7-78ce482af7e0"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.PDI_Connection_Established"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            ''' <summary>
            ''' Gives the base class both the Id and the sender. The parameterless overload gives
            ''' only the Id.
            ''' </summary>
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As PDI_Connection_Established = CType(POrigin,PDI_Connection_Established)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Message with Id 9 carrying one ResetReason value.
        ''' </summary>
        <Serializable> _
        Friend Class Msg_Reset_PDI
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' The reported reason. The Sndr constructor leaves it at the default value of
            ''' ResetReason.
            ''' </summary>
            Public ReportedResetReason As ResetReason
            
            Public Const Id As Integer = 9
            
            ''' <summary>
            ''' Sets the reason without passing a sender to the base class.
            ''' </summary>
            Public Sub New(ByVal ReportedResetReason As ResetReason)
                MyBase.New(Id)
                Me.ReportedResetReason = ReportedResetReason
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "59f44418-b2ea-4434-a5dc-da0f853a262b"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Msg_Reset_PDI"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' Single-field Copy. It returns True exactly when the origin's ReportedResetReason
            ''' differs from the current one under ResetReason's = operator and has been assigned.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Msg_Reset_PDI = CType(POrigin,Msg_Reset_PDI)
                    If Not (ReportedResetReason = Origin.ReportedResetReason) Then
                        ReportedResetReason = Origin.ReportedResetReason
                        Modified = True
                    End If
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' With one field, the comma rule matters only for text already in Txt. Txt = "" with
            ''' ShowContainment False gives just the reason's text, while Txt = "a" gives "a,"
            ''' followed by that text.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(ReportedResetReason,Object), Txt, False)
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 10. Its Copy and ToText behave like those of the other
        ''' field-less messages.
        ''' </summary>
        <Serializable> _
        Friend Class Ready_For_PDI_Connection
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 10
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "6bd30c55-f317-47f1-8b1e-1b6becf9e5a8"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Ready_For_PDI_Connection"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Ready_For_PDI_Connection = CType(POrigin,Ready_For_PDI_Connection)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 11, sharing the same Telegram kind as all other messages
        ''' here.
        ''' </summary>
        <Serializable> _
        Friend Class Msg_Initialisation_Completed
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 11
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "75d93039-5486-4c1e-9d35-9a6158c91822"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Msg_Initialisation_Completed"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' There are no fields to compare, so a successful cast still ends with Modified False.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Msg_Initialisation_Completed = CType(POrigin,Msg_Initialisation_Completed)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Message with Id 12 carrying two InputChannelState values. Its layout matches
        ''' Cd_Set_Output_Channels: both fields are copied and rendered in declaration order.
        ''' </summary>
        <Serializable> _
        Friend Class Msg_State_Of_Input_Channels
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' First reported input state. The field is named ResportedInputState1, and Copy and
            ''' ToText refer to it under that exact spelling.
            ''' </summary>
            Public ResportedInputState1 As InputChannelState
            
            Public ResportedInputStateN As InputChannelState
            
            Public Const Id As Integer = 12
            
            ''' <summary>
            ''' The parameters share the field names, so Me. is what directs each value to the field
            ''' rather than back to the parameter.
            ''' </summary>
            Public Sub New(ByVal ResportedInputState1 As InputChannelState, ByVal ResportedInputStateN As InputChannelState)
                MyBase.New(Id)
                Me.ResportedInputState1 = ResportedInputState1
                Me.ResportedInputStateN = ResportedInputStateN
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "8132b637-4502-4b32-8f97-04ca45189c3a"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Msg_State_Of_Input_Channels"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            ''' <summary>
            ''' Leaves both input states at their type's default value, so a message built this way
            ''' carries no reported states until they are assigned.
            ''' </summary>
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' Example: this holds (A, B) and the origin holds (C, D). Both checks see a
            ''' difference, both fields are assigned, and the call returns True. A second call with
            ''' the same origin returns False.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Msg_State_Of_Input_Channels = CType(POrigin,Msg_State_Of_Input_Channels)
                    If Not (ResportedInputState1 = Origin.ResportedInputState1) Then
                        ResportedInputState1 = Origin.ResportedInputState1
                        Modified = True
                    End If
                    If Not (ResportedInputStateN = Origin.ResportedInputStateN) Then
                        ResportedInputStateN = Origin.ResportedInputStateN
                        Modified = True
                    End If
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' Tracing ShowContainment False with Txt = "m": a comma is added because "m" is
            ''' non-empty, then the first state, then a comma, then the second state. The result is
            ''' "m,s1,sN".
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(ResportedInputState1,Object), Txt, False)
                ' Separates the second state from the first. It is skipped only if Txt is still
                ' empty or ends in "(" at this point.
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(ResportedInputStateN,Object), Txt, False)
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Message with Id 13 carrying one CloseReason value.
        ''' </summary>
        <Serializable> _
        Friend Class Cd_Close_PDI
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' The requested reason. The Sndr constructor leaves it at the default value of
            ''' CloseReason.
            ''' </summary>
            Public RequestedCloseReason As CloseReason
            
            Public Const Id As Integer = 13
            
            ''' <summary>
            ''' Sets the reason without passing a sender to the base class.
            ''' </summary>
            Public Sub New(ByVal RequestedCloseReason As CloseReason)
                MyBase.New(Id)
                Me.RequestedCloseReason = RequestedCloseReason
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "8a06f369-7e07-4a25-a713-b731c808b2c4"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Cd_Close_PDI"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Cd_Close_PDI = CType(POrigin,Cd_Close_PDI)
                    ' The field is assigned only when it differs, so the True result means the
                    ' value actually changed, not merely that a copy was attempted.
                    If Not (RequestedCloseReason = Origin.RequestedCloseReason) Then
                        RequestedCloseReason = Origin.RequestedCloseReason
                        Modified = True
                    End If
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' Renders the single reason. With ShowContainment True and Txt = "", the output is "("
            ''' plus the reason text plus ")", and no comma is added.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(RequestedCloseReason,Object), Txt, False)
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 14. Its two constructors differ only in whether a sender
        ''' reaches the base class.
        ''' </summary>
        <Serializable> _
        Friend Class Cd_Initialisation_Request
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 14
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "8d96e6cf-5511-4450-aeb0-86dbede3f6e2"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Cd_Initialisation_Request"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' Returns False for any origin of this type, since no data is transferred.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Cd_Initialisation_Request = CType(POrigin,Cd_Initialisation_Request)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Message with Id 15 carrying three strings. Copy and ToText handle them in the order
        ''' Result, ChecksumData, PDIVersion.
        ''' </summary>
        <Serializable> _
        Friend Class Msg_PDI_Version_Check
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            ''' <summary>
            ''' First string field. It is public, so callers can set it directly as well as through
            ''' either Copy or the payload constructor.
            ''' </summary>
            Public Result As String
            
            ''' <summary>
            ''' Second string field, copied and rendered between Result and PDIVersion.
            ''' </summary>
            Public ChecksumData As String
            
            ''' <summary>
            ''' Third string field, copied and rendered last.
            ''' </summary>
            Public PDIVersion As String
            
            Public Const Id As Integer = 15
            
            ''' <summary>
            ''' Sets all three strings without passing a sender to the base class.
            ''' </summary>
            Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
                MyBase.New(Id)
                Me.Result = Result
                Me.ChecksumData = ChecksumData
                Me.PDIVersion = PDIVersion
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "98271aba-44ee-4a93-bb41-b93b4051d9ea"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Msg_PDI_Version_Check"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            ''' <summary>
            ''' Leaves all three strings as Nothing until they are assigned or copied.
            ''' </summary>
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' Copies each string that differs from the origin's. Example: with ("ok", "x", "1")
            ''' against ("ok", "y", "2"), Result is left alone, while ChecksumData and PDIVersion
            ''' are assigned, and the call returns True.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Msg_PDI_Version_Check = CType(POrigin,Msg_PDI_Version_Check)
                    ' Under Visual Basic string comparison, Nothing equals "". Copy therefore
                    ' neither replaces one with the other nor reports that pair as a change.
                    If Not (Result = Origin.Result) Then
                        Result = Origin.Result
                        Modified = True
                    End If
                    If Not (ChecksumData = Origin.ChecksumData) Then
                        ChecksumData = Origin.ChecksumData
                        Modified = True
                    End If
                    ' Checked independently of the two earlier fields. A difference in PDIVersion
                    ' alone is enough for the call to return True.
                    If Not (PDIVersion = Origin.PDIVersion) Then
                        PDIVersion = Origin.PDIVersion
                        Modified = True
                    End If
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' Trace with Txt = "" and ShowContainment True, using values "ok", "x" and "1": the
            ''' steps produce "(", then the first value, then ",x", then ",1", then ")". The exact
            ''' text of each value is whatever ODataUtils.ToText appends.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                ' No comma is added directly after the opening parenthesis or into an empty
                ' string, so the first value is never preceded by a separator inside the
                ' parentheses.
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(Result,Object), Txt, False)
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(ChecksumData,Object), Txt, False)
                ' If ChecksumData rendered as nothing, the comma from the previous check is
                ' already at the end of Txt and another is added here, so an empty middle value
                ' shows up as two adjacent commas.
                If Not (Txt = "") AndAlso Not (Txt.EndsWith("(")) Then
                    Txt = (Txt + ",")
                End If
                SySimFWK.ODataUtils.ToText(CType(PDIVersion,Object), Txt, False)
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 16. Its constructors, identity members and text output
        ''' follow the same pattern as the other field-less messages.
        ''' </summary>
        <Serializable> _
        Friend Class MDM_Commanded_Maintenance
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 16
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "a9926753-601e-4061-81e7-39f4d179e28f"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.MDM_Commanded_Maintenance"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As MDM_Commanded_Maintenance = CType(POrigin,MDM_Commanded_Maintenance)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 17. It has no fields, so Copy reports False and ToText
        ''' writes only optional parentheses.
        ''' </summary>
        <Serializable> _
        Friend Class Msg_PDI_Available
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 17
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "af0ad5d1-8890-45db-8b0d-e0d28adf54ba"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Msg_PDI_Available"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Msg_PDI_Available = CType(POrigin,Msg_PDI_Available)
                End If
                Return Modified
            End Function
            
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
        
        ''' <summary>
        ''' Payload-free message with Id 18, the highest Id in this namespace.
        ''' </summary>
        <Serializable> _
        Friend Class Status_Report_Completed
            Inherits SMSupport.SMEventMessage
            Implements SySimFWK.ICopyable
            Implements SySimFWK.ITextable
            
            Public Const Id As Integer = 18
            
            Public Sub New()
                MyBase.New(Id)
            End Sub
            
            Public Overrides Function GetStudioId() As String
                Return "b457fc19-ab60-4795-b1d9-72d745b4e721"
            End Function
            
            Public Overrides Function GetMessageName() As String
                Return "Simulation_Package.Status_Report_Completed"
            End Function
            
            Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
                Return SMSupport.SMMessageType.Telegram
            End Function
            
            Public Sub New(ByVal Sndr As Object)
                MyBase.New(Id, Sndr)
            End Sub
            
            ''' <summary>
            ''' A cast from an origin of another type is the only way this can raise. A Nothing
            ''' origin or an origin of this type returns False.
            ''' </summary>
            Public Overridable Function [Copy](ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
                Dim Modified As Boolean = False
                If Not (POrigin Is Nothing) Then
                    Dim Origin As Status_Report_Completed = CType(POrigin,Status_Report_Completed)
                End If
                Return Modified
            End Function
            
            ''' <summary>
            ''' The output is "()" when ShowContainment is True and nothing when it is False,
            ''' whatever Txt already holds.
            ''' </summary>
            Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
                If ShowContainment Then
                    Txt = (Txt + "(")
                End If
                If ShowContainment Then
                    Txt = (Txt + ")")
                End If
            End Sub
        End Class
    End Namespace
