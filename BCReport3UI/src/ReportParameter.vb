''' <summary>
''' Pairs a parameter's stored value with its display caption.
''' </summary>
Public Structure ReportParameter

    Dim CaptionValue As String
    Dim Value As String

End Structure
