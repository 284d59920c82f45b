' Defines four command messages for the simulator event framework. Each is a subclass of
' SMEventMessage that passes its fixed numeric id to the base constructor and reports a studio id,
' a qualified name and the Command kind. Three of the messages carry no data, so their Copy and
' ToText do almost nothing. Cd_FC carries one ModeOfFC value, which its Copy takes from another
' instance and its ToText appends to a text buffer. The two constructors of each class differ only
' in whether a sender object is handed to the base.
Imports System
Imports SySimFWK
Imports SMSupport
Imports Simulation_Package
Namespace Collection_of_signal_events.Events_TDS
  ''' <summary>
  '''  To switch off and on the Debris cleaning process
  ''' </summary>
  <Serializable()> _
  Class Cd_Cancel
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    '***********************************************************************************
    '*   Message Class Definition...
    '***********************************************************************************
    Public Const Id As Integer = 67
    ''' <summary>
    ''' Both constructors pass the literal 67 rather than Id, so a change of id has to be made in
    ''' all three places to keep them in step.
    ''' </summary>
    Sub New()
      MyBase.New(67, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "bcc659f0-c18a-4590-ab5f-5917898e6142"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Events TDS.Cd_Cancel"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Command
    End Function

    Sub New(ByVal Sndr As Object)
      MyBase.New(67, Sndr)

    End Sub

    ''' <summary>
    ''' Returns False on every path, including a null origin. The CType cast throws
    ''' InvalidCastException when the origin is a message of another class, and nothing is copied
    ''' because the class has no fields.
    ''' </summary>
    Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Copy = False
      Dim orig As Cd_Cancel
      If POrigin Is Nothing Then
        Exit Function
      End If
      orig = CType(POrigin, Cd_Cancel)
    End Function

    ''' <summary>
    ''' With ShowContainment the buffer gains an empty "()"; otherwise it is left as it was.
    ''' </summary>
    Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then Txt = Txt & "("
      If ShowContainment Then Txt = Txt & ")"
    End Sub

  End Class
  ''' <summary>
  '''   Command for the debris removal
  ''' </summary>
  <Serializable()> _
  Class Cd_DRFC
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    '***********************************************************************************
    '*   Message Class Definition...
    '***********************************************************************************
    Public Const Id As Integer = 68
    Sub New()
      MyBase.New(68, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "414af6ca-15fc-4192-a82c-e665579fcc65"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Events TDS.Cd_DRFC"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Command
    End Function

    Sub New(ByVal Sndr As Object)
      MyBase.New(68, Sndr)

    End Sub

    ''' <summary>
    ''' Like Cd_Cancel.Copy, it returns False on every path because there is no field to transfer.
    ''' </summary>
    Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Copy = False
      Dim orig As Cd_DRFC
      If POrigin Is Nothing Then Exit Function
      orig = CType(POrigin, Cd_DRFC)
    End Function

    Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then Txt = Txt & "("
      If ShowContainment Then Txt = Txt & ")"

    End Sub

  End Class
  ''' <summary>
  ''' To pass the type of DRFC ( General or Specific )
  ''' </summary>
  <Serializable()> _
  Class Cd_FC
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    '***********************************************************************************
    '*   Message Class Definition...
    '***********************************************************************************
    Public CommandedModeOfFC As ModeOfFC
    Public Const Id As Integer = 69
    ''' <summary>
    ''' Only this constructor sets the mode; the sender constructor below leaves CommandedModeOfFC
    ''' at the default value of its type.
    ''' </summary>
    Sub New(ByVal CommandedModeOfFC As ModeOfFC)
      MyBase.New(69, Nothing)
      Me.CommandedModeOfFC = CommandedModeOfFC
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "80895e47-2b50-44a7-8871-cb7d298f7ee4"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Events TDS.Cd_FC"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Command
    End Function
    Sub New(ByVal Sndr As Object)
      MyBase.New(69, Sndr)

    End Sub

    ''' <summary>
    ''' Returns True only when the origin's mode differed and was written into this instance. Equal
    ''' modes or a null origin give False, so callers can use the result to detect a change.
    ''' </summary>
    Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Copy = False
      Dim orig As Cd_FC
      If POrigin Is Nothing Then Exit Function
      orig = CType(POrigin, Cd_FC)
      If Me.CommandedModeOfFC <> orig.CommandedModeOfFC Then
        Me.CommandedModeOfFC = orig.CommandedModeOfFC
        Return True
      End If

    End Function

    Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

      If ShowContainment Then Txt = Txt + "("
      ' Adds a separator when earlier text exists and isn't an open bracket. For example, Txt "A"
      ' with ShowContainment becomes "A(", so no comma is added; with ShowContainment False it
      ' becomes "A," before the mode is appended.
      If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
      ODataUtils.ToText(Me.CommandedModeOfFC, Txt, False)
      If ShowContainment Then Txt += ")"
    End Sub

  End Class
  ''' <summary>
  '''   Command to update the waste basket filling grade value
  ''' </summary>
  <Serializable()> _
  Class Cd_Update_Filling_Level
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    '***********************************************************************************
    '*   Message Class Definition...
    '***********************************************************************************
    Public Const Id As Integer = 70
    Sub New()
      MyBase.New(70, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "56f2d7e9-4c79-4d93-b760-e661f893d0f7"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Events TDS.Cd_Update_Filling_Level"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Command
    End Function

    Sub New(ByVal Sndr As Object)
      MyBase.New(70, Sndr)

    End Sub

    ''' <summary>
    ''' Returns False on every path; a non-null origin is only cast, which throws if it is not a
    ''' Cd_Update_Filling_Level.
    ''' </summary>
    Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
      Copy = False
      Dim orig As Cd_Update_Filling_Level
      If POrigin Is Nothing Then
        Exit Function
      End If
      orig = CType(POrigin, Cd_Update_Filling_Level)
    End Function

    Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
      If ShowContainment Then Txt = Txt + "("
      If ShowContainment Then Txt = Txt + ")"
    End Sub

  End Class

End Namespace
