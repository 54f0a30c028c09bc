' Stand-in for Microsoft.Graph v4's mail model: Message, ItemBody, BodyType, Recipient, EmailAddress,
' FileAttachment and MessageAttachmentsCollectionPage, with the properties 006 sets.
Imports System.Collections.ObjectModel

Public Class Message
    Public Property Subject As String
    Public Property Body As ItemBody
    Public Property ToRecipients As IEnumerable(Of Recipient)
    Public Property Attachments As MessageAttachmentsCollectionPage
End Class

Public Enum BodyType
    Text
    Html
End Enum

Public Class ItemBody
    Public Property ContentType As BodyType?
    Public Property Content As String
End Class

Public Class Recipient
    Public Property EmailAddress As EmailAddress
End Class

Public Class EmailAddress
    Public Property Address As String
End Class

Public Class FileAttachment
    Public Property ODataType As String
    Public Property Name As String
    Public Property ContentBytes As Byte()
End Class

''' <summary>
''' Holds only FileAttachment, whereas in Graph v4 this page holds any Attachment.
''' </summary>
Public Class MessageAttachmentsCollectionPage
    Inherits Collection(Of FileAttachment)
End Class
