' Lets .NET code drive a COM library that compacts databases and manages replicas, passing ADODB
' objects across. IJetEngine and IReplica describe the members, and JetEngineClass and
' ReplicaClass bind those members to creatable COM classes. JetEngine and Replica are tagged with
' CoClass, so callers can write New JetEngine or New Replica. Every body is empty: ComImport
' together with InternalCall makes the runtime forward each call to the COM object, which it
' matches by GUID, slot order and dispatch id. Nothing here keeps managed state. The enums carry
' the integer codes that the replica members accept and return.
Option Strict Off
Option Explicit On


Imports mguide2
Namespace Global.JRO
''' <summary>
''' The GUID is the interface id that the runtime requests through QueryInterface. It must equal the
''' id the COM server exposes, or casting the created object to this interface fails. FDual with
''' FDispatchable marks the interface as callable both through its vtable and through IDispatch.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable), System.Runtime.InteropServices.GuidAttribute("9F63D980-FF25-11D1-BB6F-00C04FAE22DA")> _
Public Interface IJetEngine

    ''' <summary>
    ''' In a ComImport interface, members map to vtable slots in declaration order. CompactDatabase
    ''' therefore has to stay first and RefreshCache second; reordering or inserting members would
    ''' send calls to the wrong server method. Both connection strings cross as BSTRs.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743808)> _
    Sub CompactDatabase(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal SourceConnection As String, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Destconnection As String)

    ''' <summary>
    ''' Connection is marshalled as a COM interface pointer, so the caller passes a live
    ''' ADODB.Connection object rather than a string as in CompactDatabase.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743809)> _
    Sub RefreshCache(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal Connection As ADODB.Connection)

End Interface


''' <summary>
''' The Replica interface below reuses this GUID, so both names resolve to one COM interface. After
''' the three ActiveConnection accessors, declaration order still fixes each member's vtable slot.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.GuidAttribute("D2D139E0-B6CA-11D1-9F31-00C04FC29D52"), System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)> _
Public Interface IReplica

    ''' <summary>
    ''' The connection property takes the first three slots: its put-by-reference accessor with a
    ''' dispatch pointer, its put accessor with a VARIANT, and its getter.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.CompilerServices.SpecialName(), System.Runtime.InteropServices.DispId(1610743808)> _
    Sub set_ActiveConnection(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> ByVal ppconn As Object)

    ''' <summary>
    ''' SpecialName marks this as a property put accessor exposed as a plain method. The argument is
    ''' marshalled as a VARIANT, so its runtime type decides what reaches the engine.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.CompilerServices.SpecialName(), System.Runtime.InteropServices.DispId(1610743808)> _
    Sub let_ActiveConnection(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal ppconn As Object)

    ''' <summary>
    ''' The getter shares DispId 1610743808 with both put accessors. Through IDispatch, one id
    ''' serves the whole property, and the call kind (get, put or put-by-reference) selects the
    ''' accessor.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.CompilerServices.SpecialName(), System.Runtime.InteropServices.DispId(1610743808)> _
    Function get_ActiveConnection() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object

    ''' <summary>
    ''' In this interface the ids advance one per accessor. ActiveConnection uses three slots, and
    ''' ConflictFunction (get and set) spans 1610743811 and 1610743812, so ConflictTables starts at
    ''' 1610743813.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743811)> _
    Property ConflictFunction() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <System.Runtime.InteropServices.DispId(1610743813)> _
    ReadOnly Property ConflictTables() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ADODB.Recordset

    ''' <summary>
    ''' The value is marshalled as a VARIANT in both directions, so the Object keeps whatever
    ''' runtime type the server or caller supplies. As a read-write property it spans 1610743814 and
    ''' 1610743815.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743814)> _
    Property DesignMasterId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object

    <System.Runtime.InteropServices.DispId(1610743816)> _
    ReadOnly Property Priority() As Integer

    <System.Runtime.InteropServices.DispId(1610743817)> _
    ReadOnly Property ReplicaId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object

    ''' <summary>
    ''' The server's integer is read as ReplicaTypeEnum. A value outside the declared members still
    ''' arrives, because .NET enums accept any value of their underlying type.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743818)> _
    ReadOnly Property ReplicaType() As ReplicaTypeEnum

    ''' <summary>
    ''' Read-write, so it occupies 1610743819 and 1610743820, and Visibility follows at 1610743821.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743819)> _
    Property RetentionPeriod() As Integer

    <System.Runtime.InteropServices.DispId(1610743821)> _
    ReadOnly Property Visibility() As VisibilityEnum

    ''' <summary>
    ''' Only replicaName and description are required. Visual Basic copies optional defaults into
    ''' each calling site at compile time, so omitted arguments reach the server as jrRepTypeFull,
    ''' jrRepVisibilityGlobal, -1 and jrRepUpdFull. A changed default only reaches callers that are
    ''' rebuilt.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743822)> _
    Sub CreateReplica(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal replicaName As String, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal description As String, <System.Runtime.InteropServices.InAttribute()> Optional ByVal ReplicaType As ReplicaTypeEnum = ReplicaTypeEnum.jrRepTypeFull, <System.Runtime.InteropServices.InAttribute()> Optional ByVal Visibility As VisibilityEnum = VisibilityEnum.jrRepVisibilityGlobal, <System.Runtime.InteropServices.InAttribute()> Optional ByVal Priority As Integer = -1, <System.Runtime.InteropServices.InAttribute()> Optional ByVal updatability As UpdatabilityEnum = UpdatabilityEnum.jrRepUpdFull)

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743823)> _
    Function GetObjectReplicability(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal objectName As String, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal objectType As String) As Boolean

    ''' <summary>
    ''' Pairs with GetObjectReplicability: the same objectName and objectType strings identify the
    ''' object, and replicability is the value written.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743824)> _
    Sub SetObjectReplicability(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal objectName As String, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal objectType As String, <System.Runtime.InteropServices.InAttribute()> ByVal replicability As Boolean)

    ''' <summary>
    ''' Both arguments are optional, and their defaults are baked into the caller. A call with no
    ''' arguments therefore still sends a string and True for columnTracking.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743825)> _
    Sub MakeReplicable(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> Optional ByVal connectionString As String = "", <System.Runtime.InteropServices.InAttribute()> Optional ByVal columnTracking As Boolean = True)

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743826)> _
    Sub PopulatePartial(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullReplica As String)

    ''' <summary>
    ''' With only target given, the call sends jrSyncTypeImpExp (3) and jrSyncModeIndirect (1). Both
    ''' travel as integers, so renumbering those enums changes what the server receives.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743827)> _
    Sub Synchronize(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal target As String, <System.Runtime.InteropServices.InAttribute()> Optional ByVal syncType As SyncTypeEnum = SyncTypeEnum.jrSyncTypeImpExp, <System.Runtime.InteropServices.InAttribute()> Optional ByVal syncMode As SyncModeEnum = SyncModeEnum.jrSyncModeIndirect)

    ''' <summary>
    ''' As the last member of IReplica it takes the final slot. The returned interface pointer is
    ''' exposed as the Filters type declared at the end of this file.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743828)> _
    ReadOnly Property Filters() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Filters

