''' <summary>
''' Holds application-wide values: a shared login form reference that any code may set or read, plus
''' fixed product, support-contact, manual-path, release, version and build constants.
''' </summary>
Public Class RisorseGlobali

    Public Shared Property frmLogIn As Form

    Public Const ID_PRODOTTO = "11"
    Public Const TELEFONO_ASSISTENZA = "0123456789"
    Public Const NOME_ASSISTENZA = "MISANOR"
    Public Const MAIL_ASSISTENZA = "segreteria@misanor.example"
    Public Const URL_SUGGERIMENTI = "http://misanor.example/index.php?option=com_resource&view=article&article=19143&Itemid=353"
    Public Const MANUALE_OPERATIVO = "Documents\Manuale_operativo_LeggiDatiTARES.pdf"

    Public Const RELEASE = 4
    Public Const VERSIONE = 1
    Public Const BUILD = 15

End Class
