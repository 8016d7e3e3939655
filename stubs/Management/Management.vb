' Stands in for System.Management (WMI, a Windows service that Mono lacks) with what Module_USBKey
' calls. It lists no USB disk drive, whatever is plugged in, so the licence check never finds a key.
Namespace System.Management

    Public Class ManagementObjectSearcher

        Public Sub New(ByVal scope As String, ByVal queryString As String)
        End Sub

        Public Function [Get]() As List(Of ManagementObject)
            Return New List(Of ManagementObject)
        End Function
    End Class

    Public Class ManagementObject

        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            Throw New KeyNotFoundException(propertyName)   ' it has no properties: it is never listed
        End Function
    End Class

End Namespace
