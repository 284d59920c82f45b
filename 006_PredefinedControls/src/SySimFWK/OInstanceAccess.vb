' Reads and fills a named field of an object through reflection, treating it either as a single
' reference or as a collection. The abstract accessor finds the field by name once, searching the
' runtime type and then its base types, and caches it. The collection subclasses then cache the
' Add, Count and Contains or ContainsValue members from the field's declared type. Single
' accessors assign the field, list accessors call Add(item), and qualified accessors call Add(key,
' item), taking the key from a method on the inserted instance. Contents come back wrapped
' together with their count.
Imports System.Reflection

Namespace SySimFWK
''' <summary>
''' Implementations receive the text buffer by reference and append to it.
''' </summary>
Public Interface ITextable
    Sub ToText(ByRef Txt As String, ShowContainment As Boolean)
End Interface

''' <summary>
''' The count is supplied by the caller and is never computed from the enumerable, so the two agree
''' only if the caller passes a matching value.
''' </summary>
Public Class TManyCollection
    Implements System.Collections.IEnumerable

    Private TheEnumerable As System.Collections.IEnumerable
    Private TheCount As Integer

    Public ReadOnly Property Count() As Integer
        Get
            Return TheCount
        End Get
    End Property

    Sub New(E As System.Collections.IEnumerable, C As Integer)
        TheEnumerable = E
        TheCount = C
    End Sub

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return TheEnumerable.GetEnumerator()
    End Function

End Class

Public MustInherit Class TSimRoleAccessor
    ''' <summary>
    ''' The field name is matched case-insensitively by SetMember.
    ''' </summary>
    Private PartName As String
    Protected Subject As Object
    Protected Member As FieldInfo

    ''' <summary>
    ''' Both bounds are only stored and returned here; nothing in these accessors enforces them when
    ''' instances are added.
    ''' </summary>
    Private MinMultiplicity As Integer
    Private MaxMultiplicity As Integer

    Sub New(PSubj As Object, PPartName As String, MinCount As Integer, MaxCount As Integer)
        Subject = PSubj
        PartName = PPartName
        MinMultiplicity = MinCount
        MaxMultiplicity = MaxCount
    End Sub

    ''' <summary>
    ''' Walks up BaseType because GetField on a derived type does not return private fields declared
    ''' on its base types. The first match wins, so a field in the derived type hides a same-named
    ''' base field. If no type declares the name, Member stays Nothing.
    ''' </summary>
    Protected Sub SetMember()
        If Member Is Nothing Then
            Dim Tp As System.Type = Subject.GetType()
            While Tp IsNot Nothing
                Dim FI = Tp.GetField(PartName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.NonPublic)
                If FI IsNot Nothing Then
                    Member = FI
                    Exit While
                End If
                Tp = Tp.BaseType
            End While
        End If
    End Sub

    MustOverride Sub AddInstance(Inst As Object)
    MustOverride Sub AddInstanceIfMissing(Inst As Object)
    MustOverride Function GetContainedInstances() As TManyCollection

    Public Function GetMinMultiplicity() As Integer
        Return MinMultiplicity
    End Function

    Public Function GetMaxMultiplicity() As Integer
        Return MaxMultiplicity
    End Function
End Class

Public Class TSimRoleAccessorOne
    Inherits TSimRoleAccessor

    Sub New(PSubj As Object, PPartName As String, MinCount As Integer, MaxCount As Integer)
        MyBase.New(PSubj, PPartName, MinCount, MaxCount)
    End Sub

    ''' <summary>
    ''' Overwrites whatever reference the field already holds.
    ''' </summary>
    Public Overrides Sub AddInstance(Inst As Object)
        SetMember()
        Member.SetValue(Subject, Inst)
    End Sub

    ''' <summary>
    ''' Delegates directly, so an existing value is replaced rather than kept.
    ''' </summary>
    Public Overrides Sub AddInstanceIfMissing(Inst As Object)
        AddInstance(Inst)
    End Sub

    ''' <summary>
    ''' Yields zero or one element: a field holding Nothing gives an empty collection with count 0.
    ''' </summary>
    Public Overrides Function GetContainedInstances() As TManyCollection
        SetMember()

        Dim TheCollection As New List(Of Object)
        Dim Count As Integer = 0

        Dim Val As Object = Member.GetValue(Subject)
        If Val IsNot Nothing Then
            TheCollection.Add(Val)
            Count = 1
        End If

        Return New TManyCollection(TheCollection, Count)
    End Function
