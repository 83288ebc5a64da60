' Declares SQL column types as an enum nested in BDs; each member's Description attribute holds
' the exact SQL type text to emit.
Imports System.ComponentModel

Friend Class BDs

#Region "Enums"

    Enum DataType
        <Description("INT")> INT
        <Description("FLOAT")> FLOAT
        <Description("BIT")> BIT
        <Description("IMAGE")> IMAGE
        <Description("TEXT")> TEXT
        ''' <summary>
        ''' Identifiers cannot contain parentheses, so the length exists only in the description
        ''' text.
        ''' </summary>
        <Description("VARCHAR(10)")> VARCHAR_10
        <Description("VARCHAR(50)")> VARCHAR_50
        <Description("VARCHAR(255)")> VARCHAR_255
        <Description("VARCHAR(500)")> VARCHAR_500
        <Description("VARCHAR(4000)")> VARCHAR_4000
        <Description("VARCHAR(8000)")> VARCHAR_8000
        <Description("VARCHAR(MAX)")> VARCHAR_MAX
        <Description("DATETIME")> DATETIME
    End Enum

#End Region 'Enums

End Class
