' Describes the ROTOLI table of the Pannelli archive as a generic elements table with three
' fields: Codice, Lunghezza and Pagina, keyed by eRotoli. Grid loading, the dialogs and the view
' commands are empty overrides, so the table contributes its field map and NuovaChiave, which
' computes the next free code.
Imports System.Data.Common
Imports Valvano.EcDitte
Imports EcArch.modUtility
Imports EcArch.modConstants
Imports EcArch.modArchivi
Imports Valvano.ECGrid

Namespace EcArch
Friend Class clsTabElementiRotoliPannelli
    Inherits clsGenericElementsTable


    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
        ' The window type is always Gestione, and the table name ROTOLI is passed explicitly.
        MyBase.New(eArcDB.Pannelli, eArcTable.Archivio, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "ROTOLI")
    End Sub

    ''' <summary>
    ''' The registered keys are the eRotoli values, whose numbers match the order of registration
    ''' here.
    ''' </summary>
    Public Overrides Sub createHelper(vobjTipoFinestra As eCodFinestra)
        mobjCaratterizzazione.Add(eRotoli.Codice, New TabHelper("Codice", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eRotoli.Length, New TabHelper("Lunghezza", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eRotoli.Pagina, New TabHelper("Pagina", VariantType.Integer, False, False, False))
    End Sub

    Public Overrides Function ShowDetailsForm(vobjRow As System.Windows.Forms.DataGridViewRow, vintIDDitta As Integer, vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        ' Both form overrides return False without opening a dialog.
        Return False
    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, vintIDGruppo As Integer, vintIDDitta As Integer, vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Return False
    End Function

    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        'Nothing
    End Sub

    Public Overrides Sub ViewExecuteCommand(vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, _
                                            ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, _
                                            Optional GruppiTbl As IGenericTable = Nothing, _
                                            Optional ElementsGrid As UecDataGridView = Nothing)
        'la tabella RotoliElem non ha viste in A3 Nothing
    End Sub

    Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Restituisce il prossimo valore disponibile per la sigla
    ''' </summary>
    Public ReadOnly Property NuovaChiave() As Integer
        Get
            ' The next code is the current maximum plus one; for example, if the highest Codice is
            ' 7, NuovaChiave returns 8.
            Return checkInt(modDBManagement.SqlFieldEx(USConnection, "select max(" & checkString(infoTabella(eRotoli.Codice, eDatoTabella.NomeCampo)) & ") from " & Name)) + 1
        End Get
    End Property

End Class
    ''' <summary>
    ''' Field numbers of ROTOLI2103 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eRotoli
        ''' <summary>
        ''' These numbers are the keys used for the helper map and for infoTabella lookups, such as
        ''' the Codice lookup in NuovaChiave.
        ''' </summary>
        Codice = 0
        Length = 1
        Pagina = 2
    End Enum

End Namespace
