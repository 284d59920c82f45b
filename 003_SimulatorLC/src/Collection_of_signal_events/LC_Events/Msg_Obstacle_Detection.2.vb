' Defines a serializable control-kind event message that carries one reported obstacle detection
' status under a fixed id. It can be built with a status or with a sender. Copy transfers the
' status from another instance and reports whether it changed. ToText appends the status to shared
' text.
Imports SMSupport
Imports SMSupport.SMMessage
Imports SMSupport.SMEventMessage
Imports SMSupport.SMContainer
Imports SySimFWK
Imports SySimFWK.ODataUtils

Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events

    <Serializable()>
    Friend Class Msg_Obstacle_Detection
        Inherits SMEventMessage
        Implements ICopyable, ITextable

        Public ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState
        Public Const Id As Integer = 124

        Public Sub New(ByVal ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState)
            ' The sender is Nothing here, while the sender constructor leaves the status at its
            ' default value.
            MyBase.New(Id, Nothing)
            Me.ReportedObstacleDetectionStatusState = ReportedObstacleDetectionStatusState
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "22364ea1-a131-4bee-9838-ec35f9c8d998"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "LC Events.Msg_Obstacle_Detection"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.eControl
        End Function

        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns True only when the status differed and was overwritten, and False for Nothing;
        ''' DirectCast throws if the origin is another ICopyable type.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False

            If Not POrigin Is Nothing Then
                Dim Origin As Msg_Obstacle_Detection = DirectCast(POrigin, Msg_Obstacle_Detection)

                If Not Me.ReportedObstacleDetectionStatusState = Origin.ReportedObstacleDetectionStatusState Then
                    Me.ReportedObstacleDetectionStatusState = Origin.ReportedObstacleDetectionStatusState

                    Copy = True
                End If
            End If
        End Function

        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then
                Txt += "("
            End If

            ' A comma is added unless Txt is empty or ends with "(", so Txt "a" with
            ' ShowContainment becomes "a(" plus the status plus ")".
            If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then
                Txt += ","
            End If

            ODataUtils.ToText(Me.ReportedObstacleDetectionStatusState, Txt, False)

            If ShowContainment Then
                Txt += ")"
            End If
        End Sub
    End Class

End Namespace
