' Produces two outputs from the selected archive: XML Spreadsheet files of its groups and
' elements, and an RTF printout assembled from template fragments. Both paths set ArchivioCorrente
' and then TipoArchivio (which derives the group and element table ids), build the field arrays
' with creaArrayCampi, and load the configured fields with creaDatiStampe, before FiltraDati and
' LeggiDati or CurrentRecord fetch rows. During printing, placeholders such as CMP.Valore in the
' templates are resolved by the OnLink handler. It reads the module-level state that the print
' loops set just before adding each fragment: mobjCurrentRecord, mblnTabGruppi, the company, the
' model and the current group. substValore turns one raw field into display text for both outputs.
' It also fills mstrNote and mstrIMGPath, which the loops then read to decide whether to add the
' note and image fragments.
Imports EC2_Utility
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports Valvano
Imports System.Text
Imports ECTemplate

Namespace EcArch
Public Module modStampe
    'PROPRIETA'
    Private WithEvents mclsRTFHandler As New clsEcRtfSplit
    ''' <summary>
    ''' Archive id behind ArchivioCorrente. It starts at -1 until a public entry point assigns it,
    ''' and TipoArchivio's setter reads it to derive the table ids.
    ''' </summary>
    Private mintCurrentArchive As Integer = -1
    Private mintCurrentType As Integer
    ''' <summary>
    ''' Group row being printed by stampaComponenti. OnLink hands it to substValore while
    ''' mblnTabGruppi is True, so that derived fields can read other columns of the same group.
    ''' </summary>
    Private mobjGruppoCorrente As Hashtable
    Private Const INDICE_UM As Integer = 1
    Private Const INDICE_NOME_CAMPO As Integer = 0
    ''' <summary>
    ''' Two table ids filled by the TipoArchivio setter: index 0 is read by TabellaGruppi and index
    ''' 1 by TabellaElementi.
    ''' </summary>
    Private mintTabs(1) As Integer
    ''' <summary>
    ''' Configured group fields in ColPos order, keyed by field number. Each value is a string
    ''' array: caption at index 0, unit at index 1 and, for combo fields, the combo source at index
    ''' 2.
    ''' </summary>
    Private mobjDatiTabGruppi As MyCollection
    Private mobjDatiTabElementi As MyCollection

    ''' <summary>
    ''' Field being written or printed. Key is the field number and Value is the raw column value.
    ''' Every loop sets it just before substValore or a row template reads it.
    ''' </summary>
    Private mobjCurrentRecord As DictionaryEntry
    'MOD_2016_11_31
    Private mintCampiGruppi(18) As Integer
    Private mintCampiElementi(18) As Integer
    ''' <summary>
    ''' Note text stored by substValore's NOTE case for elements. The print loops test its length to
    ''' decide whether to add the note fragment, and OnLink returns it for CMP.Note.
    ''' </summary>
    Private mstrNote As String = String.Empty
    ''' <summary>
    ''' Full image path built by substValore's IMG case, or empty when the record has no image. The
    ''' loops use it to decide whether to add the image fragment, and substIMG loads the file from
    ''' it.
    ''' </summary>
    Private mstrIMGPath As String = String.Empty
    ''' <summary>
    ''' Switch between the group and element tables. It selects the field array in CampiTabCorrente,
    ''' the field collection in substValore and OnLink, and the NOTE behaviour.
    ''' </summary>
    Private mblnTabGruppi As Boolean = True
    ''' <summary>
    ''' Company id of the current group. The IMG case of substValore puts it in the image folder
    ''' path, so it must be set before that group's fields are turned into text.
    ''' </summary>
    Private mintIDDitta As Integer = -1

    Private ecrtfmaker As New EcRTF
    Private mstrNomeDitta As String = String.Empty
    Private mstrModello As String = String.Empty
    Private mstrAltroAmbiente As String = String.Empty
    ''' <summary>
    ''' Density of the current Tubi group, read from group column 3. substValore uses it for element
    ''' field 12, so it must be set before that group's elements are processed.
    ''' </summary>
    Private msngMassaVolGruppo As Single = 0

    ''' <summary>
    ''' Progress callback: the first argument is the number of groups to process and the second is
    ''' the 1-based position of the group being started.
    ''' </summary>
    Public Delegate Sub AvanzamentoCallback(ByVal vintMax As Integer, ByVal vintVal As Integer)

    ''' <summary>
    ''' Writes the groups of the archive to "&lt;name&gt;_gruppi.xml" in vstrFolder and, except for
    ''' Ditte, the matching elements to "&lt;name&gt;_elementi.xml". When vintIDDitta is above zero,
    ''' only that company's groups and the elements of those groups are exported.
    ''' </summary>
    Public Sub EsportaXML(ByVal vintArchivio As EcDitte.eArcDB, ByVal vintTipo As EcDitte.eArcType, ByVal vintIDDitta As Integer, ByVal vstrFolder As String)
        ' The same settings serve both files: UTF-8 output, indented by four spaces per level.
        Dim settings As XmlWriterSettings = New XmlWriterSettings()
        settings.Encoding = Encoding.UTF8
        settings.Indent = True
        settings.IndentChars = ("    ")

        'Apro l'archivio se non è già aperto
        If Not TabArchivi.ContainsKey(vintArchivio) Then
            'Apro l'archivio per nasconderlo
            ApriArchivio(vintArchivio, vintTipo, eCodFinestra.Selezione, False)
        End If

        ' The archive must be assigned before the type, because the TipoArchivio setter derives
        ' the table ids from the current archive.
        ArchivioCorrente = vintArchivio
        TipoArchivio = vintTipo

        mintCampiGruppi = creaArrayCampi(ArchivioCorrente, TabellaGruppi)
        ' Ditte has only a group table, so its element field array is not rebuilt here.
        If vintArchivio <> EcDitte.eArcDB.Ditte Then
            mintCampiElementi = creaArrayCampi(ArchivioCorrente, TabellaElementi)
        End If
        'Creo i riferimenti ai campi indicati nella tabella DBConfig
        'utili per relazionare Elementi e Gruppi se esistono sulla stessa tab
        creaDatiStampe()

        'Se ho selezionato una ditta filtro per guadagnare tempo
        If vintIDDitta > 0 Then
            ' Filter and sort expressions name columns by field number between @ signs. If
            ' mintCampiGruppi(1) were 5 and the company were 7, the filter would read "@5@=7",
            ' with rows sorted by field mintCampiGruppi(2).
            FiltraDati(ArchivioCorrente, TabellaGruppi, vintTipo, "@" & mintCampiGruppi(INDICE_UM) & "@=" & vintIDDitta.ToString, "@" & mintCampiGruppi(2) & "@")
        Else
            'Dopo il filtro metto in ordine
            FiltraDati(ArchivioCorrente, TabellaGruppi, vintTipo, "", "@" & mintCampiGruppi(2) & "@")
        End If


        ' Rows matching the filter just applied. Each Hashtable is keyed by field number.
        Dim lstDati As List(Of Hashtable) = LeggiDati()

        ' Switches CampiTabCorrente and substValore to the group table before any group cell is
        ' produced.
        mblnTabGruppi = True

        ' Collects the code of every exported group, each followed by a comma. The codes later
        ' restrict the element export.
        Dim strXMLGruppi As String = ""
        ' The file name is the archive name passed through MyEncodeName. Ending the Using block
        ' flushes and closes the file even if writing fails.
        Using writer As XmlWriter = XmlWriter.Create(AddSlash(vstrFolder) & MyEncodeName(creaNomeArchivio(ArchivioCorrente)) & "_gruppi.xml", settings)
            ' The mso-application instruction marks the file as an XML Spreadsheet, so it opens as
            ' a workbook rather than as plain XML.
            writer.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
            ' Root element of the XML Spreadsheet format. The ss prefix is bound to the same
            ' namespace so that attributes such as ss:Type are recognised.
            writer.WriteStartElement("Workbook", "urn:schemas-microsoft-com:office:spreadsheet")
            writer.WriteAttributeString("xmlns", "ss", Nothing, "urn:schemas-microsoft-com:office:spreadsheet")
            ' Declares the single style "Intestazione" (bold font on a solid grey fill), which the
            ' header cells refer to through ss:StyleID.
            writer.WriteStartElement("Styles")
            writer.WriteStartElement("Style")
            writer.WriteAttributeString("ss", "ID", Nothing, "Intestazione")
            writer.WriteStartElement("Font")
            writer.WriteAttributeString("ss", "Bold", Nothing, "1")
            writer.WriteEndElement()
            writer.WriteStartElement("Interior")
            writer.WriteAttributeString("ss", "Color", Nothing, "#D8D8D8")
            writer.WriteAttributeString("ss", "Pattern", Nothing, "Solid")
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("Worksheet")
            writer.WriteAttributeString("ss", "Name", Nothing, "Sheet1")
            writer.WriteStartElement("Table")
            ' The header row is written only when there are rows. It is built while iterating the
            ' configured fields, with the first row's value loaded into mobjCurrentRecord.
            If lstDati.Count > 0 Then
                writer.WriteStartElement("Row")
                'intestazione
                writer.WriteStartElement("Cell")
                writer.WriteAttributeString("ss", "StyleID", Nothing, "Intestazione")
                writer.WriteStartElement("Data")
                writer.WriteAttributeString("ss", "Type", Nothing, "String")
                ' The first column holds the group code, so its header is fixed and the other
                ' headers come from the configuration.
                writer.WriteString("Gruppo")
                writer.WriteEndElement()
                writer.WriteEndElement()

                For Each objField In mobjDatiTabGruppi.Items
                    mobjCurrentRecord = New DictionaryEntry()
                    mobjCurrentRecord.Key = CType(objField.Key, Integer)
                    mobjCurrentRecord.Value = lstDati(0).Item(CType(objField.Key, Integer))
                    If mobjDatiTabGruppi.ContainsKey(CInt(mobjCurrentRecord.Key)) Then
                        'intestazione
                        writer.WriteStartElement("Cell")
                        writer.WriteAttributeString("ss", "StyleID", Nothing, "Intestazione")
                        writer.WriteStartElement("Data")
                        writer.WriteAttributeString("ss", "Type", Nothing, "String")
                        ' Index 0 of the configured array is the caption without its unit, as
                        ' split by spezzaCampo.
                        writer.WriteString(checkString(CType(mobjDatiTabGruppi(mobjCurrentRecord.Key), String())(0)))
                        writer.WriteEndElement()
                        writer.WriteEndElement()
                    End If
                Next
                writer.WriteEndElement()
            End If

            ' Columns are produced in the order of mobjDatiTabGruppi.Items, which is the ColPos
            ' order from creaDatiStampe. Header and data cells therefore line up.
            For Each objCurrent In lstDati
                ' Only Tubi groups carry the density read from column 3. substValore uses it for
                ' item field 12.
                If ArchivioCorrente = EcDitte.eArcDB.Tubi Then
                    msngMassaVolGruppo = checkSingle(objCurrent(3))
                End If

                writer.WriteStartElement("Row")
                ' The company name and id are refreshed per row before the field loop, because the
                ' IMG case of substValore builds the image folder from mintIDDitta.
                mstrNomeDitta = checkString(objCurrent(CampiTabCorrente(2)))
                mintIDDitta = checkInt(objCurrent(CampiTabCorrente(1)))
                'COD_GR
                writer.WriteStartElement("Cell")
                writer.WriteStartElement("Data")
                writer.WriteAttributeString("ss", "Type", Nothing, "Number")
                writer.WriteString(checkString(objCurrent(CampiTabCorrente(0))))
                ' For example, groups with codes 3 and 8 leave "3,8," here, and the trailing comma
                ' is trimmed before the element filter uses the list.
                strXMLGruppi &= checkString(objCurrent(CampiTabCorrente(0))) & ","
                writer.WriteEndElement()
                writer.WriteEndElement()
                For Each objField In mobjDatiTabGruppi.Items
                    mobjCurrentRecord = New DictionaryEntry()
                    mobjCurrentRecord.Key = CType(objField.Key, Integer)
                    mobjCurrentRecord.Value = objCurrent(CType(objField.Key, Integer))
                    If mobjDatiTabGruppi.ContainsKey(CInt(mobjCurrentRecord.Key)) Then
                        writer.WriteStartElement("Cell")
                        writer.WriteStartElement("Data")
                        ' substValore reads the field from mobjCurrentRecord. The whole row is
                        ' passed only for fields derived from other columns.
                        Dim strValue As String = substValore(objCurrent)
                        ' A value is typed Number only if the text parses as numeric and the raw
                        ' column value was not already a string. Numeric text in a text column
                        ' therefore stays a String cell.
                        If IsNumeric(strValue) AndAlso Not TypeOf mobjCurrentRecord.Value Is String Then
                            writer.WriteAttributeString("ss", "Type", Nothing, "Number")
                            ' Number cells need a dot as the decimal separator, so text such as
                            ' "12,5" is written as "12.5".
                            strValue = strValue.Replace(",", ".")
                        Else
                            writer.WriteAttributeString("ss", "Type", Nothing, "String")
                        End If
                        writer.WriteString(strValue)
                        writer.WriteEndElement()
                        writer.WriteEndElement()
                    End If
                Next
                writer.WriteEndElement()
            Next
            ' Closes Table. The next two calls close Worksheet and Workbook, and the order must
            ' mirror the opening calls.
            writer.WriteEndElement()

            writer.WriteEndElement()
            writer.WriteEndElement()
        End Using

        ' Only archives other than Ditte have an element table to export.
        If vintArchivio <> EcDitte.eArcDB.Ditte Then
            If vintIDDitta > 0 Then
                If strXMLGruppi.Length > 0 Then
                    ' Elements are matched on field mintCampiElementi(1) against the collected
                    ' group codes. Codes 3 and 8 give "@n@ IN (3,8)", and results are sorted by
                    ' element field 0.
                    FiltraDati(ArchivioCorrente, TabellaElementi, vintTipo, "@" & mintCampiElementi(INDICE_UM) & "@ IN (" & strXMLGruppi.TrimEnd(","c) & ")", "@" & mintCampiElementi(0) & "@")
                End If
            Else
                'Dopo il filtro metto in ordine
                FiltraDati(ArchivioCorrente, TabellaElementi, vintTipo, "", "@" & mintCampiElementi(0) & "@")
            End If
            Dim lstDatiElementi As List(Of Hashtable) = LeggiDati()

            ' Switches CampiTabCorrente and substValore to the element table before any element
            ' cell is produced.
            mblnTabGruppi = False
            Using writer As XmlWriter = XmlWriter.Create(AddSlash(vstrFolder) & MyEncodeName(creaNomeArchivio(ArchivioCorrente)) & "_elementi.xml", settings)
                writer.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                writer.WriteStartElement("Workbook", "urn:schemas-microsoft-com:office:spreadsheet")
                writer.WriteAttributeString("xmlns", "ss", Nothing, "urn:schemas-microsoft-com:office:spreadsheet")
                writer.WriteStartElement("Styles")
                writer.WriteStartElement("Style")
                writer.WriteAttributeString("ss", "ID", Nothing, "Intestazione")
                writer.WriteStartElement("Font")
                writer.WriteAttributeString("ss", "Bold", Nothing, "1")
                writer.WriteEndElement()
                writer.WriteStartElement("Interior")
                writer.WriteAttributeString("ss", "Color", Nothing, "#D8D8D8")
                writer.WriteAttributeString("ss", "Pattern", Nothing, "Solid")
                writer.WriteEndElement()
                writer.WriteEndElement()
                writer.WriteEndElement()
                writer.WriteStartElement("Worksheet")
                writer.WriteAttributeString("ss", "Name", Nothing, "Sheet1")
                writer.WriteStartElement("Table")

                ' As for groups, the header row is written only when there are element rows to
                ' show.
                If lstDatiElementi.Count > 0 Then
                    writer.WriteStartElement("Row")
                    'intestazione
                    writer.WriteStartElement("Cell")
                    writer.WriteAttributeString("ss", "StyleID", Nothing, "Intestazione")
                    writer.WriteStartElement("Data")
                    writer.WriteAttributeString("ss", "Type", Nothing, "String")
                    writer.WriteString("Gruppo")
                    writer.WriteEndElement()
                    writer.WriteEndElement()

                    For Each objField In mobjDatiTabElementi.Items
                        mobjCurrentRecord = New DictionaryEntry()
                        mobjCurrentRecord.Key = CType(objField.Key, Integer)
                        mobjCurrentRecord.Value = lstDatiElementi(0).Item(CType(objField.Key, Integer))
                        If mobjDatiTabElementi.ContainsKey(CInt(mobjCurrentRecord.Key)) Then
                            'intestazione
                            writer.WriteStartElement("Cell")
                            writer.WriteAttributeString("ss", "StyleID", Nothing, "Intestazione")
                            writer.WriteStartElement("Data")
                            writer.WriteAttributeString("ss", "Type", Nothing, "String")
                            ' Element captions come from the element field collection, index 0 of
                            ' each configured array.
                            writer.WriteString(checkString(CType(mobjDatiTabElementi.Item(mobjCurrentRecord.Key), String())(0)))
                            writer.WriteEndElement()
                            writer.WriteEndElement()
                        End If
                    Next
                    writer.WriteEndElement()
                End If

                For Each objCurrent In lstDatiElementi
                    writer.WriteStartElement("Row")
                    'COD_EL
                    writer.WriteStartElement("Cell")
                    writer.WriteStartElement("Data")
                    writer.WriteAttributeString("ss", "Type", Nothing, "Number")
                    ' Element field mintCampiElementi(1), the column matched against group codes
                    ' in the filter above, fills the first column under the "Gruppo" header.
                    writer.WriteString(checkString(objCurrent(CampiTabCorrente(1))))
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    For Each objField In mobjDatiTabElementi.Items
                        mobjCurrentRecord = New DictionaryEntry()
                        mobjCurrentRecord.Key = CType(objField.Key, Integer)
                        mobjCurrentRecord.Value = objCurrent(CType(objField.Key, Integer))
                        If mobjDatiTabElementi.ContainsKey(CInt(mobjCurrentRecord.Key)) Then
                            writer.WriteStartElement("Cell")
                            writer.WriteStartElement("Data")
                            Dim strValue As String = substValore(objCurrent)
                            ' The same typing rule as for groups: numeric text from a non-string
                            ' value becomes a Number cell with a dot as the decimal separator.
                            If IsNumeric(strValue) AndAlso Not TypeOf mobjCurrentRecord.Value Is String Then
                                writer.WriteAttributeString("ss", "Type", Nothing, "Number")
                                strValue = strValue.Replace(",", ".")
                            Else
                                writer.WriteAttributeString("ss", "Type", Nothing, "String")
                            End If
                            writer.WriteString(strValue)
                            writer.WriteEndElement()
                            writer.WriteEndElement()
                        End If
                    Next
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()

                writer.WriteEndElement()
                writer.WriteEndElement()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Makes an archive name usable in a file name. Spaces and the characters % ( ) = ° and comma
    ''' become underscores, and XmlConvert.EncodeName escapes anything still invalid in an XML name.
    ''' For example, "Tubi (PE)" becomes "Tubi__PE_".
    ''' </summary>
    Private Function MyEncodeName(ByVal vstrName As String) As String
        Return System.Xml.XmlConvert.EncodeName(vstrName.Replace(" "c, "_"c).Replace("%"c, "_"c).Replace("("c, "_"c).Replace(")"c, "_"c).Replace("="c, "_"c).Replace("°"c, "_"c).Replace(","c, "_"c))
    End Function

    ''' <summary>
    ''' Stampa sequenziale dei dati contenuti in un archivio.
    ''' Sono stampati secondo l'ordine impostato in DBConfig
    ''' </summary>
    ''' <param name="vintArchivio">Archivio (prd, cap...)</param>
    ''' <param name="vintTipo">Tipo (str; Usr...)</param>
    ''' <param name="vobjTipoStampa">Tipo pe Xxx</param>
    ''' <param name="rfrmForm">Finestra dalla quale viene chiamata la stampa</param>
    ''' <param name="vintPrimoParametro">
    ''' <para>* Archivio: Tutti i gruppi dell'archivio</para>
    ''' <para>* Gruppo: COD_GR del gruppo selezionato da stampare</para>
    ''' <para>* Elemento: COD_GR corrispondente all'elemento selezionato</para>
    ''' </param>
    ''' <param name="vintSecondoParametro">
    ''' <para>* Archivio: -1 non usato</para>
    ''' <para>* Gruppo: -1 non usato</para>
    ''' <para>* Elemento: COD_EL dell'elemento selezionato da stampare</para>
    ''' </param>
    Public Sub StampaArchivio(ByVal vintArchivio As EcDitte.eArcDB, ByVal vintTipo As EcDitte.eArcType, ByVal vobjTipoStampa As TipoStampa, ByRef rfrmForm As Form, Optional ByVal vintPrimoParametro As Integer = -1, Optional ByVal vintSecondoParametro As Integer = -1, Optional ByVal vfncbCallback As AvanzamentoCallback = Nothing, Optional ByVal vgrdGruppi As Valvano.ECGrid.UecDataGridView = Nothing, Optional ByVal vblnSoloGruppi As Boolean = False)
        ' Holds the name of each template fragment and is passed ByRef to stampaDettagli, whose
        ' callees overwrite it.
        Dim strIntDet As String
        Dim strRPT As String = String.Empty
        Dim lstDati As List(Of Hashtable)

        ' The wait cursor stays on for the whole build and is restored after the save attempt.
        rfrmForm.Cursor = Cursors.WaitCursor

        ' Archive before type, since the TipoArchivio setter reads the archive to derive the table
        ' ids.
        ArchivioCorrente = vintArchivio
        TipoArchivio = vintTipo

        mintCampiGruppi = creaArrayCampi(ArchivioCorrente, TabellaGruppi)
        ' Both field arrays are rebuilt here because every print path, including Ditte, can reach
        ' code that reads CampiTabCorrente for either table.
        mintCampiElementi = creaArrayCampi(ArchivioCorrente, TabellaElementi)

        'Creo i riferimenti ai campi indicati nella tabella DBConfig
        'utili per relazionare Elementi e Gruppi se esistono sulla stessa tab
        creaDatiStampe()

        'Preparo il file RTF finale a cui si accoderanno le parti
        mclsRTFHandler.ReportPath(PathECArch & "rpt\")
        ' Starts a new report in the template folder set above. Every fragment that follows is
        ' appended to it in order.
        mclsRTFHandler.ReportNewFast()

        'Apre il file relativo all'intestazione
        strIntDet = My.Resources.Stampe.rpt0000_intGen
        ' The general header fragment goes first, before any group, company or element fragment.
        mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(strIntDet), True)

        'Ciclo gli elementi da stampare
        Select Case ArchivioCorrente
            Case EcDitte.eArcDB.Ditte
                Select Case vobjTipoStampa
                    Case TipoStampa.Archivio
                        'Filtro i dati da leggere
                        FiltraDati(ArchivioCorrente, TabellaGruppi, vintTipo, "", "@" & mintCampiGruppi(2) & "@")

                        ' The whole company archive, sorted by field mintCampiGruppi(2). The
                        ' parameters and grid let stampaDettagli restrict output to a range of
                        ' grid rows.
                        stampaDettagli(strIntDet, vintPrimoParametro, vintSecondoParametro, vfncbCallback, vgrdGruppi, False)

                    Case Else 'TipoStampa.Elemento
                        ' A single company: the group table is filtered on field
                        ' mintCampiGruppi(1) equal to vintSecondoParametro.
                        FiltraDati(ArchivioCorrente, TabellaGruppi, vintTipo, "@" & mintCampiGruppi(INDICE_UM) & "@=" & vintSecondoParametro, "")

                        stampaDettagli(strIntDet, vintPrimoParametro)

                End Select
            Case Else ' Tutti gli altri archivi
                Select Case vobjTipoStampa
                    Case TipoStampa.Archivio
                        'Filtro i dati da leggere
                        FiltraDati(ArchivioCorrente, TabellaGruppi, vintTipo, "", "@" & mintCampiGruppi(2) & "@")

                        ' The whole archive in sorted order. vblnSoloGruppi skips the element
                        ' pages.
                        stampaDettagli(strIntDet, vintPrimoParametro, vintSecondoParametro, vfncbCallback, vgrdGruppi, vblnSoloGruppi)

                    Case TipoStampa.Gruppo
                        'Filtro i dati da leggere
                        FiltraDati(ArchivioCorrente, TabellaGruppi, vintTipo, "@" & mintCampiGruppi(0) & "@=" & vintPrimoParametro, "")

                        stampaDettagli(strIntDet)

                    Case Else 'TipoStampa.Elemento
                        'Filtro i dati da leggere
                        FiltraDati(ArchivioCorrente, TabellaGruppi, vintTipo, "@" & mintCampiGruppi(0) & "@=" & vintSecondoParametro, "")

                        'Se annullo la stampa non continuo
                        stampaDettagli(strIntDet, vintPrimoParametro)

                End Select
        End Select

        'Apre il file di chiusura
        strIntDet = My.Resources.Stampe.rpt9999_chiusura
        ' The closing fragment is appended after all detail pages, so the report is complete
        ' before it is saved.
        mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(strIntDet), True)

        ' A failure while saving or opening the file is reported to the user instead of
        ' propagating.
        Try
            'Salva il file e lo apre
            mclsRTFHandler.RtfSaveAndOpen(creaNomeArchivio(ArchivioCorrente), String.Empty, String.Empty, True, rfrmForm)

        Catch ex As Exception
            MsgBox(My.Resources.Resources.strStampeErr01, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)

        End Try

        ' The default cursor is restored only at the end of the method.
        rfrmForm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the filtered group rows and passes them to the company or component printer. When both
    ''' parameters are positive and a grid is given, they are read as a 1-based range of grid rows
    ''' instead of codes.
    ''' </summary>
    Private Sub stampaDettagli(ByRef rstrRPT As String, Optional ByVal vintPrimoParametro As Integer = -1, Optional ByVal vintSecondoParametro As Integer = -1, Optional ByVal vfncbCallback As AvanzamentoCallback = Nothing, Optional ByVal vgrdGruppi As Valvano.ECGrid.UecDataGridView = Nothing, Optional ByVal vblnSoloGruppi As Boolean = False)
        Dim lstDati As List(Of Hashtable) = LeggiDati()

        If vintPrimoParametro > 0 And vintSecondoParametro > 0 And vgrdGruppi IsNot Nothing Then
            Dim lstFiltrati As New List(Of Hashtable)

            Dim intCod_Gr As Integer
            Dim intTabelle(1) As Integer
            Dim intCampi(18) As Integer

            ' The table ids and field array are derived again from mintCurrentArchive, so they
            ' match TabellaGruppi and mintCampiGruppi for the current archive.
            intTabelle = creaCodTabella(mintCurrentArchive)
            intCampi = creaArrayCampi(mintCurrentArchive, intTabelle(0))

            ' For example, a range of 2 to 4 reads grid rows 1, 2 and 3 (zero-based). Each row
            ' yields a group code from the grid column indexed by the code's field number.
            For intIndex As Integer = vintPrimoParametro To vintSecondoParametro
                intCod_Gr = checkInt(vgrdGruppi.Rows(intIndex - 1).Cells(intCampi(0)).Value)

                ' Only the first row with that code is kept. A code not present in the filtered
                ' data adds nothing, and output follows grid order.
                For Each objCurrent In lstDati
                    If CInt(objCurrent(intCampi(0))) = intCod_Gr Then
                        lstFiltrati.Add(objCurrent)
                        Exit For
                    End If
                Next
            Next

            If ArchivioCorrente = EcDitte.eArcDB.Ditte Then
                ' -1 as the element code means no single-element restriction.
                stampaDitte(rstrRPT, lstFiltrati, -1, vfncbCallback)
            Else
                'Ciclo i dati
                stampaComponenti(rstrRPT, lstFiltrati, -1, vfncbCallback, vblnSoloGruppi)
            End If
        Else
            If ArchivioCorrente = EcDitte.eArcDB.Ditte Then
                stampaDitte(rstrRPT, lstDati, vintPrimoParametro, vfncbCallback)
            Else
                'Ciclo i dati
                stampaComponenti(rstrRPT, lstDati, vintPrimoParametro, vfncbCallback, vblnSoloGruppi)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prints one company block per group row: a page break before every block except the first,
    ''' then the header fragment, one row fragment per configured field, and the optional note and
    ''' image fragments.
    ''' </summary>
    Private Sub stampaDitte(ByRef rstrRPT As String, ByVal objGruppi As List(Of Hashtable), Optional ByVal vintElemento As Integer = -1, Optional ByVal vfncbCallback As AvanzamentoCallback = Nothing)
        Dim fl1stDett As Boolean = False
        Dim lngRec As Integer = 0

        mblnTabGruppi = True

        'Faccio avanzare la progress bar riferita ai GRUPPI
        For Each objCurrent In objGruppi
            ' Progress is reported before each company is printed, as (total, 1-based position).
            If Not vfncbCallback Is Nothing Then
                lngRec = lngRec + 1
                vfncbCallback(objGruppi.Count, lngRec)
            End If

            mstrNomeDitta = checkString(objCurrent(CampiTabCorrente(2)))
            'Se è il primo dettaglio stampato non metto l'interruzione di pagina
            'altrimenti avrei una pagina in bianco
            If Not fl1stDett Then
                fl1stDett = True
            Else
                mclsRTFHandler.ReportAdd("\page")
            End If
            ' For companies the id comes from field 0 of the field array, whereas stampaComponenti
            ' reads it from field 1.
            mintIDDitta = checkInt(objCurrent(CampiTabCorrente(0)))

            rstrRPT = My.Resources.Stampe.rpt01a_intDetDitta
            mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(rstrRPT), True)
            'Adesso cicla i campi dell'intestazione
            For Each objField In mobjDatiTabGruppi.Items
                'Per ciascun nome campo prende il valore relativo al gruppo corrente
                mobjCurrentRecord = New DictionaryEntry()
                mobjCurrentRecord.Key = CType(objField.Key, Integer)
                mobjCurrentRecord.Value = objCurrent(CType(objField.Key, Integer))

                rstrRPT = My.Resources.Stampe.rpt02a_rowDetDitta
                mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(rstrRPT), True)
            Next

            ' mstrNote and mstrIMGPath hold whatever substValore last stored in them while the row
            ' fragments were resolved.
            If mstrNote.Length > 0 Then
                rstrRPT = My.Resources.Stampe.rpt03_noteDet
                mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(rstrRPT), True)
            End If

            If mstrIMGPath.Length > 0 Then
                rstrRPT = My.Resources.Stampe.rpt04_imgDet
                mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(rstrRPT), True)
            End If

            ' \pard resets paragraph formatting, so settings from this block do not carry into the
            ' next one.
            mclsRTFHandler.ReportAdd("\pard")
        Next
    End Sub
    ''' <summary>
    ''' Prints each group followed by its elements. A group gets its header fragment, one row per
    ''' configured field, an optional image, then one page per element with rows, note and image.
    ''' Pages separate elements and groups.
    ''' </summary>
    Private Sub stampaComponenti(ByRef rstrRPT As String, ByVal objGruppi As List(Of Hashtable), Optional ByVal vintElemento As Integer = -1, Optional ByVal vfncbCallback As AvanzamentoCallback = Nothing, Optional ByVal vblnSoloGruppi As Boolean = False)
        Dim lngRec As Integer = 0

        ' Template fragments are loaded once outside the loops and reused for every group and
        ' element.
        Dim strGruppoIntDet As String = My.Resources.Stampe.rpt01_intDet
        Dim strGruppoRowDet As String = My.Resources.Stampe.rpt02_rowDetGruppo
        Dim strElementoRowDet As String = My.Resources.Stampe.rpt02_rowDetElemento
        Dim strNoteDet As String = My.Resources.Stampe.rpt03_noteDet
        Dim strIMGDet As String = My.Resources.Stampe.rpt04_imgDet

        'Faccio avanzare la progress bar riferita ai GRUPPI
        For Each objCurrent In objGruppi
            'MOD 2.18.0.0
            'Potrebbe essere necessaria la densità del gruppo corrente
            'per calcolcarne il peso
            If ArchivioCorrente = EcDitte.eArcDB.Tubi Then
                ' Column 3 of a Tubi group is read as its density, kept for element field 12 in
                ' substValore.
                msngMassaVolGruppo = checkSingle(objCurrent(3))
            End If
            'MOD 2.18.0.0

            If Not vfncbCallback Is Nothing Then
                lngRec = lngRec + 1
                vfncbCallback(objGruppi.Count, lngRec)
            End If

            ' Reset to the group table for each group, because the element loop of the previous
            ' group left it False.
            mblnTabGruppi = True
            ' OnLink passes this row to substValore for CMP.Valore while printing group fields.
            mobjGruppoCorrente = objCurrent
            mstrNomeDitta = checkString(objCurrent(CampiTabCorrente(2)))
            mintIDDitta = checkInt(objCurrent(CampiTabCorrente(1)))
            mstrModello = checkString(objCurrent(CampiTabCorrente(11)))

            ' The group header fragment is added before the field rows, so the rows print under
            ' the group's heading.
            mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(strGruppoIntDet), True)
            'Adesso cicla i campi dell'intestazione
            For Each objField In mobjDatiTabGruppi.Items
                'Per ciascun nome campo prende il valore relativo al gruppo corrente
                mobjCurrentRecord = New DictionaryEntry()
                mobjCurrentRecord.Key = CType(objField.Key, Integer)
                mobjCurrentRecord.Value = objCurrent(CType(objField.Key, Integer))

                mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(strGruppoRowDet), True)
            Next

            ' The image fragment depends on the IMG value resolved in the row fragments just
            ' added.
            If mstrIMGPath.Length > 0 Then
                mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(strIMGDet), True)
            End If

            mclsRTFHandler.ReportAdd("\pard")

            'Questa funzione gestisce la stampa di uno dei gruppi
            'all'interno di un archivio
            'Gli elementi del gruppo selezionato vengono stampati nella seconda parte

            If Not vblnSoloGruppi Then
                'Mostro il dettaglio degli elementi
                If vintElemento > 0 Then
                    ' A single element, selected by its code in element field
                    ' mintCampiElementi(0).
                    FiltraDati(ArchivioCorrente, TabellaElementi, TipoArchivio, "@" & mintCampiElementi(0) & "@=" & vintElemento, "")
                Else
                    ' All elements whose field mintCampiElementi(1) equals this group's code
                    ' (group field mintCampiGruppi(0)), sorted by element field 0.
                    FiltraDati(ArchivioCorrente, TabellaElementi, TipoArchivio, "@" & mintCampiElementi(1) & "@=" & checkString(objCurrent(mintCampiGruppi(0))), "@" & mintCampiElementi(0) & "@")
                End If
                'Dati non letti a monte come i gruppi
                mblnTabGruppi = False

                ' Walks the filtered element rows through CurrentRecord, and AvanzaDato at the end
                ' of the body moves to the next one. CampiTabCorrente now returns the element
                ' field array.
                Do While Not CurrentRecord Is Nothing
                    mstrModello = checkString(CurrentRecord(CampiTabCorrente(11)))
                    ' mstrAltroAmbiente must be set before the row fragments, because the AMB case
                    ' of substValore passes it to creaStrAmbienti.
                    mstrAltroAmbiente = checkString(CurrentRecord(CampiTabCorrente(7)))

                    ' Each element starts on a new page and reuses the group header fragment. With
                    ' mblnTabGruppi False, its CMP.Dettaglio placeholder resolves to the element
                    ' caption.
                    mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink("\page" & strGruppoIntDet), True)

                    'Adesso cicla i campi dell'intestazione
                    For Each objField In mobjDatiTabElementi.Items
                        'Per ciascun nome campo prende il valore relativo al gruppo corrente
                        mobjCurrentRecord = New DictionaryEntry()
                        mobjCurrentRecord.Key = CType(objField.Key, Integer)
                        mobjCurrentRecord.Value = CurrentRecord(CType(objField.Key, Integer))

                        mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(strElementoRowDet), True)
                    Next

                    If mstrNote.Length > 0 Then
                        mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(strNoteDet), True)
                    End If

                    If mstrIMGPath.Length > 0 Then
                        mclsRTFHandler.ReportAdd(mclsRTFHandler.RtfCicloLink(strIMGDet), True)
                    End If

                    mclsRTFHandler.ReportAdd("\pard")
                    'MOD_2016_11_25

                    AvanzaDato()
                Loop
            End If

            ' Adds a page break after every group except the last. IndexOf finds the row by
            ' reference, so each row object is located by identity.
            If objGruppi.IndexOf(objCurrent) < objGruppi.Count - 1 Then
                mclsRTFHandler.ReportAdd("\page")
            End If
        Next
    End Sub
    ''' <summary>
    ''' Splits a configured caption at its last pipe into caption (index 0) and unit (index 1).
    ''' "Pressione|bar" gives {"Pressione", "bar"}, "A|B|C" gives {"A|B", "C"}, and a caption
    ''' without a pipe gets an empty unit.
    ''' </summary>
    Private Function spezzaCampo(ByVal vstrCaption As String) As String()
        Dim arrCampo(1) As String
        'Ogni volta che devo sostituire un valore del gruppo corrente lo cerco
        'e lo sostituisco con il valore contenuto nell'oggetto collection letto
        'dalla tabella. Cerco pure la corrispondente unità di misura. Questa
        'si trova sempre scritta dopo il carattere pipe.

        'MOD: 2.5.0
        If vstrCaption.Contains("|") Then
            arrCampo(0) = vstrCaption.Substring(0, vstrCaption.LastIndexOf("|"c))
            arrCampo(1) = vstrCaption.Substring(vstrCaption.LastIndexOf("|"c) + 1)
        Else
            arrCampo(0) = vstrCaption
            arrCampo(1) = String.Empty
        End If

        Return arrCampo
    End Function
    ''' <summary>
    ''' Returns the display text for the field in mobjCurrentRecord, choosing a case by its field
    ''' number. objCurrent is the row the field belongs to and is read only by derived fields.
    ''' </summary>
    Private Function substValore(ByVal objCurrent As Hashtable) As String
        'Sostituisce il contenuto di un singolo campo all'interno
        'del documento RTF finale
        Dim strCaption As String = String.Empty

        ' Case values are field numbers from CampiTabCorrente, evaluated in order, so the first
        ' matching entry wins if two positions hold the same number.
        Select Case CInt(mobjCurrentRecord.Key)
            Case CampiTabCorrente(8) 'NOTE
                'Note
                If mblnTabGruppi Then
                    ' In the group table the note text itself is shown, and mstrNote is left as it
                    ' is.
                    strCaption = checkString(mobjCurrentRecord.Value)
                Else
                    ' For elements, a value of three characters or fewer counts as no note. The
                    ' caption becomes a yes/no word, and the text is kept in mstrNote for the note
                    ' fragment.
                    If checkString(mobjCurrentRecord.Value).Length > 3 Then
                        mstrNote = checkString(mobjCurrentRecord.Value)
                        strCaption = My.Resources.Resources.strSi
                    Else
                        strCaption = My.Resources.Resources.strNo
                        mstrNote = String.Empty
                    End If
                End If
            Case CampiTabCorrente(3) 'IMG
                'Immagine
                'MOD 2.18.0.16
                If checkString(mobjCurrentRecord.Value).Length > 3 Then
                    mstrIMGPath = IIf(TipoArchivio = EcDitte.eArcType.EC, PathECImages, PathUSImages)
                    ' Anagrafiche images sit in an Others folder and the rest in a folder per company id.
                    ' For example company 7 and "a.png" give the root followed by "7\a.png".
                    If ArchivioCorrente = EcDitte.eArcDB.Anagrafiche Then
                        mstrIMGPath &= "Others\" & checkString(mobjCurrentRecord.Value)
                    Else
                        mstrIMGPath &= mintIDDitta & "\" & checkString(mobjCurrentRecord.Value)
                    End If
                    strCaption = My.Resources.Resources.strSi
                Else
                    strCaption = My.Resources.Resources.strNo
                    mstrIMGPath = String.Empty
                End If

            Case CampiTabCorrente(5) 'AMBPR
                'Ritorno il tipo di materiale.
                'Se la DataTable del DB è vuota non c'è
                'altrimenti c'è.
                If checkString(mobjCurrentRecord.Value).Length > 0 Then
                    strCaption = My.Resources.Resources.strSi
                Else
                    strCaption = My.Resources.Resources.strNo
                End If

            Case CampiTabCorrente(6) 'AMB
                'Ambienti compatibili
                strCaption = creaStrAmbienti(checkInt(mobjCurrentRecord.Value), mstrAltroAmbiente)

            Case Else
                ' IIf evaluates both branches, so both collections are looked up and mblnTabGruppi
                ' picks the result. Combo entries are tested first, so they take precedence over
                ' the Tubi special cases on the same key.
                Dim arrCampoTab As String() = IIf(mblnTabGruppi, mobjDatiTabGruppi(mobjCurrentRecord.Key), mobjDatiTabElementi(mobjCurrentRecord.Key))

                'Verifico se il campo corrente deve essere considerato un campo speciale
                'per quale motivo devo eseguire lo split del primo valore
                'perchè all'interno del 3° elemento c'è la tabella degli impieghi
                If arrCampoTab.Length = 3 AndAlso Not arrCampoTab(2) Is Nothing AndAlso arrCampoTab(2).Length > 0 Then
                    ' A null combo value gives an empty caption.
                    If Not mobjCurrentRecord.Value Is DBNull.Value Then
                        'Se è un campo combobox, devo sostituire il valore 
                        'con il suo equivalente caption
                        'Identifico la combo
                        Dim ObjFieldValue As Object = mobjCurrentRecord.Value

                        ' For Generatori group field 3, the value to match comes from column 10 through
                        ' GetGenTipoAppComboValFromStr instead of from the field itself.
                        If ArchivioCorrente = EcDitte.eArcDB.Generatori AndAlso mblnTabGruppi Then
                            'MOD_2018_02_07
                            If checkInt(mobjCurrentRecord.Key) = 3 AndAlso Not objCurrent Is Nothing Then
                                ObjFieldValue = GetGenTipoAppComboValFromStr(checkString(objCurrent(10)))
                            End If
                            'MOD_2018_02_07
                        End If

                        ' The third entry is "archive|table|field" as built by creaDatiStampe for
                        ' ColType 3 fields. Its three parts are parsed as integers to fetch that
                        ' combo's list.
                        Dim arrCampoCombo As String() = arrCampoTab(2).Split("|"c)

                        If arrCampoCombo.Length >= 3 Then
                            'MOD 2.18.0.0
                            'Ottimizzato per velocizzare la stampa
                            For Each objItem In GetComboListValues(Integer.Parse(arrCampoCombo(0)), Integer.Parse(arrCampoCombo(1)), Integer.Parse(arrCampoCombo(2)))
                                ' Values are compared as strings. Field02 is the stored value and
                                ' Field01 the caption shown, and no match leaves the caption
                                ' empty.
                                If checkString(objItem.Field02) = checkString(ObjFieldValue) Then
                                    strCaption = checkString(objItem.Field01)
                                    Exit For
                                End If
                            Next
                        End If

                    Else
                        strCaption = String.Empty
                    End If
                ElseIf ArchivioCorrente = EcDitte.eArcDB.Tubi AndAlso mblnTabGruppi AndAlso CInt(mobjCurrentRecord.Key) = 2 Then
                    'Impieghi tubi
                    If Not objCurrent Is Nothing Then
                        ' Tubi group field 2 is not shown as stored. Its text is built from group
                        ' column 0, with the flag set when the archive type is EC.
                        strCaption = creaStrImpieghiTubi(checkInt(objCurrent(0)), TipoArchivio = EcDitte.eArcType.EC)
                    End If
                ElseIf IsCampoTipoImpiego(ArchivioCorrente, IIf(mblnTabGruppi, TabellaGruppi, TabellaElementi), CInt(mobjCurrentRecord.Key)) AndAlso Not mobjCurrentRecord.Value Is DBNull.Value Then
                    strCaption = creaStrImpieghi(ArchivioCorrente, IIf(mblnTabGruppi, TabellaGruppi, TabellaElementi), checkInt(mobjCurrentRecord.Key), checkInt(mobjCurrentRecord.Value))
                ElseIf ArchivioCorrente = EcDitte.eArcDB.Tubi AndAlso Not mblnTabGruppi AndAlso CInt(mobjCurrentRecord.Key) = 10 AndAlso Not objCurrent Is Nothing Then 'Spessore tubo
                    ' Thickness is computed from element columns 2 and 3 and rounded to one
                    ' decimal. Math.Round rounds a midpoint to the even digit.
                    strCaption = checkString(Math.Round(calcSpessTubo(checkSingle(objCurrent(2)), checkSingle(objCurrent(3))), 1))
                ElseIf ArchivioCorrente = EcDitte.eArcDB.Tubi AndAlso Not mblnTabGruppi AndAlso CInt(mobjCurrentRecord.Key) = 11 AndAlso Not objCurrent Is Nothing Then 'Volume lineare
                    strCaption = checkString(Math.Round(calcVolLinTubo(checkSingle(objCurrent(3))), 2))
                ElseIf ArchivioCorrente = EcDitte.eArcDB.Tubi AndAlso Not mblnTabGruppi AndAlso CInt(mobjCurrentRecord.Key) = 12 AndAlso Not objCurrent Is Nothing Then
                    'MOD 2.18.0.0
                    'Ho bisogno della massa volumica del gruppo corrente utilizzato per calcolarne
                    'il peso effettivo di spedizione del tubo
                    strCaption = checkString(Math.Round(calcMassaLinTubo(msngMassaVolGruppo, checkSingle(objCurrent(2)), checkSingle(objCurrent(3))), 2))
                    'MOD 2.18.0.0
                Else
                    'Si tratta di un campo standard.
                    'Sostituisce il valore che trova
                    'messo tra pipe
                    strCaption = checkString(mobjCurrentRecord.Value)
                End If
        End Select
        Return strCaption
    End Function
    ''' <summary>
    ''' Returns the RTF for the current image, or an empty string when no path is set or the file
    ''' does not exist.
    ''' </summary>
    Private Function substIMG() As String
        Dim strRet As String = String.Empty
        If mstrIMGPath.Length > 0 AndAlso File.Exists(mstrIMGPath) Then
            Dim imgPict As Bitmap = CreaBitmapDaFile(mstrIMGPath)
            mclsRTFHandler.Format = False
            Dim pictHeight As Integer
            Dim pictWidth As Integer
            ' Width in inches is pixels divided by horizontal DPI. Images no wider than 3.6 inches
            ' keep their size, and wider ones are scaled in proportion.
            Dim imgInchWidth As Double = imgPict.Width / imgPict.HorizontalResolution
            ' For example, 1200 by 900 pixels at 96 DPI is 12.5 inches wide. Scaling gives
            ' 3.6*1200/12.5 = 345.6, rounded to 346, and 3.6*900/12.5 = 259.2, rounded to 259.
            pictWidth = IIf(imgInchWidth <= 3.6F, imgPict.Width, CType(3.6F * imgPict.Width / imgInchWidth, Integer))
            pictHeight = IIf(imgInchWidth <= 3.6F, imgPict.Height, CType(3.6F * imgPict.Height / imgInchWidth, Integer))
            strRet = ecrtfmaker.RtfPicturePNG(imgPict, pictWidth, pictHeight)
        End If
        Return strRet
    End Function
    ''' <summary>
    ''' Chooses the detail caption: the company caption for Ditte, otherwise group or element
    ''' depending on mblnTabGruppi.
    ''' </summary>
    Private Function substDettaglio() As String
        'Imposto il link "Dettaglio"
        Dim strRet As String = String.Empty

        Select Case ArchivioCorrente
            Case EcDitte.eArcDB.Ditte
                strRet = My.Resources.Resources.strDITTA
            Case Else
                If mblnTabGruppi Then
                    strRet = My.Resources.Resources.strGRUPPO
                Else
                    strRet = My.Resources.Resources.strELEMENTO
                End If
        End Select

        Return strRet
    End Function
    ''' <summary>
    ''' Replaces the placeholder name in rstrCaption with its text. Values come from the module
    ''' state set by the print loops, and unknown names become an empty string.
    ''' </summary>
    Private Sub mclsRTFHandler_OnLink(ByRef rstrCaption As String) Handles mclsRTFHandler.OnLink
        Dim strRet As String = String.Empty

        Select Case rstrCaption
            Case "CMP.Archivio"
                strRet = creaNomeArchivio(ArchivioCorrente)
            Case "CMP.Tipo"
                ' In the STR layout, the standard archive type shows the STR caption instead of
                ' the Valvano one.
                If AppLayout = eAppLayout.STR Then
                    ' For the EC type the caption depends on the layout; the user type always
                    ' shows the user caption.
                    strRet = IIf(TipoArchivio = EcDitte.eArcType.EC, My.Resources.Resources.strSTR, My.Resources.Resources.strUtente)
                Else
                    strRet = IIf(TipoArchivio = EcDitte.eArcType.EC, My.Resources.Resources.strValvano, My.Resources.Resources.strUtente)
                End If
            Case "CMP.Ditta"
                strRet = mstrNomeDitta
            Case "CMP.Modello"
                strRet = mstrModello
            Case "CMP.Valore"
                ' The field value comes from mobjCurrentRecord. The row passed in, the group being
                ' printed or the current item, is used only by the derived-field cases.
                strRet = substValore(If(mblnTabGruppi, mobjGruppoCorrente, CurrentRecord))
            Case "CMP.CampoGruppo"
                ' Index 0 of the configured array is the field caption and index 1, used by the UM
                ' cases, is its unit.
                If mobjDatiTabGruppi.ContainsKey(CInt(mobjCurrentRecord.Key)) Then
                    strRet = checkString(CType(mobjDatiTabGruppi.Item(mobjCurrentRecord.Key), String())(0))
                End If
            Case "CMP.CampoElemento"
                If mobjDatiTabElementi.ContainsKey(CInt(mobjCurrentRecord.Key)) Then
                    strRet = checkString(CType(mobjDatiTabElementi.Item(mobjCurrentRecord.Key), String())(0))
                End If
            Case "CMP.UMGruppo"
                If mobjDatiTabGruppi.ContainsKey(CInt(mobjCurrentRecord.Key)) Then
                    strRet = checkString(CType(mobjDatiTabGruppi.Item(mobjCurrentRecord.Key), String())(1))
                End If
            Case "CMP.UMElemento"
                If mobjDatiTabElementi.ContainsKey(CInt(mobjCurrentRecord.Key)) Then
                    strRet = checkString(CType(mobjDatiTabElementi.Item(mobjCurrentRecord.Key), String())(1))
                End If
            Case "CMP.Dettaglio" 'link intestazione... chiusure
                strRet = substDettaglio()
            Case "CMP.Note"
                strRet = mstrNote
            Case "CMP.IMG" 'link immagine
                strRet = substIMG()
        End Select

        rstrCaption = strRet
    End Sub

    ''' <summary>
    ''' Rebuilds both field collections from DBConfig for the current archive, in ColPos order. Each
    ''' call replaces the previous collections, so it must run after the archive, type and field
    ''' arrays are set.
    ''' </summary>
    Private Sub creaDatiStampe()
        'Creo i riferimenti ai campi indicati nella tabella DBConfig
        'utili per relazionare Elementi e Gruppi se esistono sulla stessa tab
        'MOD_020
        Dim strSQL As String = String.Format("SELECT FieldNUM, ColType FROM [DBConfig] WHERE (ColVisible<>0 OR (IDTable={0} AND FieldNUM={1})) AND IDArch=", TabellaElementi, mintCampiElementi(0)) & ArchivioCorrente & " AND IDTable="
        Dim rstTemp As Common.DbDataReader
        Dim strOrderBy As String = " order by ColPos asc"
        Dim arrCaption(2) As String
        Dim arrCampoTemp(1) As String
        Dim blnErrore As Boolean = False
        'MOD_2016_12_18
        'Elimino la creazione di tutti i campi 
        'che successivamente manipolerò
        'Gruppi
        rstTemp = eseguiQuery(strSQL & TabellaGruppi & strOrderBy, CFGConnection, blnErrore)
        Dim strTipoImpiegoVal As String

        mobjDatiTabGruppi = New MyCollection
        Do While rstTemp.Read
            'Questa parte va gestita nella relazione tra primo e secondo campo
            'se è un campo combo devo gestire la sostituzione del valore
            'contenuto nel campo con quello successivo (caption combo -> value combo)
            If checkInt(rstTemp("ColType")) = 3 Then
                arrCampoTemp = spezzaCampo(GetDBConfigText(ArchivioCorrente, TabellaGruppi, checkInt(rstTemp("FieldNUM"))))
                arrCaption(0) = arrCampoTemp(0)
                arrCaption(1) = arrCampoTemp(1)
                strTipoImpiegoVal = String.Format("{0}|{1}|{2}", ArchivioCorrente, TabellaGruppi, checkInt(rstTemp("FieldNUM")))
                arrCaption(2) = strTipoImpiegoVal
                ' arrCaption is reused for every combo row, so it is cloned. Without Clone all
                ' combo entries would share one array and show the last field's data.
                mobjDatiTabGruppi.Add(CType(rstTemp("FieldNUM"), Integer), arrCaption.Clone)
            Else
                mobjDatiTabGruppi.Add(CType(rstTemp("FieldNUM"), Integer), spezzaCampo(GetDBConfigText(ArchivioCorrente, TabellaGruppi, checkInt(rstTemp("FieldNUM")))))
            End If
        Loop

        ' The reader is closed before the same connection runs the element query.
        chiudiDataReader(rstTemp, CFGConnection, blnErrore)

        'Elementi
        rstTemp = eseguiQuery(strSQL & TabellaElementi & strOrderBy, CFGConnection, blnErrore)

        mobjDatiTabElementi = New MyCollection
        Do While rstTemp.Read
            'Questa parte va gestita nella relazione tra primo e secondo campo
            'se è un campo combo devo gestire la sostituzione del valore
            'contenuto nel campo con quello successivo (caption combo -> value combo)
            If checkInt(rstTemp("ColType")) = 3 Then
                arrCampoTemp = spezzaCampo(GetDBConfigText(ArchivioCorrente, TabellaElementi, checkInt(rstTemp("FieldNUM"))))
                arrCaption(0) = arrCampoTemp(0)
                arrCaption(1) = arrCampoTemp(1)
                strTipoImpiegoVal = String.Format("{0}|{1}|{2}", ArchivioCorrente, TabellaElementi, checkInt(rstTemp("FieldNUM")))
                arrCaption(2) = strTipoImpiegoVal
                mobjDatiTabElementi.Add(CType(rstTemp("FieldNUM"), Integer), arrCaption.Clone)
            Else
                mobjDatiTabElementi.Add(CType(rstTemp("FieldNUM"), Integer), spezzaCampo(GetDBConfigText(ArchivioCorrente, TabellaElementi, checkInt(rstTemp("FieldNUM")))))
            End If
        Loop

        chiudiDataReader(rstTemp, CFGConnection, blnErrore)
    End Sub

    ''' <summary>
    ''' Ordered list of key/value pairs. Lookups ask GetItem for the property named "Key", so
    ''' renaming that property would break Item and ContainsKey.
    ''' </summary>
    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)>
    Private Class MyCollection
        Private mlstList As New EcBindingList(Of MyCollectionElem)

        Public ReadOnly Property Items As EcBindingList(Of MyCollectionElem)
            Get
                Return mlstList
            End Get
        End Property

        ''' <summary>
        ''' Appends without checking for an existing key, and the list keeps insertion order.
        ''' </summary>
        Public Sub Add(ByVal vobjKey As Object, ByVal vobjValue As Object)
            Dim objTemp As New MyCollectionElem

            objTemp.Key = vobjKey
            objTemp.Value = vobjValue

            mlstList.Add(objTemp)
        End Sub

        ''' <summary>
        ''' Returns the value stored for the key, or Nothing when the key is absent.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal vobjKey As Object) As Object
            Get
                Dim objRet As Object
                Dim objTemp As MyCollectionElem = Nothing

                objTemp = mlstList.GetItem("Key", vobjKey)

                If Not objTemp Is Nothing Then
                    objRet = objTemp.Value
                Else
                    objRet = Nothing
                End If

                Return objRet
            End Get
        End Property

        Public Function ContainsKey(ByVal vobjKey As Object) As Boolean
            Dim blnRet As Boolean
            Dim objTemp As MyCollectionElem = Nothing

            objTemp = mlstList.GetItem("Key", vobjKey)

            blnRet = Not objTemp Is Nothing

            Return blnRet
        End Function
    End Class
    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)>
    Private Class MyCollectionElem
        Private mobjKey As Object
        Private mobjValue As Object

        Public Property Key() As Object
            Get
                Return mobjKey
            End Get
            Set(ByVal value As Object)
                mobjKey = value
            End Set
        End Property
        Public Property Value() As Object
            Get
                Return mobjValue
            End Get
            Set(ByVal value As Object)
                mobjValue = value
            End Set
        End Property
        Public Property Visible() As Boolean = True
    End Class

    Private Property ArchivioCorrente() As Integer
        Get
            Return mintCurrentArchive
        End Get
        Set(ByVal value As Integer)
            mintCurrentArchive = value
        End Set
    End Property
    ''' <summary>
    ''' The setter derives mintTabs from the archive already stored, so ArchivioCorrente must be
    ''' assigned first or the table ids belong to the previous archive.
    ''' </summary>
    Private Property TipoArchivio() As Integer
        Get
            Return mintCurrentType
        End Get
        Set(ByVal value As Integer)
            mintTabs = creaCodTabella(mintCurrentArchive)

            mintCurrentType = value
        End Set
    End Property
    Private ReadOnly Property TabellaElementi() As Integer
        Get
            Return mintTabs(1)
        End Get
    End Property
    Private ReadOnly Property TabellaGruppi() As Integer
        Get
            Return mintTabs(0)
        End Get
    End Property
    'MOD_2016_11_31
    Private ReadOnly Property CampiTabCorrente() As Integer()
        Get
            If mblnTabGruppi Then
                'Array dei campi della tabella corrente
                'In pratica gestisce i campi contenuti nella tab corrente. Quindi se è tab gruppo
                'ritornerà l'array dei campi della tab gruppi della tab indicata
                Return mintCampiGruppi
            Else
                Return mintCampiElementi
            End If
        End Get
    End Property
End Module
End Namespace
