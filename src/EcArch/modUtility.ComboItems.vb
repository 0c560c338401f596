' Provides helpers for editing element data grids and querying the archives. Two holder classes
' carry values for list entries. The AbilitaCelle routines read an element's operation-mode value
' (data code 42) and pass it to EnableUecCell, which unlocks or locks the manual-mode cell (code
' 43). The query functions use the US or EC connection depending on the archive type, and each
' call to eseguiQuery is followed by chiudiDataReader with the same connection and flag.
Imports Valvano.Pronto78
Imports Valvano.ECGrid
Imports System.Reflection

Namespace EcArch
Partial Module modUtility

    ''' <summary>
    ''' Holds up to five untyped values; the two- and three-argument constructors set the unused
    ''' trailing fields to Nothing, so readers of Field03 to Field05 must allow for Nothing.
    ''' </summary>
    <Obfuscation(Exclude:=True, ApplyToMembers:=True)>
    Friend Class clsGenericComboItem

        Public Property Field01 As Object

        Public Property Field02 As Object

        Public Property Field03 As Object

        Public Property Field04 As Object

        Public Property Field05 As Object

        Public Sub New(ByVal vobjField01 As Object, vobjField02 As Object)

            _Field01 = vobjField01
            _Field02 = vobjField02
            _Field03 = Nothing
            _Field04 = Nothing
            _Field05 = Nothing

        End Sub

        Public Sub New(ByVal vobjField01 As Object, vobjField02 As Object, vobjField03 As Object)

            _Field01 = vobjField01
            _Field02 = vobjField02
            _Field03 = vobjField03
            _Field04 = Nothing
            _Field05 = Nothing

        End Sub

        Public Sub New(ByVal vobjField01 As Object, vobjField02 As Object, vobjField03 As Object, vobjField04 As Object, vobjField05 As Object)

            _Field01 = vobjField01
            _Field02 = vobjField02
            _Field03 = vobjField03
            _Field04 = vobjField04
            _Field05 = vobjField05

        End Sub

    End Class

    Friend Sub AbilitaCelleElementoPannSoffitto(ByVal vobjTabElementi As clsTabElementiPannSoffitto, ByVal vobjRowElemento As DataGridViewRow)

    End Sub

    Friend Sub AbilitaCelleElementoPannSoffitto(ByVal vobjTabElementi As clsTabElementiPannSoffitto, ByVal vobjGridDettagli As DataGridView)

    End Sub

    ''' <summary>
    ''' Row layout: the cells for codes 42 and 43 are columns of one row. Nothing happens if either
    ''' argument is Nothing.
    ''' </summary>
    Friend Sub AbilitaCelleElementoValvGen(ByVal vobjTabElementi As clsTabElementiValvole, ByVal vobjRowElemento As DataGridViewRow)

        Dim vintOperationMode As Integer
        Dim vintPosRigaColOperationMode As Integer
        Dim vintPosRigaColManualOperationMode As Integer
        Dim vblnOperationModeManuale As Boolean

        If Not vobjTabElementi Is Nothing AndAlso Not vobjRowElemento Is Nothing Then
            ' Column indexes are not fixed; infoTabella gives the row position of each data code.
            vintPosRigaColOperationMode = CInt(vobjTabElementi.infoTabella(42, eDatoTabella.PosizioneRiga))
            vintPosRigaColManualOperationMode = CInt(vobjTabElementi.infoTabella(43, eDatoTabella.PosizioneRiga))
            vintOperationMode = checkInt(vobjRowElemento.Cells(vintPosRigaColOperationMode).Value)
            ' Only the value 2 counts as manual. For example, 2 unlocks the code-43 cell, while 1
            ' or an empty value locks it and makes it show "-".
            vblnOperationModeManuale = (vintOperationMode = 2)
            EnableUecCell(vobjRowElemento.Cells(vintPosRigaColManualOperationMode), vblnOperationModeManuale)
        End If

    End Sub

    ''' <summary>
    ''' Vertical layout: each data code is its own grid row, identified by colCodice, and its value
    ''' is in colVal.
    ''' </summary>
    Friend Sub AbilitaCelleElementoValvGen(ByVal vobjTabElementi As clsTabElementiValvole, ByVal vobjGridDettagli As DataGridView)

        Dim vobjRow As DataGridViewRow
        Dim vintOperationMode As Integer
        Dim vblnOperationModeManuale As Boolean

        If Not vobjTabElementi Is Nothing AndAlso Not vobjGridDettagli Is Nothing Then
            ' If no code-42 row exists, this stays False and the code-43 cell is locked.
            vblnOperationModeManuale = False
            For Each vobjRow In vobjGridDettagli.Rows
                If checkInt(vobjRow.Cells("colCodice").Value) = 42 Then
                    vintOperationMode = checkInt(vobjRow.Cells("colVal").Value)
                    vblnOperationModeManuale = (vintOperationMode = 2)
                    Exit For
                End If
            Next
            For Each vobjRow In vobjGridDettagli.Rows
                If checkInt(vobjRow.Cells("colCodice").Value) = 43 Then
                    EnableUecCell(vobjRow.Cells("colVal"), vblnOperationModeManuale)
                    ' Only the first code-43 row is updated.
                    Exit Sub
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Enabling clears the "-" placeholder and uses a LemonChiffon read-only background. Disabling
    ''' sets UecReadOnly and shows "-" on the system control colour.
    ''' </summary>
    Friend Sub EnableUecCell(ByVal vobjCell As UecTextDataGridViewCell, vblnEnable As Boolean)
        If vblnEnable Then
            vobjCell.ReadOnlyBackColor = Color.LemonChiffon
            vobjCell.UecReadOnly = False
            vobjCell.DisplayValue = Nothing
        Else
            vobjCell.ReadOnlyBackColor = SystemColors.Control
            vobjCell.UecReadOnly = True
            vobjCell.DisplayValue = "-"
        End If
    End Sub

