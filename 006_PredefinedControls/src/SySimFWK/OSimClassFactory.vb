Imports System.Reflection
Imports System.Windows.Forms

Namespace SySimFWK
    Public Class OSimClassFactory
        'A factory object (or simply factory) is an object for creating other objects – formally a factory is a function or method that returns objects of a varying prototype or class from some method call, which is assumed to be "new".
        Private InitialCreatedInstances As New List(Of OISimDevice) 'At dynamic simulation start, all dynamically created instances should be notified
        Private Master As OSimMaster 'The master of the simulation

        Public Class ClassDesc 'Descriptor of a Class to be managed by the factory
            Private ClassType As Type 'The type of this class, as maintained in the .Net computational framework
            Private IsMaster As Boolean 'If true indicates that this ClassDesc refers to the top level simulation factory described by the user
            ''' <summary>
            ''' Set through SetFactory; a Nothing argument leaves it unchanged.
            ''' </summary>
            Private Factory As OSimClassFactory 'The owner list
            Public Sub New(ByVal PClassType As Type, ByVal PIsMaster As Boolean)
                ClassType = PClassType
                IsMaster = PIsMaster
            End Sub
            Public Sub AddRole(ByVal RoleName As String, ByVal CandidateType As Type, ByVal DefaultCandidateForRole As Boolean, ByVal Errors As OErrorList)
                ' Role keys are upper case, so role names match regardless of case.
                Dim D As RoleDesc = GetRole(RoleDesc.Key(RoleName))
                If D Is Nothing Then
                    'Not yet added?
                    D = New RoleDesc(RoleName, ClassType)
                    AddRole(D)
                End If
                'Add candidate type
                D.AddCandidate(CandidateType, DefaultCandidateForRole, Errors)
            End Sub
            Public Function Create(ByVal TypeToInstantiate As String, ByVal InstanceToContain As Object, ByVal RoleToInsertInto As String, ByVal Master As OSimMaster, ByVal Errors As OErrorList) As Object
                Dim R As Object = Nothing
                Dim D As RoleDesc = GetRole(RoleDesc.Key(RoleToInsertInto))
                If D Is Nothing Then
                    Dim E As New OError("Unable to find role '" & RoleToInsertInto & "' in block '" & GetUserTypeName() & "'", OError.ELevel.LError)
                    Errors.AddErrors(E)
                Else
                    R = D.Create(TypeToInstantiate, Master, Errors)
                    If R IsNot Nothing Then
                        Dim Inst As OISimDevice = R
                        D.AddInstanceTo(InstanceToContain, R)
                        ' R always implements OISimDevice here, because CandidateClassDesc.Create
                        ' returns only that type.
                        Dim PPn As String = Inst.GetSimCore().FullName()
                        ' The new instance's own roles are filled using its full name plus "_" as
                        ' the path prefix.
                        Master.GetFactory().CreateInitialInstancesFor(R, PPn & "_", Errors)
                    End If
                End If
                Return R
            End Function
            Public Sub CreateInitialInstancesFor(ByVal ForInst As Object, ByVal PrefixFromRoot As String, ByVal Master As OSimMaster, ByVal Errors As OErrorList)
                Dim RC As RoleDesc
                For Each RC In Role.Values
                    ' MemberValue needs an accessor field found for the role; the minimum comes
                    ' from that accessor.
                    Dim Min As Integer = RC.MemberValue(ForInst).GetMinMultiplicity()
                    Dim FPn As String = PrefixFromRoot & RC.GetName()
                    ' Cores registered at startup are found by dotted path. With master "Sim",
                    ' role "Pump" is looked up as "Sim.Pump" and its nested role "Valve" as
                    ' "Sim.Pump_Valve".
                    For Each SC As OSimDeviceCore In Master.GetAllSimCoreNamed(FPn)
                        ' Factory-created cores were already added to the role when they were
                        ' created, so only startup-registered cores are added here.
                        If Not SC.GetCreatedByFactory Then
                            'Add core registered at startup, reaggregate
                            RC.AddInstanceTo(ForInst, SC.GetSimDev())
                        End If
                    Next
                    ' Counted after reaggregation, so only the shortfall is created.
                    Dim NowCrInst As Integer = RC.MemberValue(ForInst).GetContainedInstances().Count
                    Dim DfC As CandidateClassDesc = RC.GetDefaultCandidateType() 'Create required number of instances
                    ' With a minimum of 3 and 1 registered core, 2 are created. When more exist
                    ' than the minimum, the result is zero or negative and nothing is created or
                    ' removed.
                    Dim MissingInst As Integer = Min - NowCrInst
                    If MissingInst > 0 AndAlso DfC Is Nothing Then
                        Errors.AddErrors(New OError("Missing " & MissingInst.ToString & " instance(s) of '" & FPn & "' in simulation, and no default candidate class for role '" & RC.GetName() & "' in block '" & GetUserTypeName() & "'", OError.ELevel.LError))
                    ElseIf MissingInst > 0 Then
                        Dim Created As Object = Nothing
                        ' A Control is placed on the master form and hidden. One warning covers
                        ' all missing instances of this role.
                        If DfC.GetCandidateType().IsSubclassOf(GetType(Control)) Then
                            'If is Widget type, add to new form, hide, add at upper left screen corner
                            Dim Err As New OError("Missing " & MissingInst.ToString & " instance(s) of control '" & FPn & "' in simulation" & vbCrLf & "Added as invisible at default coordinates", OError.ELevel.LWarning)
                            Errors.AddErrors(Err)
                            Dim i As Integer
                            For i = 0 To MissingInst - 1
                                Created = DfC.Create(Master)
                                If Created IsNot Nothing Then
                                    Master.GetTheForm().Controls.Add(Created)
                                    Created.Visible = False
                                    RC.AddInstanceTo(ForInst, Created)
                                    ' The Factory field must be set, through AddClassD, before
                                    ' this runs.
                                    Factory.InitialCreatedInstances.Add(Created)
                                End If
                            Next
                        Else
                            'If not of Widget type, instantiate as a new object (default ctor)
                            For i As Integer = 0 To MissingInst - 1
                                Created = DfC.Create(Master)
                                If Created IsNot Nothing Then
                                    RC.AddInstanceTo(ForInst, Created)
                                    Factory.InitialCreatedInstances.Add(Created)
                                End If
                            Next
                        End If
                    End If
                    ' Recurses into every instance the role now holds, so newly created instances
                    ' also get their own missing parts.
                    RC.CreateInitialInstancesFor(ForInst, FPn & "_", Master, Errors)
                Next
            End Sub
            Public Function GetUserTypeName() As String
                'Inherited blocks map to the block the inherited from
                Dim CT As String = "[Top Simulator]"
                If Not IsMaster Then
                    ' Errors name the base type, which is the block as the user knows it.
                    CT = ClassType.BaseType.FullName
                End If
                Return CT
            End Function
            Public Function FwkLastName() As String
                'Uses namespace according to .Net Framework
                Return FwkLastName(ClassType)
            End Function
            Public Shared Function FwkLastName(ByVal ClassType As Type) As String
                Return ClassType.Name
            End Function
            Public Function GetIsMaster() As Boolean
                Return IsMaster
            End Function
            Public Sub SetFactory(ByVal P As OSimClassFactory)
                If P Is Nothing Then Exit Sub
                Factory = P
            End Sub
            Private Function GetRole() As SortedList(Of String, RoleDesc)
                Return Role
            End Function
            Private Function GetRole(ByVal P As String) As RoleDesc
                Dim R As RoleDesc = Nothing
                Try
                    ' A missing key makes the indexer throw; that is caught and Nothing is
                    ' returned.
                    R = Role(P)
                Catch
                End Try
                Return R
            End Function
            Private Sub AddRole(ByVal P As RoleDesc)
                If P Is Nothing Then Exit Sub
                P.SetClassD(Me)
                ' Add throws on a duplicate key. The public AddRole checks for an existing role
                ' first, but SetRole does not.
                Role.Add(P.Key(), P)
            End Sub
            Public Sub SetRole(ByVal P As RoleDesc)
                AddRole(P)
            End Sub
            ''' <summary>
            ''' The key is the upper-case role name produced by Key().
            ''' </summary>
            Private Role As New SortedList(Of String, RoleDesc) 'The key is Name of role, stored in Name property of RoleDesc 
        End Class
        Public Class RoleDesc 'Descriptor of a Role in this class
            Private Name As String 'Name of the role
            Private PartAccessorMember As FieldInfo 'Backing field for role, holding a reference the TSimRoleAccessor object
            Private ClassD As ClassDesc 'The owner of this role
            Public Sub New(ByVal RN As String, ByVal OnType As Type)
                'Save name
                Name = RN
                'Locate member in type or ancestors
                Dim T As Type = OnType
                Do While T IsNot Nothing
                    ' Looks for a field named role name plus "Accessor", ignoring case. The loop
                    ' walks base types because private fields of a base class are not returned
                    ' when searching a derived type.
                    Dim FI As FieldInfo = T.GetField(Name & "Accessor", BindingFlags.IgnoreCase Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
                    'Either nothing is returned, or exactly only one match can be found
                    If FI IsNot Nothing Then
                        ' If no type in the chain has such a field, PartAccessorMember stays
                        ' Nothing and AddInstanceTo does nothing.
                        PartAccessorMember = FI
                        Exit Sub
                    End If
                    T = T.BaseType
                Loop
            End Sub
            Public Sub AddCandidate(ByVal CandidateType As Type, ByVal DefaultCandidateForRole As Boolean, ByVal Errors As OErrorList)
                ' Candidates are keyed by the short type name. A second registration with the same
                ' name is ignored, including its default flag.
                Dim C As CandidateClassDesc = GetCandidate(CandidateClassDesc.FwkLastName(CandidateType))
                If C Is Nothing Then
                    C = New CandidateClassDesc(CandidateType, DefaultCandidateForRole)
                    ' A candidate with no public parameterless constructor is left out, and an
                    ' error is recorded.
                    If C.Initialize(Errors) Then AddCandidate(C)
                End If
            End Sub
            Public Function Create(ByVal TypeToInstantiate As String, ByVal Master As OSimMaster, ByVal Errors As OErrorList) As Object
                Dim R As Object = Nothing
                Dim CDC As CandidateClassDesc = Nothing
                ' An empty name picks the first candidate marked default, in the sorted-key order.
                If TypeToInstantiate = "" Then
                    'Find default
                    For Each C As CandidateClassDesc In GetCandidate().Values
                        If C.GetDefaultCandidateForRole Then
                            CDC = C
                            Exit For
                        End If
                    Next
                Else
                    For Each C As CandidateClassDesc In GetCandidate().Values
                        'Find by name
                        If C.MatchUserName(TypeToInstantiate) Then
                            CDC = C
                            Exit For
                        End If
                    Next
                End If
                If CDC Is Nothing Then
                    Dim E As New OError("Unable to find suitable candidate class '" & TypeToInstantiate & "' for role '" & Name & "' in block '" & ClassD.GetUserTypeName() & "'", OError.ELevel.LError)
                    Errors.AddErrors(E)
                Else
                    R = CDC.Create(Master)
                End If
                Return R
            End Function
            Public Sub AddInstanceTo(ByVal InstanceToContain As Object, ByVal ContainedInstance As Object)
                'Get object corresponding to container
                If PartAccessorMember Is Nothing Then Exit Sub
                Dim V As TSimRoleAccessor = MemberValue(InstanceToContain)
                If V Is Nothing Then Exit Sub
                V.AddInstance(ContainedInstance)
            End Sub
            Public Sub CreateInitialInstancesFor(ByVal ForInst As Object, ByVal PrefixFromRoot As String, ByVal Master As OSimMaster, ByVal Errors As OErrorList)
                For Each R As Object In MemberValue(ForInst).GetContainedInstances()
                    Master.GetFactory.CreateInitialInstancesFor(R, PrefixFromRoot, Errors)
                Next
            End Sub
            Public Function MemberValue(ByVal Inst As Object) As TSimRoleAccessor
                Return PartAccessorMember.GetValue(Inst)
            End Function
            Public Function GetDefaultCandidateType() As CandidateClassDesc
                'Given the list,get default or any
                Dim R As CandidateClassDesc = Nothing
                For Each C As CandidateClassDesc In Candidate.Values
                    If C.GetDefaultCandidateForRole Then
                        'Is default
                        R = C
                        Exit For
                    End If
                Next
                Return R
            End Function
            Public Function Key() As String
                Return Key(Name)
            End Function
            Public Shared Function Key(ByVal RoleName As String) As String
                Return RoleName.ToUpper
            End Function
            Public Function GetName() As String
                Return Name
            End Function
            Public Function GetPartAccessorMember() As FieldInfo
                Return PartAccessorMember
            End Function
            Public Sub SetClassD(ByVal P As ClassDesc)
                If P Is Nothing Then Exit Sub
                ClassD = P
            End Sub
            Private Function GetCandidate() As SortedList(Of String, CandidateClassDesc)
                Return Candidate
            End Function
            Private Function GetCandidate(ByVal P As String) As CandidateClassDesc
                Dim R As CandidateClassDesc = Nothing
                Try
                    R = Candidate(P)
                Catch
                End Try
                Return R
            End Function
            Private Sub AddCandidate(ByVal P As CandidateClassDesc)
                If P Is Nothing Then Exit Sub
                Candidate.Add(P.FwkLastName(), P)
            End Sub
            Public Sub SetCandidate(ByVal P As CandidateClassDesc)
                AddCandidate(P)
            End Sub
            Private Candidate As New SortedList(Of String, CandidateClassDesc)
        End Class
        Public Class CandidateClassDesc 'Descriptor of a candidate class
            Private CandidateType As Type
            Private Constructor As ConstructorInfo
            Private DefaultCandidateForRole As Boolean
            Public Sub New(ByVal PCandidateType As Type, ByVal PDefaultCandidateForRole As Boolean)
                CandidateType = PCandidateType
                DefaultCandidateForRole = PDefaultCandidateForRole
            End Sub
            Public Function Initialize(ByVal Errors As OErrorList) As Boolean
                Dim R As Boolean = False
                ' Only public instance constructors are found by this call.
                Constructor = CandidateType.GetConstructor(Type.EmptyTypes)
                If Constructor Is Nothing Then
                    ' The base type is reported because that is the name the user knows.
                    Dim E As New OError("Block '" & CandidateType.BaseType.FullName & "' does not have a suitable constructor (without parameters)", OError.ELevel.LError)
                    Errors.AddErrors(E)
                Else
                    R = True
                End If
                Return R
            End Function
            Public Function MatchUserName(ByVal UserName As String) As Boolean
                'True if any super type in the inheritance chain
                '(namespace included, case-insensitive)
                'of candidate type is the given one
                Dim R As Boolean = False
                Dim U As String = UserName.ToUpper()
                Dim T As String = CandidateType.BaseType.FullName.ToUpper()
                ' Tries the direct base type's full name, then each shorter dotted suffix. For a
                ' base type "A.B.Pump" the user name may be "a.b.pump", "B.Pump" or "pump"; other
                ' ancestors of the base type are never compared.
                Do While T <> ""
                    If U = T Then
                        R = True
                        Exit Do
                    End If
                    Dim DotPos As Integer = T.IndexOf(".")
                    If DotPos < 0 Then
                        T = ""
                    Else
                        T = T.Substring(DotPos + 1)
                    End If
                Loop
                Return R
            End Function
            Public Function Create(ByVal Master As OSimMaster) As Object
                Dim R As OISimDevice = Nothing
                If Constructor IsNot Nothing Then
                    ' The created object must implement OISimDevice, since the result is assigned
                    ' to one.
                    R = Constructor.Invoke(New Object() {})
                    ' This flag keeps the startup reaggregation from adding the instance a second
                    ' time.
                    R.GetSimCore().SetCreatedByFactory(True)
                    'Add to Master list
                    Master.AddSimCores(R)
                End If
                Return R
            End Function
            Public Function UserFullName() As String
                Return CandidateType.FullName
            End Function
            Public Function FwkLastName() As String
                Return FwkLastName(CandidateType)
            End Function
            Public Shared Function FwkLastName(ByVal CandidateType As Type) As String
                Return CandidateType.Name
            End Function
            Public Function GetCandidateType() As Type
                Return CandidateType
            End Function
            Public Function GetDefaultCandidateForRole() As Boolean
                Return DefaultCandidateForRole
            End Function
        End Class
        Public Sub AddDescriptors(ByVal ClassType As Type, ByVal RoleName As String, ByVal CandidateType As Type, ByVal DefaultCandidateForRole As Boolean, ByVal Errors As OErrorList)
            'If ClassType is Nothing, the type refers to the current simulator
            If ClassType Is Nothing Then ClassType = Master.GetType()
            ' Descriptors are keyed by Type.Name, so types with the same short name in different
            ' namespaces share one descriptor.
            Dim D As ClassDesc = GetClassD(ClassDesc.FwkLastName(ClassType))
            If D Is Nothing Then
                'Not present, new insert
                D = New ClassDesc(ClassType, IIf(ClassType Is Master.GetType(), True, False))
                AddClassD(D)
            End If
            D.AddRole(RoleName, CandidateType, DefaultCandidateForRole, Errors)
        End Sub
        Public Sub CreateInitialInstancesFor(ByVal Inst As Object, ByVal PrefixFromRoot As String, ByVal Errors As OErrorList)
            'Create the initial instances in the given instance
            Dim D As ClassDesc = GetClassD(ClassDesc.FwkLastName(Inst.GetType()))
            If D Is Nothing Then Exit Sub
            D.CreateInitialInstancesFor(Inst, PrefixFromRoot, Master, Errors)
        End Sub
        Public Sub SetMaster(ByVal P As OSimMaster)
            If P Is Nothing Then Exit Sub
            Master = P
        End Sub
        Private Function GetClassD() As SortedList(Of String, ClassDesc)
            Return ClassD
        End Function
        Private Function GetClassD(ByVal P As String) As ClassDesc
            Dim R As ClassDesc = Nothing
            Try
                R = ClassD(P)
            Catch
            End Try
            Return R
        End Function
        Private Sub AddClassD(ByVal P As ClassDesc)
            If P Is Nothing Then Exit Sub
            P.SetFactory(Me)
            ClassD.Add(P.FwkLastName(), P)
        End Sub
        Public Sub SetClassD(ByVal P As ClassDesc)
            AddClassD(P)
        End Sub
        Private ClassD As New SortedList(Of String, ClassDesc) 'The key is the last (name of class), stored in Name property of ClassDesc 
        Public Sub CreateInitialInstances(ByVal Errors As OErrorList)
            ' Cleared so that the list holds only what this startup pass creates.
            InitialCreatedInstances.Clear()
            ' The master name is followed by "." while deeper levels are joined with "_", which
            ' matches the names looked up at startup.
            CreateInitialInstancesFor(Master, Master.GetName() & ".", Errors)
        End Sub
        Public Function CreateInstance(ByVal TypeToInstantiate As String, ByVal InstanceToContain As Object, ByVal RoleToInsertInto As String) As Object
            'Create a new instance in .Net framework
            'If TypeToInstantiate="" (empty), create the default instance (must be defined as default in descriptors)
            'May be a user level name, can be also fully qualified
            'Creates a new instance and registers it in the simulation Master
            'The instance will be added to the collection of possibly many instances of its type or role allowed
            'Dynamic binding and initialization are automatically performed - so we expect this function to be called only during simulation, not at load time            
            Dim Err As New OErrorList
            Dim R As Object = CreateInstance(TypeToInstantiate, InstanceToContain, RoleToInsertInto, Err)
            If Not Err.IsEmpty Then
                ' All errors and warnings are shown in one box. The result is Nothing if creation
                ' failed.
                MsgBox(Err.Format(-1))
            End If
            Return R
        End Function
        Private Function CreateInstance(ByVal TypeToInstantiate As String, ByVal InstanceToContain As Object, ByVal RoleToInsertInto As String, ByVal Errors As OErrorList) As Object
            Dim R As Object = Nothing
            ' A Nothing container means the new instance goes into the master.
            If InstanceToContain Is Nothing Then
                InstanceToContain = Master
            End If
            Dim D As ClassDesc = GetClassD(ClassDesc.FwkLastName(InstanceToContain.GetType()))
            If D IsNot Nothing Then
                'Find class descriptor of instance type
                'Locate the BlockCandidate implied by RoleName (by name or default)
                InitialCreatedInstances.Clear()
                R = D.Create(TypeToInstantiate, InstanceToContain, RoleToInsertInto, Master, Errors)
                'Dynamic bind (recursive to all included instances)
                Master.Bind()
                'Dynamic initialization: should be done only for newly added instances
                For Each Inst As OISimDevice In InitialCreatedInstances
                    ' Runs after Bind, so instances created to fill minimum counts start only once
                    ' their links exist.
                    Inst.GetSimCore().DynamicSimulationStart()
                Next
                If R IsNot Nothing Then
                    ' The requested instance itself is never in InitialCreatedInstances, so it is
                    ' started separately, after its sub-instances.
                    R.GetSimCore().DynamicSimulationStart()
                End If
            Else
                Errors.AddErrors(New OError("Cannot find descriptor for type '" & InstanceToContain.GetType().Name & "'", OError.ELevel.LError))
            End If
            Return R
        End Function
    End Class
End Namespace
