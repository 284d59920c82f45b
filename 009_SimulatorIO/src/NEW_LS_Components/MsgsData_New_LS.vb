Imports SMCDs
Imports SMSupport
Imports SySimFWK

Namespace NEW_LS_Components

    ''' <summary>
    ''' Interface-flow type with no fields of its own, so Copy and ToText have no values to move or
    ''' print. It is declared Public, unlike the message classes further down, which have no access
    ''' modifier and are therefore Friend to this assembly.
    ''' </summary>
    <Serializable()> Public Class SCI_GEN
        Implements IFlowSpecification, ICopyable, ITextable


        ''' <summary>
        ''' Contract shared by every Copy in this file: a Nothing origin leaves the target untouched
        ''' and returns False. Any other origin must be this class or derive from it, or CType
        ''' throws InvalidCastException. With no fields here, the result is False for every origin.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As SCI_GEN = CType(POrigin, SCI_GEN)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Appends to the caller's string through ByRef. With ShowContainment the text gains an
        ''' empty pair of brackets, so "A" becomes "A()". Without it Txt comes back unchanged.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub

        Public Shared Operator =(B As SCI_GEN, A As SCI_GEN) As Boolean
            Return True
        End Operator
        ''' <summary>
        ''' Visual Basic only accepts = and &lt;&gt; declared as a pair. Defining this one through =
        ''' keeps the two consistent with each other.
        ''' </summary>
        Public Shared Operator <>(B As SCI_GEN, A As SCI_GEN) As Boolean
            Return Not (A = B)
        End Operator
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?

#Disable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim O As SCI_GEN = CType(POrigin, SCI_GEN)
                If Conjugated = False Then
                Else
                End If
            End If
            Return Res
        End Function
#Enable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?

    End Class

    ''' <summary>
    ''' Same shape as SCI_GEN: no fields, Public, and the same Copy, ToText and operator rules.
    ''' </summary>
    <Serializable()> Public Class SCI_IO_1
        Implements IFlowSpecification, ICopyable, ITextable


        ''' <summary>
        ''' Returns False for every origin, because there is no field to change. A non-Nothing
        ''' origin of another type still throws from CType.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As SCI_IO_1 = CType(POrigin, SCI_IO_1)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Adds "()" when ShowContainment is set and nothing otherwise.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub

        Public Shared Operator =(B As SCI_IO_1, A As SCI_IO_1) As Boolean
            Return True
        End Operator
        Public Shared Operator <>(B As SCI_IO_1, A As SCI_IO_1) As Boolean
            Return Not (A = B)
        End Operator
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?

#Disable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim O As SCI_IO_1 = CType(POrigin, SCI_IO_1)
                If Conjugated = False Then
                Else
                End If
            End If
            Return Res
        End Function
#Enable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?

    End Class

    ''' <summary>
    ''' Field-less interface-flow type. It follows the same rules as SCI_GEN.
    ''' </summary>
    <Serializable()> Public Class SCI_IO_2
        Implements IFlowSpecification, ICopyable, ITextable


        ''' <summary>
        ''' Always False: nothing is compared or assigned. The cast still rejects an origin of
        ''' another class.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As SCI_IO_2 = CType(POrigin, SCI_IO_2)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub

        Public Shared Operator =(B As SCI_IO_2, A As SCI_IO_2) As Boolean
            Return True
        End Operator
        Public Shared Operator <>(B As SCI_IO_2, A As SCI_IO_2) As Boolean
            Return Not (A = B)
        End Operator
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?

#Disable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim O As SCI_IO_2 = CType(POrigin, SCI_IO_2)
                If Conjugated = False Then
                Else
                End If
            End If
            Return Res
        End Function
