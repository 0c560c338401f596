' Converts layered wall, floor and ceiling build-ups between archive rows and lists of Strato
' objects, saves such lists back, fills a layer drawing control, and computes transmittance values
' from a layer list. Reading goes through a shared archive cursor: FiltraDati selects rows,
' CurrentRecord exposes the current one, AvanzaDato moves on, and LeggiDati returns rows as
' Hashtables. Air-gap material codes exist in a short form (e1–e7) and a long form (e10–e20).
' Saving rewrites long codes to short ones through UpdateIntercapedineSAVE and keeps the long one
' aside, while reading maps them back. Creating a layer list therefore promotes gap codes to the
' Intercapedine family with a concrete gap type, so the calculation routines can use them.
Imports System.Data.Common
Imports Valvano
Imports Valvano.Stratigrafia

Namespace EcArch
Public Module modStratigrafia

#Region "Submodule di creazione dati (lettura tabelle, inizializzazione ...)"
    ''' <summary>
    ''' Builds one Strato per row of an already opened reader, reading columns by name; it reads
    ''' until Read returns False and leaves the reader open for the caller to close. Codes are
    ''' converted to the long gap form here, so the returned list never carries e1–e7.
    ''' </summary>
    Friend Function creaListaStrati(ByVal objReader As OleDb.OleDbDataReader) As EcBindingList(Of Strato)
        Dim objRetAll As New EcBindingList(Of Strato)
        Dim objRet As Strato, objRetMat As MaterialeStrato
        Dim strNewDesc As String
        Dim strNewCod As String
        objRetAll.Clear()
        Do While objReader.Read()
            objRetMat = New MaterialeStrato(Nothing)
            ' A non-empty CodMaterialeNEW wins; otherwise the legacy CodMateriale is mapped, so
            ' "e2" becomes "e10" and a non-gap code such as "e34" passes through unchanged.
            If checkString(objReader("CodMaterialeNEW")).Length > 0 Then
                objRetMat.Codice = checkString(objReader("CodMaterialeNEW"))
            Else
                strNewCod = GetNewCodStratoFromOldOne(checkString(objReader("CodMateriale")))
                objRetMat.Codice = strNewCod
            End If
            ' Long gap codes e10–e20 take their description from the resources, which overrides
            ' the stored Descr text; every other code keeps the column text.
            strNewDesc = GetNewDescStratoFromCode(objRetMat.Codice)
            If strNewDesc <> "" Then
                objRetMat.Descrizione = strNewDesc
            Else
                objRetMat.Descrizione = checkString(objReader("Descr"))
            End If
            objRetMat.Famiglia = checkInt(objReader("CodFamiglia"))
            objRetMat.Spessore = checkSingle(objReader("SpessoreStd"))
            objRetMat.Conduttivita = checkSingle(objReader("Conduttivita"))
            objRetMat.PercMaggCond = checkInt(objReader("Maggiorazione"))
            objRetMat.Perm50 = checkSingle(objReader("Permeanza50"))
            objRetMat.Perm95 = checkSingle(objReader("Permeanza95"))
            objRetMat.CapacitaTermica = checkSingle(objReader("CapacitaTerm"))
            objRetMat.MassaVol = checkSingle(objReader("MassaVol"))
            objRetMat.CodDisegno = checkString(objReader("Disegno"))
            ' A row stored without a family but carrying a gap code is promoted to Intercapedine
            ' with its type. A row without a family and with no gap code keeps the
            ' TipoIntercapedine set by the MaterialeStrato constructor.
            If objRetMat.Famiglia = CalcoliStratigrafia.eMatFamiglie.Niente Then
                '*** controllo se è una intercapedine
                Dim newObjRetType As CalcoliStratigrafia.eTipoInterc = GetTipoIntercapedine(objRetMat.Codice)
                If newObjRetType <> CalcoliStratigrafia.eTipoInterc.Niente Then
                    objRetMat.Famiglia = CalcoliStratigrafia.eMatFamiglie.Intercapedine
                    objRetMat.TipoIntercapedine = newObjRetType
                End If
            ElseIf objRetMat.Famiglia = CalcoliStratigrafia.eMatFamiglie.Intercapedine Then
                '*** controllo il tipo di intercapedine
                objRetMat.TipoIntercapedine = GetTipoIntercapedine(objRetMat.Codice)
            Else
                objRetMat.TipoIntercapedine = CalcoliStratigrafia.eTipoInterc.Niente
            End If
            '*** se famiglia niente controllo intercapedine
            objRetMat.CodPannello = checkString(objReader("CodPannello"))
            objRetMat.PassoMax = checkInt(objReader("PassoMax"))
            objRetMat.PassoMin = checkInt(objReader("PassoMin"))
            objRetMat.PassoStep = checkInt(objReader("PassoStep"))
            objRetMat.HBugna = checkInt(objReader("HBugna"))
            objRetMat.NormaRif = checkString(objReader("NormaRif"))
            ' CodiceStruttura carries the key of the owning structure, and other layers, such as
            ' those built by insertPannello, copy it from here.
            objRetMat.CodiceStruttura = checkInt(objReader("Codice"))     '*** IMPORTANTISSIMO!
            objRetMat.Resistenza = checkSingle(objReader("Resistenza"))
            objRetMat.MassaSuperficiale = checkSingle(objReader("MassaSup"))
            objRetMat.Trasmittanza = checkSingle(objReader("Trasmittanza"))
            objRetMat.IMGPath = checkString(objReader("PathFileIMG"))
            ' The material keeps its own standard thickness (SpessoreStd), while the Strato gets
            ' the thickness actually used in this build-up and its position number.
            objRet = New Strato(objRetMat)
            objRet.NumStrato = checkInt(objReader("Strato"))
            objRet.Spessore = checkSingle(objReader("Spessore"))
            objRetAll.Add(objRet)
        Loop
        Return objRetAll
    End Function
    ''' <summary>
    ''' Reads the detail rows of one structure from the chosen archive and builds the same kind of
    ''' list as the reader overload. Codes are taken as stored, without old-to-new mapping, so gap
    ''' detection below only recognises codes already in the long form.
    ''' </summary>
    Public Function creaListaStrati(ByVal vintStruttura As Integer, ByVal vobjArcType As EcDitte.eArcType) As EcBindingList(Of Strato)
        Dim objRetAll As New EcBindingList(Of Strato)
        Dim objRet As Strato, objRetMat As MaterialeStrato
        objRetAll.Clear()
        ' The filter selects the details of structure vintStruttura and sorts them by layer number
        ' (iKeyS), so the list comes back in layer order.
        FiltraDati(EcDitte.eArcDB.Strutture, EcDitte.eArcTable.Dettagli, vobjArcType, "@" & clsTabElementiStrutture.iKeyP & "@=" & vintStruttura, "@" & clsTabDettagliStrutture.iKeyS & "@")
        ' The loop ends only when CurrentRecord becomes Nothing after AvanzaDato passes the last
        ' filtered row.
        Do While Not CurrentRecord Is Nothing
            objRetMat = New MaterialeStrato(Nothing)
            With objRetMat
                .Codice = checkString(CurrentRecord(clsTabDettagliStrutture.iFKEY_MATER))
                .Descrizione = checkString(CurrentRecord(clsTabDettagliStrutture.iMat_DESCRIZIONE))
                .Famiglia = checkInt(CurrentRecord(clsTabDettagliStrutture.iMat_FAMIGLIA))
                .Spessore = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_SPESS))
                .Conduttivita = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_CONDUTTIVITA))
                .PercMaggCond = checkInt(CurrentRecord(clsTabDettagliStrutture.iMat_MAGG))
                .Perm50 = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_PERM_P50))
                .Perm95 = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_PERM_P95))
                .CapacitaTermica = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_CAPTERM))
                .MassaVol = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_MASSAVOL))
                .CodDisegno = checkString(CurrentRecord(clsTabDettagliStrutture.iMat_DISEGNO))
                If .Famiglia = CalcoliStratigrafia.eMatFamiglie.Niente Then
                    '*** controllo se è una intercapedine
                    Dim newObjRetType As CalcoliStratigrafia.eTipoInterc = GetTipoIntercapedine(.Codice)
                    If newObjRetType <> CalcoliStratigrafia.eTipoInterc.Niente Then
                        .Famiglia = CalcoliStratigrafia.eMatFamiglie.Intercapedine
                        .TipoIntercapedine = newObjRetType
                    End If
                ElseIf .Famiglia = CalcoliStratigrafia.eMatFamiglie.Intercapedine Then
                    '*** controllo il tipo di intercapedine
                    .TipoIntercapedine = GetTipoIntercapedine(.Codice)
                Else
                    .TipoIntercapedine = CalcoliStratigrafia.eTipoInterc.Niente
                End If
                '*** se famiglia niente controllo intercapedine
                .CodPannello = checkString(CurrentRecord(clsTabDettagliStrutture.iMat_CODPAN))
                .PassoMax = checkInt(CurrentRecord(clsTabDettagliStrutture.iMat_PASSOMAX))
                .PassoMin = checkInt(CurrentRecord(clsTabDettagliStrutture.iMat_PASSOMIN))
                .PassoStep = checkInt(CurrentRecord(clsTabDettagliStrutture.iMat_PASSOSTEP))
                .HBugna = checkInt(CurrentRecord(clsTabDettagliStrutture.iMat_HBUGNA))
                .NormaRif = checkString(CurrentRecord(clsTabDettagliStrutture.iMat_NORMA_RIF))
                .CodiceStruttura = checkInt(CurrentRecord(clsTabDettagliStrutture.iKeyElemStrutturaEXT))     '*** IMPORTANTISSIMO!
                .Resistenza = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_RESIST))
                .MassaSuperficiale = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_MASS))
                .Trasmittanza = checkSingle(CurrentRecord(clsTabDettagliStrutture.iMat_TRASMITTANZA))
                .IMGPath = checkString(CurrentRecord(clsTabDettagliStrutture.iMat_IMG_PATH))
            End With
            objRet = New Strato(objRetMat)
            ' NumStrato is taken from the stored layer number; salvaListaStrati ignores it and
            ' renumbers layers by their list position.
            objRet.NumStrato = checkInt(CurrentRecord(clsTabDettagliStrutture.iKeyS))
            objRet.Spessore = checkSingle(CurrentRecord(clsTabDettagliStrutture.iSpess))
            objRetAll.Add(objRet)
            ' Without this advance CurrentRecord would never become Nothing and the loop would not
            ' end.
            AvanzaDato()
        Loop
        Return objRetAll
    End Function
    ''' <summary>
    ''' Expands a panel material into up to two layers. Element 0 is a tube layer built from the
    ''' panel record, and element 1 is the layer of the fibre material that the panel refers to.
    ''' Slots that are not filled stay Nothing, so callers must test each element.
    ''' </summary>
    Public Function insertPannello(ByVal vobjMateriale As MaterialeStrato, ByVal vintPosizione As Integer, ByVal veHeatFlow As CalcoliStratigrafia.eHeatFlow, _
                                   ByVal veTipoElem As CalcoliStratigrafia.eTipoElem, ByVal vobjStratigrafiaAdapter As clsStratigrafiaAdapter) As StratoAdapter()
        ' Dim with upper bound 1 gives a two-element array, indexes 0 and 1.
        Dim objRetAll(1) As StratoAdapter, objRetMat As MaterialeStrato, objRet As Strato
        Dim objCurrentRec As Hashtable
        Dim vintCodPan As Integer
        Dim eObjArchType As EcDitte.eArcType
        ' -1 marks "not a panel code"; if the code has neither prefix, no archive is read and both
        ' array elements stay Nothing.
        vintCodPan = -1
        ' The prefix selects the archive and the rest is the panel key: "ep12" reads panel 12 from
        ' the EC archive and "up7" reads panel 7 from US. A non-numeric suffix makes CInt throw.
        If vobjMateriale.Codice.StartsWith("ep") Then
            eObjArchType = EcDitte.eArcType.EC
            vintCodPan = CInt(vobjMateriale.Codice.Substring(2))
        ElseIf vobjMateriale.Codice.StartsWith("up") Then
            eObjArchType = EcDitte.eArcType.US
            vintCodPan = CInt(vobjMateriale.Codice.Substring(2))

        End If
        If vintCodPan <> -1 Then
            '*** trovo il pannello
            FiltraDati(EcDitte.eArcDB.Pannelli, EcDitte.eArcTable.Elementi, eObjArchType, "@" & clsTabElementiStrutture.iKeyP & "@=" & vintCodPan, "")
            ' The panel row is kept in objCurrentRec so its fields stay readable after the later
            ' FiltraDati moves CurrentRecord to the fibre material.
            objCurrentRec = LeggiDati()(0)
            '*** frontespizio
            If objCurrentRec.ContainsKey(20) AndAlso Not objCurrentRec(20).Equals(DBNull.Value) Then
                If CStr(objCurrentRec(20)).Length > 0 Then
                    objRetMat = New MaterialeStrato(Nothing)
                    With objRetMat
                        .CodiceStruttura = vobjMateriale.CodiceStruttura
                        .CodDisegno = "X"
                        .Codice = vobjMateriale.Codice
                        .Descrizione = My.Resources.Resources.strStratiTuboPann & " - " & checkString(objCurrentRec(1))
                        .NormaRif = checkString(objCurrentRec(17))
                        ' The family is set directly to TUB, so no gap detection is applied to
                        ' this layer.
                        .Famiglia = CalcoliStratigrafia.eMatFamiglie.TUB

                        .IMGPath = checkString(objCurrentRec(13))
                        .PassoMax = checkInt(objCurrentRec(9))
                        .PassoMin = checkInt(objCurrentRec(8))
                        .PassoStep = checkInt(objCurrentRec(10))
                        .HBugna = checkInt(objCurrentRec(6))

                        .MassaVol = 0
                        .Conduttivita = 0
                        .Perm50 = 0
                        .CapacitaTermica = 0
                        .PercMaggCond = 0
                        .Perm95 = 0
                        .Resistenza = 0
                        .MassaSuperficiale = 0
                        .Trasmittanza = 0
                        ' All thermal values are zero, so this layer adds nothing to the thermal
                        ' figures. Its material thickness is a nominal 0.001 while the Strato
                        ' thickness is 0.
                        .Spessore = 0.001
                    End With
                    objRet = New Strato(objRetMat)
                    objRet.NumStrato = vintPosizione
                    objRet.Spessore = 0
                    objRetAll(0) = New StratoAdapter(objRet, vobjStratigrafiaAdapter)
                End If
            End If
            '*** strato IN FIBRA
            If objCurrentRec.ContainsKey(2) AndAlso Not objCurrentRec(2).Equals(DBNull.Value) Then
                '*** trovo il materiale
                If checkInt(objCurrentRec(2)) > 0 Then
                    ' Field 2 of the panel holds the key of the material, looked up in the same
                    ' archive type (EC or US) as the panel; CurrentRecord then points at that
                    ' material.
                    FiltraDati(EcDitte.eArcDB.Materiali, EcDitte.eArcTable.Elementi, eObjArchType, "@" & clsTabElementiMateriali.iKeyP & "@=" & checkString(objCurrentRec(2)), "")
                    objRetMat = New MaterialeStrato(Nothing)
                    With objRetMat
                        .CodiceStruttura = vobjMateriale.CodiceStruttura
                        .CodDisegno = checkString(CurrentRecord(17))
                        ' The material code is rebuilt from the archive prefix and the material
                        ' key, so key 34 in the EC archive gives "e34". CodPannello keeps the
                        ' panel code, which links the fibre layer back to its panel.
                        .Codice = IIf(eObjArchType = EcDitte.eArcType.EC, "e", "u") & checkInt(CurrentRecord(0))
                        .CodPannello = vobjMateriale.Codice
                        .Descrizione = checkString(CurrentRecord(2))
                        .NormaRif = checkString(CurrentRecord(20))
                        .Famiglia = CalcoliStratigrafia.eMatFamiglie.MAT
                        .IMGPath = checkString(CurrentRecord(18))
                        .MassaVol = checkSingle(CurrentRecord(8))
                        .Conduttivita = checkSingle(CurrentRecord(3))
                        .Perm50 = checkSingle(CurrentRecord(5))
                        .CapacitaTermica = checkSingle(CurrentRecord(7))
                        .PercMaggCond = checkInt(CurrentRecord(4))
                        .Perm95 = checkSingle(CurrentRecord(6))
                        .Resistenza = checkSingle(CurrentRecord(10))
                        .MassaSuperficiale = checkSingle(CurrentRecord(9))
                        .Trasmittanza = checkSingle(CurrentRecord(11))
                        ' Both thicknesses come from the panel record, not from the material:
                        ' field 4 is the material thickness and field 3 the thickness of the
                        ' layer.
                        .Spessore = checkSingle(objCurrentRec(4))
                    End With
                    objRet = New Strato(objRetMat)
                    ' The fibre layer is placed right after the tube position, so a panel inserted
                    ' at 3 gives layers 3 and 4.
                    objRet.NumStrato = vintPosizione + 1
                    objRet.Spessore = checkSingle(objCurrentRec(3))
                    objRetAll(1) = New StratoAdapter(objRet, vobjStratigrafiaAdapter)
                End If
            End If
        End If
        Return objRetAll
    End Function
    ''' <summary>
    ''' Writes the total thickness to the structure element, then replaces its detail rows with the
    ''' given list. The return value is always True; failures in the called routines are not
    ''' reflected in it.
    ''' </summary>
    Friend Function salvaListaStrati(ByVal vintStruttura As Integer, ByVal vdblSpessore As Double, ByVal vobjArcType As EcDitte.eArcType, ByVal vlstStrati As EcBindingList(Of Strato), _
                                     ByRef robjTabella As clsTabDettagliStrutture, ByVal veFamiglia As modConstants.eFamStrutture) As Boolean
        Dim objCurrentRec As Hashtable
        Dim objRet As Strato, objRetMat As MaterialeStrato
        Dim objConnection As DbConnection
        Dim intCurrentNum As Integer = 0

        objCurrentRec = New Hashtable
        objCurrentRec.Add(4, vdblSpessore)
        ' The thickness update runs even when the list is empty or the table is Nothing; in those
        ' cases the existing detail rows are left untouched.
        UpdateDato(EcDitte.eArcDB.Strutture, EcDitte.eArcTable.Elementi, objCurrentRec, "@" & clsTabElementiStrutture.iKeyP & "@=" & vintStruttura)
        If Not vlstStrati Is Nothing AndAlso vlstStrati.Count > 0 AndAlso Not robjTabella Is Nothing Then
            '* elimino tutti il dettaglio
            objConnection = IIf(vobjArcType = EcDitte.eArcType.EC, ECConnection, USConnection)
            ' Every existing detail row of the structure is deleted before the new rows are
            ' inserted, so the list fully replaces the stored build-up.
            eliminaElemento(vintStruttura, robjTabella.Name, objConnection, robjTabella.infoTabella(0, eDatoTabella.NomeCampo))
            ' Layer numbers restart at 1 and follow list order, so a list of three layers is
            ' stored as 1, 2, 3 whatever their NumStrato values were.
            intCurrentNum = 1
            '* aggiungo il nuovo dettaglio
            For Each objRet In vlstStrati
                objCurrentRec = New Hashtable
                objRetMat = objRet.Materiale
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_DISEGNO, objRetMat.CodDisegno)
                objCurrentRec.Add(clsTabDettagliStrutture.iFKEY_MATER, objRetMat.Codice)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_DESCRIZIONE, objRetMat.Descrizione)
                ' This call must come after code and description are added, because it reads the
                ' code and rewrites both keys. It also adds the iFKEY_MATER_old key, which is why
                ' that key is not added again below.
                UpdateIntercapedineSAVE(objCurrentRec, veFamiglia)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_SPESS, objRetMat.Spessore)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_NORMA_RIF, objRetMat.NormaRif)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_FAMIGLIA, objRetMat.Famiglia)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_PASSOMAX, objRetMat.PassoMax)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_PASSOMIN, objRetMat.PassoMin)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_PASSOSTEP, objRetMat.PassoStep)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_HBUGNA, objRetMat.HBugna)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_MASSAVOL, objRetMat.MassaVol)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_MASS, objRetMat.MassaSuperficiale)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_CONDUTTIVITA, objRetMat.Conduttivita)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_PERM_P50, objRetMat.Perm50)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_CAPTERM, objRetMat.CapacitaTermica)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_MAGG, objRetMat.PercMaggCond)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_PERM_P95, objRetMat.Perm95)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_CODPAN, objRetMat.CodPannello)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_RESIST, objRetMat.Resistenza)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_TRASMITTANZA, objRetMat.Trasmittanza)
                objCurrentRec.Add(clsTabDettagliStrutture.iMat_IMG_PATH, objRetMat.IMGPath)
                objCurrentRec.Add(clsTabDettagliStrutture.iKeyElemStrutturaEXT, vintStruttura)
                objCurrentRec.Add(clsTabDettagliStrutture.iKeyS, intCurrentNum)
                objCurrentRec.Add(clsTabDettagliStrutture.iSpess, objRet.Spessore)
                ' Key -1 carries the next counter value for the detail table, obtained from
                ' robjTabella before each insert.
                objCurrentRec.Add(-1, GetNextCounter(robjTabella, -1))      '*** gestione contatore
                InsertDato(EcDitte.eArcDB.Strutture, EcDitte.eArcTable.Dettagli, objCurrentRec)
                intCurrentNum += 1
            Next
        End If
        Return True
    End Function
