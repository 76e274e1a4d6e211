' Stand-in for the Microsoft Dynamics CRM 4.0 SDK web-service proxies (Microsoft.Crm.SdkTypeProxy,
' Microsoft.Crm.SdkTypeProxy.Metadata) and, through Server.vb, for the CRM server they talk to,
' in process: CrmService and MetadataService, the requests, targets and responses, and the typed
' entities the application uses. Nothing goes over the network.

Imports System.ComponentModel
Imports System.Net
Imports Microsoft.Crm.Sdk

Namespace Microsoft.Crm.SdkTypeProxy

    Public Enum EntityName
        account
        annotation
        contact
        incident
        lead
        systemuser
        task
    End Enum

    Public Enum LeadState
        Open
        Qualified
        Disqualified
    End Enum

    Public Enum TargetFieldType
        All
    End Enum

    Public Class annotation
        Inherits BusinessEntity
        Public Property objectid As Lookup
        Public Property objecttypecode As EntityNameReference
        Public Property ownerid As Owner
        Public Property subject As String
        Public Property notetext As String
    End Class

    ''' <summary>A contact as InitializeFrom builds it; its attributes travel inside, to a CreateRequest.</summary>
    Public Class contact
        Inherits BusinessEntity
        Friend ReadOnly Props As New PropertyCollection
    End Class

    Public MustInherit Class Request
    End Class

    Public MustInherit Class Response
    End Class

    Public MustInherit Class TargetCreate
    End Class

    Public Class TargetCreateDynamic : Inherits TargetCreate : Public Property Entity As DynamicEntity : End Class
    Public Class TargetCreateAnnotation : Inherits TargetCreate : Public Property Annotation As annotation : End Class
    Public Class TargetCreateContact : Inherits TargetCreate : Public Property Contact As contact : End Class
    Public Class TargetUpdateDynamic : Public Property Entity As DynamicEntity : End Class

    Public Class TargetRetrieveDynamic
        Public Property EntityName As String
        Public Property EntityId As Guid
    End Class

    Public Class CreateRequest : Inherits Request : Public Property Target As TargetCreate : End Class
    Public Class CreateResponse : Inherits Response : Public Property id As Guid : End Class

    Public Class RetrieveRequest
        Inherits Request
        Public Property Target As TargetRetrieveDynamic
        Public Property ColumnSet As Query.ColumnSetBase
        ''' <summary>
        ''' This is never read. The stub always answers with a DynamicEntity, whereas the SDK's
        ''' service returns a typed entity, such as an account, when this is False.
        ''' </summary>
        Public Property ReturnDynamicEntities As Boolean
    End Class
    Public Class RetrieveResponse : Inherits Response : Public Property BusinessEntity As BusinessEntity : End Class

    Public Class RetrieveMultipleRequest
        Inherits Request
        Public Property Query As Query.QueryExpression
        ''' <summary>
        ''' This is never read either. Results here are always DynamicEntity objects, while False
        ''' brings typed entities from the SDK's service.
        ''' </summary>
        Public Property ReturnDynamicEntities As Boolean
    End Class
    Public Class BusinessEntityCollection : Public Property BusinessEntities As New List(Of BusinessEntity) : End Class
    Public Class RetrieveMultipleResponse : Inherits Response : Public Property BusinessEntityCollection As New BusinessEntityCollection : End Class

    Public Class UpdateRequest : Inherits Request : Public Property Target As TargetUpdateDynamic : End Class
    Public Class UpdateResponse : Inherits Response : End Class

    Public Class SetStateLeadRequest
        Inherits Request
        Public Property EntityId As Guid
        Public Property LeadState As LeadState
        ''' <summary>-1 takes the default status of the state.</summary>
        Public Property LeadStatus As Integer
    End Class
    Public Class SetStateLeadResponse : Inherits Response : End Class

    Public Class InitializeFromRequest
        Inherits Request
        Public Property EntityMoniker As Moniker
        Public Property TargetEntityName As String
        ''' <summary>
        ''' This is never read by this stub, which copies every non-key attribute that the target
        ''' also has. The SDK's enum also offers ValidForCreate, ValidForUpdate and ValidForRead to
        ''' narrow that set.
        ''' </summary>
        Public Property TargetFieldType As TargetFieldType
    End Class
    Public Class InitializeFromResponse : Inherits Response : Public Property Entity As BusinessEntity : End Class

    Public Class WhoAmIRequest : Inherits Request : End Class
    Public Class WhoAmIResponse : Inherits Response : Public Property UserId As Guid : End Class

    Public Class ExecuteCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private ReadOnly resp As Response

        Friend Sub New(ByVal result As Response, ByVal [error] As Exception, ByVal userState As Object)
            MyBase.New([error], False, userState)
            resp = result
        End Sub

        ''' <summary>As in a web-service proxy, reading Result when Error is set throws.</summary>
        Public ReadOnly Property Result As Response
            Get
                RaiseExceptionIfNecessary()
                Return resp
            End Get
        End Property
    End Class

    Public Class CrmService
        ''' <summary>
        ''' Url, Credentials and CrmAuthenticationTokenValue are never read in this stub, so any
        ''' values, or none, reach the in-process server. The SDK's CrmService posts each request to
        ''' Url and authenticates with the credentials and the token.
        ''' </summary>
        Public Property Url As String
        Public Property Credentials As ICredentials
        Public Property CrmAuthenticationTokenValue As CrmAuthenticationToken

        Public Event ExecuteCompleted(ByVal sender As Object, ByVal e As ExecuteCompletedEventArgs)

        Public Sub ExecuteAsync(ByVal request As Request)
            ExecuteAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' The request runs at once against the in-process server; ExecuteCompleted comes later,
        ''' posted through the caller's synchronization context (the thread pool when it has
        ''' none). A failure arrives as e.Error, a SoapException.
        ''' </summary>
        Public Sub ExecuteAsync(ByVal request As Request, ByVal userState As Object)
            Dim result As Response = Nothing
            Dim err As Exception = Nothing
            Try
                result = CrmServer.Execute(request)
            Catch ex As Exception
                err = CrmServer.AsFault(ex)
            End Try
            AsyncOperationManager.CreateOperation(userState).PostOperationCompleted(
                AddressOf Completed, New ExecuteCompletedEventArgs(result, err, userState))
        End Sub

        Private Sub Completed(ByVal args As Object)
            RaiseEvent ExecuteCompleted(Me, DirectCast(args, ExecuteCompletedEventArgs))
        End Sub
    End Class

