Imports System.IO
Imports System.Runtime.Serialization

''' <summary>
''' Copies of objects that share nothing with the original.
''' </summary>
Public Module Objects

    ''' <summary>
    ''' A copy made by serialising the object's public members and reading them back, so plain
    ''' classes without a Serializable attribute can be copied too.
    ''' </summary>
    Public Function DeepClone(Of T)(source As T) As T
        Dim serializer As New DataContractSerializer(GetType(T))
        Using ms As New MemoryStream()
            serializer.WriteObject(ms, source)
            ms.Position = 0
            Return CType(serializer.ReadObject(ms), T)
        End Using
    End Function

End Module
