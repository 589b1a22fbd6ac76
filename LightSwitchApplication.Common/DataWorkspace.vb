' Defines the workspace object that hands out the ReportServerData data service through the
' LightSwitch details pattern. The public ReportServerData property asks the DataWorkspaceDetails
' helper for its value and passes a shared Entry that names the property. Each Entry carries a
' DetailsStub delegate bound to a static stub method. The stub passes one DetailsClass instance's
' private field to whatever callback the framework supplies, so that storage stays private.
' DetailsClass's shared constructor touches the Entry so the shared fields exist before any
' instance is used.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base

<DebuggerNonUserCode(),
 GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
Public NotInheritable Class DataWorkspace
    Inherits Global.Microsoft.LightSwitch.Framework.Base.DataWorkspace(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass)

    Public Sub New()
    End Sub

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
     DebuggerNonUserCode()>
    Public ReadOnly Property ReportServerData As Global.LightSwitchApplication.ReportServerData
        Get
            ' The value is not held on this class; it lives in DetailsClass._ReportServerData and
            ' is found through the PropertySetProperties.ReportServerData entry.
            Return DataWorkspaceDetails(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass).GetValue(Of Global.LightSwitchApplication.ReportServerData)(Me, Global.LightSwitchApplication.DataWorkspace.DetailsClass.PropertySetProperties.ReportServerData)
        End Get
    End Property

    <DebuggerNonUserCode(),
     GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
     EditorBrowsable(EditorBrowsableState.Never)>
    Public NotInheritable Class DetailsClass
        Inherits DataWorkspaceDetails(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.DataWorkspace.DetailsClass.PropertySet)

        ''' <summary>
        ''' Private storage for the data service property, reached only through
        ''' _ReportServerData_Stub, which can read it because that stub is nested inside
        ''' DetailsClass.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _ReportServerData As DataWorkspaceDataServiceProperty(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.ReportServerData).Data

        Shared Sub New()
            ' The local is never read: assigning it only touches the shared field, which forces
            ' PropertySetProperties' shared initializers to run so the entry exists before the
            ' first DetailsClass instance is used.
            Dim initializeEntry As DataWorkspaceDataServiceProperty(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.ReportServerData).Entry = Global.LightSwitchApplication.DataWorkspace.DetailsClass.PropertySetProperties.ReportServerData
        End Sub

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Shadows the base property to expose the same set typed as PropertySet, so callers can
        ''' reach its named members without casting.
        ''' </summary>
        Public Shadows ReadOnly Property Properties As Global.LightSwitchApplication.DataWorkspace.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
         DebuggerNonUserCode(),
         EditorBrowsable(EditorBrowsableState.Never)>
        Public NotInheritable Class PropertySet
            Inherits DataWorkspacePropertySet(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass)

            Public Sub New()
            End Sub

            Public ReadOnly Property ReportServerData As DataWorkspaceDataServiceProperty(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.ReportServerData)
                Get
                    ' Looks the property up in the base set by its shared entry; TryCast yields
                    ' Nothing instead of throwing if the stored item has another type.
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.DataWorkspace.DetailsClass.PropertySetProperties.ReportServerData), DataWorkspaceDataServiceProperty(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.ReportServerData))
                End Get
            End Property
        End Class

        <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),
         EditorBrowsable(EditorBrowsableState.Never),
         DebuggerNonUserCode()>
        Friend Class PropertySetProperties
            ''' <summary>
            ''' One shared entry pairs the name "ReportServerData" with a stub delegate, and this
            ''' same object is the key used by both GetValue and GetItem above.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly ReportServerData As DataWorkspaceDataServiceProperty(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.ReportServerData).Entry = New DataWorkspaceDataServiceProperty(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.ReportServerData).Entry("ReportServerData", New DetailsStub(Of Global.LightSwitchApplication.DataWorkspace.DetailsClass, DataWorkspaceDataServiceProperty(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.ReportServerData).Data)(AddressOf _ReportServerData_Stub))

            <DebuggerNonUserCode()>
            Public Sub New()
            End Sub

            Private Shared Sub _ReportServerData_Stub(callback As DetailsCallback(Of Global.LightSwitchApplication.DataWorkspace.DetailsClass, DataWorkspaceDataServiceProperty(Of Global.LightSwitchApplication.DataWorkspace, Global.LightSwitchApplication.DataWorkspace.DetailsClass, Global.LightSwitchApplication.ReportServerData).Data), detailsObject As Global.LightSwitchApplication.DataWorkspace.DetailsClass, state As Object)
                ' Hands the framework's callback the private field of the given details object,
                ' with the caller's state passed through unchanged.
                callback.Invoke(detailsObject, detailsObject._ReportServerData, state)
            End Sub
        End Class
    End Class
End Class
