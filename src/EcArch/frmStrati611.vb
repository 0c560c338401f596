' A dialog that reads a structure's short and long description and its ordered layers from a Jet
' database, shows them in the layers control, and writes them back when OK is pressed. Load
' configures the control and calls CaricaDati; OK calls SalvaDati. Each method opens and closes
' its own connection from DBPath and DBPwd. Both methods filter rows by CodStruttura, where -1
' means no code: every layer row is then read, and on save the whole layer table is emptied and
' rewritten. The structure row is updated outside any transaction, while the layer delete and
' inserts share one transaction that is rolled back on the first error.
Imports Valvano.ctlEcLayers
Imports Valvano.Stratigrafia

Namespace EcArch
Public Class frmStrati611

   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
   ' Proprietà
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region " Proprietà "

   ' Percorso e password del database
   Public Property DBPath() As String = ""
   Public Property DBPwd() As String = ""

   ''' <summary>
   ''' Table holding the structure row (DescrBreve, Descr, Spessore keyed by Codice); when empty,
   ''' the structure is neither read nor updated. Both table names are placed inside square brackets
   ''' in the SQL.
   ''' </summary>
   Public Property NomeTabStruttura() As String = ""
   ''' <summary>
   ''' Table holding one row per layer, numbered in Strato; when empty, no layers are loaded or
   ''' saved.
   ''' </summary>
   Public Property NomeTabStrati() As String = ""

   ' Codice univoco della struttura che si sta trattando
   Public Property CodStruttura() As Integer = -1

   ' Variabile per decidere se mostrare i dati della struttura
   Public Property ShowDatiStruttura() As Boolean = True

#End Region
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
   ' Costruttori
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region " Costruttori "

   ''' <summary>
   ''' Leaves DBPath empty, so CaricaDati and SalvaDati do nothing unless the properties are set
   ''' before the form loads.
   ''' </summary>
   Public Sub New()

      ' This call is required by the designer.
      InitializeComponent()

   End Sub

   ''' <summary>
   ''' Layers-only use: CodStruttura stays -1 and the structure panel is hidden, so the whole layer
   ''' table is loaded and, on save, replaced.
   ''' </summary>
   Public Sub New(ByVal vstrDBPath As String, _
                  ByVal vstrDBPwd As String, _
                  ByVal vstrNomeTabStrati As String)

      ' This call is required by the designer.
      InitializeComponent()

      Me.DBPath = vstrDBPath
      Me.DBPwd = vstrDBPwd
      Me.NomeTabStrati = vstrNomeTabStrati
      Me.ShowDatiStruttura = False

   End Sub

   ''' <summary>
   ''' Full use: the structure row and its layers are both addressed through vintCodStruttura, and
   ''' the panel shows only if vblnShowDatiStruttura is True.
   ''' </summary>
   Public Sub New(ByVal vstrDBPath As String, _
                  ByVal vstrDBPwd As String, _
                  ByVal vstrNomeTabStruttura As String, _
                  ByVal vstrNomeTabStrati As String, _
                  ByVal vintCodStruttura As Integer, _
                  ByVal vblnShowDatiStruttura As Boolean)

      ' This call is required by the designer.
      InitializeComponent()

      Me.DBPath = vstrDBPath
      Me.DBPwd = vstrDBPwd

      Me.NomeTabStruttura = vstrNomeTabStruttura
      Me.NomeTabStrati = vstrNomeTabStrati

      Me.CodStruttura = vintCodStruttura
      Me.ShowDatiStruttura = vblnShowDatiStruttura

   End Sub

#End Region
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
   ' Gestori eventi
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region " Gestori eventi "

   Private Sub frmStrati611_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

      ' Imposta la condizione di calcolo del tipo di flusso tramite una struttura
      Me.uecStrati.HeatFlow = CalcoliStratigrafia.eHeatFlow.W_attraversoS

      ' The control is fully configured here before CaricaDati assigns its Strati list.
      Me.uecStrati.TipoStruttura = CalcoliStratigrafia.eTipoElem.TrasperOrizz
      Me.uecStrati.DrawMode = eLayersDrawMode.Disegno
      Me.uecStrati.Preferiti = False
      Me.uecStrati.ShowButtons = True
      Me.uecStrati.ShowIndices = False

      ' Loading happens during Load, so every property must already be set when the form is shown.
      Me.CaricaDati()

   End Sub

   Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

      ' SalvaDati catches the exceptions raised while writing and reports them itself.
      Me.SalvaDati()

   End Sub

#End Region
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
   ' Funzioni Private
   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region " Funzioni Private "

   ''' <summary>
   ''' Fills the description boxes and the layer list from the database; a missing file or a failed
   ''' connection leaves the form empty without any message.
   ''' </summary>
   Private Sub CaricaDati()

      If Me.DBPath.Length > 0 AndAlso IO.File.Exists(Me.DBPath) Then

         Dim Cn As New OleDb.OleDbConnection
         Dim Rs As OleDb.OleDbDataReader = Nothing
         Dim StrConn As String = ""
         Dim Sql As String = ""

         If Valvano.EcDataObj.EcDatabase(Cn, _
                                "Microsoft.Jet.OLEDB.4.0", _
                                Me.DBPath, _
                                "", _
                                Me.DBPwd, _
                                StrConn) = Valvano.EcDataObj.eDataErr.NoError Then

            ' Example: ShowDatiStruttura True with CodStruttura -1 hides the panel, because there
            ' is no structure row to show.
            Me.pnlStruttura.Visible = (Me.ShowDatiStruttura AndAlso Me.CodStruttura <> -1)

            If Me.CodStruttura <> -1 AndAlso Me.NomeTabStruttura.Length > 0 Then

               ' CodStruttura is an Integer, so it is formatted straight into the WHERE clause
               ' without quotes.
               Sql = String.Format("SELECT DescrBreve, Descr FROM [{0}] WHERE Codice = {1}", _
                                   Me.NomeTabStruttura, _
                                   Me.CodStruttura)

               If Valvano.EcDataObj.EcForwardOnly(Rs, _
                                       Sql, _
                                       Cn, _
                                       StrConn) = Valvano.EcDataObj.eDataErr.NoError Then

                  ' Only the first matching row is used; when no row matches, the text boxes keep
                  ' their current values.
                  If Rs.Read() Then

                     ' NullDef turns a null database field into an empty string before it reaches
                     ' the text box.
                     Me.txtCodPav.TextS = Valvano.EcBase.NullDef(Rs.Item("DescrBreve"), "")
                     Me.txtDescPav.TextS = Valvano.EcBase.NullDef(Rs.Item("Descr"), "")

                  End If

               End If

               ' Chiudo l'oggetto che contiene la descrizione della struttura
               Valvano.EcDataObj.EcObjClose(Rs)

            End If

            If Me.NomeTabStrati.Length > 0 Then

               Sql = String.Format("SELECT * FROM [{0}]", Me.NomeTabStrati)

               ' Without a code no filter is added, so every row in the layer table is loaded;
               ' this matches SalvaDati, which then deletes every row.
               If Me.CodStruttura <> -1 Then
                  Sql &= String.Format(" WHERE Codice = {0}", Me.CodStruttura)
               End If

               ' Ascending Strato restores the list order, since SalvaDati numbers the layers 1,
               ' 2, 3… in list order.
               Sql &= " ORDER BY Strato ASC"

               If Valvano.EcDataObj.EcForwardOnly(Rs, _
                                       Sql, _
                                       Cn, _
                                       StrConn) = Valvano.EcDataObj.eDataErr.NoError Then

                  ' Acquisizione della lista degli strati
                  Me.uecStrati.Strati = modStratigrafia.creaListaStrati(Rs)

               End If

               ' Chiudo l'oggetto che contiene gli strati della struttura
               Valvano.EcDataObj.EcObjClose(Rs)

            End If

         End If

         ' Reached whether or not the connection step reported NoError.
         Valvano.EcDataObj.EcObjClose(Cn)

      End If

   End Sub

   ''' <summary>
   ''' Writes the structure's descriptions and total thickness, then replaces its layer rows; any
   ''' error is shown in a message box and nothing is rethrown.
   ''' </summary>
   Private Sub SalvaDati()

      If Me.DBPath.Length > 0 AndAlso IO.File.Exists(Me.DBPath) Then

         Dim Cn As New OleDb.OleDbConnection
         Dim Trs As OleDb.OleDbTransaction = Nothing
         Dim StrConn As String = ""
         Dim Sql As String = ""

         Dim SqlLaod As New Valvano.EcDataLoad
         Dim lngCont As Integer = 0

         Try

            If Valvano.EcDataObj.EcDatabase(Cn, _
                                              "Microsoft.Jet.OLEDB.4.0", _
                                              Me.DBPath, _
                                              "", _
                                              Me.DBPwd, _
                                           StrConn) = Valvano.EcDataObj.eDataErr.NoError Then

               ' Se è presente una struttura nella tabella 
               ' passata nelle proprietà imposta i valori della struttura
               If Me.CodStruttura <> -1 AndAlso Me.NomeTabStruttura.Length > 0 Then

                  SqlLaod.SqlLoadClear()

                  SqlLaod.SqlLoad("DescrBreve", Me.txtCodPav.TextS, VariantType.String)
                  SqlLaod.SqlLoad("Descr", Me.txtDescPav.TextS, VariantType.String)
                  ' The stored thickness is recomputed from the layers currently in the control,
                  ' so it follows any edit made to them.
                  SqlLaod.SqlLoad("Spessore", CalcoliStratigrafia.SpessoreStruttura(Me.uecStrati.Strati), VariantType.Single)

                  Sql = SqlLaod.SqlFormatUpdate(String.Format("[{0}]", Me.NomeTabStruttura))

                  Sql &= String.Format(" WHERE Codice = {0}", Me.CodStruttura)

                  ' StrConn is reused to hold the text returned by EcSqlExec; a non-empty text
                  ' means the statement failed and becomes the exception message.
                  StrConn = Valvano.EcDataObj.EcSqlExec(Cn, Sql, 0)

                  If StrConn.Length > 0 Then
                     Throw New Exception(StrConn)
                  End If

               End If

               ' The structure update above has already run outside the transaction, so it is kept
               ' even if the layer save below is rolled back.
               If Me.NomeTabStrati.Length > 0 Then
                  ' Apro la transazione 
                  Trs = Cn.BeginTransaction

                  Try

                     ' Svuoto la tabella degli strati da qualsiasi valore presente se la struttura è - 1
                     Sql = String.Format("DELETE FROM [{0}]", Me.NomeTabStrati)

                     ' Se previsto il codice della struttura lo utilizzo per eliminare quella struttura, 
                     ' Altrimenti visualizzo una struttura non salvata e la cancellazione di tutto la tabella è giusta
                     If Me.CodStruttura <> -1 Then
                        ' Example: CodStruttura 12 deletes only rows with Codice = 12; with -1 the
                        ' statement has no WHERE and removes every row.
                        Sql &= String.Format(" WHERE Codice = {0}", Me.CodStruttura)
                     End If

                     ' The delete runs inside the transaction, so a later failed insert also
                     ' restores the deleted rows.
                     StrConn = Valvano.EcDataObj.EcSqlExec(Cn, Sql, 0, Trs)

                     If StrConn.Length > 0 Then
                        Throw New Exception(StrConn)
                     End If

                     ' Layer numbers start at 1 and follow the control's list order.
                     lngCont = 1

                     ' Recupero tutti gli strati dal controllo e salvo i dati del singolo strato 
                     For Each objStrato As Strato In Me.uecStrati.Strati

                        With SqlLaod

                           ' Clears the previous layer's fields so each INSERT carries only this
                           ' layer's values.
                           .SqlLoadClear()

                           ' Leggo i valori della struttura
                           .SqlLoad("Disegno", objStrato.Materiale.CodDisegno, VariantType.String)
                           .SqlLoad("CodMaterialeNEW", objStrato.Materiale.Codice, VariantType.String)
                           ' CodMaterialeNEW stores the current material code, while CodMateriale
                           ' stores the old code matched for the Pavimenti family.
                           .SqlLoad("CodMateriale", modStratigrafia.GetOldCodStratoFromNewOne(objStrato.Materiale.Codice, modConstants.eFamStrutture.Pavimenti), VariantType.String)
                           Dim strDescOldCode As String = modStratigrafia.GetOldDescStratoFromCode(objStrato.Materiale.Codice)
                           ' An old description found for the code takes precedence; otherwise the
                           ' material's own description is saved.
                           If strDescOldCode <> "" Then
                              .SqlLoad("Descr", strDescOldCode, VariantType.String)
                           Else
                              .SqlLoad("Descr", objStrato.Materiale.Descrizione, VariantType.String)
                           End If

                           .SqlLoad("SpessoreStd", objStrato.Materiale.Spessore, VariantType.Single)
                           .SqlLoad("NormaRif", objStrato.Materiale.NormaRif, VariantType.String)
                           .SqlLoad("CodFamiglia", objStrato.Materiale.Famiglia, VariantType.Integer)
                           .SqlLoad("PassoMax", objStrato.Materiale.PassoMax, VariantType.Integer)
                           .SqlLoad("PassoMin", objStrato.Materiale.PassoMin, VariantType.Integer)
                           .SqlLoad("PassoStep", objStrato.Materiale.PassoStep, VariantType.Integer)
                           .SqlLoad("HBugna", objStrato.Materiale.HBugna, VariantType.Integer)
                           .SqlLoad("MassaVol", objStrato.Materiale.MassaVol, VariantType.Single)
                           .SqlLoad("MassaSup", objStrato.Materiale.MassaSuperficiale, VariantType.Single)
                           .SqlLoad("Conduttivita", objStrato.Materiale.Conduttivita, VariantType.Single)
                           .SqlLoad("Permeanza50", objStrato.Materiale.Perm50, VariantType.Single)
                           .SqlLoad("CapacitaTerm", objStrato.Materiale.CapacitaTermica, VariantType.Single)
                           .SqlLoad("Maggiorazione", objStrato.Materiale.PercMaggCond, VariantType.Integer)
                           .SqlLoad("Permeanza95", objStrato.Materiale.Perm95, VariantType.Single)
                           .SqlLoad("CodPannello", objStrato.Materiale.CodPannello, VariantType.String)
                           .SqlLoad("Resistenza", objStrato.Materiale.Resistenza, VariantType.Single)
                           .SqlLoad("Trasmittanza", objStrato.Materiale.Trasmittanza, VariantType.Single)
                           .SqlLoad("PathFileIMG", objStrato.Materiale.IMGPath, VariantType.String)

                           ' Devo salvare il numero di strato in quanto e caricato nella lista dal più esterno al piu interno
                           ' E' piu facile recuperarlo da qua che andarlo a calcolare dalla parte opposta
                           .SqlLoad("Strato", lngCont, VariantType.Integer)
                           ' Devo salvare lo spessore effettivo che è stato messo nella struttura e non quello standard
                           .SqlLoad("Spessore", objStrato.Spessore, VariantType.Single)

                           ' Se previsto il codice della struttura lo aggiungo in quanto nella tabella
                           ' possono entrare più strutture con lo stesso codice RIF
                           If Me.CodStruttura <> -1 Then
                              ' Without a code, the column is left out of the INSERT.
                              .SqlLoad("Codice", Me.CodStruttura, VariantType.Integer)
                           End If

                           Sql = .SqlFormatInsert(String.Format("[{0}]", Me.NomeTabStrati))

                           StrConn = Valvano.EcDataObj.EcSqlExec(Cn, Sql, 0, Trs)

                           If StrConn.Length > 0 Then
                              Throw New Exception(StrConn)
                           End If

                        End With

                        ' Advances only after a successful insert, so the numbers have no gaps.
                        lngCont += 1

                     Next

                     ' Commits only after the delete and every insert have succeeded.
                     Trs.Commit()

                  Catch ex As Exception
                     ' Undoes the delete and the inserts made so far, then passes the error on to
                     ' the outer handler, which shows it.
                     Trs.Rollback()
                     Throw ex
                  End Try

               End If

            End If

         Catch ex As Exception
            ' The message combines the resource text with the error returned by the database call.
            MsgBox(String.Format("{0}: {1}", _
                                 My.Resources.strDbErr12, _
                                 ex.Message), _
                   MsgBoxStyle.Exclamation, _
                   My.Resources.strMsgboxTitle)
         End Try

         ' Runs after the error handler, so the connection is closed whether the save succeeded or
         ' failed.
         Valvano.EcDataObj.EcObjClose(Cn)

      End If

   End Sub

#End Region

End Class
End Namespace
