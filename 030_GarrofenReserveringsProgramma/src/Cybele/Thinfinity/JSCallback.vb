' COM-visible adapter that routes a JavaScript method call from Thinfinity to the JSMethodCallback
' delegate stored at construction. Callback hands Parent and Method to that delegate unchanged.
' When the delegate is Nothing, Callback does nothing.
Imports Garrofen.ReserveringsProgramma
Imports System.Runtime.InteropServices

Namespace Global.Cybele.Thinfinity
<ComVisible(True)>
<ClassInterface(ClassInterfaceType.AutoDual)>
<ComDefaultInterface(GetType(IJSCallback))>
Public Class JSCallback : Implements IJSCallback, IDisposable

    Private m_Proc As JSMethodCallback

    Public Sub New(ByVal Proc As JSMethodCallback)
        m_Proc = Proc
    End Sub

    Protected Overrides Sub Finalize()
        Me.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

    Public Sub Callback(ByVal Parent As IJSObject,
                        ByVal Method As IJSMethod) _
           Implements IJSCallback.Callback

        If Not m_Proc Is Nothing Then m_Proc.Invoke(Parent, Method)
    End Sub

End Class
End Namespace
