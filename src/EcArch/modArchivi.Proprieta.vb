' Part of the archive module that validates the heat-pump and window archives of one firm and
' exposes archive-wide settings and database version details. Each check filters the group table
' through FiltraDati, and CheckGruppi drains that cursor into a list. For every kept group, the
' code then re-filters the same CurrentRecord/AvanzaDato cursor on that group's elements. A field
' is tested only when the matching clsTabElementi* class reports its column as visible for the
' group's settings, and each problem becomes one tab-separated line in mlogCheck through LogCheck.
' Most properties simply read or write module-level backing fields, while the version properties
' query the Versione table.
Option Strict On
Option Explicit On

Imports System.Data.Common
Imports System.Drawing.Printing
Imports Valvano.EcDitte
Imports Valvano.EnergyAnarysisTools
Imports System.IO
Imports Valvano.ImportExportEc
Imports Valvano.ImportSoftwareLib
Imports System.Net
Imports System.Windows
Imports ECTemplate
Imports Valvano.ControlliEd590

Namespace EcArch
Partial Public Module modArchivi

#Region " Connessione ad Archivio - Costanti e Variabili "

#End Region

    ''' <summary>
    ''' Three levels, numbered 0 to 2; nothing in this part reads them.
    ''' </summary>
    Public Enum eGestDitteFullArch As Integer
        eHide = 0
        ePartial = 1
        eFull = 2
    End Enum


#Region " Gestione Connessione ad Archivio - Metodi e Funzioni "

    ''' <summary>
    ''' Pairs a window code with a read-only flag. Before the constructor runs, the defaults are
    ''' Gestione and False, and the constructor then overwrites both from its arguments.
    ''' </summary>
    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)>
    Private Class clsStackArchivioElem

        Public Property CodFinestra As eCodFinestra = eCodFinestra.Gestione
        Public Sub New(veCodFinestra As eCodFinestra, vblnAllReadOnly As Boolean)
            CodFinestra = veCodFinestra
            AllReadOnly = vblnAllReadOnly
        End Sub
        Public Property AllReadOnly As Boolean = False

    End Class

    Friend Enum eTrackActions
        det
        sch
        sel
    End Enum

    Friend Enum eUpdateImagePlaceOfView
        eFormTree
        eFormDetails
        eFormImage
    End Enum
    ''' <summary>
    ''' Carries the six values given to the constructor as one object. Every property keeps a public
    ''' setter, so any holder can change them after construction.
    ''' </summary>
    Private Class UpdateImage_Argument
        Public Sub New(veIDArchivio As eArcDB,
                       vintIDDitta As Integer,
                       vstrNomeImmagine As String,
                       vobjControllo As Control,
                       vstrPropImgControllo As String,
                       vePlaceOfView As eUpdateImagePlaceOfView)
            Me.IDArchivio = veIDArchivio
            Me.IDDitta = vintIDDitta
            Me.NomeImmagine = vstrNomeImmagine
            Me.Controllo = vobjControllo
            ' PropImgControllo is a property name held as text, separate from the Controllo
            ' instance stored just above.
            Me.PropImgControllo = vstrPropImgControllo
            Me.PlaceOfView = vePlaceOfView
        End Sub

        Public Property IDArchivio As eArcDB
        Public Property IDDitta As Integer
        Public Property NomeImmagine As String
        Public Property Controllo As Control
        Public Property PropImgControllo As String
        Public Property PlaceOfView As eUpdateImagePlaceOfView
    End Class


#Region "Controllo dati"

    ''' <summary>
    ''' Checks heat-pump groups of firm intGestDitteID, optionally only those dated from vDataMin
    ''' on. It walks each group's elements and logs empty text fields and non-positive numbers, but
    ''' only in columns visible for that group's type settings. logLabel shows progress per element.
    ''' </summary>
    Private Sub CheckDati31PompeCalore(ByVal vDataMin As String, ByVal intGestDitteID As Integer, ByVal logLabel As ToolStripStatusLabel)
        Dim idArch As eArcDB = eArcDB.PompeCalore
        Dim tabGruppi As eArcTable = eArcTable.Gruppi
        Dim tabElementi As eArcTable = eArcTable.Elementi
        Dim campiStringa As eArcPompeCaloreTi() = {eArcPompeCaloreTi.pcModello}
        Dim campiNumerici As eArcPompeCaloreTi() = {eArcPompeCaloreTi.pcPU, eArcPompeCaloreTi.pcPotElettrAuxRisc, eArcPompeCaloreTi.pcCOP, eArcPompeCaloreTi.pcTempSorgFredda, eArcPompeCaloreTi.pcTempSorgCalda, eArcPompeCaloreTi.pcPotFrig, eArcPompeCaloreTi.pcPotElettrAuxRaffr, eArcPompeCaloreTi.pcEER, eArcPompeCaloreTi.pcGUE}
        Dim nomeArchivio As String = modUtility.creaNomeArchivio(idArch)
        Dim campiGruppi As Integer() = modUtility.creaArrayCampi(idArch, tabGruppi)
        Dim campiElementi As Integer() = modUtility.creaArrayCampi(idArch, tabElementi)

        ' Loads the groups whose field numbered campiGruppi(1) equals the firm ID, sorted on field
        ' 2. For example, if campiGruppi(1) is 5 and the ID is 7, the filter text is "@5@=7".
        FiltraDati(idArch, tabGruppi, eArcType.US, String.Format("@{0}@={1}", campiGruppi(1), intGestDitteID), String.Format("@{0}@", 2))

        ' CheckGruppi reads the whole group cursor into a list first, because FiltraDati on the
        ' element table inside the loop reuses the same CurrentRecord cursor.
        For Each gruppo As Hashtable In CheckGruppi(vDataMin, campiGruppi)
            Dim descrGruppo As String = ""
            Dim idGruppo As Integer = CInt(gruppo(campiGruppi(0)))
            ' Index 2 is used as the group description. When it is empty, the fallback "ID gruppo:
            ' n" replaces it in every later log line for this group.
            descrGruppo = modUtility.checkString(gruppo(2))
            If descrGruppo.Length = 0 Then
                descrGruppo = "ID gruppo: " & idGruppo.ToString()
                ' Group-level problems pass element code 0, so LogCheck leaves the element column
                ' blank.
                LogCheck(nomeArchivio, descrGruppo, 0, My.Resources.strDBConfig_31_00_02_Text, "vuoto", "")
            End If
            If modUtility.checkString(gruppo(9)).Length = 0 Then
                LogCheck(nomeArchivio, descrGruppo, 0, My.Resources.strDBConfig_31_00_09_Text, "vuoto", "")
            End If

            ' These four group values (columns 3, 4, 5 and 8) are passed to every
            ' IsElemColumnVisible call below, so the group settings decide which element fields
            ' are checked.
            Dim intTipo As Integer = modUtility.checkInt(gruppo(3))
            Dim tipoPompa As Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300 = CType(modUtility.checkInt(gruppo(4)), Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300)
            Dim modFunz As Valvano.modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300 = CType(modUtility.checkInt(gruppo(5)), Valvano.modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300)
            Dim tipoSorgente As Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna = CType(modUtility.checkInt(gruppo(8)), Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna)

            ' Elements are filtered by parent group ID through campiElementi(1) and sorted by
            ' element code. The While loop ends when AvanzaDato leaves CurrentRecord as Nothing.
            FiltraDati(idArch, tabElementi, eArcType.US, String.Format("@{0}@={1}", campiElementi(1), idGruppo), String.Format("@{0}@", campiElementi(0)))
            While CurrentRecord IsNot Nothing
                Dim codElemento As Integer = CInt(CurrentRecord(campiElementi(0)))
                ' Updated once per element as a progress trace in the form "archive - group >
                ' code".
                logLabel.Text = nomeArchivio & " - " & descrGruppo & " > " & CStr(codElemento)

                For i As Integer = 0 To campiStringa.Length - 1
                    If clsTabElementiPompeCalore.IsElemColumnVisible(campiStringa(i), intTipo, tipoPompa, modFunz, tipoSorgente) AndAlso modUtility.checkString(CurrentRecord(CInt(campiStringa(i)))).Length = 0 Then
                        LogCheck(nomeArchivio, descrGruppo, codElemento, GetNomeCampo(CInt(idArch), CInt(tabElementi), CInt(campiStringa(i))), "vuoto", "")
                    End If
                Next

                For i As Integer = 0 To campiNumerici.Length - 1
                    ' The test is <= 0.0, so a zero value is reported the same as a negative one.
                    ' A hidden column is skipped even if it is empty.
                    If clsTabElementiPompeCalore.IsElemColumnVisible(campiNumerici(i), intTipo, tipoPompa, modFunz, tipoSorgente) AndAlso modUtility.checkDouble(CurrentRecord(CInt(campiNumerici(i)))) <= 0.0 Then
                        LogCheck(nomeArchivio, descrGruppo, codElemento, GetNomeCampo(CInt(idArch), CInt(tabElementi), CInt(campiNumerici(i))), "<=0", "")
                    End If
                Next

                ' The calculation method is reported only when three conditions hold: it is
                ' visible and <= 0, at least one of the two correction-factor edit columns is
                ' visible, and pcTipoCalcCC is also <= 0. If neither edit column is visible,
                ' nothing is logged for a zero method.
                If clsTabElementiPompeCalore.IsElemColumnVisible(eArcPompeCaloreTi.pcMetodoCalcolo, intTipo, tipoPompa, modFunz, tipoSorgente) AndAlso modUtility.checkLong(CurrentRecord(CInt(eArcPompeCaloreTi.pcMetodoCalcolo))) <= 0 Then
                    If clsTabElementiPompeCalore.IsElemColumnVisible(eArcPompeCaloreTi.pcEditFattCorr, intTipo, tipoPompa, modFunz, tipoSorgente) OrElse clsTabElementiPompeCalore.IsElemColumnVisible(eArcPompeCaloreTi.pcEditFattCrMin, intTipo, tipoPompa, modFunz, tipoSorgente) Then
                        If modUtility.checkLong(CurrentRecord(CInt(eArcPompeCaloreTi.pcTipoCalcCC))) <= 0 Then
                            Dim nota As String = "Oppure Fattore corr. diverso da 'UNI EN 14825'"
                            LogCheck(nomeArchivio, descrGruppo, codElemento, GetNomeCampo(CInt(idArch), CInt(tabElementi), CInt(eArcPompeCaloreTi.pcMetodoCalcolo)), "<=0", nota)
                        End If
                    End If
                End If

                If clsTabElementiPompeCalore.IsElemColumnVisible(eArcPompeCaloreTi.pcEditPdes, intTipo, tipoPompa, modFunz, tipoSorgente) AndAlso modUtility.checkLong(CurrentRecord(CInt(eArcPompeCaloreTi.pcEditPdes))) <> -1.0 Then
                    LogCheck(nomeArchivio, descrGruppo, codElemento, GetNomeCampo(CInt(idArch), CInt(tabElementi), CInt(eArcPompeCaloreTi.pcEditPdes)), "vuoto", "")
                End If

                ' Logged only when both columns are visible and both are unfilled, so either one
                ' being filled is enough. For example, Kv = 0 with pump code 12 passes, while Kv =
                ' 0 with pump code 0 gives one line naming both fields.
                If clsTabElementiPompeCalore.IsElemColumnVisible(eArcPompeCaloreTi.pcKv, intTipo, tipoPompa, modFunz, tipoSorgente) AndAlso modUtility.checkSingle(CurrentRecord(CInt(eArcPompeCaloreTi.pcKv))) <= 0.0F AndAlso clsTabElementiPompeCalore.IsElemColumnVisible(eArcPompeCaloreTi.pcCodPompa, intTipo, tipoPompa, modFunz, tipoSorgente) AndAlso modUtility.checkLong(CurrentRecord(CInt(eArcPompeCaloreTi.pcCodPompa))) <= 0 Then
                    Dim nota As String = "Compilare coeff. Kv oppure codice pompa (circolatore integrato)"
                    LogCheck(nomeArchivio, descrGruppo, codElemento, GetNomeCampo(CInt(idArch), CInt(tabElementi), CInt(eArcPompeCaloreTi.pcKv)) & " + " & GetNomeCampo(CInt(idArch), CInt(tabElementi), CInt(eArcPompeCaloreTi.pcCodPompa)), "<=0 + vuoto", nota)
                End If

                ' Moves the shared cursor on. Leaving it out would repeat the same element
                ' forever.
                AvanzaDato()
            End While
        Next
    End Sub

    ''' <summary>
    ''' Runs the same group-then-element walk as the heat-pump check for the windows archive. Here
    ''' column visibility depends only on the single group value read from column 6, and there is no
    ''' cross-field rule.
    ''' </summary>
    Private Sub CheckDati32Finestre(ByVal vDataMin As String, ByVal intGestDitteID As Integer, ByVal logLabel As ToolStripStatusLabel)
        Dim idArch As eArcDB = eArcDB.Finestre
        Dim tabGruppi As eArcTable = eArcTable.Gruppi
        Dim tabElementi As eArcTable = eArcTable.Elementi
        Dim campiStringa As eArcFinestreTi() = {eArcFinestreTi.strDesc}
        Dim campiNumerici As eArcFinestreTi() = {eArcFinestreTi.dblAltezza, eArcFinestreTi.dblLarghezza, eArcFinestreTi.dblUg, eArcFinestreTi.dblUw}
        Dim nomeArchivio As String = modUtility.creaNomeArchivio(idArch)
        Dim campiGruppi As Integer() = modUtility.creaArrayCampi(idArch, tabGruppi)
        Dim campiElementi As Integer() = modUtility.creaArrayCampi(idArch, tabElementi)

        FiltraDati(idArch, tabGruppi, eArcType.US, String.Format("@{0}@={1}", campiGruppi(1), intGestDitteID), String.Format("@{0}@", 2))

        For Each gruppo As Hashtable In CheckGruppi(vDataMin, campiGruppi)
            Dim descrGruppo As String = ""
            Dim idGruppo As Integer = CInt(gruppo(campiGruppi(0)))
            descrGruppo = modUtility.checkString(gruppo(2))
            If descrGruppo.Length = 0 Then
                descrGruppo = "ID gruppo: " & idGruppo.ToString()
                LogCheck(nomeArchivio, descrGruppo, 0, My.Resources.strDBConfig_32_00_02_Text, "vuoto", "")
            End If
            ' Column 3 of the group is a second required group field. Like the description check,
            ' it is logged with element code 0.
            If modUtility.checkString(gruppo(3)).Length = 0 Then
                LogCheck(nomeArchivio, descrGruppo, 0, My.Resources.strDBConfig_32_00_03_Text, "vuoto", "")
            End If

            Dim intTipo As Integer = modUtility.checkInt(gruppo(6))

            FiltraDati(idArch, tabElementi, eArcType.US, String.Format("@{0}@={1}", campiElementi(1), idGruppo), String.Format("@{0}@", campiElementi(0)))
            While CurrentRecord IsNot Nothing
                Dim codElemento As Integer = CInt(CurrentRecord(campiElementi(0)))
                logLabel.Text = nomeArchivio & " - " & descrGruppo & " > " & CStr(codElemento)

                For i As Integer = 0 To campiStringa.Length - 1
                    If clsTabElementiFinestre.IsElemColumnVisible(campiStringa(i), intTipo) AndAlso modUtility.checkString(CurrentRecord(CInt(campiStringa(i)))).Length = 0 Then
                        LogCheck(nomeArchivio, descrGruppo, codElemento, GetNomeCampo(CInt(idArch), CInt(tabElementi), CInt(campiStringa(i))), "vuoto", "")
                    End If
                Next

                For i As Integer = 0 To campiNumerici.Length - 1
                    ' Each of the four numeric fields is logged separately, so one element can
                    ' yield up to four "<=0" lines.
                    If clsTabElementiFinestre.IsElemColumnVisible(campiNumerici(i), intTipo) AndAlso modUtility.checkDouble(CurrentRecord(CInt(campiNumerici(i)))) <= 0.0 Then
                        LogCheck(nomeArchivio, descrGruppo, codElemento, GetNomeCampo(CInt(idArch), CInt(tabElementi), CInt(campiNumerici(i))), "<=0", "")
                    End If
                Next

                AvanzaDato()
            End While
        Next
    End Sub

    ''' <summary>
    ''' Drains the current cursor into a list, so it must run right after FiltraDati on the group
    ''' table. With an empty vDataMin every row is kept. Otherwise only rows with a non-empty field
    ''' campiGruppi(13) that is not below vDataMin are kept.
    ''' </summary>
    Private Function CheckGruppi(ByVal vDataMin As String, ByVal campiGruppi As Integer()) As List(Of Hashtable)
        Dim gruppi As New List(Of Hashtable)
        While CurrentRecord IsNot Nothing
            If vDataMin = "" Then
                gruppi.Add(CurrentRecord)
            Else
                Dim dataGruppo As String = modUtility.checkString(CurrentRecord(campiGruppi(13)))
                ' The comparison is on text, not on parsed values. It follows the intended order
                ' only when both strings share one fixed, sortable layout, and groups with an
                ' empty field are always dropped when a minimum is given.
                If dataGruppo.Length > 0 AndAlso dataGruppo >= vDataMin Then
                    gruppi.Add(CurrentRecord)
                End If
            End If
            AvanzaDato()
        End While
        Return gruppi
    End Function

    ''' <summary>
    ''' Appends one six-column, tab-separated line to mlogCheck. For example, ("A", "G", 0, "F",
    ''' "vuoto", "x") gives "A\tG\t\tF\tvuoto\tNota: x".
    ''' </summary>
    Private Sub LogCheck(ByVal nomeArchivio As String, ByVal descrGruppo As String, ByVal codElemento As Integer, ByVal vNomeCampo As String, ByVal vMsg As String, Optional ByVal vNota As String = "")
        ' Codes of zero or less become an empty column, which is how group-level entries are told
        ' apart.
        Dim strCodElemento As String = If(codElemento > 0, codElemento.ToString(), "")
        If vNota <> "" Then
            vNota = "Nota: " & vNota
        End If
        mlogCheck.Add(nomeArchivio & vbTab & descrGruppo & vbTab & strCodElemento & vbTab & vNomeCampo & vbTab & vMsg & vbTab & vNota)
    End Sub

    Private Function GetNomeCampo(ByVal idArch As Integer, ByVal idTable As Integer, ByVal fieldNum As Integer) As String
        ' The configured field label may contain "|" separators, which become spaces; for example
        ' "Uw|W/m2K" becomes "Uw W/m2K".
        Return GetDBConfigText(idArch, idTable, fieldNum).Replace("|", " ")
    End Function

#End Region


#Region "Proprieta Pubbliche"

    Public Enum eDBProvider As Integer
        eAccess = 0
        eSQLCE = 1
        eBoth = 2
        eAuto = 3
    End Enum


#Region "Percorso e connessione al DB EC"

    Friend ReadOnly Property PathECImages() As String
        Get
            ' The subfolder is joined by plain concatenation, so PathECArch must already end with
            ' a separator.
            Return PathECArch & "EC_IMG\"
        End Get
    End Property

    Friend ReadOnly Property PathUSImages() As String
        Get
            Return PathUSArch & "US_IMG\"
        End Get
    End Property

    ''' <summary>
    ''' The getter always returns eSQLCE and the setter ignores the value it receives.
    ''' </summary>
    <Obsolete("Proprietà non più usata")>
    Public Property DBProvider As eDBProvider
        Get

            Return eDBProvider.eSQLCE

        End Get
        Set(value As eDBProvider)

        End Set
    End Property

    ''' <summary>
    ''' Returns the text before the first "|" of the [Tipo DB] column in the first Versione row. The
    ''' US archive uses USConnection and every other type uses ECConnection. The result is "" if
    ''' initialisation or opening fails, or if the table has no row.
    ''' </summary>
    Public ReadOnly Property DBDataUpdatedDate(ByVal veArcType As eArcType) As String
        Get
            Dim strVersion As String = ""

            Dim flagUsaDitta As Boolean = (veArcType <> eArcType.US)
            If ARCHIVIOInit(flagUsaDitta, False) AndAlso ApriConnessioneECoUS(flagUsaDitta) Then
                Dim objConnection As DbConnection = Nothing
                If flagUsaDitta Then
                    objConnection = ECConnection
                Else
                    objConnection = USConnection
                End If
                Dim strQuery As String = "SELECT [Tipo DB] FROM Versione"
                Dim CloseConnection As Boolean = False
                Dim dbType As String = ""

                Dim myReader As DbDataReader = eseguiQuery(strQuery, objConnection, CloseConnection)
                If myReader.Read() Then

                    dbType = checkString(myReader("Tipo DB"))

                    If dbType.Length > 0 Then
                        ' For example, "A|B" yields "A". A value without "|" is returned whole.
                        Dim arr As String() = dbType.Split("|"c)
                        If arr.Length > 0 Then
                            strVersion = arr(0)
                        End If


                    End If

                End If
                ' Closes the reader on every path that opened it, using the CloseConnection flag
                ' set by eseguiQuery.
                chiudiDataReader(myReader, objConnection, CloseConnection)
            End If



            Return strVersion
        End Get
    End Property

    ''' <summary>
    ''' Builds a "00.00.00" version from ECLibrary.sdf in the EC_ARCH subfolder of the given
    ''' configuration path. It returns "x" when the file does not exist, and "" when the connection
    ''' fails, the table has no row, or either column is empty.
    ''' </summary>
    Public ReadOnly Property DBVersion(ByVal vstrPathCFGArch As String) As String
        Get
            Dim objConnection As DbConnection = Nothing

            Dim strVersion As String = ""

            If File.Exists(AddSlash(AddSlash(vstrPathCFGArch) & "EC_ARCH") & "ECLibrary.sdf") Then

                objConnection = apriConnessioneDB(AddSlash(AddSlash(vstrPathCFGArch) & "EC_ARCH") & "ECLibrary.sdf")

                If objConnection IsNot Nothing Then
                    Dim a1 As Integer = 0
                    Dim a2 As Integer = 0
                    Dim a3 As Integer = 0

                    Dim strQuery As String = " Select [Tipo DB], [Versione] FROM Versione"
                    Dim CloseConnection As Boolean = False
                    Dim dbType As String = ""
                    Dim strDbVersion As String = ""

                    Dim myReader As DbDataReader = eseguiQuery(strQuery, objConnection, CloseConnection)
                    If myReader.Read() Then

                        dbType = checkString(myReader("Tipo DB"))
                        strDbVersion = checkString(myReader("Versione"))

                        If strDbVersion.Length > 0 Then
                            Dim arr As String() = strDbVersion.Split("."c)
                            If arr.Length > 1 Then

                                ' The first part comes from the second dot segment of Versione.
                                ' Integer.TryParse sets 0 on failure, so unreadable parts become
                                ' 00.
                                Integer.TryParse(arr(1), a1)

                            End If


                            If dbType.Length > 0 Then
                                Dim arr1 As String() = dbType.Split("|"c)
                                If arr1.Length > 1 Then
                                    ' The second and third parts come from the first two dot
                                    ' segments after the first "|" of Tipo DB. For example,
                                    ' Versione "3.7.1" with Tipo DB "X|12.4" gives "07.12.04".
                                    Dim arr2 As String() = arr1(1).Split("."c)
                                    If arr2.Length > 0 Then

                                        Integer.TryParse(arr2(0), a2)

                                    End If

                                    If arr2.Length > 1 Then

                                        Integer.TryParse(arr2(1), a3)

                                    End If

                                End If



                                ' The string is formatted whenever both columns are non-empty,
                                ' even if Tipo DB has no "|". In that case "3.7.1" with "X" gives
                                ' "07.00.00".
                                strVersion = String.Format("{0:00}.{1:00}.{2:00}", a1, a2, a3)
                            End If
                        End If
                    End If
                    chiudiDataReader(myReader, objConnection, CloseConnection)
                End If
                ' Runs whether or not the reader path was taken, so the connection from
                ' apriConnessioneDB is released in every case where the file exists.
                chiudiConnessione(objConnection)
            Else
                strVersion = "x"
            End If


            Return strVersion
        End Get


    End Property

    ''' <summary>
    ''' Same lookup as the overload, against the module's own PathCFGArch.
    ''' </summary>
    Public ReadOnly Property DBVersion() As String
        Get
            Return DBVersion(PathCFGArch)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' This and the following simple properties only store and return module-level backing fields,
    ''' with no validation or side effects.
    ''' </summary>
    Friend Property UseNativeSqlCeProvider() As Boolean
        Get
            Return _UseNativeSqlCeProvider
        End Get
        Set(ByVal Value As Boolean)
            _UseNativeSqlCeProvider = Value
        End Set
    End Property

    Public Property AppLayout() As eAppLayout
        Get
            Return _AppLayout
        End Get
        Set(ByVal Value As eAppLayout)
            _AppLayout = Value
        End Set
    End Property

    Public Property MaxSizeSchedaTecnica() As Integer
        Get
            Return _MaxSizeSchedaTecnica
        End Get
        Set(ByVal Value As Integer)
            _MaxSizeSchedaTecnica = Value
        End Set
    End Property

    Public Property WebLinkText() As String
        Get
            Return _WebLinkText
        End Get
        Set(ByVal Value As String)
            _WebLinkText = Value
        End Set
    End Property

    Public Property WebLinkUrl() As String
        Get
            Return _WebLinkUrl
        End Get
        Set(ByVal Value As String)
            _WebLinkUrl = Value
        End Set
    End Property

    Public Property HelpEnabled() As Boolean
        Get
            Return _HelpEnabled
        End Get
        Set(ByVal Value As Boolean)
            _HelpEnabled = Value
        End Set
    End Property

    Public Property ConfigWebAccessFromINI() As Boolean
        Get
            Return _ConfigWebAccessFromINI
        End Get
        Set(ByVal Value As Boolean)
            _ConfigWebAccessFromINI = Value
        End Set
    End Property

    Public Property CanAccessTheWeb() As Boolean
        Get
            Return _CanAccessTheWeb
        End Get
        Set(ByVal Value As Boolean)
            _CanAccessTheWeb = Value
        End Set
    End Property

    Public Property WebAccessURL() As String
        Get
            Return _WebAccessURL
        End Get
        Set(ByVal Value As String)
            _WebAccessURL = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the proxy exactly as assigned, including Nothing.
    ''' </summary>
    Public Property WebAccessProxy() As IWebProxy
        Get
            Return _WebAccessProxy
        End Get
        Set(ByVal Value As IWebProxy)
            _WebAccessProxy = Value
        End Set
    End Property

    Friend Property WebAccessError() As Boolean
        Get
            Return _WebAccessError
        End Get
        Set(ByVal Value As Boolean)
            _WebAccessError = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the customer code once from EC.lic in the folder given by the INSTALLAZIONE key of the
    ''' EC-Menu section, then caches it in mstrCustomerCode.
    ''' </summary>
    Friend ReadOnly Property CustomerCode() As String
        Get
            ' An empty cache is also the failure result, so a missing file, a False return from
            ' Hwk or an exception leads to a new attempt on every read.
            If mstrCustomerCode.Length = 0 Then

                Dim intCELICENSETYPE As Boolean = False
                Dim strCELICENSEKEY As String = ""
                Dim strCustomerCode As String = ""
                Try
                    Dim strFilePathLicenza As String = AddSlash(Valvano.EcSystem.IniGetPath("EC-Menu", "INSTALLAZIONE")) & "EC.lic"
                    If File.Exists(strFilePathLicenza) Then
                        '' Se restituisce False c'è stato un errore e il codice licenza rimane nullo
                        If Not Valvano.EcHwk.Hwk(intCELICENSETYPE, strCELICENSEKEY, "", strCustomerCode, strFilePathLicenza) Then
                            strCustomerCode = ""
                        End If
                    End If

                Catch ex As Exception

                End Try
                mstrCustomerCode = strCustomerCode

            End If

            Return mstrCustomerCode

        End Get

    End Property

    Public Property ShowSchemi() As Boolean
        Get
            Return _ShowSchemi
        End Get
        Set(ByVal Value As Boolean)
            _ShowSchemi = Value
        End Set
    End Property

    Public ReadOnly Property ArchiviConSchemi() As eArcDB()
        Get
            Return aeArchiviConSchemi
        End Get
    End Property

    Public Property ShowVideopillole() As Boolean
        Get
            Return _ShowVideopillole
        End Get
        Set(ByVal Value As Boolean)
            _ShowVideopillole = Value
        End Set
    End Property


    ''' <summary>
    ''' Read-only view of gintLastIDInserted; the value is set elsewhere in the module.
    ''' </summary>
    Public ReadOnly Property LastIDInserted() As Integer
        Get
            Return gintLastIDInserted
        End Get
    End Property


#End Region

#End Region


#Region "Funzioni dinamiche a supporto dei controlli nel form"

    Public Enum ePathArcMode
        eLocal = 0
        eINI = 1
        eCustom = 2
    End Enum

#End Region

End Module
End Namespace
