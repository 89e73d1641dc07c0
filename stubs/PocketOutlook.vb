' Stand-in for the phone's contact store (Microsoft.WindowsMobile.PocketOutlook), with only the
' members that frmMain calls. The store is the text file contacts.txt in the working directory:
' one contact a line, its FileAs, home, email, business and mobile fields separated by tabs.
Imports System.IO

Namespace Microsoft.WindowsMobile.PocketOutlook

    Public Class OutlookSession
        Implements IDisposable
        Private ReadOnly oContacts As New ContactFolder("contacts.txt")

        Public ReadOnly Property Contacts() As ContactFolder
            Get
                Return oContacts
            End Get
        End Property

        ' The store file is read whole and written back at each Remove, so this session holds nothing open.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ContactFolder
        Private ReadOnly oItems As ContactCollection

        Friend Sub New(ByVal strPath As String)
            oItems = New ContactCollection(strPath)
        End Sub

        Public ReadOnly Property Items() As ContactCollection
            Get
                Return oItems
            End Get
        End Property
    End Class

    ' Remove takes out that very contact (Contact keeps reference equality) and writes the store back.
    Public Class ContactCollection
        Inherits System.Collections.ObjectModel.Collection(Of Contact)
        Private ReadOnly strFile As String

        Friend Sub New(ByVal strPath As String)
            strFile = strPath
            If Not File.Exists(strPath) Then Return
            For Each strLine As String In File.ReadAllLines(strPath)
                Dim arrFields() As String = strLine.Split(ControlChars.Tab)
                ReDim Preserve arrFields(4)
                Add(New Contact With {.FileAs = arrFields(0), .HomeTelephoneNumber = arrFields(1), _
                    .Email1Address = arrFields(2), .BusinessTelephoneNumber = arrFields(3), _
                    .MobileTelephoneNumber = arrFields(4)})
            Next
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Dim colLines As New List(Of String)
            For Each oContact As Contact In Me
                colLines.Add(String.Join(ControlChars.Tab, New String() {oContact.FileAs, oContact.HomeTelephoneNumber, _
                    oContact.Email1Address, oContact.BusinessTelephoneNumber, oContact.MobileTelephoneNumber}))
            Next
            File.WriteAllLines(strFile, colLines)
        End Sub
    End Class

    Public Class Contact
        Public Property FileAs As String
        Public Property HomeTelephoneNumber As String
        Public Property Email1Address As String
        Public Property BusinessTelephoneNumber As String
        Public Property MobileTelephoneNumber As String
    End Class

End Namespace
