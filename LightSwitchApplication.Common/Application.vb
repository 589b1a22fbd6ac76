' Exposes the running application typed to this project's DataWorkspace, and TryCast makes it
' Nothing when the current application is of some other type.
Imports System
Imports Microsoft.LightSwitch


<Global.System.Diagnostics.DebuggerNonUserCode()>
Module Application

    Public ReadOnly Property Current As IApplication(Of DataWorkspace)
        Get
            Return TryCast(Global.Microsoft.LightSwitch.Framework.Base.ApplicationProvider.Current, IApplication(Of DataWorkspace))
        End Get
    End Property

End Module
