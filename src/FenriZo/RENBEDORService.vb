Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

'Webverweis auf den RENBEDOR Update- und Lizenzserver (SOAP).
'Die Adresse steht in der Anwendungskonfiguration (<exe>.config, appSettings "RENBEDORServiceUrl").
<System.Diagnostics.DebuggerStepThrough(), DesignerCategory("code"), _
 WebServiceBinding(Name:="RENBEDORServiceSoap", [Namespace]:="http://tempuri.org/")> _
Public Class RENBEDORService
    Inherits SoapHttpClientProtocol

    ''' <summary>
    ''' Each new instance reads RENBEDORServiceUrl from the exe's config file on disk through
    ''' OpenExeConfiguration. An address edited while the program runs therefore applies to the next
    ''' instance, not to one that already exists. If the key is absent, Settings returns Nothing and
    ''' reading Value throws. OnlineAktivierung in frmDBEingabe creates the instance inside its Try,
    ''' so it reports this as a failed connection.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' aus der Datei gelesen, nicht aus dem beim Start geladenen Stand: so gilt eine geänderte Adresse sofort
        Me.Url = Global.System.Configuration.ConfigurationManager.OpenExeConfiguration(Global.System.Configuration.ConfigurationUserLevel.None).AppSettings.Settings("RENBEDORServiceUrl").Value
    End Sub

    ''' <summary>
    ''' Every method here follows one pattern. Invoke looks up the method of this class by the name
    ''' string, wraps the object array into a document-literal request in parameter order, and
    ''' returns the response parts as an object array. The string must equal the method's name, and
    ''' the array must list the parameters in their declared order. A SOAP fault from the server
    ''' comes back as a SoapException from Invoke, so callers need a Try.
    ''' </summary>
    <SoapDocumentMethod("http://tempuri.org/CheckSoftware", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function CheckSoftware(ByVal intProdukt As Integer) As Double
        Dim results() As Object = Me.Invoke("CheckSoftware", New Object() {intProdukt})
        Return CType(results(0), Double)
    End Function

    <SoapDocumentMethod("http://tempuri.org/UpdateProduktgruppenDaten", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function UpdateProduktgruppenDaten(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebDetail
        ' Sends the six identity fields (name, place, machine ID, licence key, registration key,
        ' Freischaltkey) in the same order as UpdateStart and CheckAppLizenz; an empty strMeldung
        ' in the answer marks success.
        Dim results() As Object = Me.Invoke("UpdateProduktgruppenDaten", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), UpdateWebDetail)
    End Function

    <SoapDocumentMethod("http://tempuri.org/UpdateStart", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function UpdateStart(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal dsClientInfo As DataSet) As UpdateStartDetail
        ' The DataSet travels as XML inside the request, so its tables and columns reach the
        ' server as the caller built them.
        Dim results() As Object = Me.Invoke("UpdateStart", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, dsClientInfo})
        ' The answer carries only strIntern, the server's key for the log entry this call opens;
        ' UpdateEnde takes a strIntern as its first argument to refer back to it.
        Return CType(results(0), UpdateStartDetail)
    End Function

    <SoapDocumentMethod("http://tempuri.org/UpdateEnde", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Sub UpdateEnde(ByVal strIntern As String, ByVal strEndeCode As String, ByVal strLogText As String)
        ' As a Sub it discards Invoke's result, but the call still waits for the server's reply
        ' and still throws on a fault or a lost connection.
        Me.Invoke("UpdateEnde", New Object() {strIntern, strEndeCode, strLogText})
    End Sub

    <SoapDocumentMethod("http://tempuri.org/CheckLicenseZusatz", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function CheckLicenseZusatz(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String) As LizenzWebDetail
        ' Unlike the other licence calls, it sends no machine ID, registration or Freischaltkey,
        ' only name, place and licence key.
        Dim results() As Object = Me.Invoke("CheckLicenseZusatz", New Object() {strName, strOrt, strLizenzkey})
        Return CType(results(0), LizenzWebDetail)
    End Function

    <SoapDocumentMethod("http://tempuri.org/ReAktivateLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function ReAktivateLicense(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String) As LizenzWebDetail
        ' frmDBEingabe.OnlineAktivierung passes its activation field as strRegistrierkey and uses
        ' only strMeldung and strFreischaltkey of the answer.
        Dim results() As Object = Me.Invoke("ReAktivateLicense", New Object() {strName, strOrt, strLizenzkey, strRegistrierkey})
        Return CType(results(0), LizenzWebDetail)
    End Function

    <SoapDocumentMethod("http://tempuri.org/CheckLizenz", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function CheckLizenz(ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As CheckLizenzDetail
        ' The two dates go first and the identity fields follow; the answer holds a date pair with
        ' the same names next to strMeldung.
        Dim results() As Object = Me.Invoke("CheckLizenz", New Object() {datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), CheckLizenzDetail)
    End Function

    <SoapDocumentMethod("http://tempuri.org/CheckAppLizenz", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function CheckAppLizenz(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As CheckAppLizenzDetail
        Dim results() As Object = Me.Invoke("CheckAppLizenz", New Object() {strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), CheckAppLizenzDetail)
    End Function

    <SoapDocumentMethod("http://tempuri.org/UpdateServerDaten", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function UpdateServerDaten(ByVal strIDProduktgruppe As String, ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebDetail
        ' Puts a product group ID and the date pair in front of the six identity fields; the data
        ' come back in UpdateWebDetail.dsServerDaten.
        Dim results() As Object = Me.Invoke("UpdateServerDaten", New Object() {strIDProduktgruppe, datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey})
        Return CType(results(0), UpdateWebDetail)
    End Function

    <SoapDocumentMethod("http://tempuri.org/UpdateWBDaten", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function UpdateWBDaten(ByVal strIDWoerterbuchProduktion As String, ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal bolKopfdaten As Boolean) As UpdateWebDetail
        ' Same order as UpdateServerDaten, but with a dictionary production ID first and the
        ' bolKopfdaten flag appended last.
        Dim results() As Object = Me.Invoke("UpdateWBDaten", New Object() {strIDWoerterbuchProduktion, datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, bolKopfdaten})
        Return CType(results(0), UpdateWebDetail)
    End Function

End Class

'Antwort der Datenabfragen: strMeldung = "" bedeutet OK
Public Structure UpdateWebDetail
    ''' <summary>
    ''' XmlSerializer fills these public fields by matching their names to the response elements, so
    ''' a renamed field in any of these structures stays at its default instead of failing. A
    ''' strMeldung missing from the reply stays Nothing, which VB compares equal to "".
    ''' </summary>
    Public strMeldung As String
    Public dsServerDaten As DataSet
End Structure

'Antwort von CheckLicenseZusatz und ReAktivateLicense
Public Structure LizenzWebDetail
    Public strMeldung As String
    Public strLizenzkeyZusatz As String
    ''' <summary>
    ''' OnlineAktivierung copies this value into the Freischaltung field only when strMeldung is
    ''' empty.
    ''' </summary>
    Public strFreischaltkey As String
End Structure

'Antwort von CheckLizenz
Public Structure CheckLizenzDetail
    Public strMeldung As String
    Public datStichdatum As Date
    Public datLetztesStichdatum As Date
End Structure

'Antwort von CheckAppLizenz
Public Structure CheckAppLizenzDetail
    Public strMeldung As String
    Public datStichdatum As Date
End Structure

'Antwort von UpdateStart: strIntern ist die Kennung des Protokolleintrags auf dem Server
Public Structure UpdateStartDetail
    Public strIntern As String
End Structure
