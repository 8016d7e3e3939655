' Stands in for ADODB.Command, Parameters and Parameter: SQL with positional ? parameters.
Namespace ADODB

    Public Class Command

        Public Property ActiveConnection As Object
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, ByVal Size As Integer, ByVal Value As Object) As Parameter
            ' Keeps only Value, dropping Name, Type, Direction and Size, which ADO's Parameter
            ' keeps.
            Return New Parameter With {.Value = Value}
        End Function

        Public Function Execute() As Recordset
            Dim cn As Connection = CType(ActiveConnection, Connection)
            Dim rs As New Recordset
            rs.Load(cn, cn.Translate(CommandText), Parameters.List.Select(Function(p) p.Value), Nothing)
            Return rs
        End Function

    End Class

    Public Class Parameters

        Friend ReadOnly List As New List(Of Parameter)

        Public Sub Append(ByVal Item As Object)
            List.Add(CType(Item, Parameter))
        End Sub

    End Class

    Public Class Parameter
        Public Property Value As Object
    End Class

End Namespace
