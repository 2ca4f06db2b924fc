' Acts as a client proxy for a remote SOAP service. Each public Function puts its arguments into
' an Object array in declared order, passes that array with the operation name to the inherited
' Invoke, and casts the first returned element to its own return type. Every operation comes in
' three forms: a blocking call, and a Begin/End pair built on BeginInvoke and EndInvoke. Each pair
' reuses the SOAP metadata attached to the blocking method of the same name. The only state is
' what the base class holds, mainly Url, which the constructor reads from the program's config
' file. Each End method must receive the IAsyncResult that its own Begin method returned.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace P3SystemWS2
    
    ''' <summary>
    ''' The binding name and namespace must match those in the service description, because the base
    ''' class builds every request with them. DebuggerStepThrough makes the debugger step over these
    ''' members. DesignerCategory("code") keeps Visual Studio from opening the class in the
    ''' component designer.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="P3SystemSoap", [Namespace]:="http://tempuri.org/P3SystemWS/P3System"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class P3System
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The config file is opened on every construction, so creating many instances repeats that
        ''' read. If the key is absent, the Settings indexer yields Nothing, reading Value throws a
        ''' NullReferenceException, and no instance is produced.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Each call goes to whatever Url holds at the time it is made, so callers may assign
            ' another address after construction. Invoke also obeys the Timeout property, which is
            ' 100000 ms unless it is changed. The setting is read from the program's config file:
            ' under Mono, MyBase.New hands AppSettings over to System.Web, which no longer sees it.
            Me.Url = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None).AppSettings.Settings("p3_gui.P3SystemWS2.P3System").Value
        End Sub
        
        ''' <summary>
        ''' The first string is sent as the SOAPAction header. With Literal use and Wrapped style,
        ''' the request body is one element named after the operation in RequestNamespace, with one
        ''' child per parameter named exactly as the parameter is here. Renaming a parameter, or
        ''' changing its case, therefore changes the message the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/InitialRegistration", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InitialRegistration(ByVal sOrderNumber As String, ByVal MachineName As String, ByVal OSVersion As String, ByVal UserDomain As String, ByVal UserInteractive As String, ByVal UserName As String, ByVal SysVersion As String, ByVal AddSeat As Boolean, ByVal P3Token As String) As String
            ' Invoke pairs the values with the method's parameter metadata by position, so the
            ' array must list them in parameter order. The string must be the name of the
            ' attributed method in this class, because Invoke looks up that metadata by name.
            ' AddSeat is sent as an XML boolean.
            Dim results() As Object = Me.Invoke("InitialRegistration", New Object() {sOrderNumber, MachineName, OSVersion, UserDomain, UserInteractive, UserName, SysVersion, AddSeat, P3Token})
            ' results(0) holds the return value. For a String result, Nothing stays Nothing, so
            ' callers may receive Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking and returns at once. The callback runs when the
        ''' call completes or fails, and asyncState comes back as the IAsyncResult's AsyncState so
        ''' that a shared callback can tell calls apart.
        ''' </summary>
        Public Function BeginInitialRegistration(ByVal sOrderNumber As String, ByVal MachineName As String, ByVal OSVersion As String, ByVal UserDomain As String, ByVal UserInteractive As String, ByVal UserName As String, ByVal SysVersion As String, ByVal AddSeat As Boolean, ByVal P3Token As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' BeginInvoke takes its SOAP metadata from InitialRegistration above, so this string
            ' and the argument order must stay in step with that method.
            Return Me.BeginInvoke("InitialRegistration", New Object() {sOrderNumber, MachineName, OSVersion, UserDomain, UserInteractive, UserName, SysVersion, AddSeat, P3Token}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must be given the IAsyncResult returned by BeginInitialRegistration. If the call is
        ''' still running, it blocks until the reply arrives.
        ''' </summary>
        Public Function EndInitialRegistration(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke rethrows any failure of the request here, such as a SoapException for a
            ' server fault or a WebException for a transport error or timeout. This is therefore
            ' where an asynchronous caller has to catch errors.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Uses the same binding settings as InitialRegistration. The body element is named
        ''' GenerateClientSerialNumber and has one child per parameter, with sD as the last one.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GenerateClientSerialNumber", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GenerateClientSerialNumber(ByVal sOrderNumber As String, ByVal MachineName As String, ByVal OSVersion As String, ByVal UserDomain As String, ByVal UserInteractive As String, ByVal UserName As String, ByVal SysVersion As String, ByVal P3Token As String, ByVal sD As String) As String
            ' Unlike InitialRegistration, this sends no AddSeat, and P3Token comes before sD. All
            ' nine values are Strings, so swapping two of them still compiles and only the server
            ' can notice.
            Dim results() As Object = Me.Invoke("GenerateClientSerialNumber", New Object() {sOrderNumber, MachineName, OSVersion, UserDomain, UserInteractive, UserName, SysVersion, P3Token, sD})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The asynchronous form takes the same nine values as GenerateClientSerialNumber, followed
        ''' by callback and asyncState.
        ''' </summary>
        Public Function BeginGenerateClientSerialNumber(ByVal sOrderNumber As String, ByVal MachineName As String, ByVal OSVersion As String, ByVal UserDomain As String, ByVal UserInteractive As String, ByVal UserName As String, ByVal SysVersion As String, ByVal P3Token As String, ByVal sD As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The values must appear in the same order as in GenerateClientSerialNumber, whose
            ' attribute supplies the message layout for this call.
            Return Me.BeginInvoke("GenerateClientSerialNumber", New Object() {sOrderNumber, MachineName, OSVersion, UserDomain, UserInteractive, UserName, SysVersion, P3Token, sD}, callback, asyncState)
        End Function
        
        Public Function EndGenerateClientSerialNumber(ByVal asyncResult As System.IAsyncResult) As String
            ' results(0) holds the String reply. A server fault surfaces here as an exception,
            ' never as a return value.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This operation carries fifteen parameters. site_id is the only one that is not a String
        ''' and is sent as an XML int; every other value, including UserInteractive, is sent as
        ''' text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/LogError", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogError(ByVal co_id As String, ByVal site_id As Integer, ByVal sEXMessage As String, ByVal sEXToString As String, ByVal sEXSource As String, ByVal sSource As String, ByVal sData As String, ByVal P3Version As String, ByVal MachineName As String, ByVal OSVersion As String, ByVal UserDomain As String, ByVal UserInteractive As String, ByVal UserName As String, ByVal SysVersion As String, ByVal UserComment As String) As String
            ' With fifteen positional values, a misplaced String still compiles, so this order
            ' must match the parameter list exactly. If this call is used to report an exception,
            ' a failure of the call itself throws a new exception back to the caller.
            Dim results() As Object = Me.Invoke("LogError", New Object() {co_id, site_id, sEXMessage, sEXToString, sEXSource, sSource, sData, P3Version, MachineName, OSVersion, UserDomain, UserInteractive, UserName, SysVersion, UserComment})
            ' The String reply is passed back unchanged, so its content is decided by the service.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Lets the caller send an error report and carry on without waiting for the service to
        ''' reply.
        ''' </summary>
        Public Function BeginLogError(ByVal co_id As String, ByVal site_id As Integer, ByVal sEXMessage As String, ByVal sEXToString As String, ByVal sEXSource As String, ByVal sSource As String, ByVal sData As String, ByVal P3Version As String, ByVal MachineName As String, ByVal OSVersion As String, ByVal UserDomain As String, ByVal UserInteractive As String, ByVal UserName As String, ByVal SysVersion As String, ByVal UserComment As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same fifteen values in the same order as LogError, plus callback and
            ' asyncState.
            Return Me.BeginInvoke("LogError", New Object() {co_id, site_id, sEXMessage, sEXToString, sEXSource, sSource, sData, P3Version, MachineName, OSVersion, UserDomain, UserInteractive, UserName, SysVersion, UserComment}, callback, asyncState)
        End Function
        
        Public Function EndLogError(ByVal asyncResult As System.IAsyncResult) As String
            ' Any failure of the asynchronous report is thrown here, so the callback must call
            ' EndLogError inside its own error handling.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Takes a single identifier and returns the service's Boolean answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/IsClientDueForBackup", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsClientDueForBackup(ByVal sCOID As String) As Boolean
            ' The single argument still goes inside an array, because Invoke always takes an
            ' Object array.
            Dim results() As Object = Me.Invoke("IsClientDueForBackup", New Object() {sCOID})
            ' If results(0) were Nothing, CType would turn it into False rather than throw, so a
            ' missing value would read the same as a real False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The asynchronous form of IsClientDueForBackup; the reply is read with
        ''' EndIsClientDueForBackup.
        ''' </summary>
        Public Function BeginIsClientDueForBackup(ByVal sCOID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("IsClientDueForBackup", New Object() {sCOID}, callback, asyncState)
        End Function
        
        Public Function EndIsClientDueForBackup(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Sends an entire DataSet in one request. A DataSet is serialized together with its
        ''' schema, so the message grows with the rows sent and must still complete within Timeout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/ReceiveBackupDataset", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceiveBackupDataset(ByVal sCOID As String, ByVal bDataset As System.Data.DataSet) As Boolean
            ' sCOID comes before bDataset, matching the parameter order that Invoke reads from
            ' this method's metadata.
            Dim results() As Object = Me.Invoke("ReceiveBackupDataset", New Object() {sCOID, bDataset})
            ' Returns the service's Boolean reply; as elsewhere, Nothing would become False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginReceiveBackupDataset(ByVal sCOID As String, ByVal bDataset As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The DataSet is serialized when the request is written, so the caller should not
            ' change it while the call is in progress.
            Return Me.BeginInvoke("ReceiveBackupDataset", New Object() {sCOID, bDataset}, callback, asyncState)
        End Function
        
        Public Function EndReceiveBackupDataset(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Returns an Integer from the service. Its unit is not defined by this code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GetBackupSleepTime", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBackupSleepTime(ByVal sCOID As String) As Integer
            Dim results() As Object = Me.Invoke("GetBackupSleepTime", New Object() {sCOID})
            ' CType turns Nothing into 0, so a missing value would read as a sleep time of zero.
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginGetBackupSleepTime(ByVal sCOID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetBackupSleepTime", New Object() {sCOID}, callback, asyncState)
        End Function
        
        Public Function EndGetBackupSleepTime(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Returns a DataSet built from the reply's XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GetRecentBackups", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRecentBackups(ByVal sCOID As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetRecentBackups", New Object() {sCOID})
            ' The DataSet may be Nothing if the reply carries none, so callers should check it
            ' before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetRecentBackups(ByVal sCOID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetRecentBackups", New Object() {sCOID}, callback, asyncState)
        End Function
        
        Public Function EndGetRecentBackups(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Returns the service's Boolean answer for one identifier.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/OffsiteGUARDSubscriber", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OffsiteGUARDSubscriber(ByVal sCOID As String) As Boolean
            Dim results() As Object = Me.Invoke("OffsiteGUARDSubscriber", New Object() {sCOID})
            ' As with the other Boolean results, Nothing would become False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginOffsiteGUARDSubscriber(ByVal sCOID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("OffsiteGUARDSubscriber", New Object() {sCOID}, callback, asyncState)
        End Function
        
        Public Function EndOffsiteGUARDSubscriber(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Returns an Integer for one identifier; Nothing would become 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GetUnitCapacity", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUnitCapacity(ByVal sCOID As String) As Integer
            Dim results() As Object = Me.Invoke("GetUnitCapacity", New Object() {sCOID})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginGetUnitCapacity(ByVal sCOID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUnitCapacity", New Object() {sCOID}, callback, asyncState)
        End Function
        
        Public Function EndGetUnitCapacity(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Takes no parameters, so the wrapped request element has no children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GetShoppingCatalog", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetShoppingCatalog() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, because its upper bound is -1. Invoke
            ' still needs an array here, not Nothing.
            Dim results() As Object = Me.Invoke("GetShoppingCatalog", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetShoppingCatalog(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same empty argument array as GetShoppingCatalog.
            Return Me.BeginInvoke("GetShoppingCatalog", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetShoppingCatalog(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The parameter is spelled sCoID here, unlike sCOID elsewhere. Element names come from
        ''' parameter names and XML is case-sensitive, so this spelling must match what the service
        ''' expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GetShoppingCatalog2", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetShoppingCatalog2(ByVal sCoID As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetShoppingCatalog2", New Object() {sCoID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetShoppingCatalog2(ByVal sCoID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetShoppingCatalog2", New Object() {sCoID}, callback, asyncState)
        End Function
        
        Public Function EndGetShoppingCatalog2(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Returns a DataSet for one identifier; it may be Nothing, as with the other DataSet
        ''' results.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GetScreeningProviders", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScreeningProviders(ByVal sCOID As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetScreeningProviders", New Object() {sCOID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetScreeningProviders(ByVal sCOID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetScreeningProviders", New Object() {sCOID}, callback, asyncState)
        End Function
        
        Public Function EndGetScreeningProviders(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Keyed by sProviderID rather than a company identifier, so its value must come from the
        ''' caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GetProviderReportTypes", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProviderReportTypes(ByVal sProviderID As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetProviderReportTypes", New Object() {sProviderID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetProviderReportTypes(ByVal sProviderID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetProviderReportTypes", New Object() {sProviderID}, callback, asyncState)
        End Function
        
        Public Function EndGetProviderReportTypes(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Sends two Strings, sProviderID then sCMD. They share a type, so swapping them would
        ''' compile but change the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/GetScreeningProviderURL", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScreeningProviderURL(ByVal sProviderID As String, ByVal sCMD As String) As String
            Dim results() As Object = Me.Invoke("GetScreeningProviderURL", New Object() {sProviderID, sCMD})
            ' The URL arrives as a String, and Nothing stays Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetScreeningProviderURL(ByVal sProviderID As String, ByVal sCMD As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetScreeningProviderURL", New Object() {sProviderID, sCMD}, callback, asyncState)
        End Function
        
        Public Function EndGetScreeningProviderURL(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The argument list resembles InitialRegistration's, but it starts with CoID instead of
        ''' sOrderNumber and inserts IPAddress before P3Token.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/UpdateClientStats", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateClientStats(ByVal CoID As String, ByVal MachineName As String, ByVal OSVersion As String, ByVal UserDomain As String, ByVal UserInteractive As String, ByVal UserName As String, ByVal SysVersion As String, ByVal AddSeat As Boolean, ByVal IPAddress As String, ByVal P3Token As String) As Boolean
            ' Ten values are sent by position. AddSeat is the only non-String value, and it sits
            ' between SysVersion and IPAddress.
            Dim results() As Object = Me.Invoke("UpdateClientStats", New Object() {CoID, MachineName, OSVersion, UserDomain, UserInteractive, UserName, SysVersion, AddSeat, IPAddress, P3Token})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUpdateClientStats(ByVal CoID As String, ByVal MachineName As String, ByVal OSVersion As String, ByVal UserDomain As String, ByVal UserInteractive As String, ByVal UserName As String, ByVal SysVersion As String, ByVal AddSeat As Boolean, ByVal IPAddress As String, ByVal P3Token As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Must keep the same ten values in the same order as UpdateClientStats.
            Return Me.BeginInvoke("UpdateClientStats", New Object() {CoID, MachineName, OSVersion, UserDomain, UserInteractive, UserName, SysVersion, AddSeat, IPAddress, P3Token}, callback, asyncState)
        End Function
        
        Public Function EndUpdateClientStats(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Sends four Strings and returns a Boolean. CoID, sInstalledVersion, IPAddress and P3Token
        ''' must stay in this order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/P3SystemWS/P3System/NewVersionAvailable", RequestNamespace:="http://tempuri.org/P3SystemWS/P3System", ResponseNamespace:="http://tempuri.org/P3SystemWS/P3System", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NewVersionAvailable(ByVal CoID As String, ByVal sInstalledVersion As String, ByVal IPAddress As String, ByVal P3Token As String) As Boolean
            Dim results() As Object = Me.Invoke("NewVersionAvailable", New Object() {CoID, sInstalledVersion, IPAddress, P3Token})
            ' If results(0) were Nothing, CType would give False, which reads as no new version.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginNewVersionAvailable(ByVal CoID As String, ByVal sInstalledVersion As String, ByVal IPAddress As String, ByVal P3Token As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The asynchronous form passes the same four values, followed by callback and
            ' asyncState.
            Return Me.BeginInvoke("NewVersionAvailable", New Object() {CoID, sInstalledVersion, IPAddress, P3Token}, callback, asyncState)
        End Function
        
        Public Function EndNewVersionAvailable(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' EndInvoke rethrows any request failure here before the Boolean is read.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
    End Class
    
End Namespace
