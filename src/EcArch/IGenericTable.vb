' Contract shared by the archive tables, spanning data access and grid handling. SelectDato,
' FiltraDati and popolaHashTable all return records as a List of Hashtable, while InsertDato and
' UpdateDato take a single Hashtable. The View methods, UpdateView and CellPainting work on
' DataGridViewRows and the grid itself, and GetHashTableFromDataRow maps a grid row to a
' Hashtable. Setup goes through createHelper, createCols and loadData, which receives the reader
' ByRef.
Imports EcLibreria
Imports EcLib
Imports EcHelper.Constants
Imports Ecapp

Namespace EcArch
Friend Interface IGenericTable

    ReadOnly Property DataBase() As clsGenericArchive
    ReadOnly Property Tuple() As List(Of DataGridViewRow)
    ''' <summary>
    ''' Write-only: callers hand the table a template row, and it cannot be read back through this
    ''' interface.
    ''' </summary>
    WriteOnly Property RowTemplate() As DataGridViewRow
    ReadOnly Property ColsList() As List(Of DataGridViewColumn)
    ReadOnly Property Name() As String
    ReadOnly Property TipoFinestra() As eCodFinestra
    ReadOnly Property AllReadOnly() As Boolean

    Function SelectDato(ByVal vintCodice As Integer) As List(Of Hashtable)
    ''' <summary>
    ''' The -1 defaults let callers omit vobjArc and vobjTab, so an implementation must treat -1 as
    ''' not given; the Hashtable is passed ByRef, so the caller's reference may be replaced.
    ''' </summary>
    Function InsertDato(ByRef robjHashTableDati As Hashtable, Optional ByVal vobjArc As Valvano.EcDitte.eArcDB = -1, Optional ByVal vobjTab As Valvano.EcDitte.eArcTable = -1) As Boolean
    ''' <summary>
    ''' The rows to change are chosen by the vstrWhere condition string rather than by a code,
    ''' unlike RemoveDato and SelectDato.
    ''' </summary>
    Function UpdateDato(ByRef robjHashTableDati As Hashtable, ByVal vstrWhere As String) As Boolean
    Function RemoveDato(ByVal vintCodice As Integer) As Boolean
    Function FiltraDati(ByVal vstrWhere As String, ByVal vstrOtrder As String) As List(Of Hashtable)
    ''' <summary>
    ''' Returns the same List of Hashtable shape as SelectDato and FiltraDati, built from the reader
    ''' it is given.
    ''' </summary>
    Function popolaHashTable(ByVal vobjDataReader As Common.DbDataReader) As List(Of Hashtable)

    Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean
    ''' <summary>
    ''' The row is passed ByRef, so the form may hand back a different row object to the caller.
    ''' </summary>
    Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean

    Overloads Sub ViewLoad()
    Overloads Sub ViewLoad(ByVal vintID As Integer)
    Overloads Sub ViewLoad(ByVal vstrCampo As String, ByVal vintID As Integer)

    Function ViewDelete(ByVal vdgrDeleting As DataGridViewRow, ByVal vintIDDitta As Integer) As Boolean
    Function ViewInsert(ByVal vdgrInserting As DataGridViewRow) As Boolean
    Function ViewUpdate(ByVal vdgrUpdating As DataGridViewRow, ByVal vintCell As Integer) As Boolean
    ''' <summary>
    ''' GruppiTbl and ElementsGrid default to Nothing, so implementations must handle calls that
    ''' omit them.
    ''' </summary>
    Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

    Sub UpdateView(ByVal vobjRow As DataGridViewRow, ByVal vobjHashTab As Hashtable)

    Function GetHashTableFromDataRow(ByVal vobjRow As DataGridViewRow, ByRef robjData As Hashtable) As Hashtable

    ''' <summary>
    ''' The -100 defaults mark vintCampoGruppo and vintCampoElemento as not supplied.
    ''' </summary>
    Function CheckImpieghiElementi(ByVal vintGruppo As Integer, ByVal vintImpieghiGruppo As Integer, ByVal blnUpdate As Boolean, Optional ByVal vintCampoGruppo As Integer = -100, Optional ByVal vintCampoElemento As Integer = -100) As Boolean

    ''' <summary>
    ''' rstrAltroAmbiente is an optional ByRef string, so a value written by the implementation
    ''' reaches the caller only when a variable is passed; vintExtData uses the same -100 default as
    ''' CheckImpieghiElementi.
    ''' </summary>
    Sub StandardViewCommands(ByVal objStandardCommand As eViewCommand, ByVal vintCampo As Integer, ByVal vintAmbiente As Integer, ByVal vobjRow As DataGridViewRow, Optional ByRef rstrAltroAmbiente As String = "", _
                                     Optional ByVal vstrString As String = "", Optional ByVal vobjGRuppiRow As DataGridViewRow = Nothing, Optional vintExtData As Integer = -100)
    Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

    Function CreateSQLLoadXInsert(ByVal vdgrInserting As Object, ByVal vobjType As Type) As Valvano.EcDataLoad
    Function CreateSQLLoadXUpdate(ByVal vdgrInserting As Object, ByVal vobjType As Type) As Valvano.EcDataLoad

    Function Replace(ByVal vstrSource As String) As String

    Function EnumToField(ByVal vintCampo As Integer) As String

    Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
    Sub createCols(ByVal eArc As Integer, ByVal eTab As Integer)

    Sub loadData(ByRef robjDBReader As Common.DbDataReader)

    Sub PreviousChiave()

    Sub CellPainting(ByVal Grid As Valvano.ECGrid.UecDataGridView, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)

    Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As DictionaryEntry)

    Function infoTabella(ByVal vintCampo As Integer, ByVal vobjInfo As eDatoTabella) As Object

End Interface
End Namespace
