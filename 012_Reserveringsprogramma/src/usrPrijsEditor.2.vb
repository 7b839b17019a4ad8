' Adds a read-only flag to the price editor control; setting it to True passes the control itself
' to SetReadOnly, while the getter returns the stored field.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Shared
Imports DevExpress.Data

Partial Public Class usrPrijsEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Prijs, ViewUpdateArgs)

#Region "PROPERTIES"

    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            varIsReadOnly = value
            ' Only True calls SetReadOnly; setting False just stores the flag, and nothing here
            ' reverses an earlier call.
            If value = True Then
                SetReadOnly(Me)
            End If
        End Set
    End Property

#End Region

End Class