#Region "Funzioni di utility per personalizzazioni"

    ''' <summary>
    ''' Pairs an integer value with a code and a description, all set by the constructor.
    ''' </summary>
    <Obfuscation(Exclude:=True, ApplyToMembers:=True)>
    Friend Class clsImpiegoItem

        Public Sub New(ByVal vintValore As Integer, vstrCodice As String, vstrDescrizione As String)
            _Valore = vintValore
            _Codice = vstrCodice
            _Descrizione = vstrDescrizione
        End Sub

        Public Property Valore As Integer

        Public Property Codice As String

        Public Property Descrizione As String

    End Class

    ''' <summary>
    ''' Returns, in ascending order, the table-group numbers from 1 to 34 that hold at least one
    ''' page for the given IDMarca. The list is empty if no group matches.
    ''' </summary>
    Friend Function GetArchiviForDitta(ByVal vintIDDitta As Integer, ByVal veArcType As Valvano.EcDitte.eArcType) As List(Of Integer)

        Dim vobjReturn As List(Of Integer)

        vobjReturn = New List(Of Integer)
        ' IIf evaluates both connections and returns Object. US selects USConnection, and any
        ' other type selects ECConnection.
        Dim vobjDBC As System.Data.Common.DbConnection = IIf(veArcType = Valvano.EcDitte.eArcType.US, USConnection, ECConnection)
        Dim vstrSQL As String
        For vintArc As Integer = 1 To 34
            Select Case vintArc
                ' Groups 18 and 29 have no tables, so querying them is skipped.
                Case 18, 29
                    ' salta perchè non esiste il gruppo di tabelle
                Case Else
                    ' Group n joins PAGINE{n*100} to DATI{n*100+1}. For example, n = 5 uses
                    ' PAGINE500 and DATI501. Because of the LEFT JOIN, a page with no DATI row
                    ' still counts.
                    vstrSQL = String.Format("SELECT PAGINE{0}.IDMarca, PAGINE{0}.Pagina, DATI{1}.Codice FROM PAGINE{0} LEFT JOIN DATI{1} ON PAGINE{0}.Pagina=DATI{1}.Pagina WHERE IDMarca = {2}", CStr(vintArc * 100).Trim, CStr(vintArc * 100 + 1).Trim, vintIDDitta)
                    Dim vblnClose As Boolean = False
                    Dim vObjRec As System.Data.Common.DbDataReader = eseguiQuery(vstrSQL, vobjDBC, vblnClose)
                    If Not vObjRec Is Nothing Then
                        ' One successful Read is enough to prove the group has a matching page.
                        If vObjRec.Read Then
                            vobjReturn.Add(vintArc)
                        End If
                    End If
                    chiudiDataReader(vObjRec, vobjDBC, vblnClose)
            End Select
        Next
        Return vobjReturn

    End Function

    ''' <summary>
    ''' Formats the minimum and maximum Pu for one page as "min - max", for example 3.5 and 12 give
    ''' "3.5 - 12". An aggregate without GROUP BY returns one row, so "" comes back only when
    ''' eseguiQuery gives no reader.
    ''' </summary>
    Friend Function GetPompaCalorePuRange(ByVal vintID As Integer, ByVal veArcType As Valvano.EcDitte.eArcType) As String

        Dim vstrReturn As String = ""
        Dim vobjDBC As System.Data.Common.DbConnection = IIf(veArcType = Valvano.EcDitte.eArcType.US, USConnection, ECConnection)
        Dim vblnClose As Boolean = False
        Dim vObjRec As System.Data.Common.DbDataReader = eseguiQuery(String.Format("SELECT MIN(Pu) AS MinPu, MAX(Pu) AS MaxPu FROM [CONDRIF3102] WHERE Pagina={0}", vintID), vobjDBC, vblnClose)
        If Not vObjRec Is Nothing AndAlso vObjRec.Read Then
            vstrReturn = String.Format("{0} - {1}", checkString(vObjRec("MinPu")), checkString(vObjRec("MaxPu")))
        End If
        chiudiDataReader(vObjRec, vobjDBC, vblnClose)
        Return vstrReturn

    End Function

    ''' <summary>
    ''' Same pattern as GetPompaCalorePuRange, but it takes the range of COP_GUE over the page's
    ''' rows.
    ''' </summary>
    Friend Function GetPompaCaloreCOP_GUERange(ByVal vintID As Integer, ByVal veArcType As Valvano.EcDitte.eArcType) As String

        Dim vstrReturn As String = ""
        Dim vobjDBC As System.Data.Common.DbConnection = IIf(veArcType = Valvano.EcDitte.eArcType.US, USConnection, ECConnection)
        Dim vblnClose As Boolean = False
        Dim vObjRec As System.Data.Common.DbDataReader = eseguiQuery(String.Format("SELECT MIN(COP_GUE) AS MinCOP, MAX(COP_GUE) AS MaxCOP FROM [CONDRIF3102] WHERE Pagina={0}", vintID), vobjDBC, vblnClose)
        If Not vObjRec Is Nothing AndAlso vObjRec.Read Then
            vstrReturn = String.Format("{0} - {1}", checkString(vObjRec("MinCOP")), checkString(vObjRec("MaxCOP")))
        End If
        chiudiDataReader(vObjRec, vobjDBC, vblnClose)
        Return vstrReturn

    End Function

#End Region


End Module

End Namespace
