' Defines the data types used to exchange values with an XML web service: one record class whose
' eleven string properties are written and read as nillable XML elements, and a set of
' event-argument classes that each carry the outcome of one asynchronous call. Each event-argument
' class is built from the call's result array, its error, its cancellation flag and the caller's
' user state, and passes the last three on to AsyncCompletedEventArgs. Reading Result first checks
' that outcome and throws if the call failed or was cancelled. Only after that check does it
' return the first array element as a String. The record class holds no logic beyond storing what
' each property is given.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace quameVik.WebReference
    
    ''' <summary>
    ''' Record exchanged as XML. XmlSerializer maps each public property to a child element named
    ''' exactly like the property, under the XML namespace set on this type. Renaming a property or
    ''' changing that namespace therefore changes the XML that the other side must accept.
    ''' Serializable also lets the private fields go through .NET binary serialization, and
    ''' DesignerCategory("code") makes the IDE open the class in the code view.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://schemas.datacontract.org/2004/07/Server.Entity.ServiceModel.ZDS"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4927")>  _
    Public Class TBSuccIntallEntity
        
        ''' <summary>
        ''' Every backing field is a String, so a value that was never set stays Nothing rather than
        ''' taking a default.
        ''' </summary>
        Private appCodeField As String
        
        Private appVersionField As String
        
        Private pcMacField As String
        
        Private snField As String
        
        Private skuField As String
        
        Private typeField As String
        
        Private udidField As String
        
        Private uidField As String
        
        Private versionField As String
        
        Private wifiMacField As String
        
        ''' <summary>
        ''' Held as text rather than Boolean, so whatever string is stored here is written to XML
        ''' unchanged, with no true/false conversion.
        ''' </summary>
        Private isBreakField As String
        
        ''' <summary>
        ''' IsNullable:=true makes XmlSerializer write an element marked xsi:nil="true" when the
        ''' property is Nothing, instead of leaving the element out. On reading, a nil element comes
        ''' back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property AppCode() As String
            Get
                Return Me.appCodeField
            End Get
            Set
                ' Stores the value without validation. An empty string and Nothing stay distinct:
                ' "" serializes as an empty element, while Nothing serializes as a nil element.
                Me.appCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property AppVersion() As String
            Get
                Return Me.appVersionField
            End Get
            Set
                Me.appVersionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PcMac() As String
            Get
                Return Me.pcMacField
            End Get
            Set
                Me.pcMacField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name follows the property's casing, so it is "SN". XML names are
        ''' case-sensitive, so "Sn" would not match on reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property SN() As String
            Get
                Return Me.snField
            End Get
            Set
                Me.snField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like every property here, the value is kept as given, with no trimming or format check
        ''' on the identifier text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Udid() As String
            Get
                Return Me.udidField
            End Get
            Set
                Me.udidField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Uid() As String
            Get
                Return Me.uidField
            End Get
            Set
                Me.uidField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property WifiMac() As String
            Get
                Return Me.wifiMacField
            End Get
            Set
                Me.wifiMacField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The lowercase property name becomes the element name "isBreak", unlike the capitalized
        ''' names of the other elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property isBreak() As String
            Get
                Return Me.isBreakField
            End Get
            Set
                Me.isBreakField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for one asynchronous call, handed to a completion handler. The base class
    ''' keeps the error, the cancellation flag and the caller's user state, and this class adds only
    ''' the reply values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply values of the call, stored by reference as passed to the constructor; only index 0
        ''' is ever read.
        ''' </summary>
        Private resultsField() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create these arguments; handlers elsewhere
        ''' only receive them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' A Visual Basic constructor must call MyBase.New as its first statement, so the
            ' error, cancellation and user-state fields are set before the results array is kept.
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' AsyncCompletedEventArgs.RaiseExceptionIfNecessary throws a
                ' TargetInvocationException wrapping Error when Error is set, and otherwise throws
                ' InvalidOperationException when Cancelled is true. A handler should check Error
                ' and Cancelled before it reads Result.
                Me.RaiseExceptionIfNecessary
                ' For example, results = {"OK"} with no error returns "OK", and an element that is
                ' Nothing returns Nothing. An empty array raises IndexOutOfRangeException, and a
                ' Nothing array raises NullReferenceException.
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the login-log arguments: Result yields element 0 as a String once the error
    ''' and cancellation check has passed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AppListLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        ''' <summary>
        ''' If the call failed, reading this property throws before the array is touched, even when
        ''' the array was filled.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Another single-string completion record. Only the class name tells the handler which call
    ''' finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WarrantLogLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        ''' <summary>
        ''' The cast to String happens on each read; nothing is cached between reads.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Identical in behaviour to the other completion records; distinguished only by its type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WarrantLogLog2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        ''' <summary>
        ''' The base constructor receives the error, cancellation flag and user state, and the
        ''' results array stays in this class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record whose Result follows the same guard-then-cast order as the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WarrantLogLog3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled call throws InvalidOperationException here even when Error is
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record holding one string reply in element 0 of its results array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SuccInstallLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' The error check comes before indexing, so a failed call with a Nothing array
                ' throws the wrapped service error rather than a NullReferenceException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same structure as the other completion records; only the type name differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SuccInstallLog2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        ''' <summary>
        ''' Read-only: a handler cannot replace the reply value, only read it.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record with the same guard on Error and Cancelled before the reply is returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SuccInstallLog3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        ''' <summary>
        ''' userState is the object the caller supplied when it started the call, and it comes back
        ''' unchanged through the base class's UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record whose single reply value is returned as text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInstallListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Any list the reply contains arrives as one string, and no parsing happens in
                ' this property.
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record; the underscore in the type name is part of its name as it stands.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTuiVer_DownloadUrlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 after the outcome check; extra elements in the array, if any,
                ' are ignored.
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record with the same Result guard and cast as the rest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTuiStoreDownloadUrlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record matching the one above it in shape, with its own type so each call has a
    ''' distinct handler signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTuiVer_DownloadUrlForZJCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record; Result again returns only element 0 as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTuiStoreDownloadUrlForZJCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion record for another single-string reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SoftUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning when the call did not complete normally, so a caller
                ' never sees a stale or missing value as success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Last completion record; it behaves like every other one, and only its name ties it to a
    ''' particular call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4927"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTBSuccDownloadOrInstallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private resultsField() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.resultsField = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same rules as the other Result properties: Nothing stays Nothing, an empty array
                ' throws IndexOutOfRangeException, and a Nothing array throws
                ' NullReferenceException.
                Return CType(Me.resultsField(0),String)
            End Get
        End Property
    End Class
End Namespace
