' Common base of ports. It holds a name, an owner, an outgoing and an inbound message carrier, the
' subscriber list and a filter of accepted signal ids. Publishing passes a carrier to each
' subscriber's TransferEvents, which copies permitted messages into that subscriber's inbound
' carrier. AddSubscribers and RemoveSubscribers also update the publisher list on the input port.
' CheckPortTypes decides whether two port data types can be linked.
Imports SMSupport

Namespace SySimFWK
  Public MustInherit Class OPortBase
    Protected Const CopyMethodName As String = "Copy"
    Protected Const CopyObjectMethodName As String = "CopyObject"
    Protected Const DecrementMethodName As String = "Decrement"
    Protected Const ResetMethodName As String = "Reset"
    Protected Const MaskMethodName As String = "Mask"
    Private Name As String
    Private StudioId As String
    ''' <summary>
    ''' Pipe-delimited so that a test like "|INT32|" cannot match part of another name; Boolean is
    ''' counted as numeric too.
    ''' </summary>
    Private Const NumericTypes As String = "|Int32|Int64|Decimal|Single|Double|Boolean|"
    Private PortOwner As SMQueued
    Private MsgCarrier As New SMMessageCarrier
    Private InBoundMsgCarrier As New SMMessageCarrier
    Private AllowedInputSignalIds As String = ""
    Protected Subscribers As New List(Of OInputPortBase)

    MustOverride Function Description() As String
    MustOverride Function GetSimDev() As OSimDeviceCore
    MustOverride Function GetDataType() As Type
    MustOverride Sub SimStart()
    MustOverride Function ListConnections() As String

    Sub New(ByVal N As String, ByVal Owner As Object)
      Name = N
      SetPortOwner(Owner)
    End Sub

    Public Function FullName() As String
      Return GetSimDev().FullName() & "." & Name
    End Function

    ''' <summary>
    ''' When the source type cannot convert to the destination, records one error naming both ports,
    ''' with a reason built from the two type names.
    ''' </summary>
    Friend Shared Sub CheckPortTypes(ByVal DestPort As OPortBase, ByVal SrcPort As OPortBase, ByVal ErrList As OErrorList)
      If (Not AssignableTypes(DestPort.GetDataType(), SrcPort.GetDataType())) Then
        Dim Err As New OError
        Err.SetErroredPorts(SrcPort)
        Err.SetErroredPorts(DestPort)
        Err.Reason = "Unable to convert from '" & SrcPort.GetDataType().Name & "' to '" & DestPort.GetDataType.Name & "'"
        ErrList.AddErrors(Err)
      End If
    End Sub
    ''' <summary>
    ''' Tests in order: direct assignability, any String destination, both types in NumericTypes, an
    ''' implicit operator on Dest taking Src, an implicit operator on Src returning Dest, then a
    ''' public CopyObject(Object) on Dest. For example, Dest Double and Src Int32 fail the first
    ''' test but pass as both numeric.
    ''' </summary>
    Private Shared Function AssignableTypes(Dest As Type, Src As Type) As Boolean

      Dim _Ret As Boolean = Dest.IsAssignableFrom(Src)

      If (Not _Ret) Then

        Dim DestNumeric As Boolean = False
        Dim SrcNumeric As Boolean = False
        If (NumericTypes.ToUpper().Contains("|" & Dest.Name.ToUpper() & "|")) Then
          DestNumeric = True
        End If
        If (NumericTypes.ToUpper().Contains("|" & Src.Name.ToUpper() & "|")) Then
          SrcNumeric = True
        End If

        If (Dest.Name = "String") Then
          _Ret = True
        ElseIf (DestNumeric And SrcNumeric) Then
          _Ret = True
        Else

          ' dest types with Implicit methods with one argument in src
          Dim I As System.Reflection.MethodInfo
          I = Dest.GetMethod("op_Implicit", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.IgnoreCase, Nothing, New Type() {Src}, Nothing)
          If (I IsNot Nothing) Then
            _Ret = True
          Else


            Dim Ms() As System.Reflection.MethodInfo = Src.GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.IgnoreCase)
            For Each I In Ms
              If (I.Name.ToUpper() = UCase("op_Implicit") AndAlso I.ReturnType Is Dest) Then
                _Ret = True
                Exit For
              End If
            Next
            If (Not _Ret) Then
              I = Dest.GetMethod(CopyObjectMethodName, New Type() {GetType(Object)})
              If (I IsNot Nothing) Then
                _Ret = True
              End If
            End If
          End If
        End If
      End If
      Return _Ret
    End Function

    ''' <summary>
    ''' Called on the receiving port. Appends each allowed message to its inbound carrier and
    ''' returns True when at least one was accepted, or False for an empty or fully filtered
    ''' carrier.
    ''' </summary>
    Friend Function TransferEvents(ByVal Ev As SMMessageCarrier) As Boolean
      Dim _Ret As Boolean = False
      For Each M As SMMessage In Ev.GetMsgs()
        If (IsAllowedInputMessage(M)) Then
          GetInBoundMsgCarrier().AddMsgs(M)
          _Ret = True
        End If
      Next
      Return _Ret
    End Function

    Private Sub SetPortOwner(ByVal O As Object)

      ' The owner is kept only when its type implements an interface named like SMQueued.
      ' Otherwise PortOwner stays Nothing and GetConnectedOwnerList skips this port.
      If ((O IsNot Nothing) AndAlso (O.GetType.GetInterface(GetType(SMQueued).Name)) IsNot Nothing) Then
        PortOwner = CType(O, SMQueued)
      End If
    End Sub

    Public Overridable Function GetConnectedOwnerList() As List(Of Object)
      Dim _Ret As New List(Of Object)
      For Each Sub0 As OInputPortBase In GetSubscribers()
        If (Sub0.GetPortOwner() IsNot Nothing) Then
          _Ret.Add(Sub0.GetPortOwner())
        End If
      Next

      Return _Ret
    End Function

    ''' <summary>
    ''' Ids are stored upper-cased between bars: adding "a" then "b" gives "|A|" then "|A|B|". The
    ''' leading bar is written only on the first add, and repeats are ignored.
    ''' </summary>
    Public Sub AddAllowedInputSignal(ByVal ID As String)
      If (Not IsAllowedInputSignal(ID)) Then
        If (AllowedInputSignalIds = "") Then
          AllowedInputSignalIds += "|"
        End If
        AllowedInputSignalIds += ID.ToUpper() & "|"
      End If
    End Sub
    ''' <summary>
    ''' Case-insensitive because both sides are upper-cased. With no ids added the list is empty,
    ''' and every signal is refused.
    ''' </summary>
    Public Function IsAllowedInputSignal(ByVal ID As String) As Boolean
      Return AllowedInputSignalIds.Contains("|" & ID.ToUpper() & "|")
    End Function
    ''' <summary>
    ''' Nothing is refused, messages that are not signals always pass, and signals pass only if
    ''' their studio id was added.
    ''' </summary>
    Public Function IsAllowedInputMessage(ByVal Msg As SMMessage) As Boolean
      Dim _Ret As Boolean = False
      If (Msg IsNot Nothing) Then
        If (Msg.GetMessageKind() = SMSupport.SMMessageType.Signal) Then
          _Ret = IsAllowedInputSignal(Msg.GetStudioId())
        Else
          _Ret = True
        End If
      End If
      Return _Ret
    End Function

    Function GetName() As String
      Return Name
    End Function
    Function GetStudioId() As String
      Return StudioId
    End Function
    Sub SetStudioId(ByVal P As String)
      StudioId = P
    End Sub
    Function GetPortOwner() As SMQueued
      Return PortOwner
    End Function
    Function GetMsgCarrier() As SMMessageCarrier
      Return MsgCarrier
    End Function
    Function GetInBoundMsgCarrier() As SMMessageCarrier
      Return InBoundMsgCarrier
    End Function
    Function GetAllowedInputSignalIds() As String
      Return AllowedInputSignalIds
    End Function

    Function GetSubscribers() As List(Of OInputPortBase)
      Return Subscribers
    End Function
    ''' <summary>
    ''' An out-of-range index is swallowed and yields Nothing instead of an exception.
    ''' </summary>
    Function GetSubscribers(ByVal P As Integer) As OInputPortBase
      Dim _Ret As OInputPortBase = Nothing
      Try
        _Ret = Subscribers(P)
      Catch
      End Try
      Return _Ret
    End Function

    Sub AddSubscribers(ByVal P As OInputPortBase)
      If (P IsNot Nothing) Then
        ' The publisher link on the input port is requested before the duplicate check, so it
        ' happens even for a port already subscribed.
        P.AddPublisher(Me)
        If (Not Subscribers.Contains(P)) Then
          Subscribers.Add(P)
        End If
      End If
    End Sub

    Sub SetSubscribers(ByVal P As OInputPortBase)
      AddSubscribers(P)
    End Sub
    Sub RemoveSubscribers(ByVal P As OInputPortBase)
      If (P IsNot Nothing) Then
        P.RemovePublisher(Me)
        If Subscribers.Contains(P) Then
          Subscribers.Remove(P)
        End If
      End If
    End Sub

  End Class
End Namespace
