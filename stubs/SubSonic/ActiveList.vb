' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' The typed collections of the generated DAL classes: conditions added with Where, then Load
' reads the matching rows of the item class's table; or LoadAndCloseReader takes a reader's rows.

Namespace Global.SubSonic

    ''' <summary>A collection that can take the rows of a reader (ExecuteAsCollection fills one).</summary>
    Public Interface IAbstractList
        Sub LoadAndCloseReader(rdr As IDataReader)
    End Interface

    ''' <summary>A record that can take the current row of a reader.</summary>
    Public Interface IRecordBase
        Sub Load(rdr As IDataReader)
    End Interface

    <Serializable>
    Public MustInherit Class ActiveList(Of T As {ActiveRecord(Of T), New}, TList As {ActiveList(Of T, TList), New})
        Inherits System.Collections.ObjectModel.Collection(Of T)
        Implements IAbstractList

        ''' <summary>The conditions added with Where; Load sends them, Filter applies them in memory.</summary>
        Protected wheres As New List(Of Where)
        Private ReadOnly _orders As New List(Of String)

        Public Function Where(columnName As String, value As Object) As TList
            Return Where(columnName, Comparison.Equals, value)
        End Function

        Public Function Where(columnName As String, comp As Comparison, value As Object) As TList
            wheres.Add(New Where(columnName, comp, value) With {.TableName = RecordBase(Of T).TableSchemaOfT.Name})
            Return CType(Me, TList)
        End Function

        Public Function Where(column As TableSchema.TableColumn, comp As Comparison, value As Object) As TList
            Return Where(column.ColumnName, comp, value)
        End Function

        Public Function OrderByDesc(columnName As String) As TList
            _orders.Add(columnName)
            Return CType(Me, TList)
        End Function

        ''' <summary>Adds the rows of T's table that meet every Where (all rows when there is none).</summary>
        Public Function Load() As TList
            Dim q As New Query(RecordBase(Of T).TableSchemaOfT)
            For Each w In wheres
                q.AddWhere(w)
            Next
            For Each o In _orders
                q.OrderDesc(o)
            Next
            LoadAndCloseReader(q.ExecuteReader())
            Return CType(Me, TList)
        End Function

        Public Sub LoadAndCloseReader(rdr As IDataReader) Implements IAbstractList.LoadAndCloseReader
            Using rdr
                While rdr.Read()
                    Dim item As New T()
                    item.Load(rdr)
                    Add(item)
                End While
            End Using
        End Sub

        Public Sub AddRange(items As IEnumerable(Of T))
            For Each i In items
                Add(i)
            Next
        End Sub

        Public Function GetList() As List(Of T)
            Return New List(Of T)(Me)
        End Function

        ''' <summary>Saves every item under userName.</summary>
        Public Sub BatchSave(userName As String)
            For Each rec In Me
                rec.Save(userName)
            Next
        End Sub

    End Class

End Namespace
