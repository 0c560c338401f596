Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Stampe
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EcArch.Stampe", GetType(Stampe).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;span xmlns=&quot;http://www.w3.org/1999/xhtml&quot; class=&quot;auto-style2&quot;&gt;&amp;nbsp;&lt;br /&gt;
        '''Struttura relativa al computo metrico estimativo conclusivo &lt;strong&gt;: Modello: &lt;/strong&gt; &lt;i&gt;[ModelloName]&lt;/i&gt; &lt;strong&gt;- Codice [TipoNumerazione]: &lt;/strong&gt; &lt;i&gt;[ModelloCod]&lt;/i&gt; &lt;strong&gt;- [TipoData]:&lt;/strong&gt; &lt;i&gt;[ModelloDate]&lt;/i&gt; &lt;strong&gt;- Validità: &lt;/strong&gt; &lt;i&gt;[ModelloValidita]&lt;/i&gt;&lt;br /&gt;
        '''&lt;/span&gt;.
        '''</summary>
        Friend Shared ReadOnly Property rpt0000_intGen() As String
            Get
                Return ResourceManager.GetString("rpt0000_intGen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;span xmlns=&quot;http://www.w3.org/1999/xhtml&quot;&gt;&lt;b&gt;La struttura è formata da n&amp;nbsp;(&lt;i&gt;[TotalRecords]&lt;/i&gt;) elementi che costituiscono &lt;i&gt;[TotalDitte]&lt;/i&gt;&amp;nbsp;produttori diversi per un valore complessivo stimato di &lt;i&gt;&lt;i&gt;[importoComplessivo]&lt;/i&gt;&lt;/i&gt;&lt;/b&gt;&lt;br /&gt;
        '''&lt;/span&gt;.
        '''</summary>
        Friend Shared ReadOnly Property rpt01_intDet() As String
            Get
                Return ResourceManager.GetString("rpt01_intDet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;span xmlns=&quot;http://www.w3.org/1999/xhtml&quot;&gt;Fornitore [nrtec]: [nome] (&lt;i&gt;[citta]&lt;/i&gt;, &lt;i&gt;[provincia] &lt;/i&gt;) - Contatto: &lt;i&gt;[contatto]&lt;/i&gt;&lt;br /&gt;
        '''Tel.: &lt;i&gt;[tel]&lt;/i&gt;&lt;br /&gt;
        '''&lt;/span&gt;.
        '''</summary>
        Friend Shared ReadOnly Property rpt01a_intDetDitta() As String
            Get
                Return ResourceManager.GetString("rpt01a_intDetDitta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;td class=&quot;borderCell&quot; style=&quot;width: 7%&quot;&gt;&lt;div class=&quot;foglio1_th_cella style=&quot;text-align: center&quot;&gt;[prog]&lt;/div&gt;
        '''		&lt;/td&gt;
        '''		&lt;td style=&quot;width: 90%&quot; class=&quot;auto-style3&quot;&gt;
        '''			&lt;div class=&quot;foglio01_td_cella &quot;&gt;&lt;strong&gt;[cod]&amp;nbsp;- [nome]&lt;/strong&gt;&lt;/div&gt;
        '''			[desc]
        '''		&lt;/td&gt;
        '''		&lt;td style=&quot;width: 13%; text-align: right; &quot;&gt;
        '''			&lt;div class=&quot;foglio1_td_cella &quot;&gt;[totale]&lt;/div&gt;
        '''		&lt;/td&gt;.
        '''</summary>
        Friend Shared ReadOnly Property rpt02_rowDetElemento() As String
            Get
                Return ResourceManager.GetString("rpt02_rowDetElemento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;tr id=&quot;CLS_&lt;br /&gt;
        '''ODL_DOC_INFO&quot;&gt;
        '''		&lt;td colspan=&quot;4&quot; class=&quot;foglio1_td_gruppo&quot; style=&quot;width: 100%&quot;&gt;[cod] — [nome]&lt;/td&gt;
        '''	&lt;/tr&gt;.
        '''</summary>
        Friend Shared ReadOnly Property rpt02_rowDetGruppo() As String
            Get
                Return ResourceManager.GetString("rpt02_rowDetGruppo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;span xmlns=&quot;http://www.w3.org/1999/xhtml&quot; class=&quot;auto-style2&quot;&gt;&lt;strong&gt;&lt;strong&gt;&lt;u&gt;PRODUTTORE [n](&lt;/u&gt;&lt;/strong&gt; &lt;i&gt;[nrtec] [ditta]&lt;/i&gt; &lt;strong&gt;&lt;u&gt;) - Contatto: &lt;i&gt;[contatto]&lt;/i&gt; - Tel.: &lt;i&gt;[tel]&lt;/i&gt;&lt;/u&gt;&lt;/strong&gt;&lt;/strong&gt;&lt;br /&gt;
        '''		&lt;/span&gt;.
        '''</summary>
        Friend Shared ReadOnly Property rpt02a_rowDetDitta() As String
            Get
                Return ResourceManager.GetString("rpt02a_rowDetDitta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;span xmlns=&quot;http://www.w3.org/1999/xhtml&quot; class=&quot;auto-style2&quot;&gt;&lt;strong&gt;&lt;u&gt;NOTA [n]: &lt;/u&gt;&lt;/strong&gt;&lt;br /&gt;
        '''&lt;i&gt;[nota]&lt;/i&gt;
        '''&lt;/span&gt;.
        '''</summary>
        Friend Shared ReadOnly Property rpt03_noteDet() As String
            Get
                Return ResourceManager.GetString("rpt03_noteDet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a &lt;div xmlns=&quot;http://www.w3.org/1999/xhtml&quot;&gt;
        '''    &lt;strong&gt;&lt;u&gt;IMMAGINE [n]: &lt;/u&gt;&lt;/strong&gt;&lt;br /&gt;
        '''  &lt;/div&gt;
        '''  &lt;img src=&quot;[urlimmagine]&quot; style=&quot;width:30%&quot; /&gt;&lt;br /&gt;
        '''  &lt;i&gt;&lt;u&gt;Descrizione:&lt;/u&gt;&lt;/i&gt; [desc]&lt;br /&gt;
        '''  &lt;i&gt;&lt;u&gt;Fonte:&lt;/u&gt;&lt;/i&gt; [fonte]&lt;br /&gt;
        '''  &lt;i&gt;&lt;u&gt;Note:&lt;/u&gt;&lt;/i&gt; [note]&lt;br /&gt;
        '''  .
        '''</summary>
        Friend Shared ReadOnly Property rpt04_imgDet() As String
            Get
                Return ResourceManager.GetString("rpt04_imgDet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property rpt9999_chiusura() As String
            Get
                Return ResourceManager.GetString("rpt9999_chiusura", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
