Imports AddinExpress.MSO
Imports LogicNP.CryptoLicensing
Imports Newtonsoft.Json
Imports System.Security.Cryptography

Namespace weltaTro
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Codigo Relativo a ribbon"
#End Region
End Class
End Namespace
