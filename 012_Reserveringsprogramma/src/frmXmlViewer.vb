' Shows a text payload read-only in a memo that fills the form, pretty-printing it when it parses
' as XML or JSON. XML is tried first, then JSON with trailing commas allowed; anything else,
' including text that fails both parsers, is shown unchanged. The checks only parse and throw away
' the result, and each formatter parses the text again.
Imports System.IO
Imports System.Text
Imports System.Text.Json
Imports DevExpress.XtraEditors
Imports System.Xml
Imports System.Xml.Linq

Public Class frmXmlViewer
    Public Sub New(ByVal xml As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim memoEdit As New MemoEdit()
        memoEdit.Dock = DockStyle.Fill
        memoEdit.Properties.ReadOnly = True

        If IsXml(xml) Then
            memoEdit.Text = FormatXml(xml)
        ElseIf IsJson(xml) Then
            memoEdit.Text = FormatJsonText(xml)
        Else
            memoEdit.Text = xml
        End If
        Me.Controls.Add(memoEdit)
    End Sub
    Private Function IsJson(ByVal xml As String) As Boolean
        Try
            ' The parsed document is disposed right away, because only whether parsing throws
            ' matters here.
            Using doc = JsonDocument.Parse(xml, New JsonDocumentOptions() With {
                                                    .AllowTrailingCommas = True
                                                })
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function
    Private Function IsXml(ByVal xml As String) As Boolean
        Try
            XDocument.Parse(xml)
            Return True
        Catch
            Return False
        End Try
    End Function
    Private Function FormatXml(ByVal xml As String) As String
        Try
            Dim xDoc As XDocument = XDocument.Parse(xml)
            ' XDocument.ToString indents the elements, which gives the pretty-printed form.
            Return xDoc.ToString()
        Catch
            Return xml
        End Try
    End Function
    Private Shared Function FormatJsonText(ByVal jsonString As String) As String
        Using doc = JsonDocument.Parse(jsonString, New JsonDocumentOptions() With {
                                                        .AllowTrailingCommas = True
                                                    })
            Dim memoryStream = New MemoryStream()
            Using utf8JsonWriter = New Utf8JsonWriter(memoryStream, New JsonWriterOptions() With {
                                                          .Indented = True
                                                      })
                ' The writer is disposed before the stream is read, which flushes the indented
                ' JSON into the memory stream; reading earlier could return incomplete bytes.
                doc.WriteTo(utf8JsonWriter)
            End Using
            Return New UTF8Encoding().GetString(memoryStream.ToArray())
        End Using
    End Function
End Class
