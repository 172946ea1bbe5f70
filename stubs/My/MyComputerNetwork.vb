' Stand-in for one member of Mono's Visual Basic run-time, compiled into the program:
' My.Computer.Network.UploadFile with showUI True throws a NullReferenceException in the
' constructor of Mono's progress dialog before it connects. This overload makes the same upload
' without the dialog; every other member is Mono's own.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Network As New UploadNetwork
    End Class

    Friend Class UploadNetwork
        Inherits Microsoft.VisualBasic.Devices.Network

        Public Overloads Sub UploadFile(sourceFileName As String, address As String, userName As String, password As String, showUI As Boolean, connectionTimeout As Integer)
            MyBase.UploadFile(sourceFileName, address, userName, password, False, connectionTimeout)
        End Sub
    End Class
End Namespace