#Enable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?

    End Class

    ''' <summary>
    ''' Field-less interface-flow type. Copy, ToText and the operators behave as in SCI_GEN.
    ''' </summary>
    <Serializable()> Public Class SCI_LC_Command
        Implements IFlowSpecification, ICopyable, ITextable


        ''' <summary>
        ''' Result is False for Nothing and for any origin of this class alike.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As SCI_LC_Command = CType(POrigin, SCI_LC_Command)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub

        Public Shared Operator =(B As SCI_LC_Command, A As SCI_LC_Command) As Boolean
            Return True
        End Operator
        Public Shared Operator <>(B As SCI_LC_Command, A As SCI_LC_Command) As Boolean
            Return Not (A = B)
        End Operator
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?

#Disable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim O As SCI_LC_Command = CType(POrigin, SCI_LC_Command)
                If Conjugated = False Then
                Else
                End If
            End If
            Return Res
        End Function
#Enable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?

    End Class

    ''' <summary>
    ''' Field-less interface-flow type matching SCI_LC_Command in shape.
    ''' </summary>
    <Serializable()> Public Class SCI_LC_Report
        Implements IFlowSpecification, ICopyable, ITextable


        ''' <summary>
        ''' Nothing to copy, so the result is always False.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As SCI_LC_Report = CType(POrigin, SCI_LC_Report)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub

        Public Shared Operator =(B As SCI_LC_Report, A As SCI_LC_Report) As Boolean
            Return True
        End Operator
        Public Shared Operator <>(B As SCI_LC_Report, A As SCI_LC_Report) As Boolean
            Return Not (A = B)
        End Operator
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Enable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?

#Disable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim O As SCI_LC_Report = CType(POrigin, SCI_LC_Report)
                If Conjugated = False Then
                Else
                End If
            End If
            Return Res
        End Function
