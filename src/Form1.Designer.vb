Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSiSFile As System.Windows.Forms.TextBox
    Friend WithEvents txtCertFile As System.Windows.Forms.TextBox
    Friend WithEvents txtKeyFile As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents BrowseKey As System.Windows.Forms.Button
    Friend WithEvents BrowseSiS As System.Windows.Forms.Button
    Friend WithEvents BrowseCert As System.Windows.Forms.Button
    Friend WithEvents OpenSiSDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenCertDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenKeyDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Sign As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.txtSiSFile = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCertFile = New System.Windows.Forms.TextBox
        Me.txtKeyFile = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Sign = New System.Windows.Forms.Button
        Me.BrowseKey = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.BrowseSiS = New System.Windows.Forms.Button
        Me.BrowseCert = New System.Windows.Forms.Button
        Me.OpenSiSDialog = New System.Windows.Forms.OpenFileDialog
        Me.OpenCertDialog = New System.Windows.Forms.OpenFileDialog
        Me.OpenKeyDialog = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'txtSiSFile
        '
        Me.txtSiSFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSiSFile.Location = New System.Drawing.Point(16, 40)
        Me.txtSiSFile.Name = "txtSiSFile"
        Me.txtSiSFile.Size = New System.Drawing.Size(296, 20)
        Me.txtSiSFile.TabIndex = 0
        Me.txtSiSFile.Text = ""
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(384, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select SiS File:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(384, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Certificate File:"
        '
        'txtCertFile
        '
        Me.txtCertFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCertFile.Location = New System.Drawing.Point(16, 96)
        Me.txtCertFile.Name = "txtCertFile"
        Me.txtCertFile.Size = New System.Drawing.Size(296, 20)
        Me.txtCertFile.TabIndex = 0
        Me.txtCertFile.Text = ""
        '
        'txtKeyFile
        '
        Me.txtKeyFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKeyFile.Location = New System.Drawing.Point(16, 152)
        Me.txtKeyFile.Name = "txtKeyFile"
        Me.txtKeyFile.Size = New System.Drawing.Size(144, 20)
        Me.txtKeyFile.TabIndex = 0
        Me.txtKeyFile.Text = ""
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(16, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 23)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Select Key File:"
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Location = New System.Drawing.Point(256, 152)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(144, 20)
        Me.txtPassword.TabIndex = 0
        Me.txtPassword.Text = ""
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(256, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 23)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Password for Key File:"
        '
        'Sign
        '
        Me.Sign.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Sign.ForeColor = System.Drawing.Color.White
        Me.Sign.Location = New System.Drawing.Point(16, 192)
        Me.Sign.Name = "Sign"
        Me.Sign.Size = New System.Drawing.Size(384, 24)
        Me.Sign.TabIndex = 2
        Me.Sign.Text = "!Sign It!"
        '
        'BrowseKey
        '
        Me.BrowseKey.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BrowseKey.ForeColor = System.Drawing.Color.White
        Me.BrowseKey.Location = New System.Drawing.Point(168, 152)
        Me.BrowseKey.Name = "BrowseKey"
        Me.BrowseKey.Size = New System.Drawing.Size(80, 20)
        Me.BrowseKey.TabIndex = 2
        Me.BrowseKey.Text = "Browse..."
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button3.Location = New System.Drawing.Point(168, 152)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 20)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Browse..."
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Location = New System.Drawing.Point(16, 96)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(280, 20)
        Me.TextBox2.TabIndex = 0
        Me.TextBox2.Text = ""
        '
        'BrowseSiS
        '
        Me.BrowseSiS.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BrowseSiS.ForeColor = System.Drawing.Color.White
        Me.BrowseSiS.Location = New System.Drawing.Point(320, 40)
        Me.BrowseSiS.Name = "BrowseSiS"
        Me.BrowseSiS.Size = New System.Drawing.Size(80, 20)
        Me.BrowseSiS.TabIndex = 2
        Me.BrowseSiS.Text = "Browse..."
        '
        'BrowseCert
        '
        Me.BrowseCert.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BrowseCert.ForeColor = System.Drawing.Color.White
        Me.BrowseCert.Location = New System.Drawing.Point(320, 96)
        Me.BrowseCert.Name = "BrowseCert"
        Me.BrowseCert.Size = New System.Drawing.Size(80, 20)
        Me.BrowseCert.TabIndex = 2
        Me.BrowseCert.Text = "Browse..."
        '
        'OpenSiSDialog
        '
        Me.OpenSiSDialog.Filter = "SiS Files(*.SIS;*.SISX)|*.SIS;*.SISX"
        '
        'OpenCertDialog
        '
        Me.OpenCertDialog.Filter = "Certificate Files(*.cer)|*.cer"
        '
        'OpenKeyDialog
        '
        Me.OpenKeyDialog.Filter = "Key Files(*.key)|*.key"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(426, 231)
        Me.Controls.Add(Me.Sign)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSiSFile)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCertFile)
        Me.Controls.Add(Me.txtKeyFile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.BrowseKey)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.BrowseSiS)
        Me.Controls.Add(Me.BrowseCert)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "SybeVex SiGNSiS v0.1"
        Me.ResumeLayout(False)

    End Sub

End Class