End Interface


''' <summary>
''' This GUID is the class id used to create an instance, unlike the interface ids on IJetEngine and
''' JetEngine. FCanCreate marks the class as creatable. ClassInterfaceType.None generates no class
''' interface, so callers reach its members through IJetEngine or JetEngine.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate), System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.GuidAttribute("DE88C160-FF2C-11D1-BB6F-00C04FAE22DA")> _
Public Class JetEngineClass
    Implements IJetEngine
    Implements JetEngine

    ''' <summary>
    ''' The empty body does not do the work: InternalCall on a ComImport class makes the runtime
    ''' route the call to the COM instance. The DispId matches the interface member that the
    ''' Implements clause ties it to.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743808)> _
    Public Overridable Sub CompactDatabase(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal SourceConnection As String, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Destconnection As String) Implements IJetEngine.CompactDatabase
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743809)> _
    Public Overridable Sub RefreshCache(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal Connection As ADODB.Connection) Implements IJetEngine.RefreshCache
    End Sub

End Class


''' <summary>
''' The replica state lives in the COM server, not in managed fields. ClassInterfaceType.None leaves
''' IReplica and Replica as the ways to call it.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.GuidAttribute("D2D139E3-B6CA-11D1-9F31-00C04FC29D52"), System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)> _
Public Class ReplicaClass
    Implements IReplica
    Implements Replica

    ''' <summary>
    ''' A VB property has a single setter, so the by-reference and by-value puts stay as separate
    ''' SpecialName methods. Each one implements its IReplica counterpart.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.CompilerServices.SpecialName(), System.Runtime.InteropServices.DispId(1610743808)> _
    Public Overridable Sub set_ActiveConnection(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> ByVal ppconn As Object) Implements IReplica.set_ActiveConnection
    End Sub

    ''' <summary>
    ''' Use this accessor when the value should travel as a VARIANT. set_ActiveConnection sends it
    ''' as an IDispatch pointer instead.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.CompilerServices.SpecialName(), System.Runtime.InteropServices.DispId(1610743808)> _
    Public Overridable Sub let_ActiveConnection(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal ppconn As Object) Implements IReplica.let_ActiveConnection
    End Sub

    ''' <summary>
    ''' The result is only an Object. Using it needs a cast or late binding, and Option Strict Off
    ''' permits late binding in this file.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.CompilerServices.SpecialName(), System.Runtime.InteropServices.DispId(1610743808)> _
    Public Overridable Function get_ActiveConnection() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object Implements IReplica.get_ActiveConnection
    End Function

    ''' <summary>
    ''' Each accessor repeats the property's DispId, so get and set dispatch to the same id. Value
    ''' is marshalled as a BSTR on the way in.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743811)> _
    Public Overridable Property ConflictFunction() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IReplica.ConflictFunction
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743811)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743811)> _
        Set(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Value As String)
        End Set
    End Property

    <System.Runtime.InteropServices.DispId(1610743813)> _
    Public Overridable ReadOnly Property ConflictTables() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ADODB.Recordset Implements IReplica.ConflictTables
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743813)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' Both accessors use VARIANT marshalling, so a Value of any COM-compatible type can be
    ''' assigned, and this code passes it on without conversion.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743814)> _
    Public Overridable Property DesignMasterId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object Implements IReplica.DesignMasterId
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743814)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743814)> _
        Set(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal Value As Object)
        End Set
    End Property

    <System.Runtime.InteropServices.DispId(1610743816)> _
    Public Overridable ReadOnly Property Priority() As Integer Implements IReplica.Priority
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743816)> _
        Get
        End Get
    End Property

    <System.Runtime.InteropServices.DispId(1610743817)> _
    Public Overridable ReadOnly Property ReplicaId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object Implements IReplica.ReplicaId
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743817)> _
        Get
        End Get
    End Property

    <System.Runtime.InteropServices.DispId(1610743818)> _
    Public Overridable ReadOnly Property ReplicaType() As ReplicaTypeEnum Implements IReplica.ReplicaType
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743818)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' The setter takes a plain Integer with no managed range check, so out-of-range values are
    ''' left for the server to handle.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743819)> _
    Public Overridable Property RetentionPeriod() As Integer Implements IReplica.RetentionPeriod
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743819)> _
        Get
        End Get
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743819)> _
        Set(<System.Runtime.InteropServices.InAttribute()> ByVal Value As Integer)
        End Set
    End Property

    <System.Runtime.InteropServices.DispId(1610743821)> _
    Public Overridable ReadOnly Property Visibility() As VisibilityEnum Implements IReplica.Visibility
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743821)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' The defaults must repeat those of IReplica.CreateReplica. Calls through a ReplicaClass
    ''' variable take defaults from this declaration, while calls through IReplica or Replica take
    ''' them from the interface.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743822)> _
    Public Overridable Sub CreateReplica(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal replicaName As String, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal description As String, <System.Runtime.InteropServices.InAttribute()> Optional ByVal ReplicaType As ReplicaTypeEnum = ReplicaTypeEnum.jrRepTypeFull, <System.Runtime.InteropServices.InAttribute()> Optional ByVal Visibility As VisibilityEnum = VisibilityEnum.jrRepVisibilityGlobal, <System.Runtime.InteropServices.InAttribute()> Optional ByVal Priority As Integer = -1, <System.Runtime.InteropServices.InAttribute()> Optional ByVal updatability As UpdatabilityEnum = UpdatabilityEnum.jrRepUpdFull) Implements IReplica.CreateReplica
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743823)> _
    Public Overridable Function GetObjectReplicability(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal objectName As String, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal objectType As String) As Boolean Implements IReplica.GetObjectReplicability
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743824)> _
    Public Overridable Sub SetObjectReplicability(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal objectName As String, <System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal objectType As String, <System.Runtime.InteropServices.InAttribute()> ByVal replicability As Boolean) Implements IReplica.SetObjectReplicability
    End Sub

    ''' <summary>
    ''' These defaults duplicate IReplica.MakeReplicable; keep the two in step, because which set a
    ''' caller gets depends on the declared type of its variable.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743825)> _
    Public Overridable Sub MakeReplicable(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> Optional ByVal connectionString As String = "", <System.Runtime.InteropServices.InAttribute()> Optional ByVal columnTracking As Boolean = True) Implements IReplica.MakeReplicable
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743826)> _
    Public Overridable Sub PopulatePartial(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullReplica As String) Implements IReplica.PopulatePartial
    End Sub

    ''' <summary>
    ''' Same duplication as MakeReplicable: the jrSyncTypeImpExp and jrSyncModeIndirect defaults
    ''' here serve calls made through ReplicaClass variables.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743827)> _
    Public Overridable Sub Synchronize(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal target As String, <System.Runtime.InteropServices.InAttribute()> Optional ByVal syncType As SyncTypeEnum = SyncTypeEnum.jrSyncTypeImpExp, <System.Runtime.InteropServices.InAttribute()> Optional ByVal syncMode As SyncModeEnum = SyncModeEnum.jrSyncModeIndirect) Implements IReplica.Synchronize
    End Sub

    <System.Runtime.InteropServices.DispId(1610743828)> _
    Public Overridable ReadOnly Property Filters() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Filters Implements IReplica.Filters
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1610743828)> _
        Get
        End Get
    End Property

End Class


''' <summary>
''' The enum GUIDs identify the types in COM; only the integer values cross to the server.
''' </summary>
<System.Runtime.InteropServices.GuidAttribute("6877D21A-B6CE-11D1-9F31-00C04FC29D52")> _
Public Enum VisibilityEnum

    jrRepVisibilityGlobal = 1

    jrRepVisibilityLocal = 2

    ''' <summary>
    ''' The values are 1, 2 and 4, but the enum carries no Flags attribute, so nothing here treats
    ''' them as combinable.
    ''' </summary>
    jrRepVisibilityAnon = 4

