' Stand-in for the StrataFrame business object: its rows are kept in a DataTable that the caller fills.
Namespace Business

    ''' <summary>
    ''' Holds rows in a DataTable and a current row position.
    ''' </summary>
    Public Class BusinessLayer

        ''' <summary>
        ''' The rows of the business object; a caller adds its columns and rows.
        ''' </summary>
        Public ReadOnly Property CurrentDataTable As New DataTable()

        Private _CurrentRowIndex As Integer

        ''' <summary>
        ''' The names of the fields, one per column.
        ''' </summary>
        Public ReadOnly Property AllFieldsList As IEnumerable(Of String)
            Get
                Return CurrentDataTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)
            End Get
        End Property

        ''' <summary>
        ''' The number of rows held.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return CurrentDataTable.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The current row; its columns are read and written by name.
        ''' </summary>
        Public ReadOnly Property CurrentRow As DataRow
            Get
                Return CurrentDataTable.Rows(_CurrentRowIndex)
            End Get
        End Property

        ''' <summary>
        ''' Adds a new empty row and makes it current.
        ''' </summary>
        Public Sub Add()
            CurrentDataTable.Rows.Add(CurrentDataTable.NewRow())
            _CurrentRowIndex = Count - 1
        End Sub

    End Class

End Namespace
