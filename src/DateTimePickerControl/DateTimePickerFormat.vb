Imports System.Windows.Forms


Namespace DateTimePickerControl
'Enumeration to decide the format of the picker to show
Public Enum DateTimePickerFormat
    ''' <summary>
    ''' Long and Short take the values 0 and 1, by their order.
    ''' </summary>
    [Long]
    [Short]
End Enum

End Namespace