End Enum


''' <summary>
''' ReplicaType reports one of these values, and jrRepTypeFull (2) is the CreateReplica default.
''' </summary>
<System.Runtime.InteropServices.GuidAttribute("D2D139DF-B6CA-11D1-9F31-00C04FC29D52")> _
Public Enum ReplicaTypeEnum

    ''' <summary>
    ''' Zero is also the value a new ReplicaTypeEnum variable holds before it is assigned.
    ''' </summary>
    jrRepTypeNotReplicable = 0

    jrRepTypeDesignMaster = 1

    jrRepTypeFull = 2

    jrRepTypePartial = 3

End Enum


''' <summary>
''' Only 0 and 2 are declared. jrRepUpdFull is both the CreateReplica default and the value of an
''' unassigned variable of this type.
''' </summary>
<System.Runtime.InteropServices.GuidAttribute("B42FBFF6-B6CF-11D1-9F31-00C04FC29D52")> _
Public Enum UpdatabilityEnum

    jrRepUpdFull = 0

    jrRepUpdReadOnly = 2

End Enum


<System.Runtime.InteropServices.GuidAttribute("60C05416-B6D0-11D1-9F31-00C04FC29D52")> _
Public Enum SyncTypeEnum

    jrSyncTypeExport = 1

    jrSyncTypeImport = 2

    ''' <summary>
    ''' Its value 3 equals jrSyncTypeExport (1) Or jrSyncTypeImport (2), although no Flags attribute
    ''' marks the enum as a bit set.
    ''' </summary>
    jrSyncTypeImpExp = 3

