Imports System.IO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


    ' Entry point.
    <STAThread()> _
    Shared Sub Main()
        Application.Run(New Form1)
    End Sub


    Private Sub BrowseSiS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSiS.Click
        ' Only a picked file replaces what the box holds; Cancel leaves it.
        If OpenSiSDialog.ShowDialog() = DialogResult.OK Then
            txtSiSFile.Text = OpenSiSDialog.FileName
        End If
    End Sub

    Private Sub BrowseCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseCert.Click
        If OpenCertDialog.ShowDialog() = DialogResult.OK Then
            txtCertFile.Text = OpenCertDialog.FileName
        End If
    End Sub

    Private Sub BrowseKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseKey.Click
        If OpenKeyDialog.ShowDialog() = DialogResult.OK Then
            txtKeyFile.Text = OpenKeyDialog.FileName
        End If
    End Sub


    Private Sub Sign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sign.Click
        ' Set up some local variables.

        Dim warning As String

        Dim SiS As String = txtSiSFile.Text
        ' Puts ".signed" before the file's extension, which is lowercased; the folder and name
        ' stay as typed. For example, "C:\Pkg\App.SISX" becomes "C:\Pkg\App.signed.sisx".
        Dim Signed As String = Path.ChangeExtension(SiS, ".signed" & Path.GetExtension(SiS).ToLower)
        Dim Cert As String = txtCertFile.Text
        Dim key As String = txtKeyFile.Text
        Dim Password As String = txtPassword.Text

        ' Check to see if the 4 entries are valid (not empty).
        If (SiS = "") Then warning = warning & "SiSFile "
        If (Cert = "") Then warning = warning & "CertFile "
        If (key = "") Then warning = warning & "KeyFile "
        If (Password = "") Then warning = warning & "Password "

        ' Are there errors?  If so, then display them in a message.
        If (warning <> "") Then
            MsgBox("The following fields are blank and need to be fill in: " & warning)
            Return
        End If

        ' If not, then sign it.
        Dim SignCmd As String = AppDomain.CurrentDomain.BaseDirectory & "sign.exe"

        ' Rebuild command line.
        '  -v "c:\sis\Development.sis" "c:\sis\Development.SIGNED.sis" "c:\sis\selfsigning.cer" "c:\sis\selfsigning.key" "password"
        Dim SignParams As String = "-v " & """" & SiS & """" & " " & """" & Signed & """" & " " & """" & Cert & """" & " " & """" & key & """" & " " & """" & Password & """"
        ' Each argument is wrapped in quotes so that paths with spaces reach sign.exe as single
        ' arguments.
        Dim SignProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(SignCmd, SignParams)
        ' Wait for sign.exe, however long it takes.
        SignProcess.WaitForExit()

        ' Success needs sign.exe's exit code 0, as a signed file may be left from an earlier run.
        If SignProcess.ExitCode = 0 AndAlso File.Exists(Signed) Then
            MsgBox("File signed and saved as " & Signed & ".")
        Else
            MsgBox("File signing failed. Maybe certificate is wrong, or you entered the wrong password?")
        End If
        SignProcess.Dispose()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SignCmd As String = AppDomain.CurrentDomain.BaseDirectory & "sign.exe"
        If (Not File.Exists(SignCmd)) Then
            MsgBox("sign.exe was NOT found. The app needs this file, and will now exit.")
            ' Closing the main form during Load ends Application.Run.
            Me.Close()
        End If

    End Sub

End Class
