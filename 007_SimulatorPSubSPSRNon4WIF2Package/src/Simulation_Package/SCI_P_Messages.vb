Option Strict On
Option Explicit On

Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package

#Region "Cd_Move_Point"
    ''' <summary>
    ''' The interlocking commands the point to move to LEFT or RIGHT.
    ''' </summary>
    <Serializable()> Friend Class Cd_Move_Point
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        ''' <summary>
        ''' F_SCI_P_Recieve passes this value unchanged to d10. A message built with the sender
        ''' constructor keeps the default.
        ''' </summary>
        Public CommandedPointPosition As String = ""

        ''' <summary>
        ''' DispatchOne selects on this id. Ids 101 to 104 differ across the four messages, so a
        ''' Select Case on GetId can tell them apart.
        ''' </summary>
        Public Const Id As Integer = 101
        ''' <summary>
        ''' Fixed identifier string, one per message class.
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "342e4e67-6e20-495c-8078-f4b65d014046"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Cd_Move_Point"
        End Function

        ''' <summary>
        ''' All four messages in this file are sent as Signal.
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Signal
        End Function

        ''' <summary>
        ''' Leaves CommandedPointPosition at its default and records the sender.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' A String argument picks this overload over the Object one, since String is the closer
        ''' match.
        ''' </summary>
        Public Sub New(ByVal CommandedPointPosition As String)
            MyBase.New(Id)
            Me.CommandedPointPosition = CommandedPointPosition
        End Sub

        ''' <summary>
        ''' Returns True only if the value changed. For example, "LEFT" copied from "RIGHT" becomes
        ''' "RIGHT" and returns True, while "LEFT" from "LEFT" returns False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Cd_Move_Point
            Copy = False
            If POrigin IsNot Nothing Then
                LTgtMsg = CType(POrigin, Cd_Move_Point)
                If Me.CommandedPointPosition <> LTgtMsg.CommandedPointPosition Then
                    Me.CommandedPointPosition = LTgtMsg.CommandedPointPosition
                    Copy = True
                End If
            End If
        End Function

        ''' <summary>
        ''' The comma is added only after earlier text that does not end in "(". With
        ''' ShowContainment and empty Txt, "LEFT" becomes "(LEFT)". Txt "X" without containment
        ''' becomes "X,LEFT".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            Txt = Txt + CommandedPointPosition
            If ShowContainment Then Txt = Txt + ")"
        End Sub
    End Class
#End Region

#Region "Msg_Point_Position"
    ''' <summary>
    ''' The point reports its observed position and whether it is degraded.
    ''' </summary>
    <Serializable()> Friend Class Msg_Point_Position
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        ''' <summary>
        ''' F_SCI_P_Report fills this from d14 and the next field from d17, both in
        ''' cOp1_Report_Point_Position.
        ''' </summary>
        Public ReportedPointPosition As String = ""
        Public ReportedDegradedPointPosition As String = ""

        Public Const Id As Integer = 102
        Public Overrides Function GetStudioId() As String
            Return "27c171fe-43d8-4daa-a90f-227432d733ab"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Msg_Point_Position"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Signal
        End Function

        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        Public Sub New(ByVal ReportedPointPosition As String, ByVal ReportedDegradedPointPosition As String)
            MyBase.New(Id)
            Me.ReportedPointPosition = ReportedPointPosition
            Me.ReportedDegradedPointPosition = ReportedDegradedPointPosition
        End Sub

        ''' <summary>
        ''' Each field is compared separately, and a difference in either one makes the result True.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Msg_Point_Position
            Copy = False
            If POrigin IsNot Nothing Then
                LTgtMsg = CType(POrigin, Msg_Point_Position)
                If Me.ReportedPointPosition <> LTgtMsg.ReportedPointPosition Then
                    Me.ReportedPointPosition = LTgtMsg.ReportedPointPosition
                    Copy = True
                End If
                If Me.ReportedDegradedPointPosition <> LTgtMsg.ReportedDegradedPointPosition Then
                    Me.ReportedDegradedPointPosition = LTgtMsg.ReportedDegradedPointPosition
                    Copy = True
                End If
            End If
        End Function

        ''' <summary>
        ''' Each value gets its own comma check. Values A and B give "(A,B)" with ShowContainment,
        ''' and "X,A,B" when Txt starts as "X".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            Txt = Txt + ReportedPointPosition
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            Txt = Txt + ReportedDegradedPointPosition
            If ShowContainment Then Txt = Txt + ")"
        End Sub
    End Class
#End Region

#Region "Msg_Movement_Failed"
    ''' <summary>
    ''' The point reports that the last movement failed.
    ''' </summary>
    <Serializable()> Friend Class Msg_Movement_Failed
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable


        ''' <summary>
        ''' No payload: the id alone carries the meaning.
        ''' </summary>
        Public Const Id As Integer = 103
        Public Overrides Function GetStudioId() As String
            Return "1f1b661e-1c9a-40c5-a7a3-4a1656382d30"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Msg_Movement_Failed"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Signal
        End Function

        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' F_SCI_P_Report builds one of these for each rising edge of d13 while sending reports.
        ''' </summary>
        Public Sub New()
            MyBase.New(Id)
        End Sub

        ''' <summary>
        ''' With no fields there is never a change, so the result is always False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Msg_Movement_Failed
            Copy = False
            If POrigin IsNot Nothing Then
                LTgtMsg = CType(POrigin, Msg_Movement_Failed)
            End If
        End Function

        ''' <summary>
        ''' Shows only "()" with ShowContainment.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If ShowContainment Then Txt = Txt + ")"
        End Sub
    End Class
#End Region

#Region "Msg_Ability_To_Move_Point"
    ''' <summary>
    ''' The point reports whether it is able to move.
    ''' </summary>
    <Serializable()> Friend Class Msg_Ability_To_Move_Point
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        ''' <summary>
        ''' Filled from d11 in cOp2_Report_Ability_To_Move.
        ''' </summary>
        Public ReportedAbilityToMove As String = ""

        Public Const Id As Integer = 104
        Public Overrides Function GetStudioId() As String
            Return "ff4fd851-2588-468e-af3a-f65c9f4b695f"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Msg_Ability_To_Move_Point"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Signal
        End Function

        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        Public Sub New(ByVal ReportedAbilityToMove As String)
            MyBase.New(Id)
            Me.ReportedAbilityToMove = ReportedAbilityToMove
        End Sub

        ''' <summary>
        ''' True only when the ability value differs and has been taken over.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Msg_Ability_To_Move_Point
            Copy = False
            If POrigin IsNot Nothing Then
                LTgtMsg = CType(POrigin, Msg_Ability_To_Move_Point)
                If Me.ReportedAbilityToMove <> LTgtMsg.ReportedAbilityToMove Then
                    Me.ReportedAbilityToMove = LTgtMsg.ReportedAbilityToMove
                    Copy = True
                End If
            End If
        End Function

        ''' <summary>
        ''' Same comma rule as the other messages: with ShowContainment and empty Txt, value A gives
        ''' "(A)".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            Txt = Txt + ReportedAbilityToMove
            If ShowContainment Then Txt = Txt + ")"
        End Sub
    End Class
#End Region

End Namespace
