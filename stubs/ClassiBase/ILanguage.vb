' Stand-in: sostituto della libreria di base ClassiBase del produttore, con i soli membri chiamati.

'Chi implementa ILanguage aggiorna i propri testi dalla lingua data
Public Interface ILanguage
    Sub UpdateLanguage(ByVal Lang As cLanguage)
End Interface