End Namespace

Namespace Microsoft.Crm.SdkTypeProxy.Metadata

    Public MustInherit Class MetadataServiceRequest
    End Class

    Public MustInherit Class MetadataServiceResponse
    End Class

    Public Class RetrieveEntityRequest
        Inherits MetadataServiceRequest
        Public Property LogicalName As String
        Public Property EntityItems As Sdk.Metadata.EntityItems
        Public Property RetrieveAsIfPublished As Boolean
    End Class
    Public Class RetrieveEntityResponse : Inherits MetadataServiceResponse : Public Property EntityMetadata As Sdk.Metadata.EntityMetadata : End Class

    Public Class RetrieveAllEntitiesRequest : Inherits MetadataServiceRequest : Public Property MetadataItems As Sdk.Metadata.MetadataItems : End Class
    Public Class RetrieveAllEntitiesResponse : Inherits MetadataServiceResponse : Public Property CrmMetadata As Sdk.Metadata.EntityMetadata() : End Class

    Public Class MetadataService
        Public Property Url As String
        Public Property Credentials As ICredentials
        Public Property CrmAuthenticationTokenValue As CrmAuthenticationToken

        ''' <summary>Synchronous; a failure is thrown as a SoapException.</summary>
        Public Function Execute(ByVal request As MetadataServiceRequest) As MetadataServiceResponse
            Try
                Return CrmServer.ExecuteMetadata(request)
            Catch ex As Exception
                Throw CrmServer.AsFault(ex)
            End Try
        End Function
    End Class

End Namespace
