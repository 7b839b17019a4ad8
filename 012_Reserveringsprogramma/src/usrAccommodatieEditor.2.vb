' Keeps one lock registry that every instance of this editor control shares.
#Region " Imports "


Imports Garrofen.Data.Models
Imports Garrofen.Dto

Imports DevExpress.XtraEditors.DXErrorProvider

#End Region ' Imports

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region " Private Shared Members "

    ''' <summary>
    ''' Because it is Shared, every editor instance reads and writes the same list of BoundLock
    ''' entries under each string key.
    ''' </summary>
    Private Shared _locks As New Collections.Concurrent.ConcurrentDictionary(Of String, Generic.List(Of BoundLock))

#End Region ' Private Shared Members

End Class