#End Region

#Region " Create layers assigned to element "
    ''' <summary>
    ''' Clears the layer control, picks the drawing direction from the structure family and adds one
    ''' drawn layer per stored detail row. The pattern comes from the row's drawing code and the
    ''' width from its layer thickness.
    ''' </summary>
    Public Sub patternSetUp(ByRef robjLayers As ctlEcLayers, ByVal vintCodice As Integer, ByVal vintFamiglia As modConstants.eFamStrutture, ByVal vobjArchType As EcDitte.eArcType)
        Dim objLayers As List(Of Hashtable)
        Dim objCurrentLayer As Hashtable

        robjLayers.Clear()
        ' Floors, ceilings and slabs are drawn with horizontal layers, and every other family is
        ' drawn diagonally.
        Select Case vintFamiglia
            Case modConstants.eFamStrutture.Pavimenti, modConstants.eFamStrutture.Soffitti, modConstants.eFamStrutture.Solette
                robjLayers.DrawMode = ctlEcLayers.eLayersDrawMode.Horizontal
            Case Else
                robjLayers.DrawMode = ctlEcLayers.eLayersDrawMode.Diagonal
        End Select
        ' Selects the structure itself so CurrentRecord refers to its element row before field 21
        ' is tested.
        SelezionaDato(EcDitte.eArcDB.Strutture, EcDitte.eArcTable.Elementi, vobjArchType, vintCodice)
        '*** leggo i pannelli isolanti associati alla struttura
        If checkInt(CurrentRecord(21)) > 0 Then
            ' Rows are sorted by layer number, so layers are added to the control in build-up
            ' order.
            FiltraDati(EcDitte.eArcDB.Strutture, EcDitte.eArcTable.Dettagli, vobjArchType, "@" & clsTabElementiStrutture.iKeyP & "@=" & vintCodice, "@" & clsTabDettagliStrutture.iKeyS & "@")
            objLayers = LeggiDati()
            For Each objCurrentLayer In objLayers
                robjLayers.AddLayer(Pattern(checkString(objCurrentLayer(clsTabDettagliStrutture.iMat_DISEGNO))), checkSingle(objCurrentLayer(clsTabDettagliStrutture.iSpess)))
            Next
        End If
    End Sub
#End Region

#Region " METODI DI CALCOLO TRASMITTANZA "
    ''' <summary>
    ''' Loads the layers of structure vintCodice from the archive and delegates to the list
    ''' overload; the same output rules apply.
    ''' </summary>
    Public Sub Trasmittanza(ByVal vintCodice As Integer, ByVal veArcType As EcDitte.eArcType, ByVal veFamiglia As modConstants.eFamStrutture, ByVal veTpTrasm As CalcoliStratigrafia.eTipoTrasm, _
                            ByRef rdblU As Double, ByRef rdblUSoff As Double, ByRef rdblUPav As Double)
        Trasmittanza(creaListaStrati(vintCodice, veArcType), veFamiglia, veTpTrasm, rdblU, rdblUSoff, rdblUPav)
    End Sub
    ''' <summary>
    ''' Maps the family to an element type and heat-flow direction, obtains inner and outer surface
    ''' resistances, and passes them with the layers to TrasmittanzaStruttura. Output parameters
    ''' that are not computed keep whatever value the caller passed in.
    ''' </summary>
    Public Sub Trasmittanza(ByVal vlstStrati As EcBindingList(Of Strato), ByVal veFamiglia As modConstants.eFamStrutture, ByVal veTpTrasm As CalcoliStratigrafia.eTipoTrasm, _
                            ByRef rdblU As Double, ByRef rdblUSoff As Double, ByRef rdblUPav As Double)
        Dim eTipoElem As CalcoliStratigrafia.eTipoElem
        Dim eHeatFlow As CalcoliStratigrafia.eHeatFlow
        Dim sSupInt As Double, sSupEst As Double

        '*** controllo caso soletta interpiano
        Select Case veFamiglia
            Case modConstants.eFamStrutture.Pareti
                eTipoElem = CalcoliStratigrafia.eTipoElem.Parete
                eHeatFlow = CalcoliStratigrafia.eHeatFlow.Orizzontale
            Case modConstants.eFamStrutture.Soffitti
                eTipoElem = CalcoliStratigrafia.eTipoElem.Soffitto
                eHeatFlow = CalcoliStratigrafia.eHeatFlow.FlussoUp
            Case modConstants.eFamStrutture.Pavimenti
                eTipoElem = CalcoliStratigrafia.eTipoElem.Pavimento
                eHeatFlow = CalcoliStratigrafia.eHeatFlow.FlussoDown
            Case Else
                eTipoElem = CalcoliStratigrafia.eTipoElem.Niente
                eHeatFlow = CalcoliStratigrafia.eHeatFlow.Niente
        End Select
        ' A slab is computed twice: once as a ceiling with upward flow into rdblUSoff and once as
        ' a floor with downward flow into rdblUPav. Both passes treat the adjacent space as
        ' AttraversoSpazioNonCondizionato regardless of veTpTrasm, and rdblU is not assigned.
        If veFamiglia = modConstants.eFamStrutture.Solette Then
            sSupInt = CalcoliStratigrafia.ResLim6946_strOp(CalcoliStratigrafia.eResLiminare.Interna, CalcoliStratigrafia.eCalcTrasm.Edificio, CalcoliStratigrafia.eHeatFlow.FlussoUp, CalcoliStratigrafia.eTipoTrasm.AttraversoSpazioNonCondizionato, True, 0, 0)
            sSupEst = CalcoliStratigrafia.ResLim6946_strOp(CalcoliStratigrafia.eResLiminare.Esterna, CalcoliStratigrafia.eCalcTrasm.Edificio, CalcoliStratigrafia.eHeatFlow.FlussoUp, CalcoliStratigrafia.eTipoTrasm.AttraversoSpazioNonCondizionato, True, 0, 0)
            rdblUSoff = CalcoliStratigrafia.TrasmittanzaStruttura(CalcoliStratigrafia.eCalcTrasm.Edificio, vlstStrati, CalcoliStratigrafia.eTipoElem.Soffitto, CalcoliStratigrafia.eHeatFlow.FlussoUp, sSupInt, sSupEst, False)
            sSupInt = CalcoliStratigrafia.ResLim6946_strOp(CalcoliStratigrafia.eResLiminare.Interna, CalcoliStratigrafia.eCalcTrasm.Edificio, CalcoliStratigrafia.eHeatFlow.FlussoDown, CalcoliStratigrafia.eTipoTrasm.AttraversoSpazioNonCondizionato, True, 0, 0)
            sSupEst = CalcoliStratigrafia.ResLim6946_strOp(CalcoliStratigrafia.eResLiminare.Esterna, CalcoliStratigrafia.eCalcTrasm.Edificio, CalcoliStratigrafia.eHeatFlow.FlussoDown, CalcoliStratigrafia.eTipoTrasm.AttraversoSpazioNonCondizionato, True, 0, 0)
            rdblUPav = CalcoliStratigrafia.TrasmittanzaStruttura(CalcoliStratigrafia.eCalcTrasm.Edificio, vlstStrati, CalcoliStratigrafia.eTipoElem.Pavimento, CalcoliStratigrafia.eHeatFlow.FlussoDown, sSupInt, sSupEst, False)
        Else
            ' Walls, ceilings and floors fill only rdblU, using the caller's veTpTrasm. Families
            ' that map to Niente assign no output at all.
            If eTipoElem <> CalcoliStratigrafia.eTipoElem.Niente Then
                sSupInt = CalcoliStratigrafia.ResLim6946_strOp(CalcoliStratigrafia.eResLiminare.Interna, CalcoliStratigrafia.eCalcTrasm.Edificio, eHeatFlow, veTpTrasm, True, 0, 0)
                sSupEst = CalcoliStratigrafia.ResLim6946_strOp(CalcoliStratigrafia.eResLiminare.Esterna, CalcoliStratigrafia.eCalcTrasm.Edificio, eHeatFlow, veTpTrasm, True, 0, 0)
                rdblU = CalcoliStratigrafia.TrasmittanzaStruttura(CalcoliStratigrafia.eCalcTrasm.Edificio, vlstStrati, eTipoElem, eHeatFlow, sSupInt, sSupEst, False)
            End If
        End If
    End Sub
