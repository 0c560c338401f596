Option Strict On
Option Explicit On

Namespace My.Resources
    
    Partial Friend Module Resources
        
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Kg/H.
        '''</summary>
        Friend ReadOnly Property strUM_kg_h() As String
            Get
                Return ResourceManager.GetString("strUM_kg_h", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Pa.
        '''</summary>
        Friend ReadOnly Property strUM_Pa() As String
            Get
                Return ResourceManager.GetString("strUM_Pa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Litri/Min.
        '''</summary>
        Friend ReadOnly Property strUMLitriMin() As String
            Get
                Return ResourceManager.GetString("strUMLitriMin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Litri/Ora.
        '''</summary>
        Friend ReadOnly Property strUMLitriOra() As String
            Get
                Return ResourceManager.GetString("strUMLitriOra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Litri/Sec..
        '''</summary>
        Friend ReadOnly Property strUMLitriSec() As String
            Get
                Return ResourceManager.GetString("strUMLitriSec", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a m.
        '''</summary>
        Friend ReadOnly Property strUMMetri() As String
            Get
                Return ResourceManager.GetString("strUMMetri", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a m³/h.
        '''</summary>
        Friend ReadOnly Property strUMMetriCubiOra() As String
            Get
                Return ResourceManager.GetString("strUMMetriCubiOra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Operazione completata con warning!
        '''Non tutti i collegamenti sono stati aggiornati..
        '''</summary>
        Friend ReadOnly Property strUpdateLinksErr01() As String
            Get
                Return ResourceManager.GetString("strUpdateLinksErr01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a La struttura è stata aggiornata correttamente..
        '''</summary>
        Friend ReadOnly Property strUpdateLinksOK() As String
            Get
                Return ResourceManager.GetString("strUpdateLinksOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Utente.
        '''</summary>
        Friend ReadOnly Property strUtente() As String
            Get
                Return ResourceManager.GetString("strUtente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a UtenteEC.
        '''</summary>
        Friend ReadOnly Property strUtenteEC() As String
            Get
                Return ResourceManager.GetString("strUtenteEC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valore.
        '''</summary>
        Friend ReadOnly Property strValore() As String
            Get
                Return ResourceManager.GetString("strValore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ecodomus Architetture v.
        '''</summary>
        Friend ReadOnly Property strVersArch() As String
            Get
                Return ResourceManager.GetString("strVersArch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a v.
        '''</summary>
        Friend ReadOnly Property strVersArchSTR() As String
            Get
                Return ResourceManager.GetString("strVersArchSTR", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Visualizza la videopillola su &apos;true-digital-environments&apos; (apertura di un browser).
        '''</summary>
        Friend ReadOnly Property strVideoPillsDescPrefix() As String
            Get
                Return ResourceManager.GetString("strVideoPillsDescPrefix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Warning!.
        '''</summary>
        Friend ReadOnly Property strWarning() As String
            Get
                Return ResourceManager.GetString("strWarning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a elementi trovati da eliminare..
        '''</summary>
        Friend ReadOnly Property strWindowWarning03() As String
            Get
                Return ResourceManager.GetString("strWindowWarning03", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ottimizza il database.
        '''</summary>
        Friend ReadOnly Property strWindowWarning04() As String
            Get
                Return ResourceManager.GetString("strWindowWarning04", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Verticale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Verticale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property VetroDoppio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VetroDoppio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property VetroSingolo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VetroSingolo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property VetroTriplo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VetroTriplo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property videopillole16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("videopillole16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property web_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("web_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
