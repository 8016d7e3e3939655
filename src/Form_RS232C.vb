''' <summary>
''' Declares the class; its body here defines no fields, methods or events.
''' </summary>
Public Class Form_RS232C

End Class