#End Region

#Region " UPDATE intercapedini "
    ''' <summary>
    ''' Reverses UpdateIntercapedineSAVE on a record read from the details table, restoring the long
    ''' gap code and its resource description.
    ''' </summary>
    Friend Sub UpdateIntercapedineREAD(ByRef rhstCurrentRecord As Hashtable)
        If rhstCurrentRecord.ContainsKey(clsTabDettagliStrutture.iFKEY_MATER) Then
            ' *** salvo il codice originale
            If rhstCurrentRecord.ContainsKey(clsTabDettagliStrutture.iFKEY_MATER_old) AndAlso checkString(rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER_old)).Length > 0 Then
                rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER) = rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER_old)
            Else
                rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER) = GetNewCodStratoFromOldOne(checkString(rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER)))
            End If
            '*** porto la desc al corretto
            Dim strNewDesc As String = GetNewDescStratoFromCode(checkString(rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER)))
            If strNewDesc <> "" AndAlso rhstCurrentRecord.Contains(clsTabDettagliStrutture.iMat_DESCRIZIONE) Then
                rhstCurrentRecord(clsTabDettagliStrutture.iMat_DESCRIZIONE) = strNewDesc
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares a detail record for saving: the current code is copied to iFKEY_MATER_old and the
    ''' code field is rewritten in short form for the structure family. A short gap code then also
    ''' gets its legacy description.
    ''' </summary>
    Friend Sub UpdateIntercapedineSAVE(ByRef rhstCurrentRecord As Hashtable, ByVal veFamiglia As modConstants.eFamStrutture)
        If rhstCurrentRecord.ContainsKey(clsTabDettagliStrutture.iFKEY_MATER) Then
            ' *** salvo il codice originale
            If Not rhstCurrentRecord.ContainsKey(clsTabDettagliStrutture.iFKEY_MATER_old) Then
                rhstCurrentRecord.Add(clsTabDettagliStrutture.iFKEY_MATER_old, rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER))
            Else
                rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER_old) = rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER)
            End If

            ' Example: "e13" on a floor is stored as "e5" with "e13" kept aside; a code outside
            ' e10–e20 passes through unchanged.
            rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER) = GetOldCodStratoFromNewOne(checkString(rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER)), veFamiglia)

            '*** porto la desc al corretto
            Dim strNewDesc As String = GetOldDescStratoFromCode(checkString(rhstCurrentRecord(clsTabDettagliStrutture.iFKEY_MATER)))
            If strNewDesc <> "" AndAlso rhstCurrentRecord.Contains(clsTabDettagliStrutture.iMat_DESCRIZIONE) Then
                rhstCurrentRecord(clsTabDettagliStrutture.iMat_DESCRIZIONE) = strNewDesc
            End If

        End If
    End Sub
    ''' <summary>
    ''' Maps short gap codes to long ones. The comparison is case-insensitive, so "E4" also gives
    ''' "e15", and any other input is returned with its original casing.
    ''' </summary>
    Friend Function GetNewCodStratoFromOldOne(ByVal vstrCodice As String) As String
        '*** controllo il codice e se è old lo trasferisco in new ecc..
        '*** 26/01/2015
        '*** e1 => e10 
        '*** e2 => e10
        '*** e3 => e10
        '*** e4 => e15
        '*** e5 => e15
        '*** e6 => e15
        '*** e7 => e20
        Dim strNewCode As String = vstrCodice.ToLower
        Select Case strNewCode
            Case "e1", "e2", "e3"
                '*** nuovi codici
                GetNewCodStratoFromOldOne = "e10"
            Case "e4", "e5", "e6"
                '*** nuovi codici
                GetNewCodStratoFromOldOne = "e15"
            Case "e7"
                '*** nuovi codici
                GetNewCodStratoFromOldOne = "e20"
            Case Else
                GetNewCodStratoFromOldOne = vstrCodice
        End Select
    End Function
    ''' <summary>
    ''' Inverse mapping that depends on the structure family, because each short code was tied to
    ''' one element kind: e10 gives e3/e2/e1 and e11–e19 give e6/e5/e4 for walls/floors/others,
    ''' while e20 always gives e7.
    ''' </summary>
    Friend Function GetOldCodStratoFromNewOne(ByVal vstrCodice As String, ByVal veFamiglia As modConstants.eFamStrutture) As String
        Dim strNewCode As String = vstrCodice.ToLower
        Select Case strNewCode
            Case "e10"
                '*** nuovi codici
                Select Case veFamiglia
                    Case modConstants.eFamStrutture.Pareti
                        GetOldCodStratoFromNewOne = "e3"
                    Case modConstants.eFamStrutture.Pavimenti
                        GetOldCodStratoFromNewOne = "e2"
                    Case modConstants.eFamStrutture.Soffitti, modConstants.eFamStrutture.Solette         '*** QUESTO DOVREBBE MAI CAPITARE PER LA SOLETTA
                        GetOldCodStratoFromNewOne = "e1"
                    Case Else
                        GetOldCodStratoFromNewOne = "e1"
                End Select
            ' Nine long codes collapse into one short code per family, which is why the long code
            ' must be kept aside when saving.
            Case "e11", "e12", "e13", "e14", "e15", "e16", "e17", "e18", "e19"
                '*** nuovi codici
                Select Case veFamiglia
                    Case modConstants.eFamStrutture.Pareti
                        GetOldCodStratoFromNewOne = "e6"
                    Case modConstants.eFamStrutture.Pavimenti
                        GetOldCodStratoFromNewOne = "e5"
                    Case modConstants.eFamStrutture.Soffitti, modConstants.eFamStrutture.Solette
                        GetOldCodStratoFromNewOne = "e4"
                    Case Else
                        GetOldCodStratoFromNewOne = "e4"
                End Select
            Case "e20"
                '*** nuovi codici
                Select Case veFamiglia
                    Case Else
                        GetOldCodStratoFromNewOne = "e7"
                End Select
            Case Else
                GetOldCodStratoFromNewOne = vstrCodice
        End Select
    End Function
    ''' <summary>
    ''' Returns the resource text for a long gap code, or "" for anything else. The code must be
    ''' exactly three characters starting with a lowercase "e", unlike the case-insensitive code
    ''' mappers.
    ''' </summary>
    Friend Function GetNewDescStratoFromCode(ByVal vstrCodice As String) As String
        Dim objRet As String
        Dim intCodice As Integer
        objRet = ""
        If vstrCodice.Length = 3 AndAlso vstrCodice(0) = "e"c AndAlso IsNumeric(vstrCodice.Substring(1)) Then
            intCodice = Integer.Parse(vstrCodice.Substring(1))
            If intCodice >= 10 AndAlso intCodice <= 20 Then
                ' The resource index is the code minus 10: "e13" reads "strIntercapedine3" and
                ' "e20" reads "strIntercapedine10". A missing resource yields Nothing rather than
                ' "".
                objRet = My.Resources.ResourceManager.GetString("strIntercapedine" & CStr(intCodice - 10))
            End If
        End If
        Return objRet

    End Function
    ''' <summary>
    ''' Same check for short codes: two characters, lowercase "e", digit 1–7, so "e5" reads
    ''' "strIntercapedineOLD5" and "e8" or "e10" return "".
    ''' </summary>
    Friend Function GetOldDescStratoFromCode(ByVal vstrCodice As String) As String
        Dim objRet As String
        Dim intCodice As Integer
        objRet = ""
        If vstrCodice.Length = 2 AndAlso vstrCodice(0) = "e"c AndAlso IsNumeric(vstrCodice.Substring(1)) Then
            intCodice = Integer.Parse(vstrCodice.Substring(1))
            If intCodice >= 1 AndAlso intCodice <= 7 Then
                objRet = My.Resources.ResourceManager.GetString("strIntercapedineOLD" & CStr(intCodice))
            End If
        End If
        Return objRet

    End Function
    ''' <summary>
    ''' Translates a long gap code, compared case-insensitively, into its gap type; short codes
    ''' e1–e7 and all non-gap codes give Niente. The layer builders rely on this to decide whether a
    ''' family-less material is a gap.
    ''' </summary>
    Private Function GetTipoIntercapedine(ByVal vstrCodice As String) As CalcoliStratigrafia.eTipoInterc
        Dim objRet As CalcoliStratigrafia.eTipoInterc
        Dim strNewCode As String
        strNewCode = vstrCodice.ToLower
        Select Case strNewCode
            Case "e10", "e11", "e12", "e13", "e14", "e15", "e16", "e17", "e18", "e19", "e20"
                '*** nuovi codici
                Select Case strNewCode
                    Case "e10"
                        objRet = CalcoliStratigrafia.eTipoInterc.Opaco_verticale
                    Case "e11"
                        objRet = CalcoliStratigrafia.eTipoInterc.Opaco_verso_alto_e_ponte_termico
                    Case "e12"
                        objRet = CalcoliStratigrafia.eTipoInterc.Opaco_verso_il_basso_e_ponte_termico
                    Case "e13"
                        objRet = CalcoliStratigrafia.eTipoInterc.Semitrasparente
                    Case "e14"
                        objRet = CalcoliStratigrafia.eTipoInterc.Trasparente_o_permeabile
                    Case "e15"
                        objRet = CalcoliStratigrafia.eTipoInterc.Trasparente_o_permeabile_verso_alto
                    Case "e16"
                        objRet = CalcoliStratigrafia.eTipoInterc.Trasparente_o_permeabile_verso_il_basso
                    Case "e17"
                        objRet = CalcoliStratigrafia.eTipoInterc.Mobile
                    Case "e18"
                        objRet = CalcoliStratigrafia.eTipoInterc.Mobile_verso_alto
                    Case "e19"
                        objRet = CalcoliStratigrafia.eTipoInterc.Mobile_verso_il_basso
                    Case "e20"
                        objRet = CalcoliStratigrafia.eTipoInterc.Mobile_ortogonale
                End Select
            Case Else
                objRet = CalcoliStratigrafia.eTipoInterc.Niente
        End Select

        Return objRet
    End Function
