' Turns a ReserveringStatus value into display text through an extension method, so callers can
' write status.ToEnumString(). The texts come from the ControllerStrings resources and are copied
' into private module fields when the module is initialized. Each lookup therefore returns a
' stored string instead of reading the resource again. The Select Case maps each listed status to
' its field, and any status without a case falls back to the enum's own ToString.
Imports Garrofen.ReserveringsProgramma
Namespace Global.Garrofen.Data.Models
Public Module ExtionsionReserveringStatus
    ''' <summary>
    ''' These initializers run once, before the module is first used, so later changes to the
    ''' resource values are not picked up.
    ''' </summary>
    Private _reservringString As String = My.Resources.ControllerStrings.Reservering
    Private _BevestigingString As String = My.Resources.ControllerStrings.Bevestiging
    Private _FactuurString As String = My.Resources.ControllerStrings.Factuur
    Private _AnnuleringString As String = My.Resources.ControllerStrings.Annulering
    Private _BlokkeringString As String = My.Resources.ControllerStrings.Blokkering
    Private _FoutString As String = My.Resources.ControllerStrings.Fout
    Private _ZonderAccommodatieString As String = My.Resources.ControllerStrings.ZonderAccommodatie
    Private _GedownloadString As String = My.Resources.ControllerStrings.Gedownload
    Private _GeannuleerdeFactuurString As String = My.Resources.ControllerStrings.GeannuleerdeFactuur
    Private _AanvullendeOrderString As String = My.Resources.ControllerStrings.AanvullendeOrder
    Private _AanvullendeFactuurString As String = My.Resources.ControllerStrings.AanvullendeFactuur
    Private _EindAfrekeningString As String = My.Resources.ControllerStrings.EindAfrekening
    Private _CrediteringString As String = My.Resources.ControllerStrings.Creditering
    Private _GecrediteerdString As String = My.Resources.ControllerStrings.Gecrediteerd
    Private _DeelfactuurString As String = My.Resources.ControllerStrings.Deelfactuur
    Private _VerzamelfactuurString As String = My.Resources.ControllerStrings.Verzamelfactuur
    ''' <summary>
    ''' Vangt de string voor de enums.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension>
    Public Function ToEnumString(ByVal status As ReserveringStatus) As String
        Select Case status
            Case ReserveringStatus.Reservering
                Return _reservringString
            Case ReserveringStatus.Bevestiging
                Return _BevestigingString
            Case ReserveringStatus.Factuur
                Return _FactuurString
            Case ReserveringStatus.Annulering
                Return _AnnuleringString
            Case ReserveringStatus.Blokkering
                Return _BlokkeringString
            Case ReserveringStatus.Fout
                Return _FoutString

            Case ReserveringStatus.ZonderAccommodatie
                Return _ZonderAccommodatieString
            Case ReserveringStatus.Gedownload
                Return _GedownloadString
            Case ReserveringStatus.GeannuleerdeFactuur
                Return _GeannuleerdeFactuurString
            Case ReserveringStatus.AanvullendeOrder
                Return _AanvullendeOrderString
            Case ReserveringStatus.AanvullendeFactuur
                Return _AanvullendeFactuurString
            Case ReserveringStatus.EindAfrekening
                Return _EindAfrekeningString
            Case ReserveringStatus.Creditering
                Return _CrediteringString
            ' GecrediteerdeFactuur is mapped to the Gecrediteerd resource text, not to a resource
            ' named after the enum member.
            Case ReserveringStatus.GecrediteerdeFactuur
                Return _GecrediteerdString
            Case ReserveringStatus.Deelfactuur
                Return _DeelfactuurString
            Case ReserveringStatus.Verzamelfactuur
                Return _VerzamelfactuurString

        End Select
        ' Reached for any value without a case above, including numbers that match no member;
        ' Enum.ToString then returns the member name, or just the digits for an undefined numeric
        ' value.
        Return status.ToString
    End Function
End Module
End Namespace
