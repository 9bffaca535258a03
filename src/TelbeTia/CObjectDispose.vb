Namespace TelbeTia
Public Class CObjectDispose
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Suppresses finalization for this object; no other cleanup happens here.
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
