' COM-visible adapter that lets the Thinfinity JavaScript side call a .NET JSPropertySet delegate
' given at construction. Set passes Parent and Prop straight to that delegate. When the delegate
' is Nothing, Set does nothing.
Imports Garrofen.ReserveringsProgramma
Imports System.Runtime.InteropServices

Namespace Global.Cybele.Thinfinity
<ComVisible(True)>
<ClassInterface(ClassInterfaceType.AutoDual)>
<ComDefaultInterface(GetType(IJSBinding))>
Public Class JSBinding : Implements IJSBinding, IDisposable

    Private m_Proc As JSPropertySet

    Public Sub New(ByVal Proc As JSPropertySet)
        m_Proc = Proc
    End Sub

    Protected Overrides Sub Finalize()
        Me.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

    Public Sub [Set](ByVal Parent As IJSObject, ByVal Prop As IJSProperty) Implements IJSBinding.Set
        If m_Proc Is Nothing = False Then m_Proc.Invoke(Parent, Prop)
    End Sub

End Class
End Namespace
