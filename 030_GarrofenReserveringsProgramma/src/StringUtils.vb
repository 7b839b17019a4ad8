' Shared string helpers for reading Guid columns, incrementing codes, a weighted modulo-11 check,
' removing accents, and XML and JSON conversion. IncrementString raises each run of digits and
' falls back to IncrementAlphanumeric only when no run changed. Serialize writes compact XML,
' removes accents and returns Base64 of the UTF-8 bytes. Deserialize reads plain XML text, so
' output from Serialize must be Base64-decoded before it goes back in. Utf8StringWriter makes the
' XML writers declare utf-8 instead of the UTF-16 that a plain StringWriter reports.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports Newtonsoft.Json
Imports ServiceStack
Imports System.IO

Public Class StringUtils
    ''' <summary>
    ''' Reads column 0 of each row as a Guid and skips DBNull values. With no rows the list is
    ''' empty. The reader is left fully read.
    ''' </summary>
    Public Shared Function GetStringCollectionFromReader(ByVal reader As IDataReader) _
                                As List(Of Guid)

        Dim result As New List(Of Guid)
        While reader.Read()
            If reader.IsDBNull(0) = False Then
                result.Add(reader.GetGuid(0))
            End If
        End While
        Return result
    End Function

    ''' <summary>
    ''' Treats the text as a number whose digits run 0-9 and then A-Z, and adds one to the last
    ''' character with a carry to the left. "A9" gives "AA" and "AZ" gives "B0". "ZZ" gives "100",
    ''' because a carry past the first character prepends "1". Lowercase letters and any other
    ''' character above Z become 0 and carry. An empty string gives "1".
    ''' </summary>
    Private Shared Function IncrementAlphanumeric(ByVal input As String) As String
        ' Convert to a character array so items in the string can be modified
        Dim cInput() As Char = input.ToCharArray()
        Dim clength As Integer = cInput.Length - 1
        Dim carry As Boolean
        Dim addCharacter As Boolean

        Do
            If clength < 0 Then
                addCharacter = True
                carry = False
            Else
                cInput(clength) = Chr(Asc(cInput(clength)) + 1)

                ' ':' is the character code after '9', so a 9 rolls over to A here instead of
                ' carrying.
                If cInput(clength) = ":"c Then cInput(clength) = "A"c
                If cInput(clength) > "Z"c Then
                    cInput(clength) = "0"c
                    carry = True
                    ' Only the Decrement has an effect: it moves clength one position left for the
                    ' carry, and the Max result is discarded.
                    System.Math.Max(System.Threading.Interlocked.Decrement(clength), clength + 1)
                Else
                    carry = False
                End If
            End If
        Loop Until carry = False

        ' This flag is set only when the carry ran past the first character, which means every
        ' position wrapped to 0.
        If addCharacter = True Then
            Return "1"c & New String(cInput)
        Else
            Return New String(cInput)
        End If
    End Function


    ''' <summary>
    ''' Replaces each run of digits with its value plus one and keeps the run's width. "Room09"
    ''' gives "Room10" and "A1B9" gives "A2B10".
    ''' </summary>
    Public Shared Function IncrementString(ByVal input As String) As String
        Dim rx As MatchEvaluator = AddressOf StringUtils.Match
        Dim s As String = "(\d+)"
        Dim result As String = Regex.Replace(input, s, rx)

        ' Unchanged text means no run was replaced, either because there are no digits or because
        ' each run failed to parse as an Integer. The alphanumeric carry is used instead.
        If result = input Then
            Return StringUtils.IncrementAlphanumeric(input)
        Else
            Return result
        End If
    End Function

    ''' <summary>
    ''' Regex callback for each digit run. It returns the run's value plus one, padded with zeros to
    ''' the matched length, so "007" gives "008" and "99" gives "100". A run that does not parse as
    ''' an Integer is returned unchanged.
    ''' </summary>
    Public Shared Function Match(ByVal m As Match) As String
        Dim val As Integer

        If Integer.TryParse(m.Groups(0).Value, val) Then
            Return System.Threading.Interlocked.Increment(val).ToString(New String("0"c, m.Groups(0).Value.Length))
        Else
            Return m.Groups(0).Value
        End If
    End Function

    ''' <summary>
    ''' Weighted check: digits get weights from the length down to 1 (9, 8, 7... for nine digits),
    ''' and the sum must divide by 11; a leading zero thus changes nothing.
    ''' "123456789" sums to 165 = 11 x 15, so it passes.
    ''' </summary>
    Public Shared Function ElfProef(ByVal banknummer As String) As Boolean
        ' Blank input returns True, as does input that is neither nine characters nor a
        ' ten-character Integer; only these two shapes are checked. A nine-character value must be
        ' all digits, or Integer.Parse throws FormatException.
        If String.IsNullOrWhiteSpace(banknummer) Then
            Return True
        End If
        Dim result As Boolean = True
        Dim factor As Integer = banknummer.Length
        Dim sum As Integer = 0
        Dim nineDigits As Boolean = banknummer.Length = 9
        Dim tenDigits As Boolean = banknummer.Length = 10 AndAlso Integer.TryParse(banknummer, 0)
        If nineDigits Or tenDigits Then

            For index As Integer = 0 To banknummer.Length - 1
                Dim chr = banknummer(index)
                sum += Integer.Parse(chr.ToString()) * factor
                factor -= 1
            Next
            If (sum Mod 11) = 0 Then
                result = True
            Else
                result = False
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Serializes with XmlSerializer for the declared type T. Nothing gives an empty string.
    ''' Utf8StringWriter makes the XML declaration say utf-8.
    ''' </summary>
    Public Shared Function ToXmlString(Of T)(ByVal value As T) As String
        If value Is Nothing Then
            Return ""
        End If
        Dim xmlSerializer As New Xml.Serialization.XmlSerializer(GetType(T))
        Using sw As New Utf8StringWriter
            xmlSerializer.Serialize(sw, value)
            Return sw.ToString()
        End Using
    End Function

    ''' <summary>
    ''' Tries Newtonsoft first. If it throws for any reason, the call retries with ServiceStack's
    ''' FromJson, and an exception there propagates to the caller.
    ''' </summary>
    Public Shared Function FromJsonString(Of T)(ByVal json As String) As T
        Try
            Return JsonConvert.DeserializeObject(Of T)(json, New JsonSerializerSettings With {.ReferenceLoopHandling = ReferenceLoopHandling.Ignore})
        Catch
            Return json.FromJson(Of T)()
        End Try
    End Function


    ''' <summary>
    ''' Produces indented Newtonsoft JSON and skips reference loops instead of throwing. Nothing
    ''' gives an empty string rather than "null".
    ''' </summary>
    Public Shared Function ToJsonString(value As Object) As String
        If value Is Nothing Then
            Return ""
        End If

        Return JsonConvert.SerializeObject(value, Newtonsoft.Json.Formatting.Indented, New JsonSerializerSettings() With {.ReferenceLoopHandling = ReferenceLoopHandling.Ignore})
    End Function
    ''' <summary>
    ''' Reads the plain XML text that ToXmlString produces. Malformed XML, or a root element that
    ''' does not match T, makes XmlSerializer throw InvalidOperationException.
    ''' </summary>
    Public Shared Function FromXmlString(Of T)(ByVal xml As String) As T
        Dim xmlSerializer As New Xml.Serialization.XmlSerializer(GetType(T))
        Using sr As New IO.StringReader(xml)
            Return xmlSerializer.Deserialize(sr)
        End Using
    End Function

    ''' <summary>
    ''' The two strings match by position, so each character of the first is replaced by the one at
    ''' the same index in the second; é is index 34 and becomes e. Both strings are 64 characters
    ''' and must stay equal in length. Any character not listed, including a separate combining
    ''' accent, passes through unchanged.
    ''' </summary>
    Public Shared Function UnAccent(ByVal aString As String) As String
        Dim stAccChars As String = "àèìòùÀÈÌÒÙ äëïöüÄËÏÖÜ âêîôûÂÊÎÔÛ áéíóúÁÉÍÓÚðÐýÝ ãñõÃÑÕšŠžŽçÇåÅøØ"
        Dim stRepChars As String = "aeiouAEIOU aeiouAEIOU aeiouAEIOU aeiouAEIOUdDyY anoANOsSzZcCaAoO"

        Dim chars() As Char = stAccChars.ToCharArray()
        Dim result() As Char = stRepChars.ToCharArray()

        Dim i As Integer = 0
        While i <= chars.GetUpperBound(0)
            aString = aString.Replace(chars(i), result(i))
            i += 1
        End While

        Return aString
    End Function

    ''' <summary>
    ''' Nothing gives Nothing here, unlike the empty string that ToXmlString returns. The output has
    ''' no indentation and keeps the XML declaration.
    ''' </summary>
    Public Shared Function Serialize(Of T)(ByVal value As T) As String

        If value Is Nothing Then
            Return Nothing
        End If

        Dim xmlserializer As New Xml.Serialization.XmlSerializer(GetType(T))
        Dim xmlwritersettings As New Xml.XmlWriterSettings()
        xmlwritersettings.Indent = False
        xmlwritersettings.OmitXmlDeclaration = False

        Using stringwriter As New Utf8StringWriter()
            Using xmlwriter As Xml.XmlWriter = System.Xml.XmlWriter.Create(stringwriter, xmlwritersettings)
                xmlserializer.Serialize(xmlwriter, value)
            End Using
            ' The StringWriter is read only after the inner Using has disposed the XmlWriter,
            ' which flushes it; reading earlier could miss buffered output. Accents are removed
            ' from the whole XML before the UTF-8 bytes are Base64-encoded.
            Dim xml As String = StringUtils.UnAccent(stringwriter.ToString)
            Return Convert.ToBase64String(System.Text.UTF8Encoding.UTF8.GetBytes(xml))
        End Using
    End Function

    ''' <summary>
    ''' Expects raw XML text, not the Base64 that Serialize returns. Null or empty input gives
    ''' Nothing, which for a value type T is its default value.
    ''' </summary>
    Public Shared Function Deserialize(Of T)(ByVal xml As String) As T
        If String.IsNullOrEmpty(xml) Then
            Return Nothing
        End If

        Dim xmlserializer As New Xml.Serialization.XmlSerializer(GetType(T))

        Dim xmlreadersettings As New Xml.XmlReaderSettings()
        Using stringreader As New IO.StringReader(xml)
            Using xmlreader As XmlReader = XmlReader.Create(stringreader, xmlreadersettings)
                Dim s As T = CType(xmlserializer.Deserialize(xmlreader), T)
                Return s
            End Using
        End Using

    End Function
End Class

''' <summary>
''' StringWriter reports UTF-16 by default. Overriding Encoding makes XmlSerializer and XmlWriter
''' write encoding="utf-8" in the declaration, while the text is still held as a .NET string.
''' </summary>
Public Class Utf8StringWriter
    Inherits IO.StringWriter
    Public Overrides ReadOnly Property Encoding() As Encoding
        Get
            Return Encoding.UTF8
        End Get
    End Property
End Class
