' Prepares the peer-to-peer exchange form. It creates the shared, downloads and downloading
' folders under the startup path when they are missing, then reindexes the shared and downloaded
' files. It then fills the client port box and offers two root server addresses, with the first
' one preselected.
Imports System.IO
Public Class FormP2PExchangeStuff

    Public MyParentForm As FrmP2PExchange


    Function initializeP2PConfiguration(ByVal parentForm As FrmP2PExchange) As Integer

        MyParentForm = parentForm

        'check system paths needed to run this program
        If FolderExists(GetFullAppStartupPath() + StrGlobal_SharedFilesFolder) = False Then
            Directory.CreateDirectory(GetFullAppStartupPath() + StrGlobal_SharedFilesFolder)
        End If
        If FolderExists(GetFullAppStartupPath() + StrGlobal_DownloadsFolder) = False Then
            Directory.CreateDirectory(GetFullAppStartupPath() + StrGlobal_DownloadsFolder)
        End If
        If FolderExists(GetFullAppStartupPath() + StrGlobal_DownloadingFolder) = False Then
            Directory.CreateDirectory(GetFullAppStartupPath() + StrGlobal_DownloadingFolder)
        End If

        ReindexFilesInSharedFolder()
        ReindexFilesInDownloadedFolder()

        SetPortDisplayOnTextBoxControl(parentForm.TxtClientPort)
        parentForm.CmbServerAddr.Items.Add(STRP2PROOTSERVERADDR)
        parentForm.CmbServerAddr.Items.Add(STRP2PROOTSERVERADDR2)
        parentForm.CmbServerAddr.Text = STRP2PROOTSERVERADDR


    End Function

    Sub SetPortDisplayOnTextBoxControl(ByVal textBoxControl As TextBox)
        'Pick a random connection port between 1000 and 65534 if the current port is in use
        Dim tmplngRandomPortSelected As Integer
        If textBoxControl Is Nothing Then
            Return
        End If

        ' When the port check returns False, a port from Random(1000, 65534) is written back to
        ' myDefaultPort, so later callers see it. The new port is not checked again.
        If isThisLocalPortOpen(myDefaultPort) = False Then
            'random new local port for client
            tmplngRandomPortSelected = Random(1000, 65534)
            myDefaultPort = tmplngRandomPortSelected
            textBoxControl.Text = CStr(tmplngRandomPortSelected)
        Else
            'not changing port number
            'just display port
            textBoxControl.Text = CStr(myDefaultPort)
        End If

    End Sub

End Class
