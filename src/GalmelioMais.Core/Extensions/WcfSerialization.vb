Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports System.Text

Namespace Extensions

    ''' <summary>
    ''' Objects to and from the XML text of the WCF data contract serializer.
    ''' </summary>
    Public Module WcfSerialization

        ''' <summary>
        ''' Serializes by T, the declared type, so Deserialize must be called with the same T to
        ''' read the text back.
        ''' </summary>
        <Extension()>
        Public Function Serialize(Of T)(value As T) As String
            Dim serializer As New DataContractSerializer(GetType(T))
            Dim text As New StringBuilder()
            Using writer = Xml.XmlWriter.Create(text)
                serializer.WriteObject(writer, value)
            End Using
            ' The writer buffers its output, so the builder holds the whole XML only after End
            ' Using has closed and flushed it.
            Return text.ToString()
        End Function

        <Extension()>
        Public Function Deserialize(Of T)(text As String) As T
            ' Reads with a serializer for T, so text written for another contract type fails in
            ' ReadObject.
            Dim serializer As New DataContractSerializer(GetType(T))
            Using reader = Xml.XmlReader.Create(New StringReader(text))
                Return DirectCast(serializer.ReadObject(reader), T)
            End Using
        End Function

    End Module

End Namespace
