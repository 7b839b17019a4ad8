' Decodes a license code into one shared license and answers which custom modules it enables.
' Parse turns the Base32 code into bytes and decrypts them with Rijndael. Unless the text starts
' with a V2 marker, it decrypts the result further with TripleDES and then RC2. The
' semicolon-separated fields give the holder name, accommodation count, optional end date and
' module flags. GetInstance and IsModuleActive read whatever Parse or SetWorkerRole left behind,
' which is Nothing after any failed Parse.
Namespace Controllers
''' <summary>
''' Kent de mogelijkheden en beperkingen van deze licentiecode
''' </summary>
Public Class LicentiecodeController
    Private Const INSTALL As String = "*-=INSTALLDATE=-*"
    Private varNaam As String
    Private varEinddatum As Date?
    Private varAantalAccommodaties As Integer
    Private Shared varLicentiecodeController As LicentiecodeController
    ''' <summary>
    ''' Bit flags of GarrofenModule; zero means no flags are set.
    ''' </summary>
    Public Property MaatwerkModules() As Garrofen.Business.Interfaces.GarrofenModule

    ''' <summary>
    ''' Private, so that only the shared Parse and SetWorkerRole create instances.
    ''' </summary>
    Private Sub New()
        'leeg
    End Sub

    Public Shared Function IsModuleActive(garrofenModule As Garrofen.Business.Interfaces.GarrofenModule) As Boolean
        If (LicentiecodeController.GetInstance() Is Nothing) Then
            Return False
        End If

        ' This is a bitwise test. With flags 5 (bits 1 and 4), a query for 4 gives 4, so the
        ' result is True, while a query for 2 gives 0, so the result is False.
        Return (LicentiecodeController.GetInstance().MaatwerkModules And garrofenModule) <> 0
    End Function

#Region " Instance Get "
    Public Shared Function GetInstance() As LicentiecodeController
        Return varLicentiecodeController
    End Function
#End Region

#Region " Properties "
    Public Property Einddatum() As Date?
        Get
            Return varEinddatum
        End Get
        Set(value As Date?)
            varEinddatum = value
        End Set
    End Property

    Public Property AantalAccommodaties() As Integer
        Get
            Return varAantalAccommodaties
        End Get
        Set(value As Integer)
            varAantalAccommodaties = value
        End Set
    End Property

    Public Property Naam As String
        Get
            Return varNaam
        End Get
        Set(value As String)
            varNaam = value
        End Set
    End Property
#End Region

#Region " Parse licentieCode "
    ''' <summary>
    ''' Bouwt een licentieCode + Naam object op
    ''' </summary>
    ''' <param name="code">Een licentiecode</param>
    ''' <param name="naam">Naam van de licentiehouder</param>
    ''' <remarks>Als de naam, code of bijbehorende waarden niet overeen komen dan wordt False geretourneerd. Anders wordt True geretourneerd</remarks>
    Public Shared Function Parse(ByVal code As String, naam As String) As Boolean
        Try

            If (String.IsNullOrEmpty(code) OrElse String.IsNullOrEmpty(naam)) Then
                ' Every failure path clears the shared instance, so a license accepted earlier
                ' does not outlive a failed Parse.
                varLicentiecodeController = Nothing
                Return False
            End If

            Dim licentieBytes As Byte() = Garrofen.[Shared].Base32.FromBase32String(code.Trim)

            Dim symmEnc = New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim encryptedData = New Encryption.Data(licentieBytes)
            Dim decryptedData = symmEnc.Decrypt(encryptedData, New Encryption.Data("LICENSE_KEY_RIJNDAEL_PLACEHOLDER"))
            Dim licentieParts = decryptedData.Text.Split(";")

            If (licentieParts(0) <> "V2") Then
                ' Older codes: the decrypted text of each step becomes the input of the next step,
                ' TripleDES first and then RC2.
                symmEnc = New Encryption.Symmetric(Encryption.Symmetric.Provider.TripleDES, True)
                decryptedData = symmEnc.Decrypt(New Encryption.Data(decryptedData.Text), New Encryption.Data("LICENSE_KEY_TRIPLEDES_PLACEHOLDER"))

                symmEnc = New Encryption.Symmetric(Encryption.Symmetric.Provider.RC2, True)
                decryptedData = symmEnc.Decrypt(New Encryption.Data(decryptedData.Text), New Encryption.Data("LICENSE_KEY_RC2_PLACEHOLDER"))

                licentieParts = decryptedData.Text.Split(";")
            Else
                ' V2 text reads marker;name;count;date;modules. Dropping the marker gives the same
                ' field order as the older format. Fewer than five fields cause an exception,
                ' which the Catch turns into False.
                licentieParts = New String() {licentieParts(1), licentieParts(2), licentieParts(3), licentieParts(4)}
            End If

            ' The decoded name must equal the trimmed naam exactly, letter case included.
            If (licentieParts(0) = naam.Trim) Then
                varLicentiecodeController = New LicentiecodeController
                varLicentiecodeController.Naam = licentieParts(0)
                ' A non-numeric count makes CInt throw, which ends in the Catch and returns False.
                varLicentiecodeController.AantalAccommodaties = CInt(licentieParts(1))
                If (String.IsNullOrEmpty(licentieParts(2))) Then
                    varLicentiecodeController.Einddatum = Nothing
                Else
                    varLicentiecodeController.Einddatum = Date.ParseExact(licentieParts(2), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    ' Only dates before today reject the license, so a license ending today is
                    ' still accepted.
                    If (varLicentiecodeController.Einddatum.Value.Date < Date.Now.Date) Then
                        varLicentiecodeController = Nothing
                        Return False
                    End If
                End If
                ' Without a fourth field, MaatwerkModules stays 0 and IsModuleActive returns False
                ' for every module.
                If (licentieParts.Length >= 4 AndAlso Not String.IsNullOrEmpty(licentieParts(3))) Then
                    varLicentiecodeController.MaatwerkModules = CInt(licentieParts(3))
                End If
                Return True
            Else
                varLicentiecodeController = Nothing
                Return False
            End If

        Catch ex As Exception
            varLicentiecodeController = Nothing
            Return False
        End Try
    End Function

    Public Shared Sub SetWorkerRole()
        ' Replaces any parsed license with one named Worker, with 10000 accommodations and no end
        ' date.
        varLicentiecodeController = New LicentiecodeController
        varLicentiecodeController.Naam = "Worker"
        varLicentiecodeController.AantalAccommodaties = 10000

        ' ORing every GarrofenModule value together makes IsModuleActive return True for any
        ' nonzero member.
        For Each pluginName As Garrofen.Business.Interfaces.GarrofenModule In System.Enum.GetValues(GetType(Garrofen.Business.Interfaces.GarrofenModule))
            varLicentiecodeController.MaatwerkModules = varLicentiecodeController.MaatwerkModules Or pluginName
        Next


    End Sub


#End Region
End Class
End Namespace
