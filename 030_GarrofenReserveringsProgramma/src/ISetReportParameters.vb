''' <summary>
''' A single parameterless method through which an implementer sets its report's parameters.
''' </summary>
Public Interface ISetReportParameters
    Sub SetParameters()
End Interface
