' Client side of one remote call: it sends a document string with subscription, application and
' language settings, and gets back an array of scored phrases. A caller fills an
' ExtractionRequest, wraps it in GetExtractionRequest and passes it to
' DBIXServiceClient.GetExtraction or GetExtractionAsync. The channel serializes it with the data
' contract serializer, and the reply arrives as a GetExtractionResponse whose ExtractionResult
' holds KeyPhrase items. Each data class keeps unknown incoming elements in ExtensionData so they
' survive a round trip. Each also raises PropertyChanged from a setter only when the value changes
' under the comparison that setter uses.
Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace aldavikService
    
    ''' <summary>
    ''' Request payload. The contract Name and Namespace, not the class name, decide the XML element
    ''' names, so both must match what the service expects or its fields arrive empty.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="ExtractionRequest", [Namespace]:="http://schemas.datacontract.org/2004/07/DBIXS" & _
        "vcWebRole"), _
     System.SerializableAttribute()> _
    Public Class ExtractionRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged


        ''' <summary>
        ''' Excluded from the Serializable-based formatters, which would otherwise try to persist
        ''' the opaque extension object; the data contract serializer fills it through ExtensionData
        ''' instead.
        ''' </summary>
        <System.NonSerializedAttribute()> _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' OptionalField lets the Serializable-based formatters read older streams that lack this
        ''' field, leaving it Nothing instead of failing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private ApplicationIDField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private LanguageIDField As Integer

        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private NumberOfPhrasesToReturnField As Integer

        ''' <summary>
        ''' Unlike the three fields above, this field and the next carry no OptionalField, so those
        ''' formatters treat them as always present.
        ''' </summary>
        Private SubscriptionIDField As String

        Private XTractionDocumentField As String


        ''' <summary>
        ''' Holds elements in an incoming message that match no member here, and writes them back on
        ''' the next serialization, so a newer service's extra data is not lost.
        ''' </summary>
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property ApplicationID() As String
            Get
                Return Me.ApplicationIDField
            End Get
            Set(value As String)
                ' Strings compare by reference here, so assigning an equal string held in a
                ' different instance still raises PropertyChanged; assigning the same instance or
                ' Nothing over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.ApplicationIDField, value) <> True) Then
                    Me.ApplicationIDField = value
                    Me.RaisePropertyChanged("ApplicationID")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property LanguageID() As Integer
            Get
                Return Me.LanguageIDField
            End Get
            Set(value As Integer)
                ' Integer Equals compares values, so re-assigning the current number, for example
                ' 3 over 3, raises no event.
                If (Me.LanguageIDField.Equals(value) <> True) Then
                    Me.LanguageIDField = value
                    Me.RaisePropertyChanged("LanguageID")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property NumberOfPhrasesToReturn() As Integer
            Get
                Return Me.NumberOfPhrasesToReturnField
            End Get
            Set(value As Integer)
                If (Me.NumberOfPhrasesToReturnField.Equals(value) <> True) Then
                    Me.NumberOfPhrasesToReturnField = value
                    Me.RaisePropertyChanged("NumberOfPhrasesToReturn")
                End If
            End Set
        End Property

        ''' <summary>
        ''' IsRequired makes the serializer reject an incoming message that lacks this element,
        ''' instead of leaving the property Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property SubscriptionID() As String
            Get
                Return Me.SubscriptionIDField
            End Get
            Set(value As String)
                If (Object.ReferenceEquals(Me.SubscriptionIDField, value) <> True) Then
                    Me.SubscriptionIDField = value
                    Me.RaisePropertyChanged("SubscriptionID")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Also required, so a message missing the document element fails deserialization rather
        ''' than yielding Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
        Public Property XTractionDocument() As String
            Get
                Return Me.XTractionDocumentField
            End Get
            Set(value As String)
                If (Object.ReferenceEquals(Me.XTractionDocumentField, value) <> True) Then
                    Me.XTractionDocumentField = value
                    Me.RaisePropertyChanged("XTractionDocument")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raised by each setter only after the new value is stored, so a handler that reads the
        ''' property sees the updated value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters need no null check;
        ''' being Protected, a subclass can raise it for its own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Result payload: it carries only the phrase array, plus any unknown elements kept in
    ''' ExtensionData.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="ExtractionResult", [Namespace]:="http://schemas.datacontract.org/2004/07/DBIXS" & _
        "vcWebRole"), _
     System.SerializableAttribute()> _
    Public Class ExtractionResult
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged


        <System.NonSerializedAttribute()> _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' Nothing when the reply omits the element; callers should check for Nothing before
        ''' reading the length.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private KeyPhrasesField() As KeyPhrase


        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property KeyPhrases() As KeyPhrase()
            Get
                Return Me.KeyPhrasesField
            End Get
            Set(value As KeyPhrase())
                ' The array is compared by reference, so changing its elements in place or
                ' assigning the same array again raises no event; only a different array instance
                ' does.
                If (Object.ReferenceEquals(Me.KeyPhrasesField, value) <> True) Then
                    Me.KeyPhrasesField = value
                    Me.RaisePropertyChanged("KeyPhrases")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' One scored phrase in the result array, with the same extension-data and change-notification
    ''' pattern as the other contracts.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
     System.Runtime.Serialization.DataContractAttribute(Name:="KeyPhrase", [Namespace]:="http://schemas.datacontract.org/2004/07/DBIXS" & _
        "vcWebRole"), _
     System.SerializableAttribute()> _
    Public Class KeyPhrase
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged


        <System.NonSerializedAttribute()> _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private HighlightField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private PhraseField As String

        ''' <summary>
        ''' A Double defaults to 0.0 when the element is absent, so a missing score cannot be told
        ''' apart from a real zero.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()> _
        Private ScoreField As Double


        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Highlight() As String
            Get
                Return Me.HighlightField
            End Get
            Set(value As String)
                If (Object.ReferenceEquals(Me.HighlightField, value) <> True) Then
                    Me.HighlightField = value
                    Me.RaisePropertyChanged("Highlight")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Phrase() As String
            Get
                Return Me.PhraseField
            End Get
            Set(value As String)
                If (Object.ReferenceEquals(Me.PhraseField, value) <> True) Then
                    Me.PhraseField = value
                    Me.RaisePropertyChanged("Phrase")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()> _
        Public Property Score() As Double
            Get
                Return Me.ScoreField
            End Get
            Set(value As Double)
                ' Double.Equals treats NaN as equal to NaN and 0.0 as equal to -0.0, so assigning
                ' NaN over NaN, or -0.0 over 0.0, raises no event.
                If (Me.ScoreField.Equals(value) <> True) Then
                    Me.ScoreField = value
                    Me.RaisePropertyChanged("Score")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class



    ''' <summary>
    ''' ConfigurationName is the contract name an endpoint in the client configuration must use for
    ''' the name-based client constructors to find it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="aldavikService.IDBIXService")> _
    Public Interface IDBIXService

        ''' <summary>
        ''' Synchronous form; it blocks until the reply arrives or the channel throws.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IDBIXService/GetExtraction", ReplyAction:="http://tempuri.org/IDBIXService/GetExtractionResponse")> _
        Function GetExtraction(ByVal request As TDocxG.aldavikService.GetExtractionRequest) As TDocxG.aldavikService.GetExtractionResponse

        ''' <summary>
        ''' Shares the Action and ReplyAction of GetExtraction, so both map to the same single
        ''' service operation; the Task form only changes how the caller waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IDBIXService/GetExtraction", ReplyAction:="http://tempuri.org/IDBIXService/GetExtractionResponse")> _
        Function GetExtractionAsync(ByVal request As TDocxG.aldavikService.GetExtractionRequest) As System.Threading.Tasks.Task(Of TDocxG.aldavikService.GetExtractionResponse)
    End Interface

    ''' <summary>
    ''' Combines the operations with IClientChannel, so a channel created from a ChannelFactory can
    ''' be called and also opened, closed or aborted through one reference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Public Interface IDBIXServiceChannel
        Inherits TDocxG.aldavikService.IDBIXService, System.ServiceModel.IClientChannel
    End Interface

    ''' <summary>
    ''' Wrapped message contract: the body is one element named GetExtraction that contains the
    ''' request, which matches a service operation taking one parameter.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
    System.ServiceModel.MessageContractAttribute(WrapperName:="GetExtraction", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)> _
    Public Class GetExtractionRequest

        ''' <summary>
        ''' Order 0 places this first inside the wrapper; with a single member it is the whole body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)> _
        Public XtractionRequest As ExtractionRequest

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Convenience constructor that sets the body in one step; the parameterless one leaves it
        ''' Nothing for the caller to assign.
        ''' </summary>
        Public Sub New(XtractionRequest As ExtractionRequest)
            MyBase.New()
            Me.XtractionRequest = XtractionRequest
        End Sub
    End Class

    ''' <summary>
    ''' Reply wrapper mirroring GetExtractionRequest; the single body member holds the deserialized
    ''' ExtractionResult.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetExtractionResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)> _
    Public Class GetExtractionResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)> _
        Public GetExtractionResult As ExtractionResult

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(GetExtractionResult As ExtractionResult)
            MyBase.New()
            Me.GetExtractionResult = GetExtractionResult
        End Sub
    End Class

    ''' <summary>
    ''' Proxy built on ClientBase, which owns the channel, its open and close state and its
    ''' endpoint; each operation forwards directly to that channel with no extra handling.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Public Class DBIXServiceClient
        Inherits System.ServiceModel.ClientBase(Of TDocxG.aldavikService.IDBIXService)
        Implements TDocxG.aldavikService.IDBIXService

        ''' <summary>
        ''' Reads the single endpoint for this contract from configuration; ClientBase fails if none
        ''' or more than one matches.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Takes the named configured endpoint but replaces its address, so the binding comes from
        ''' configuration while the target can vary at run time.
        ''' </summary>
        Public Sub New(endpointConfigurationName As String, remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        Public Sub New(endpointConfigurationName As String, remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' Needs no configuration at all: the caller supplies both binding and address in code.
        ''' </summary>
        Public Sub New(binding As System.ServiceModel.Channels.Binding, remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' Channel faults and service faults surface here as exceptions; after a fault the client
        ''' should be aborted rather than reused.
        ''' </summary>
        Public Function GetExtraction(request As TDocxG.aldavikService.GetExtractionRequest) As TDocxG.aldavikService.GetExtractionResponse Implements TDocxG.aldavikService.IDBIXService.GetExtraction
            Return MyBase.Channel.GetExtraction(request)
        End Function

        ''' <summary>
        ''' Returns the channel's task without awaiting it, so exceptions appear when the caller
        ''' awaits or reads the task's result.
        ''' </summary>
        Public Function GetExtractionAsync(request As TDocxG.aldavikService.GetExtractionRequest) As System.Threading.Tasks.Task(Of TDocxG.aldavikService.GetExtractionResponse) Implements TDocxG.aldavikService.IDBIXService.GetExtractionAsync
            Return MyBase.Channel.GetExtractionAsync(request)
        End Function
    End Class


End Namespace
