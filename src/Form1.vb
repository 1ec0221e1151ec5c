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
        OpenSiSDialog.ShowDialog()
        ' The dialog result is not checked, so the box gets whatever FileName holds, which is
        ' empty if nothing was ever picked.
        txtSiSFile.Text = OpenSiSDialog.FileName
    End Sub

    Private Sub BrowseCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseCert.Click
        OpenCertDialog.ShowDialog()
        txtCertFile.Text = OpenCertDialog.FileName
    End Sub

    Private Sub BrowseKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseKey.Click
        OpenKeyDialog.ShowDialog()
        txtKeyFile.Text = OpenKeyDialog.FileName
    End Sub


    Private Sub Sign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sign.Click
        ' Set up some local variables.

        Dim warning As String

        Dim SiS As String = txtSiSFile.Text
        ' Lowercases the whole path, then swaps every ".sis" for ".signed.sis". For example,
        ' "C:\Pkg\App.SISX" becomes "c:\pkg\app.signed.sisx".
        Dim Signed As String = SiS.ToLower.Replace(".sis", ".signed.sis")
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
        Dim sign_id As System.Diagnostics.Process = System.Diagnostics.Process.Start(SignCmd, SignParams)
        ' The check below relies on sign.exe finishing within these five seconds, because the
        ' process is not waited on.
        System.Threading.Thread.Sleep(5000)

        ' Success is judged only by whether the signed file exists, not by the exit code.
        If File.Exists(Signed) Then
            MsgBox("File signed and saved as " & Signed & ".")
        Else
            MsgBox("File signing failed. Maybe certificate is wrong, or you entered the wrong password?")
        End If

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