End Class

Public MustInherit Class TSimRoleAccessorManyBase
    Inherits TSimRoleAccessor

    ''' <summary>
    ''' Looked up on the field's declared type, not on the runtime type of the collection it holds.
    ''' </summary>
    Protected AddMember As System.Reflection.MethodInfo
    Protected CountMember As System.Reflection.PropertyInfo
    Protected ContainsMember As MethodInfo

    Sub New(PSubj As Object, PPartName As String, MinCount As Integer, MaxCount As Integer)
        MyBase.New(PSubj, PPartName, MinCount, MaxCount)
    End Sub

    ''' <summary>
    ''' ContainsMember is set by the subclass's SetMembers, so qualified accessors test the values
    ''' and not the keys.
    ''' </summary>
    Public Overrides Sub AddInstanceIfMissing(Inst As Object)
        SetMembers()

        If Not ContainsMember.Invoke(Member.GetValue(Subject), {Inst}) Then
            AddInstance(Inst)
        End If
    End Sub

    Public Overrides Function GetContainedInstances() As TManyCollection
        Dim TheCollection As Object
        SetMembers()

        TheCollection = Member.GetValue(Subject)

        ' The live collection object held in the field is wrapped, not a snapshot, and its Count
        ' is read through reflection.
        Return New TManyCollection(TheCollection, CountMember.GetValue(TheCollection, Nothing))
    End Function

    ''' <summary>
    ''' Each member is resolved only while still Nothing, so the lookups run once per accessor.
    ''' </summary>
    Protected Overridable Sub SetMembers()
        SetMember()

        If AddMember Is Nothing Then
            AddMember = Member.FieldType.GetMethod("Add", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
        End If
        If CountMember Is Nothing Then
            CountMember = Member.FieldType.GetProperty("Count", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
        End If
    End Sub

End Class

Public Class TSimRoleAccessorManyQual
    Inherits TSimRoleAccessorManyBase

    Private KeyMethodName As String     'Name of KeyMember method
    Protected KeyMember As MethodInfo

    Sub New(PSubj As Object, PPartName As String, MinCount As Integer, MaxCount As Integer, PKeyMethodName As String)
        MyBase.New(PSubj, PPartName, MinCount, MaxCount)
        KeyMethodName = PKeyMethodName
    End Sub

    Public Overrides Sub AddInstance(Inst As Object)
        Dim Key As Object
        SetMembers()

        ' The key method is looked up again whenever the instance's runtime type differs from the
        ' type it was resolved on. Adding an A, then a B, then an A therefore resolves it three
        ' times.
        If KeyMember Is Nothing OrElse KeyMember.ReflectedType IsNot Inst.GetType() Then
            KeyMember = Inst.GetType().GetMethod(KeyMethodName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
        End If
        Key = KeyMember.Invoke(Inst, Nothing)

        ' The key is passed first, matching an Add(key, value) signature on the field's type.
        AddMember.Invoke(Member.GetValue(Subject), {Key, Inst})
    End Sub

    Protected Overrides Sub SetMembers()
        MyBase.SetMembers()

        If ContainsMember Is Nothing Then
            ' ContainsValue makes AddInstanceIfMissing look for the instance itself rather than
            ' its key.
            ContainsMember = Member.FieldType.GetMethod("ContainsValue", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
        End If
    End Sub
End Class

Public Class TSimRoleAccessorMany
    Inherits TSimRoleAccessorManyBase


    Sub New(PSubj As Object, PPartName As String, MinCount As Integer, MaxCount As Integer)
        MyBase.New(PSubj, PPartName, MinCount, MaxCount)
    End Sub

    Public Overrides Sub AddInstance(Inst As Object)
        SetMembers()

        AddMember.Invoke(Member.GetValue(Subject), {Inst})
    End Sub

    Protected Overrides Sub SetMembers()
        MyBase.SetMembers()

        If ContainsMember Is Nothing Then
            ' A plain Contains test is used because these collections store the items directly.
            ContainsMember = Member.FieldType.GetMethod("Contains", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
        End If
    End Sub
End Class

''' <summary>
''' The OValueBox implementation returns True only when the copy actually changed the value.
''' </summary>
Public Interface ICopyable
    Function Copy(Origin As ICopyable) As Boolean
End Interface
End Namespace
