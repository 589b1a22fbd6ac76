Public Module EntityExtensions
    ''' <summary>Provides a representation of the object.</summary>
    ''' <returns>A human-readable string that provides a representation of the object to the end user.</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToString(user As Microsoft.LightSwitch.Security.IUser) As String
        ' FullName is offered before Name; Extension.GetString decides which of the two is shown.
        Return LightSwitchApplication.Extension.GetString(user.FullName, user.Name)
    End Function
End Module
