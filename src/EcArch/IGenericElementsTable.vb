' Extends IGenericTable for a table whose detail and insert forms also receive an IDDitta value,
' the row selected in vobjGRuppiRow and the elements grid; ShowInsertForm takes its row ByRef, so
' the caller's row may be replaced.
Imports EcLibreria

Namespace EcArch
Friend Interface IGenericElementsTable
    Inherits IGenericTable

    ReadOnly Property RowHeaderColumn() As List(Of String)

    Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
    Function ShowInsertForm(ByRef robjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean

    Sub RefreshKey(ByVal vintPagina As Integer)

End Interface
End Namespace
