' Contract for certification data: an ID plus its eokinfo, handed to GetCertificationCode when a
' signing code is requested.
Option Explicit On

Imports System.Xml.Serialization

Namespace SLSPDatabanking
    Public Interface ICertificationData
        Property ID As String
        Property EokInfo As eokinfo
    End Interface
End Namespace
