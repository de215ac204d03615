''' <summary>
''' Formatting scopes; members take values 0, 1 and 2 in declaration order.
''' </summary>
Public Enum FormatStyle
    None

    FullRowFormat

    ''' <summary>
    ''' applied only between rows
    ''' </summary>
    DetailFormat
    ' Name the journals use for total lines formatted across the whole row.
    TotallineStyle = FullRowFormat
End Enum