#End Region

    ''' <summary>
    ''' Saves a new structure into the US structures archive: the element record first, then its
    ''' layers, then the optional Rw and Lw frequency records, all keyed by the new element key. It
    ''' returns the layer-save result, or False when the archive cannot be opened, the key is not
    ''' positive or the element insert fails.
    ''' </summary>
    Public Function SaveStrutturaSuArchivi(ByVal vintPagina As Integer, ByVal vhstRecord As Hashtable, ByVal veTpElem As CalcoliStratigrafia.eTipoElem, ByVal vdSpessore As Double, _
                                   ByVal vlstStrati As EcBindingList(Of Strato), ByVal vhstFrequenzeRw As Hashtable, ByVal vhstFrequenzeLw As Hashtable) As Boolean
        Dim objRet As Boolean = False
        Dim intArcIndex As Integer = 0
        '*** apro gli archivi 
        intArcIndex = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Strutture)
        ' The archive is opened only if it is not already registered in TabArchivi, and failure to
        ' open ends the save with False.
        If Not TabArchivi.ContainsKey(intArcIndex) Then
            If Not ApriArchivio(EcDitte.eArcDB.Strutture, EcDitte.eArcType.US, eCodFinestra.Selezione, False) Then Return False
        End If
        Dim objArcStrutture As clsArchivioStrutture = TabArchivi(intArcIndex)
        Dim objTabElementi As clsTabElementiStrutture = objArcStrutture.TabElementi
        Dim intKeyElem As Integer
        '*** aggiorno la chiave
        objTabElementi.RefreshKey(vintPagina)
        intKeyElem = objTabElementi.ChiaveCorrente()
        If intKeyElem > 0 Then
            '*** salvo STRUTTURA
            vhstRecord.Add(0, intKeyElem)
            If InsertDato(EcDitte.eArcDB.Strutture, EcDitte.eArcTable.Elementi, vhstRecord) Then
                ' 7 stays as the family value when the element type is none of wall, floor or
                ' ceiling.
                Dim intElementCode As Integer = 7
                '*** calcolo tipo elem
                Select Case veTpElem
                    Case CalcoliStratigrafia.eTipoElem.Parete
                        intElementCode = modConstants.eFamStrutture.Pareti
                    Case CalcoliStratigrafia.eTipoElem.Pavimento
                        intElementCode = modConstants.eFamStrutture.Pavimenti
                    Case CalcoliStratigrafia.eTipoElem.Soffitto
                        intElementCode = modConstants.eFamStrutture.Soffitti
                End Select
                Dim objTabEl As clsTabDettagliStrutture
                ' Table 2 of the structures archive is the one passed to salvaListaStrati as the
                ' details table.
                objTabEl = objArcStrutture.TrovaTabella(2)
                ' The layers are saved with family intElementCode, so gap codes are written in the
                ' short form for this family.
                objRet = salvaListaStrati(intKeyElem, vdSpessore, EcDitte.eArcType.US, vlstStrati, objTabEl, intElementCode)
                '*** salvo Rw
                If Not vhstFrequenzeRw Is Nothing AndAlso vhstFrequenzeRw.Count > 0 Then
                    ' Each frequency record gets the element key under field 1 and goes into the
                    ' Archivio table. Empty or missing tables are skipped, and insert results do
                    ' not affect the return value.
                    vhstFrequenzeRw.Add(1, intKeyElem)
                    InsertDato(EcDitte.eArcDB.Strutture, EcDitte.eArcTable.Archivio, vhstFrequenzeRw)
                End If
                '*** salvo Lw
                If Not vhstFrequenzeLw Is Nothing AndAlso vhstFrequenzeLw.Count > 0 Then
                    vhstFrequenzeLw.Add(1, intKeyElem)
                    InsertDato(EcDitte.eArcDB.Strutture, EcDitte.eArcTable.Archivio, vhstFrequenzeLw)
                End If
            End If
        Else
            ' A non-positive key shows a warning and nothing is written, so the function returns
            ' False.
            MsgBox(My.Resources.strStratiWarning01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
        End If
        Return objRet
    End Function
    ''' <summary>
    ''' Saves a structure without frequency data by passing Nothing for both the Rw and the Lw
    ''' tables.
    ''' </summary>
    Public Function SaveStrutturaSuArchivi(ByVal vintPagina As Integer, ByVal vhstRecord As Hashtable, ByVal veTpElem As CalcoliStratigrafia.eTipoElem, ByVal vdSpessore As Double, _
                                   ByVal vlstStrati As EcBindingList(Of Strato)) As Boolean
        SaveStrutturaSuArchivi = SaveStrutturaSuArchivi(vintPagina, vhstRecord, veTpElem, vdSpessore, vlstStrati, Nothing, Nothing)
    End Function

End Module
End Namespace
