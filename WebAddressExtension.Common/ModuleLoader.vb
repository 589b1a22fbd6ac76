' Exports the module-definition loader for the "WebAddressExtension" module through MEF. It
' returns the module's resource manager, and it returns an open stream for each embedded resource
' in this assembly whose name ends in ".lsml".
Imports System.ComponentModel.Composition
Imports System.IO
Imports System.Reflection
Imports Microsoft.LightSwitch.Model

<Export(GetType(IModuleDefinitionLoader)), ModuleDefinitionLoader("WebAddressExtension")> _
Friend Class ModuleLoader
    Implements IModuleDefinitionLoader

    Public Function GetModelResourceManager() As System.Resources.ResourceManager Implements IModuleDefinitionLoader.GetModelResourceManager

        Return My.Resources.ModuleResources.ResourceManager

    End Function

    Public Function LoadModelFragments() As System.Collections.Generic.IEnumerable(Of System.IO.Stream) Implements IModuleDefinitionLoader.LoadModelFragments

        Dim executingAssembly As Assembly = Assembly.GetExecutingAssembly()
        Dim list As IList(Of Stream) = New List(Of Stream)()
        For Each resourceName As String In executingAssembly.GetManifestResourceNames()
            ' The ordinal comparison is case-sensitive, so a resource ending in ".LSML" is
            ' skipped.
            If resourceName.EndsWith(".lsml", StringComparison.Ordinal) Then
                list.Add(executingAssembly.GetManifestResourceStream(resourceName))
            End If
        Next
        ' The streams are returned still open, and this method never closes them.
        Return list

    End Function

End Class
