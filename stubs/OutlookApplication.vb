' Stands in for Outlook, the host program behind CreateObject("Outlook.Application"), which can't
' be had here. Send writes each mail as a text file (To, Subject, attachment names, Body) with a copy
' of each attached file beside it, into the folder named by the environment variable
' OUTLOOK_STANDIN_OUTBOX, or else a folder Outbox in the working directory.
Namespace OutlookStandIn

    ''' <summary>
    ''' The application object; CreateObject finds it by its ProgId.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("Outlook.Application")> _
    Public Class OutlookApplication
        Implements Outlook.Application

        ''' <summary>
        ''' Type is ignored here; Outlook accepts only "MAPI".
        ''' </summary>
        Public Function GetNamespace(ByVal Type As String) As Outlook.NameSpace Implements Outlook.Application.GetNamespace
            Return New OutlookNameSpace
        End Function
    End Class

    ''' <summary>
    ''' The mail store; every default folder is the Outbox.
    ''' </summary>
    Public Class OutlookNameSpace
        Implements Outlook.NameSpace

        ''' <summary>
        ''' FolderType is ignored here, unlike Outlook, which returns the folder asked for. Each
        ''' call gives a new folder.
        ''' </summary>
        Public Function GetDefaultFolder(ByVal FolderType As Outlook.OlDefaultFolders) As Outlook.MAPIFolder Implements Outlook._NameSpace.GetDefaultFolder
            Return New OutlookFolder
        End Function
    End Class

    Public Class OutlookFolder
        Implements Outlook.MAPIFolder

        Public ReadOnly Property Items() As Outlook.Items Implements Outlook.MAPIFolder.Items
            Get
                Return New OutlookItems
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Add gives a new mail, whatever the item type.
    ''' </summary>
    Public Class OutlookItems
        Implements Outlook.Items

        Public Function Add(ByVal Type As Object) As Object Implements Outlook.Items.Add
            Return New OutlookMail
        End Function
    End Class

    ''' <summary>
    ''' A mail, used late-bound by callers.
    ''' </summary>
    Public Class OutlookMail
        Implements Outlook.MailItem

        Public [To] As String = ""
        Public Subject As String = ""
        Public Body As String = ""
        Public Attachments As New OutlookAttachments

        Public Sub Send()
            Dim Folder As String = Environment.GetEnvironmentVariable("OUTLOOK_STANDIN_OUTBOX")
            If Folder = "" Then Folder = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory(), "Outbox")
            System.IO.Directory.CreateDirectory(Folder)

            Dim Name As String = "mail_" & Now.ToString("yyyyMMdd_HHmmss") & "_" & Guid.NewGuid().ToString("N")
            Dim Text As String = "To: " & [To] & vbCrLf & "Subject: " & Subject & vbCrLf
            For Each Item As OutlookAttachment In Attachments.List
                Text = Text & "Attachment: " & Item.FileName & vbCrLf
                System.IO.File.Copy(Item.PathName, System.IO.Path.Combine(Folder, Name & "_" & Item.FileName))
            Next
            Text = Text & vbCrLf & Body & vbCrLf
            System.IO.File.WriteAllText(System.IO.Path.Combine(Folder, Name & ".txt"), Text)
        End Sub
    End Class

    Public Class OutlookAttachments
        Implements Outlook.Attachments

        Public List As New System.Collections.ArrayList

        Public Function Add(ByVal Source As Object, Optional ByVal Type As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal DisplayName As Object = Nothing) As Outlook.Attachment Implements Outlook.Attachments.Add
            Dim Item As New OutlookAttachment(CStr(Source))
            List.Add(Item)
            Return Item
        End Function

        Public ReadOnly Property Count() As Integer Implements Outlook.Attachments.Count
            Get
                Return List.Count
            End Get
        End Property

        Public ReadOnly Property Application() As Outlook.Application Implements Outlook.Attachments.Application
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property [Class]() As Outlook.OlObjectClass Implements Outlook.Attachments.Class
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property Session() As Outlook.NameSpace Implements Outlook.Attachments.Session
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Parent() As Object Implements Outlook.Attachments.Parent
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Gives Nothing for any index, unlike Outlook, which returns the attachment at that
        ''' one-based position.
        ''' </summary>
        Public Function Item(ByVal Index As Object) As Outlook.Attachment Implements Outlook.Attachments.Item
            Return Nothing
        End Function

        ''' <summary>
        ''' Removes nothing, unlike Outlook.
        ''' </summary>
        Public Sub Remove(ByVal Index As Integer) Implements Outlook.Attachments.Remove
        End Sub
    End Class

    ''' <summary>
    ''' An attached file: FileName is its name, PathName its full path.
    ''' </summary>
    Public Class OutlookAttachment
        Implements Outlook.Attachment

        Private Path As String
        Private Display As String

        Public Sub New(ByVal Source As String)
            Path = System.IO.Path.GetFullPath(Source)
            Display = System.IO.Path.GetFileName(Source)
        End Sub

        Public ReadOnly Property FileName() As String Implements Outlook.Attachment.FileName
            Get
                Return System.IO.Path.GetFileName(Path)
            End Get
        End Property

        Public ReadOnly Property PathName() As String Implements Outlook.Attachment.PathName
            Get
                Return Path
            End Get
        End Property

        Public Property DisplayName() As String Implements Outlook.Attachment.DisplayName
            Get
                Return Display
            End Get
            Set(ByVal Value As String)
                Display = Value
            End Set
        End Property

        Public ReadOnly Property Application() As Outlook.Application Implements Outlook.Attachment.Application
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property [Class]() As Outlook.OlObjectClass Implements Outlook.Attachment.Class
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property Session() As Outlook.NameSpace Implements Outlook.Attachment.Session
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Parent() As Object Implements Outlook.Attachment.Parent
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Index() As Integer Implements Outlook.Attachment.Index
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property MAPIOBJECT() As Object Implements Outlook.Attachment.MAPIOBJECT
            Get
                Return Nothing
            End Get
        End Property

        Public Property Position() As Integer Implements Outlook.Attachment.Position
            Get
                Return 0
            End Get
            Set(ByVal Value As Integer)
            End Set
        End Property

        Public ReadOnly Property [Type]() As Outlook.OlAttachmentType Implements Outlook.Attachment.Type
            Get
                Return 0
            End Get
        End Property

        Public Sub Delete() Implements Outlook.Attachment.Delete
        End Sub

        ''' <summary>
        ''' Writes nothing, unlike Outlook, which saves the attachment to Path.
        ''' </summary>
        Public Sub SaveAsFile(ByVal Path As String) Implements Outlook.Attachment.SaveAsFile
        End Sub
    End Class

End Namespace
