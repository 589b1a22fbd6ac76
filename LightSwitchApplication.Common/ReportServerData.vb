' Defines the ReportServerData data service, which offers two entity sets, Catalogs and
' Subscriptions, plus four single-item lookups keyed by a nullable Guid. Entity-set properties
' read through DataServiceDetails.GetValue using a shared property entry. Each lookup fetches a
' CreateScalarQueryMethod from the details object's MethodSet, builds an invocation from a
' one-element argument array and executes it. DetailsClass holds private storage for every set and
' query method. The shared entries in PropertySetProperties and MethodSetProperties name each
' member and carry a stub that passes that storage to a framework callback. DetailsClass's shared
' constructor touches one entry of each entry class so both are initialized before use.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base

<GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
 DebuggerNonUserCode()>
Public Class ReportServerData
    Inherits Global.Microsoft.LightSwitch.Framework.Base.DataService(Of ReportServerData, ReportServerData.DetailsClass)

    Public Sub New()
    End Sub

    <DebuggerNonUserCode(),
     GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Public ReadOnly Property Catalogs As EntitySet(Of Catalog)
        Get
            ' Returns the entity set stored in DetailsClass._Catalogs, located by the Catalogs
            ' entry; GetValue(Of Catalog) is given the element type, not the set type.
            Return DataServiceDetails(Of ReportServerData, ReportServerData.DetailsClass).GetValue(Of Catalog)(Me, ReportServerData.DetailsClass.PropertySetProperties.Catalogs)
        End Get
    End Property

    <DebuggerNonUserCode(),
     GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Public ReadOnly Property Subscriptions As EntitySet(Of Subscription)
        Get
            ' Same pattern as Catalogs, keyed by the Subscriptions entry and backed by
            ' DetailsClass._Subscriptions.
            Return DataServiceDetails(Of ReportServerData, ReportServerData.DetailsClass).GetValue(Of Subscription)(Me, ReportServerData.DetailsClass.PropertySetProperties.Subscriptions)
        End Get
    End Property

    ''' <summary>
    ''' Looks up one Catalog by ItemID by running the Catalogs_Single query from the method set; the
    ''' value's position in the argument array is the only thing tying it to the query's parameter.
    ''' </summary>
    Public Function Catalogs_Single(ItemID As Global.System.Nullable(Of Global.System.Guid)) As Catalog
        ' The method set must hold a CreateScalarQueryMethod under this entry, since the
        ' accessor's TryCast gives Nothing otherwise.
        Dim queryMethod As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog) = Me.Details.Methods.Catalogs_Single
        ' arguments(0) declares an array with upper bound 0, which is one slot for the single key
        ' parameter.
        Dim arguments(0) As Object
        ' A Nullable(Of Guid) with no value boxes to Nothing, so an absent key reaches the query
        ' as a null argument rather than Guid.Empty.
        arguments(0) = ItemID
        ' DirectCast throws InvalidCastException if the invocation is not typed to Catalog;
        ' whatever Execute returns is passed back as is.
        Return DirectCast(queryMethod.CreateInvocation(arguments), MethodInvocation(Of ReportServerData, ReportServerData.DetailsClass, Catalog)).Execute()
    End Function

    ''' <summary>
    ''' Built exactly like Catalogs_Single with only the method entry changed, so any difference in
    ''' what comes back for a missing or repeated ItemID lies in the Catalogs_SingleOrDefault query
    ''' itself.
    ''' </summary>
    Public Function Catalogs_SingleOrDefault(ItemID As Global.System.Nullable(Of Global.System.Guid)) As Catalog
        Dim queryMethod As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog) = Me.Details.Methods.Catalogs_SingleOrDefault
        Dim arguments(0) As Object
        arguments(0) = ItemID
        Return DirectCast(queryMethod.CreateInvocation(arguments), MethodInvocation(Of ReportServerData, ReportServerData.DetailsClass, Catalog)).Execute()
    End Function

    ''' <summary>
    ''' The Subscription counterpart of Catalogs_Single, keyed by SubscriptionID.
    ''' </summary>
    Public Function Subscriptions_Single(SubscriptionID As Global.System.Nullable(Of Global.System.Guid)) As Subscription
        Dim queryMethod As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription) = Me.Details.Methods.Subscriptions_Single
        Dim arguments(0) As Object
        arguments(0) = SubscriptionID
        Return DirectCast(queryMethod.CreateInvocation(arguments), MethodInvocation(Of ReportServerData, ReportServerData.DetailsClass, Subscription)).Execute()
    End Function

    ''' <summary>
    ''' Same construction as Subscriptions_Single, run against the Subscriptions_SingleOrDefault
    ''' entry.
    ''' </summary>
    Public Function Subscriptions_SingleOrDefault(SubscriptionID As Global.System.Nullable(Of Global.System.Guid)) As Subscription
        Dim queryMethod As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription) = Me.Details.Methods.Subscriptions_SingleOrDefault
        Dim arguments(0) As Object
        arguments(0) = SubscriptionID
        Return DirectCast(queryMethod.CreateInvocation(arguments), MethodInvocation(Of ReportServerData, ReportServerData.DetailsClass, Subscription)).Execute()
    End Function

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
     DebuggerNonUserCode(),
     EditorBrowsable(EditorBrowsableState.Never)>
    Public NotInheritable Class DetailsClass
        Inherits DataServiceDetails(Of ReportServerData, ReportServerData.DetailsClass, ReportServerData.DetailsClass.PropertySet, ReportServerData.DetailsClass.MethodSet)

        ''' <summary>
        ''' Private storage for the two entity sets; outside DetailsClass, only the nested stubs in
        ''' PropertySetProperties touch them.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Catalogs As DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Subscriptions As DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data
        ''' <summary>
        ''' Private storage for the four query methods, reached only through the stubs in
        ''' MethodSetProperties.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Catalogs_Single As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Catalogs_SingleOrDefault As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Subscriptions_Single As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Subscriptions_SingleOrDefault As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data

        Shared Sub New()
            ' Neither local is read. Reading one shared field of each entry class runs that
            ' class's shared initializers, so all four method entries and both property entries
            ' get created, not just Catalogs_Single and Catalogs.
            Dim methodEntry As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Entry = ReportServerData.DetailsClass.MethodSetProperties.Catalogs_Single
            Dim propertyEntry As DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Entry = ReportServerData.DetailsClass.PropertySetProperties.Catalogs
        End Sub

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Shadows the base Methods to return MethodSet, which gives the query methods their named,
        ''' typed accessors.
        ''' </summary>
        Public Shadows ReadOnly Property Methods As ReportServerData.DetailsClass.MethodSet
            Get
                Return MyBase.Methods
            End Get
        End Property

        ''' <summary>
        ''' Likewise re-exposes the base property set as PropertySet.
        ''' </summary>
        Public Shadows ReadOnly Property Properties As ReportServerData.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        <DebuggerNonUserCode(),
         GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
         EditorBrowsable(EditorBrowsableState.Never)>
        Public NotInheritable Class MethodSet
            Inherits DataServiceMethodSet(Of ReportServerData, ReportServerData.DetailsClass)

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Each accessor asks the base set for the item stored under its shared entry and
            ''' narrows it with TryCast, so a mismatched item comes back as Nothing rather than an
            ''' exception.
            ''' </summary>
            Public ReadOnly Property Catalogs_Single As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog)
                Get
                    Return TryCast(MyBase.GetItem(ReportServerData.DetailsClass.MethodSetProperties.Catalogs_Single), CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog))
                End Get
            End Property

            Public ReadOnly Property Catalogs_SingleOrDefault As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog)
                Get
                    Return TryCast(MyBase.GetItem(ReportServerData.DetailsClass.MethodSetProperties.Catalogs_SingleOrDefault), CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog))
                End Get
            End Property

            Public ReadOnly Property Subscriptions_Single As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription)
                Get
                    Return TryCast(MyBase.GetItem(ReportServerData.DetailsClass.MethodSetProperties.Subscriptions_Single), CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription))
                End Get
            End Property

            Public ReadOnly Property Subscriptions_SingleOrDefault As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription)
                Get
                    Return TryCast(MyBase.GetItem(ReportServerData.DetailsClass.MethodSetProperties.Subscriptions_SingleOrDefault), CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription))
                End Get
            End Property
        End Class

        <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
         DebuggerNonUserCode(),
         EditorBrowsable(EditorBrowsableState.Never)>
        Public NotInheritable Class PropertySet
            Inherits DataServicePropertySet(Of ReportServerData, ReportServerData.DetailsClass)

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Typed accessors keyed by the PropertySetProperties entries; these return the
            ''' property objects, not the entity sets returned by ReportServerData.Catalogs and
            ''' Subscriptions.
            ''' </summary>
            Public ReadOnly Property Catalogs As DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Catalog)
                Get
                    Return TryCast(MyBase.GetItem(ReportServerData.DetailsClass.PropertySetProperties.Catalogs), DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Catalog))
                End Get
            End Property

            Public ReadOnly Property Subscriptions As DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Subscription)
                Get
                    Return TryCast(MyBase.GetItem(ReportServerData.DetailsClass.PropertySetProperties.Subscriptions), DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Subscription))
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Shared entries for the query methods, each pairing a name string with a stub; the same
        ''' entry object is the key for MethodSet.GetItem, and Friend keeps the entries inside this
        ''' assembly.
        ''' </summary>
        <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
         DebuggerNonUserCode(),
         EditorBrowsable(EditorBrowsableState.Never)>
        Friend Class MethodSetProperties
            ''' <summary>
            ''' The name string matches the member name, and the stub delegate is what lets
            ''' framework code reach _Catalogs_Single on a given DetailsClass instance.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Catalogs_Single As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Entry = New CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Entry("Catalogs_Single", New DetailsStub(Of ReportServerData.DetailsClass, CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data)(AddressOf _Catalogs_Single_Stub))
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Catalogs_SingleOrDefault As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Entry = New CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Entry("Catalogs_SingleOrDefault", New DetailsStub(Of ReportServerData.DetailsClass, CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data)(AddressOf _Catalogs_SingleOrDefault_Stub))
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Subscriptions_Single As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Entry = New CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Entry("Subscriptions_Single", New DetailsStub(Of ReportServerData.DetailsClass, CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data)(AddressOf _Subscriptions_Single_Stub))
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Subscriptions_SingleOrDefault As CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Entry = New CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Entry("Subscriptions_SingleOrDefault", New DetailsStub(Of ReportServerData.DetailsClass, CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data)(AddressOf _Subscriptions_SingleOrDefault_Stub))

            <DebuggerNonUserCode()>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Passes the caller's callback the private query storage of detailsObject together
            ''' with state unchanged, so the field itself never needs to be exposed.
            ''' </summary>
            Private Shared Sub _Catalogs_Single_Stub(callback As DetailsCallback(Of ReportServerData.DetailsClass, CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data), detailsObject As ReportServerData.DetailsClass, state As Object)
                callback.Invoke(detailsObject, detailsObject._Catalogs_Single, state)
            End Sub

            Private Shared Sub _Catalogs_SingleOrDefault_Stub(callback As DetailsCallback(Of ReportServerData.DetailsClass, CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data), detailsObject As ReportServerData.DetailsClass, state As Object)
                callback.Invoke(detailsObject, detailsObject._Catalogs_SingleOrDefault, state)
            End Sub

            Private Shared Sub _Subscriptions_Single_Stub(callback As DetailsCallback(Of ReportServerData.DetailsClass, CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data), detailsObject As ReportServerData.DetailsClass, state As Object)
                callback.Invoke(detailsObject, detailsObject._Subscriptions_Single, state)
            End Sub

            Private Shared Sub _Subscriptions_SingleOrDefault_Stub(callback As DetailsCallback(Of ReportServerData.DetailsClass, CreateScalarQueryMethod(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data), detailsObject As ReportServerData.DetailsClass, state As Object)
                ' Each stub differs only in which field it hands over; a stub wired to the wrong
                ' field would give its query another query's storage.
                callback.Invoke(detailsObject, detailsObject._Subscriptions_SingleOrDefault, state)
            End Sub
        End Class

        ''' <summary>
        ''' Shared entries for the two entity-set properties, used as keys by GetValue in the public
        ''' properties and by PropertySet.GetItem.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Never),
         DebuggerNonUserCode(),
         GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        Friend Class PropertySetProperties
            ''' <summary>
            ''' Pairs the name "Catalogs" with _Catalogs_Stub; this one object is the key in both
            ''' ReportServerData.Catalogs and PropertySet.Catalogs.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Catalogs As DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Entry = New DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Entry("Catalogs", New DetailsStub(Of ReportServerData.DetailsClass, DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data)(AddressOf _Catalogs_Stub))
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Subscriptions As DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Entry = New DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Entry("Subscriptions", New DetailsStub(Of ReportServerData.DetailsClass, DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data)(AddressOf _Subscriptions_Stub))

            <DebuggerNonUserCode()>
            Public Sub New()
            End Sub

            Private Shared Sub _Catalogs_Stub(callback As DetailsCallback(Of ReportServerData.DetailsClass, DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Catalog).Data), detailsObject As ReportServerData.DetailsClass, state As Object)
                ' Gives the callback the private _Catalogs field of the supplied details object,
                ' with state passed through unchanged.
                callback.Invoke(detailsObject, detailsObject._Catalogs, state)
            End Sub

            Private Shared Sub _Subscriptions_Stub(callback As DetailsCallback(Of ReportServerData.DetailsClass, DataServiceEntitySetProperty(Of ReportServerData, ReportServerData.DetailsClass, Subscription).Data), detailsObject As ReportServerData.DetailsClass, state As Object)
                ' Same for _Subscriptions; the entry and stub must point at the same field for the
                ' Subscriptions property to read the right storage.
                callback.Invoke(detailsObject, detailsObject._Subscriptions, state)
            End Sub
        End Class
    End Class
End Class
