Imports Garrofen.ReserveringsProgramma.Controllers

''' <summary>
''' Editor of a letter or e-mail template (RTF) with mail-merge fields. A customer letter merges
''' from KlantMailMergeBindingSource, every other kind from ReserveringMailMergeBindingSource.
''' RtfTekst holds the edited template.
''' </summary>
Public Class BriefReserveringDesigner
    Public Sub New(briefType As BriefType, rtfTekst As String)
        InitializeComponent()
        RichEditControl1.Options.MailMerge.DataSource = If(briefType = BriefType.Klant, KlantMailMergeBindingSource, ReserveringMailMergeBindingSource)
        SetText(rtfTekst)
    End Sub

    Public ReadOnly Property RtfTekst As String
        Get
            Return RichEditControl1.RtfText
        End Get
    End Property

    Public Sub SetText(rtfTekst As String)
        RichEditControl1.RtfText = If(rtfTekst, "")
    End Sub
End Class
