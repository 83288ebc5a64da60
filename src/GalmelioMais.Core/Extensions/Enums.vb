Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace Extensions

    Public Module Enums

        ''' <summary>
        ''' The text of the value's Description attribute; its name when it has none.
        ''' </summary>
        <Extension()>
        Public Function GetDescription(value As [Enum]) As String
            Dim field = value.GetType().GetField(value.ToString())
            Dim attribute As DescriptionAttribute = If(field Is Nothing, Nothing, DirectCast(System.Attribute.GetCustomAttribute(field, GetType(DescriptionAttribute)), DescriptionAttribute))
            Return If(attribute Is Nothing, value.ToString(), attribute.Description)
        End Function

    End Module

End Namespace
