' Client proxy for a SOAP web service reached through WCF. ResultInfo is the reply shape of the
' update call: a success flag plus an error message, with change notification and room for reply
' elements this class does not declare. IWebService declares four operations, each in a blocking
' form and a Task-returning form that send the same message. WebServiceClient builds on
' ClientBase, so a caller creates it from an endpoint in configuration or from an explicit binding
' and address. Every call is then passed unchanged to the underlying channel.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

Namespace VolumetryService
    
    ''' <summary>
    ''' The contract name and namespace must equal those the service uses, or the reply's elements
    ''' will not map onto this class and its fields stay at their defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ResultInfo", [Namespace]:="http://schemas.datacontract.org/2004/07/GalmeriaVolumetryService")>  _
    Public Class ResultInfo
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds reply elements that have no matching member here, so they survive a round trip
        ''' through the data contract serializer. The attribute keeps it out of the
        ''' serializable-attribute based formatters.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets those formatters read older streams that lack this field.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ErrorMessageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResultField As Boolean
        
        ''' <summary>
        ''' Hidden from property grids and other designer browsing.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessage() As String
            Get
                Return Me.ErrorMessageField
            End Get
            Set
                ' Compares references, not text, so assigning an equal string held in a different
                ' instance still raises PropertyChanged.
                If (Object.ReferenceEquals(Me.ErrorMessageField, value) <> true) Then
                    Me.ErrorMessageField = value
                    Me.RaisePropertyChanged("ErrorMessage")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Result() As Boolean
            Get
                Return Me.ResultField
            End Get
            Set
                ' Compares by value: setting False to True raises the event, while setting True
                ' again does not.
                If (Me.ResultField.Equals(value) <> true) Then
                    Me.ResultField = value
                    Me.RaisePropertyChanged("Result")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the handler first means a handler removed on another thread between the test
            ' and the call cannot cause a null invocation.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<summary>
    '''Synchronous and asynchronous interface to operations of the web service.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="VolumetryService.IWebService")>  _
    Public Interface IWebService
        
        ''' <summary>
        ''' The blocking and Task forms share one Action and ReplyAction, so WCF treats them as a
        ''' single operation and the service receives the same message from either. These strings
        ''' must match the service's own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebService/GetProductName", ReplyAction:="http://tempuri.org/IWebService/GetProductNameResponse")>  _
        Function GetProductName(ByVal barCode As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebService/GetProductName", ReplyAction:="http://tempuri.org/IWebService/GetProductNameResponse")>  _
        Function GetProductNameAsync(ByVal barCode As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Parameter names become element names in the request, so renaming them changes the
        ''' message the service receives. The reply's Result and ErrorMessage come back in
        ''' ResultInfo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebService/UpdateValues", ReplyAction:="http://tempuri.org/IWebService/UpdateValuesResponse")>  _
        Function UpdateValues(ByVal length As Decimal, ByVal width As Decimal, ByVal depth As Decimal, ByVal weight As Decimal, ByVal barCode As String, ByVal handleCode As String, ByVal packageType As String) As ResultInfo
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebService/UpdateValues", ReplyAction:="http://tempuri.org/IWebService/UpdateValuesResponse")>  _
        Function UpdateValuesAsync(ByVal length As Decimal, ByVal width As Decimal, ByVal depth As Decimal, ByVal weight As Decimal, ByVal barCode As String, ByVal handleCode As String, ByVal packageType As String) As System.Threading.Tasks.Task(Of ResultInfo)
        
        ''' <summary>
        ''' The reply is a string array deserialized from the response body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebService/GetHandleCodes", ReplyAction:="http://tempuri.org/IWebService/GetHandleCodesResponse")>  _
        Function GetHandleCodes(ByVal barCode As String) As String()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebService/GetHandleCodes", ReplyAction:="http://tempuri.org/IWebService/GetHandleCodesResponse")>  _
        Function GetHandleCodesAsync(ByVal barCode As String) As System.Threading.Tasks.Task(Of String())
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebService/GetPackagingTypes", ReplyAction:="http://tempuri.org/IWebService/GetPackagingTypesResponse")>  _
        Function GetPackagingTypes(ByVal barCode As String) As String()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebService/GetPackagingTypes", ReplyAction:="http://tempuri.org/IWebService/GetPackagingTypesResponse")>  _
        Function GetPackagingTypesAsync(ByVal barCode As String) As System.Threading.Tasks.Task(Of String())
    End Interface
    
    '''<summary>
    '''Web Service client.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class WebServiceClient
        Inherits System.ServiceModel.ClientBase(Of WindowsApplication1.VolumetryService.IWebService)
        Implements WindowsApplication1.VolumetryService.IWebService
        
        '''<summary>
        '''Initializes a new instance of the [WebServiceClient] class.
        '''</summary>
        Public Sub New()
            ' Uses the single endpoint in configuration whose contract matches the
            ' ConfigurationName on IWebService. ClientBase throws if no such endpoint exists, or
            ' if more than one matches.
            MyBase.New
        End Sub
        
        '''<summary>
        '''Initializes a new instance of the [WebServiceClient] class.
        '''</summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' Picks the endpoint element whose name equals endpointConfigurationName.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        '''<summary>
        '''Initializes a new instance of the [WebServiceClient] class.
        '''</summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' Takes the binding from the named endpoint but sends to the given address instead of
            ' the configured one.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        '''<summary>
        '''Initializes a new instance of the [WebServiceClient] class.
        '''</summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        '''<summary>
        '''Initializes a new instance of the [WebServiceClient] class.
        '''</summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Needs no configuration at all; the binding and address fully define the connection.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        Public Function GetProductName(ByVal barCode As String) As String Implements WindowsApplication1.VolumetryService.IWebService.GetProductName
            ' Channel comes from ClientBase, which opens the client on first use. Once the channel
            ' has faulted, later calls through this client fail, so a new client is needed.
            Return MyBase.Channel.GetProductName(barCode)
        End Function
        
        Public Function GetProductNameAsync(ByVal barCode As String) As System.Threading.Tasks.Task(Of String) Implements WindowsApplication1.VolumetryService.IWebService.GetProductNameAsync
            ' The task completes with the reply, or faults with the exception the call would have
            ' thrown.
            Return MyBase.Channel.GetProductNameAsync(barCode)
        End Function
        
        Public Function UpdateValues(ByVal length As Decimal, ByVal width As Decimal, ByVal depth As Decimal, ByVal weight As Decimal, ByVal barCode As String, ByVal handleCode As String, ByVal packageType As String) As WindowsApplication1.VolumetryService.ResultInfo Implements WindowsApplication1.VolumetryService.IWebService.UpdateValues
            Return MyBase.Channel.UpdateValues(length, width, depth, weight, barCode, handleCode, packageType)
        End Function
        
        Public Function UpdateValuesAsync(ByVal length As Decimal, ByVal width As Decimal, ByVal depth As Decimal, ByVal weight As Decimal, ByVal barCode As String, ByVal handleCode As String, ByVal packageType As String) As System.Threading.Tasks.Task(Of WindowsApplication1.VolumetryService.ResultInfo) Implements WindowsApplication1.VolumetryService.IWebService.UpdateValuesAsync
            ' Arguments pass through in the same order as the blocking form.
            Return MyBase.Channel.UpdateValuesAsync(length, width, depth, weight, barCode, handleCode, packageType)
        End Function
        
        Public Function GetHandleCodes(ByVal barCode As String) As String() Implements WindowsApplication1.VolumetryService.IWebService.GetHandleCodes
            Return MyBase.Channel.GetHandleCodes(barCode)
        End Function
        
        Public Function GetHandleCodesAsync(ByVal barCode As String) As System.Threading.Tasks.Task(Of String()) Implements WindowsApplication1.VolumetryService.IWebService.GetHandleCodesAsync
            Return MyBase.Channel.GetHandleCodesAsync(barCode)
        End Function
        
        Public Function GetPackagingTypes(ByVal barCode As String) As String() Implements WindowsApplication1.VolumetryService.IWebService.GetPackagingTypes
            ' Like GetHandleCodes, a barcode goes out and a string array comes back.
            Return MyBase.Channel.GetPackagingTypes(barCode)
        End Function
        
        Public Function GetPackagingTypesAsync(ByVal barCode As String) As System.Threading.Tasks.Task(Of String()) Implements WindowsApplication1.VolumetryService.IWebService.GetPackagingTypesAsync
            Return MyBase.Channel.GetPackagingTypesAsync(barCode)
        End Function
    End Class
End Namespace
