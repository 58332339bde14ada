' STAND-IN, compiled into AutoUpdate only when it is built off Windows: Mono's
' My.Computer.Network.DownloadFile throws NullReferenceException whenever showUI is True (its
' progress dialog never builds its controls), and every download of the program passes True.
' This Network passes that call on with showUI False, and first makes the destination's folder, as
' the Windows DownloadFile does and Mono's does not; all else, Ping among it, stays Mono's.
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Network As New MonoNetwork
    End Class

    Friend Class MonoNetwork
        Inherits Global.Microsoft.VisualBasic.Devices.Network

        Public Shadows Sub DownloadFile(address As String, destinationFileName As String, userName As String, password As String, showUI As Boolean, connectionTimeout As Integer, overwrite As Boolean)
            Global.System.IO.Directory.CreateDirectory(Global.System.IO.Path.GetDirectoryName(Global.System.IO.Path.GetFullPath(destinationFileName)))
            MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite)
        End Sub
    End Class
End Namespace
