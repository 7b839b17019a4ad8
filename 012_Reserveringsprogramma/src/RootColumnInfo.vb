' Minimal root column description handed to the expression editor. Only its column list carries
' data, filled by the caller with one entry per model property, while every other metadata member
' returns Nothing.
Imports DevExpress.Data
Imports System.ComponentModel

Public Class RootColumnInfo
    Implements IDataColumnInfo

    ''' <summary>
    ''' Created once per instance and returned by reference from Columns, so callers add child
    ''' columns directly to this list.
    ''' </summary>
    Private m_columns As List(Of IDataColumnInfo) = New List(Of IDataColumnInfo)()

    Public ReadOnly Property Columns() As List(Of IDataColumnInfo) Implements IDataColumnInfo.Columns
        Get
            Return m_columns
        End Get
    End Property

    ''' <summary>
    ''' The root has no caption, field or controller of its own.
    ''' </summary>
    Public ReadOnly Property Caption As String Implements IDataColumnInfo.Caption
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Controller As DataControllerBase Implements IDataColumnInfo.Controller
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property FieldName As String Implements IDataColumnInfo.FieldName
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property FieldType As Type Implements IDataColumnInfo.FieldType
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Name As String Implements IDataColumnInfo.Name
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property UnboundExpression As String Implements IDataColumnInfo.UnboundExpression
        Get
            Return Nothing
        End Get
    End Property

End Class
