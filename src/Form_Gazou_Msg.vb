''' <summary>
''' Declares a class that adds no fields, methods or behaviour.
''' </summary>
Public Class Form_Gazou_Msg

End Class
