' A serializable signal message that carries one obstacle detection status value and uses the
' fixed message Id 127. Both constructors pass that Id to SMEventMessage: one takes the status and
' no sender, the other takes a sender and does not set the status. Copy takes the status from
' another instance of this type and reports whether it changed. ToText adds the status to a
' running text, comma-separated, and can wrap it in parentheses.
Option Strict Off
Option Explicit On
Imports SySimFWK, SMSupport, Simulation_Package

Namespace Collection_of_signal_events.LC_Events

'------SMTYPE Msg_Obstacle_Detection --Message
<Serializable> _
Class Msg_Obstacle_Detection
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    
    
    '------SM_Constructor
    Public Sub New(ByVal ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState)
        ' Id is the shared constant 127, so each instance gets the same message Id whichever
        ' constructor is used; the sender passed here is Nothing.
        MyBase.New(Id, Nothing)
        Me.ReportedObstacleDetectionStatusState = ReportedObstacleDetectionStatusState
    End Sub
    
    '$Studio generated ID$
    Public Overrides Function GetStudioId() As String
        Return "22364ea1-a131-4bee-9838-ec35f9c8d998"
    End Function
    
    '$Studio generated message name$
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_Obstacle_Detection"
    End Function
    
    '$Studio generated message kind for messages defined in Studio$
    Public Overrides Function GetMessageKind() As Global.SMSupport.SMMessageType
        Return Global.SMSupport.SMMessageType.Signal
    End Function
    
    '------ Message Id definition
    Public Const Id As Integer = 127
    
    '''$Studio generated default constructor (needed for object factory registration)
    Public Sub New(ByVal Sndr As Object)
        'Assigns default Message Id to the instance
        MyBase.New(Id, Sndr)
    End Sub
    
    Public ReportedObstacleDetectionStatusState As Global.Simulation_Package.ObstacleDetectionStatusState
    
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim CopyHappened As Boolean = False
        If POrigin IsNot Nothing Then
            ' CType throws if the origin is some other ICopyable type rather than a
            ' Msg_Obstacle_Detection.
            Dim Origin As Msg_Obstacle_Detection = CType(POrigin, Msg_Obstacle_Detection)
            
            ' The value is assigned only when it differs, so copying an equal status returns False
            ' even though the two instances then match.
            If (Me.ReportedObstacleDetectionStatusState <> Origin.ReportedObstacleDetectionStatusState) Then
                Me.ReportedObstacleDetectionStatusState = Origin.ReportedObstacleDetectionStatusState
                CopyHappened = True
            End If
        End If
        ' A Nothing origin returns False and leaves the status untouched.
        Return CopyHappened
    End Function
    
    '$Studio generated message ToText() override$
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then 
        Txt = Txt & "("
        End If
        ' Example: Txt "A" with ShowContainment False becomes "A," before the status; with
        ' ShowContainment True Txt ends in "(" and gets no comma, and an empty Txt gets none
        ' either.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        ODataUtils.ToText(Me.ReportedObstacleDetectionStatusState, Txt, False)
        If ShowContainment Then 
        Txt = Txt & ")"
        End If
    End Sub
    
End Class

End Namespace
