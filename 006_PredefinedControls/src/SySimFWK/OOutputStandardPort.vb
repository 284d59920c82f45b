' Output port whose data type is fixed to the message carrier, so type checks compare against
' SMMessageCarrier.
Imports SMSupport

Namespace SySimFWK
  Public MustInherit Class OOutputStandardPort
  Inherits OOutputPortBase
  Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner as Object)
    MyBase.New(N, Core, Owner)
  End Sub
  Public Overrides Function GetDataType() As Type
      Return GetType(SMMessageCarrier)
  End Function
  End Class
End Namespace
