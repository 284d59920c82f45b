' Base for output ports. On construction it registers itself with the device core. Each Publish
' hands the port's outgoing message carrier to every subscribed input port and then empties it.
' Check validates each subscriber's data type against this port's, UnBind detaches both sides of
' every link, and ListConnections reports the links as text.
Imports SMSupport


Namespace SySimFWK
  Public MustInherit Class OOutputPortBase
    Inherits OOutputEventPort
  Protected SimDev As OSimDeviceCore

  Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
    MyBase.New(N,Owner)
    Core.SetOutPorts(Me)
  End Sub

  Public Overridable Sub Check(ByVal ErrList As OErrorList)
    For Each Sub0 As OInputPortBase In Subscribers
      OPortBase.CheckPortTypes(Sub0, Me, ErrList)
    Next
  End Sub
  Public Overrides Function Description() As String
    Return "Output port '" + GetName() + "' on part '" + SimDev.GetName() + "'"
  End Function
  Public Overrides Function GetSimDev() As OSimDeviceCore
    Return SimDev
  End Function

  Public Sub UnBind()
    For Each Sub1 As OInputPortBase In Subscribers
      Sub1.RemovePublisher(Me)
    Next
    Subscribers.Clear()
  End Sub

  ''' <summary>
  ''' Every subscriber gets the same carrier and filters it by its own allowed signals. Clearing
  ''' only after the loop makes each message go out once, to all subscribers.
  ''' </summary>
  Friend Overridable Sub Publish()
    ' give my subscribers the opportunity to get my events
    For Each Sub0 As OInputPortBase In Subscribers
      DoEventLog(Sub0, GetMsgCarrier())
      Sub0.TransferEvents(GetMsgCarrier())
    Next

    ' all the current events have been transferred
    ' now we can clear the tray
    GetMsgCarrier.ClearMsgs()

  End Sub

  Public Overrides Sub SimStart()

  End Sub


  Public Overridable Sub Reset()

  End Sub
  Public Overrides Function ListConnections() As String
    Dim S As String = "Connections for port " + FullName() + vbCrLf
    For Each Sub0 As OInputPortBase In GetSubscribers()
      S += "  ->" + Sub0.FullName() + vbCrLf
    Next
      Return s
  End Function
  Public Sub SetSimDev(ByVal P As OSimDeviceCore)
    If (P IsNot Nothing) Then
      SimDev = P
    End If
  End Sub
End Class
End Namespace
