' Plain stand-in for WScript.Network: answers the user's name from the environment.
Namespace OfficeStandIn
    <System.Runtime.InteropServices.ProgId("WScript.Network")>
    Public Class WshNetwork
        Public ReadOnly Property UserName As String = System.Environment.UserName
    End Class
End Namespace
