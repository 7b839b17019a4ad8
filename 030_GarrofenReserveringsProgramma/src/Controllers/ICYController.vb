' Builds today's export path, for example GARROFEN-20240105.xml inside the given folder, and
' checks whether an export may be written there.
Imports System

Namespace Controllers
Public Class ICYController

    Public Shared Function GetFullFile(ByVal folder As String) As String
        Dim varFileName = $"GARROFEN-{Date.Now:yyyyMMdd}.xml"
        Return IO.Path.Combine(folder, varFileName)
    End Function

    Public Shared Function ExportICY(ByVal folder As String, ByVal vasteTijd As Boolean) As Boolean
        Dim varFullFile = GetFullFile(folder)
        ' When vasteTijd is True, an existing file for today blocks the export. Otherwise the file
        ' is deleted, and False is returned if the delete fails.
        If IO.File.Exists(varFullFile) Then
            If vasteTijd Then
                Return False
            Else
                Try
                    IO.File.Delete(varFullFile)
                Catch ex As Exception
                    Return False
                End Try
            End If
        End If
        Return True
    End Function

End Class
End Namespace