#Enable Warning BC42105 ' Function 'AssignFlow' doesn't return a value on all code paths. Are you missing a 'Return' statement?

    End Class

    ''' <summary>
    ''' Event message with no payload. With no access modifier it is Friend, so code outside this
    ''' assembly cannot name it.
    ''' </summary>
    <Serializable()> Class MDM_Triggered_Reset
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        ''' <summary>
        ''' Fixed identifier handed to the base by both constructors, so every instance reports the
        ''' same value. In this file the identifiers run from 43 to 58, one per message type.
        ''' </summary>
        Public Const Id = 43

        ''' <summary>
        ''' Passes only the identifier to the base. No sender argument goes with it; use the Sndr
        ''' overload for that.
        ''' </summary>
        Sub New()
            MyBase.New(Id)
        End Sub


        ''' <summary>
        ''' Modelling-tool identifier, constant for the type and the same for every instance.
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "00d06ee8-baf4-4b23-9d5a-05d4708efcf0"
        End Function

        ''' <summary>
        ''' The name uses spaces where the namespace uses underscores. It therefore cannot be
        ''' derived from GetType().FullName.
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.MDM_Triggered_Reset"
        End Function

        ''' <summary>
        ''' Every message type in this file reports SMMessageType.Message.
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' Sndr is typed Object, so any argument at all binds to this overload.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' No fields, so the result is always False. A non-Nothing origin of another type still
        ''' throws from CType.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As MDM_Triggered_Reset = CType(POrigin, MDM_Triggered_Reset)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Renders "()" with ShowContainment and nothing otherwise.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub


    End Class

    ''' <summary>
    ''' Carries one reported handover state.
    ''' </summary>
    <Serializable()> Class Msg_Local_Operation_Handover
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 44

        ''' <summary>
        ''' Field-setting constructor. It passes no sender to the base.
        ''' </summary>
        Sub New(ReportedLocalOperationHandoverState As LocalOperationHandoverState)
            MyBase.New(Id)
            Me.ReportedLocalOperationHandoverState = ReportedLocalOperationHandoverState


        End Sub


        Public Overrides Function GetStudioId() As String
            Return "0594e445-4f73-4600-b6fa-6ea8eb085fe1"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Msg_Local_Operation_Handover"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' A LocalOperationHandoverState argument binds to the typed constructor above. Any other
        ''' argument, an Integer included, widens to Object and binds here. That leaves
        ''' ReportedLocalOperationHandoverState at its type's default value.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Public field of a Serializable class. Runtime serialization stores it by field name, so
        ''' renaming it changes the serialized form.
        ''' </summary>
        Public ReportedLocalOperationHandoverState As LocalOperationHandoverState


        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Msg_Local_Operation_Handover = CType(POrigin, Msg_Local_Operation_Handover)

                ' A single-line If puts both statements after the colon under Then. Res therefore
                ' becomes True only when the value actually differs, so Copy reports whether
                ' anything changed, not merely that it ran.
                If ReportedLocalOperationHandoverState <> Orig.ReportedLocalOperationHandoverState Then ReportedLocalOperationHandoverState = Orig.ReportedLocalOperationHandoverState : Res = True

            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Example with Txt = "" and ShowContainment True: "(" is appended, the comma test fails on
        ''' the trailing "(", and the state is appended, then ")" follows, giving "(state)". With
        ''' ShowContainment False and Txt = "X" the result is "X,state".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("

            ' Visual Basic treats a Nothing string as equal to "", so a Nothing Txt fails the
            ' first test and AndAlso never reaches EndsWith. The EndsWith test keeps a comma from
            ' landing right after an opening bracket.
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(ReportedLocalOperationHandoverState, Txt, False)

            If ShowContainment Then Txt = Txt & ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event message. Both constructors differ only in whether a sender goes to the
    ''' base.
    ''' </summary>
    <Serializable()> Class Data_Update_Finished
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 45

        Sub New()
            MyBase.New(Id)
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "0937d145-a58e-4ddd-886d-cb12fe5fd0eb"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Data_Update_Finished"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Always returns False, because no field exists to differ.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Data_Update_Finished = CType(POrigin, Data_Update_Finished)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Output is "()" or nothing, depending on ShowContainment.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub


    End Class

    ''' <summary>
    ''' Payload-free event message with the same constructor pair as Data_Update_Finished.
    ''' </summary>
    <Serializable()> Class NotReady_For_PDI_Connection
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 46

        Sub New()
            MyBase.New(Id)
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "0b73073d-dcf9-458f-9a7f-c51766c5590c"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.NotReady_For_PDI_Connection"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Result is False for every origin. The cast still enforces the origin's class.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As NotReady_For_PDI_Connection = CType(POrigin, NotReady_For_PDI_Connection)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Contributes only the brackets, and only when ShowContainment is set.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub


    End Class

    ''' <summary>
    ''' Reports two monitoring values. Copy and ToText handle them in declaration order.
    ''' </summary>
    <Serializable()> Class Msg_LC_Monitoring_Status
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 47

        ''' <summary>
        ''' Sets both fields from the arguments. No sender is passed to the base.
        ''' </summary>
        Sub New(ReportedTimerOverrunState As TimerOverrunState, ReportedChangedMonitoringParameter As ChangendMonitoringStatus)
            MyBase.New(Id)
            Me.ReportedTimerOverrunState = ReportedTimerOverrunState
            Me.ReportedChangedMonitoringParameter = ReportedChangedMonitoringParameter


        End Sub


        Public Overrides Function GetStudioId() As String
            Return "1d451154-23ca-4ba2-a275-dd977451df8f"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Msg_LC_Monitoring_Status"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' Leaves both fields at their types' default values.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Renaming either public field changes what runtime serialization writes for this
        ''' Serializable class.
        ''' </summary>
        Public ReportedTimerOverrunState As TimerOverrunState
        Public ReportedChangedMonitoringParameter As ChangendMonitoringStatus


        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Msg_LC_Monitoring_Status = CType(POrigin, Msg_LC_Monitoring_Status)

                ' Res is never reset, so it ends True if either field changed. Both comparisons
                ' always run, so the second field is synced even when the first already differed.
                If ReportedTimerOverrunState <> Orig.ReportedTimerOverrunState Then ReportedTimerOverrunState = Orig.ReportedTimerOverrunState : Res = True
                If ReportedChangedMonitoringParameter <> Orig.ReportedChangedMonitoringParameter Then ReportedChangedMonitoringParameter = Orig.ReportedChangedMonitoringParameter : Res = True

            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Example with Txt = "" and ShowContainment True: "(" then "(a" then "(a," then "(a,b"
        ''' then "(a,b)". Here a and b stand for what the nested ToText calls write for the two
        ''' fields.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("

            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(ReportedTimerOverrunState, Txt, False)
            ' Tested again rather than assumed, since Txt now ends with whatever the first nested
            ' ToText wrote.
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(ReportedChangedMonitoringParameter, Txt, False)

            If ShowContainment Then Txt = Txt & ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event message.
    ''' </summary>
    <Serializable()> Class Start_Status_Report
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 48

        Sub New()
            MyBase.New(Id)
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Start_Status_Report"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Returns False for every origin.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Start_Status_Report = CType(POrigin, Start_Status_Report)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Writes "()" only when ShowContainment is set.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub


    End Class

    ''' <summary>
    ''' Command carrying the handover state to apply.
    ''' </summary>
    <Serializable()> Class Cd_Local_Operation_Handover
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 49

        ''' <summary>
        ''' Field-setting constructor. It sends no sender to the base.
        ''' </summary>
        Sub New(CommandedHandoverState As LocalOperationHandoverControlableState)
            MyBase.New(Id)
            Me.CommandedHandoverState = CommandedHandoverState

        End Sub


        Public Overrides Function GetStudioId() As String
            Return "2b725991-bf02-4cab-ae45-ec14ac1b4010"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Cd_Local_Operation_Handover"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' Any argument that is not a LocalOperationHandoverControlableState binds here.
        ''' CommandedHandoverState then keeps its type's default value.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        Public CommandedHandoverState As LocalOperationHandoverControlableState

        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Cd_Local_Operation_Handover = CType(POrigin, Cd_Local_Operation_Handover)

                ' Assigns and flags a change only when the commanded state differs from the
                ' origin's.
                If CommandedHandoverState <> Orig.CommandedHandoverState Then CommandedHandoverState = Orig.CommandedHandoverState : Res = True

            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' With ShowContainment True and Txt = "", the output is "(state)". With it False and Txt =
        ''' "X", it is "X,state".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("

            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(CommandedHandoverState, Txt, False)

            If ShowContainment Then Txt = Txt & ")"
        End Sub

    End Class

    ''' <summary>
    ''' Command carrying the activation state to apply.
    ''' </summary>
    <Serializable()> Class Cd_Activation
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 50

        ''' <summary>
        ''' Field-setting constructor. The base receives the identifier only.
        ''' </summary>
        Sub New(CommandedActivationState As ActivationControlableState)
            MyBase.New(Id)
            Me.CommandedActivationState = CommandedActivationState

        End Sub


        Public Overrides Function GetStudioId() As String
            Return "3513c0ba-d34e-42d5-abfc-09866dc5549b"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Cd_Activation"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' Non-ActivationControlableState arguments bind here, leaving CommandedActivationState at
        ''' its default.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        Public CommandedActivationState As ActivationControlableState

        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Cd_Activation = CType(POrigin, Cd_Activation)

                ' Res turns True only when the commanded state actually changes.
                If CommandedActivationState <> Orig.CommandedActivationState Then CommandedActivationState = Orig.CommandedActivationState : Res = True

            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Produces "(state)" from an empty Txt with containment, and "X,state" from "X" without
        ''' it.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("

            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(CommandedActivationState, Txt, False)

            If ShowContainment Then Txt = Txt & ")"
        End Sub

    End Class

    ''' <summary>
    ''' Command carrying two output channel states of one type.
    ''' </summary>
    <Serializable()> Class Cd_Set_Output_Channels
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 51

        ''' <summary>
        ''' Both parameters share one type, so passing them in the wrong order compiles without
        ''' complaint. The first argument goes to CommandedOutputState1 and the second to
        ''' CommandedOutputStateN.
        ''' </summary>
        Sub New(CommandedOutputState1 As OutputChannelControllableState, CommandedOutputStateN As OutputChannelControllableState)
            MyBase.New(Id)
            Me.CommandedOutputState1 = CommandedOutputState1
            Me.CommandedOutputStateN = CommandedOutputStateN


        End Sub


        Public Overrides Function GetStudioId() As String
            Return "3b5f9c91-e433-4819-b6be-fcfd61aa7b85"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Cd_Set_Output_Channels"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' Leaves both commanded states at their type's default value.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        Public CommandedOutputState1 As OutputChannelControllableState
        Public CommandedOutputStateN As OutputChannelControllableState


        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Cd_Set_Output_Channels = CType(POrigin, Cd_Set_Output_Channels)

                ' Each field is compared on its own. The result is True if either changed, and
                ' both are always brought in line with the origin.
                If CommandedOutputState1 <> Orig.CommandedOutputState1 Then CommandedOutputState1 = Orig.CommandedOutputState1 : Res = True
                If CommandedOutputStateN <> Orig.CommandedOutputStateN Then CommandedOutputStateN = Orig.CommandedOutputStateN : Res = True

            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Output order is CommandedOutputState1 then CommandedOutputStateN, for example "(s1,sN)"
        ''' from an empty Txt with containment.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("

            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(CommandedOutputState1, Txt, False)
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(CommandedOutputStateN, Txt, False)

            If ShowContainment Then Txt = Txt & ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free command message.
    ''' </summary>
    <Serializable()> Class Cd_Release_PDI_for_Maintenance
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 52

        Sub New()
            MyBase.New(Id)
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "3e43cdab-a35d-4ef9-b090-a453a6873278"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Cd_Release_PDI_for_Maintenance"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Always False, because the class has no field to copy.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Cd_Release_PDI_for_Maintenance = CType(POrigin, Cd_Release_PDI_for_Maintenance)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub


    End Class

    ''' <summary>
    ''' Payload-free event message.
    ''' </summary>
    <Serializable()> Class PDI_Released_For_Maintenance
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 53

        Sub New()
            MyBase.New(Id)
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "3f7ce166-2108-410d-8016-aa06ec1f935e"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.PDI_Released_For_Maintenance"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Always returns False. The cast still rejects another message class.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As PDI_Released_For_Maintenance = CType(POrigin, PDI_Released_For_Maintenance)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub


    End Class

    ''' <summary>
    ''' Payload-free event message.
    ''' </summary>
    <Serializable()> Class Msg_Start_Initialisation
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 54

        Sub New()
            MyBase.New(Id)
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "43d2568f-f9e5-4e3f-b652-23542d4d1205"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Msg_Start_Initialisation"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Nothing is copied, so the result is False for every origin.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Msg_Start_Initialisation = CType(POrigin, Msg_Start_Initialisation)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub


    End Class

    ''' <summary>
    ''' Command carrying the deactivation state to apply.
    ''' </summary>
    <Serializable()> Class Cd_Deactivation
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 55

        ''' <summary>
        ''' Field-setting constructor. No sender reaches the base from here.
        ''' </summary>
        Sub New(CommandedDeactivationState As DeactivationControlableState)
            MyBase.New(Id)
            Me.CommandedDeactivationState = CommandedDeactivationState

        End Sub


        Public Overrides Function GetStudioId() As String
            Return "48b565d4-e1ab-40e1-84d8-638793c8e396"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Cd_Deactivation"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' Any argument other than a DeactivationControlableState binds here and leaves
        ''' CommandedDeactivationState at its default.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        Public CommandedDeactivationState As DeactivationControlableState

        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Cd_Deactivation = CType(POrigin, Cd_Deactivation)

                ' Only a differing value is assigned and reported as a change.
                If CommandedDeactivationState <> Orig.CommandedDeactivationState Then CommandedDeactivationState = Orig.CommandedDeactivationState : Res = True

            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Renders "(state)" from an empty Txt with containment.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("

            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(CommandedDeactivationState, Txt, False)

            If ShowContainment Then Txt = Txt & ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event message.
    ''' </summary>
    <Serializable()> Class PDI_Connection_Established
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 56

        Sub New()
            MyBase.New(Id)
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "4cbf9fcc-c130-4977-9da7-78ce482af7e0"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.PDI_Connection_Established"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        ''' <summary>
        ''' Always False, since nothing can differ.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As PDI_Connection_Established = CType(POrigin, PDI_Connection_Established)
            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub


    End Class

    ''' <summary>
    ''' Reports a non-critical and a critical failure state together.
    ''' </summary>
    <Serializable()> Class Msg_LC_Failure_Status
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 57

        ''' <summary>
        ''' Argument order is the non-critical state first, then the critical one.
        ''' </summary>
        Sub New(ReportedNonCriticalFailureState As NonCriticalFailureStatusState, ReportedCriticalFailureState As CriticalFailureStatusState)
            MyBase.New(Id)
            Me.ReportedNonCriticalFailureState = ReportedNonCriticalFailureState
            Me.ReportedCriticalFailureState = ReportedCriticalFailureState


        End Sub


        Public Overrides Function GetStudioId() As String
            Return "5440725f-5f89-463d-88c2-cff91d260e45"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Msg_LC_Failure_Status"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' Leaves both failure states at their types' default values.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        Public ReportedNonCriticalFailureState As NonCriticalFailureStatusState
        Public ReportedCriticalFailureState As CriticalFailureStatusState


        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Msg_LC_Failure_Status = CType(POrigin, Msg_LC_Failure_Status)

                ' Both comparisons run every time. Res ends True when either state differs from
                ' the origin.
                If ReportedNonCriticalFailureState <> Orig.ReportedNonCriticalFailureState Then ReportedNonCriticalFailureState = Orig.ReportedNonCriticalFailureState : Res = True
                If ReportedCriticalFailureState <> Orig.ReportedCriticalFailureState Then ReportedCriticalFailureState = Orig.ReportedCriticalFailureState : Res = True

            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Output is "(nonCritical,critical)" from an empty Txt with containment, and
        ''' "X,nonCritical,critical" from "X" without it.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("

            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(ReportedNonCriticalFailureState, Txt, False)
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(ReportedCriticalFailureState, Txt, False)

            If ShowContainment Then Txt = Txt & ")"
        End Sub

    End Class

    ''' <summary>
    ''' Reports the reason for a reset.
    ''' </summary>
    <Serializable()> Class Msg_Reset_PDI
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public Const Id = 58

        ''' <summary>
        ''' Sets the reason from the argument. The base gets the identifier only.
        ''' </summary>
        Sub New(ReportedResetReason As ResetReason)
            MyBase.New(Id)
            Me.ReportedResetReason = ReportedResetReason

        End Sub


        Public Overrides Function GetStudioId() As String
            Return "59f44418-b2ea-4434-a5dc-da0f853a262b"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "NEW LS Components.Msg_Reset_PDI"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Message
        End Function

        ''' <summary>
        ''' Any argument other than a ResetReason binds here, leaving ReportedResetReason at its
        ''' type's default.
        ''' </summary>
        Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub


        Public ReportedResetReason As ResetReason

        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin IsNot Nothing Then
                Dim Orig As Msg_Reset_PDI = CType(POrigin, Msg_Reset_PDI)

                ' Res becomes True only when the reason differs from the origin's.
                If ReportedResetReason <> Orig.ReportedResetReason Then ReportedResetReason = Orig.ReportedResetReason : Res = True

            End If
            Return Res
        End Function


#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function 'ToText' doesn't return a value on all code paths. Are you missing a 'Return' statement?
        ''' <summary>
        ''' Renders "(reason)" from an empty Txt with containment, and "X,reason" from "X" without
        ''' it.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt & "("

            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt = Txt & ","
            ODataUtils.ToText(ReportedResetReason, Txt, False)

            If ShowContainment Then Txt = Txt & ")"
        End Sub

    End Class

End Namespace