End Enum


''' <summary>
''' The members run from 1 to 3 with no zero member, so a default-initialised variable of this type
''' holds 0, which matches none of them.
''' </summary>
<System.Runtime.InteropServices.GuidAttribute("5EBA3970-061E-11D2-BB77-00C04FAE22DA")> _
Public Enum SyncModeEnum

    jrSyncModeIndirect = 1

    jrSyncModeDirect = 2

    jrSyncModeInternet = 3

End Enum

''' <summary>
''' The interfaces that callers name: each one is its I-interface with the class that New creates
''' (CoClass). Filters is the replica's filter collection, whose members nobody calls.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.GuidAttribute("9F63D980-FF25-11D1-BB6F-00C04FAE22DA"), System.Runtime.InteropServices.CoClass(GetType(JetEngineClass))> _
Public Interface JetEngine
    Inherits IJetEngine
End Interface

''' <summary>
''' This interface has the same GUID as IReplica, and CoClass points at ReplicaClass. New Replica()
''' therefore creates a ReplicaClass instance, and the result fits wherever IReplica is expected
''' because Replica inherits it.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.GuidAttribute("D2D139E0-B6CA-11D1-9F31-00C04FC29D52"), System.Runtime.InteropServices.CoClass(GetType(ReplicaClass))> _
Public Interface Replica
    Inherits IReplica
End Interface

''' <summary>
''' Unlike the other interfaces here, Filters has no ComImport or Guid attribute and declares no
''' members.
''' </summary>
Public Interface Filters
End Interface
End Namespace
