' Finds duplicate contacts in the device's Pocket Outlook contact folder and removes them after
' the user confirms. The Go menu handler opens one Outlook session, keys each contact on file-as,
' home, email, work and mobile fields, and flags every later contact whose key was already seen.
' The load handler only fills the info label.
Imports Microsoft.WindowsMobile.PocketOutlook

Public Class frmMain

    Private Sub MenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        Application.Exit()
    End Sub

    Private Sub MenuItemGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGo.Click

        Cursor.Current = Cursors.WaitCursor
        ' The folder and flagged contacts come from this session, so the removal must stay inside
        ' the Using block before the session is disposed.
        Using oApp As New OutlookSession
            Dim oFolder As ContactFolder = oApp.Contacts
            Dim oContact As Contact
            Dim oContact2 As Contact
            Dim darrDupes As New ArrayList
            Dim colLookUp As New Collection
            Dim strKey As String

            For Each oContact In oFolder.Items
                ' key is File As, Home, Email, Work, Mobile
                strKey = oContact.FileAs + "/" + oContact.HomeTelephoneNumber + "/" + oContact.Email1Address + "/" + oContact.BusinessTelephoneNumber + "/" + oContact.MobileTelephoneNumber
                ' The first contact with a given key is kept and each later match is flagged; for
                ' example, a second contact with the same file-as, email and three phone numbers
                ' as an earlier one is removed. Collection keys compare without regard to case.
                If colLookUp.Contains(strKey) Then
                    darrDupes.Add(oContact)
                Else
                    ' The contact is stored only so its key can be looked up later.
                    colLookUp.Add(oContact, strKey)
                End If
            Next
            Cursor.Current = Cursors.Default

            If darrDupes.Count > 0 Then
                ' Button2 makes No the default, so nothing is deleted unless Yes is chosen.
                If MessageBox.Show(darrDupes.Count.ToString & " duplicate contacts flagged for removal! Continue?", _
                    "DupeDeDupe", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    ' Deletion waits until the scan ends, so the items being enumerated are not
                    ' changed mid-loop.
                    For Each oContact2 In darrDupes
                        oFolder.Items.Remove(oContact2)
                    Next
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("Duplicates contacts removed.", "DupeDeDupe", _
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                        MessageBoxDefaultButton.Button1)
                Else
                    MessageBox.Show("No action taken.", "DupeDeDupe", MessageBoxButtons.OK, _
                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                End If
            Else
                MessageBox.Show("No duplicate contacts found.", "DupeDeDupe", _
                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk, _
                    MessageBoxDefaultButton.Button1)
            End If
        End Using

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblInfo.Text = "DupeDeDupe Duplicate Contact Remover" + vbCrLf + vbCrLf + _
            "USE ENTIRELY AT YOUR OWN RISK!" + vbCrLf + vbCrLf + _
            "DupeDeDupe will compare file as field, email field and all phone number fields, to find duplicate contacts" + vbCrLf + vbCrLf + _
            "Press 'Go' to start (you will have the option to opt out after the analysis)"
    End Sub

End Class
