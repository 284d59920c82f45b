' Keeps one TData value per sending port, keyed by the sender's full name in a SortedList, so
' values come back in name order. GetCreateFor creates a sender's value on first use and returns
' the same one afterwards; GetFirst and MakeList read the values out.
Namespace SySimFWK
#Region " Class: OPortValueSet(Of TData)"
  Public Class OPortValueSet(Of TData As New)

#Region " Class: OPortValue"

    ''' <summary>
    ''' Pairs a sending port with its value, which the New constraint on TData lets it build empty.
    ''' </summary>
    Public Class OPortValue
      '			'begin variable set
      Dim Value As TData = New TData()
      Dim Sender As OPortBase
      '			'end variable set
      Sub New(ByVal S As OPortBase)
        Sender = S
        Value = New TData
      End Sub
      Function SenderName() As String
        Return Sender.FullName()
      End Function

      Function GetValue() As TData
        Return Value
      End Function
      Function GetSender() As OPortBase
        Return Sender
      End Function

    End Class
#End Region '  class OPortValue


    '		'begin variable set
    Dim Values As New SortedList(Of String, OPortValue)
    '		'end variable set

    Sub New()

    End Sub

    ''' <summary>
    ''' Looks up by FullName; a missing sender gets a fresh entry, so two calls for the same port
    ''' return the same stored value.
    ''' </summary>
    Overloads Function GetCreateFor(ByVal Sender As OPortBase) As TData
      Dim O As OPortValue = GetValues(Sender.FullName())
      If (O Is Nothing) Then
        O = New OPortValue(Sender)
        AddValues(O)
      End If
      Return O.GetValue()
    End Function

    ''' <summary>
    ''' Adds the other set's OPortValue objects themselves, so both sets then hold the same entries.
    ''' </summary>
    Overloads Sub CopyFrom(ByVal O As OPortValueSet(Of TData))
      Values.Clear()
      For Each V As OPortValue In O.Values.Values
        AddValues(V)
      Next

    End Sub

    ''' <summary>
    ''' Returns the value of the sender whose name sorts first, or the default of TData when the set
    ''' is empty.
    ''' </summary>
    Overloads Function GetFirst() As TData
      Dim _Ret As TData = Nothing
      If (Values.Count > 0) Then
        _Ret = Values.Values.Item(0).getvalue()
      End If
      Return _Ret
    End Function

    Overloads Function MakeList() As List(Of TData)
      Dim _Ret As New List(Of TData)
      For Each V As OPortValue In Values.Values
        _Ret.Add(V.getvalue())
      Next
      Return _Ret
    End Function

    Overloads Sub Clear()
      Values.Clear()
    End Sub

    Private Function GetValues() As SortedList(Of String, OPortValue)
      Return Values
    End Function
    ''' <summary>
    ''' A missing key raises inside Item; the exception is swallowed and Nothing is returned, which
    ''' GetCreateFor relies on.
    ''' </summary>
    Private Function GetValues(ByVal P As String) As OPortValue
      Dim _Ret As OPortValue = Nothing
      Try
        _Ret = Values.Item(P)
      Catch
      End Try
      Return _Ret
    End Function

    ''' <summary>
    ''' SortedList.Add throws on a sender name that is already present. GetCreateFor checks first
    ''' and CopyFrom clears first, while SetValues sets or replaces the entry by key.
    ''' </summary>
    Private Sub AddValues(ByVal P As OPortValue)
      If (P IsNot Nothing) Then
        Values.Add(P.SenderName, P)
      End If
    End Sub
    Sub SetValues(ByVal P As OPortValue)
      If (P IsNot Nothing) Then
        Values.Item(P.SenderName) = P
      End If
    End Sub

  End Class
#End Region '  class OPortValueSet(Of TData)
End Namespace
