<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SecureDELTA_DemoApp_VB_NET_ClientForm_x64
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SourceFile_textBox = New System.Windows.Forms.TextBox()
        Me.TargetFile_textBox = New System.Windows.Forms.TextBox()
        Me.SecureDELTA_File_textBox = New System.Windows.Forms.TextBox()
        Me.BrowseBtn_Source = New System.Windows.Forms.Button()
        Me.BrowseBtn_Target = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button_SecureENCODE = New System.Windows.Forms.Button()
        Me.Button_Decode = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkBox_useXtremeDELTA = New System.Windows.Forms.CheckBox()
        Me.txtBoxSecureDECODE_Status = New System.Windows.Forms.TextBox()
        Me.txtBoxSecureENCODE_Status = New System.Windows.Forms.TextBox()
        Me.ctrlProgressBar_Action = New System.Windows.Forms.ProgressBar()
        Me.ctrlProgressBar_Main = New System.Windows.Forms.ProgressBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PublicKey_Folder_TextBox = New System.Windows.Forms.TextBox()
        Me.buttonBrowseFor_PublicKey = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SourceFile_textBox
        '
        Me.SourceFile_textBox.Location = New System.Drawing.Point(21, 51)
        Me.SourceFile_textBox.Name = "SourceFile_textBox"
        Me.SourceFile_textBox.Size = New System.Drawing.Size(432, 20)
        Me.SourceFile_textBox.TabIndex = 0
        '
        'TargetFile_textBox
        '
        Me.TargetFile_textBox.Location = New System.Drawing.Point(21, 106)
        Me.TargetFile_textBox.Name = "TargetFile_textBox"
        Me.TargetFile_textBox.Size = New System.Drawing.Size(432, 20)
        Me.TargetFile_textBox.TabIndex = 2
        '
        'SecureDELTA_File_textBox
        '
        Me.SecureDELTA_File_textBox.Location = New System.Drawing.Point(21, 161)
        Me.SecureDELTA_File_textBox.Name = "SecureDELTA_File_textBox"
        Me.SecureDELTA_File_textBox.Size = New System.Drawing.Size(513, 20)
        Me.SecureDELTA_File_textBox.TabIndex = 4
        '
        'BrowseBtn_Source
        '
        Me.BrowseBtn_Source.Location = New System.Drawing.Point(459, 48)
        Me.BrowseBtn_Source.Name = "BrowseBtn_Source"
        Me.BrowseBtn_Source.Size = New System.Drawing.Size(75, 23)
        Me.BrowseBtn_Source.TabIndex = 1
        Me.BrowseBtn_Source.Text = "Browse"
        Me.BrowseBtn_Source.UseVisualStyleBackColor = True
        '
        'BrowseBtn_Target
        '
        Me.BrowseBtn_Target.Location = New System.Drawing.Point(459, 103)
        Me.BrowseBtn_Target.Name = "BrowseBtn_Target"
        Me.BrowseBtn_Target.Size = New System.Drawing.Size(75, 23)
        Me.BrowseBtn_Target.TabIndex = 3
        Me.BrowseBtn_Target.Text = "Browse"
        Me.BrowseBtn_Target.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Source filename"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Target filename"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "SecureDELTA filename"
        '
        'Button_SecureENCODE
        '
        Me.Button_SecureENCODE.Location = New System.Drawing.Point(20, 362)
        Me.Button_SecureENCODE.Name = "Button_SecureENCODE"
        Me.Button_SecureENCODE.Size = New System.Drawing.Size(108, 37)
        Me.Button_SecureENCODE.TabIndex = 5
        Me.Button_SecureENCODE.Text = "SecureENCODE"
        Me.Button_SecureENCODE.UseVisualStyleBackColor = True
        '
        'Button_Decode
        '
        Me.Button_Decode.Location = New System.Drawing.Point(20, 419)
        Me.Button_Decode.Name = "Button_Decode"
        Me.Button_Decode.Size = New System.Drawing.Size(108, 40)
        Me.Button_Decode.TabIndex = 6
        Me.Button_Decode.Text = "SecureDECODE"
        Me.Button_Decode.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.buttonBrowseFor_PublicKey)
        Me.GroupBox1.Controls.Add(Me.PublicKey_Folder_TextBox)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.chkBox_useXtremeDELTA)
        Me.GroupBox1.Controls.Add(Me.txtBoxSecureDECODE_Status)
        Me.GroupBox1.Controls.Add(Me.txtBoxSecureENCODE_Status)
        Me.GroupBox1.Controls.Add(Me.ctrlProgressBar_Action)
        Me.GroupBox1.Controls.Add(Me.ctrlProgressBar_Main)
        Me.GroupBox1.Controls.Add(Me.Button_Decode)
        Me.GroupBox1.Controls.Add(Me.Button_SecureENCODE)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.BrowseBtn_Target)
        Me.GroupBox1.Controls.Add(Me.BrowseBtn_Source)
        Me.GroupBox1.Controls.Add(Me.SecureDELTA_File_textBox)
        Me.GroupBox1.Controls.Add(Me.TargetFile_textBox)
        Me.GroupBox1.Controls.Add(Me.SourceFile_textBox)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(554, 484)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SecureENCODE/DECODE parameters (64bit)"
        '
        'chkBox_useXtremeDELTA
        '
        Me.chkBox_useXtremeDELTA.AutoSize = True
        Me.chkBox_useXtremeDELTA.Location = New System.Drawing.Point(21, 189)
        Me.chkBox_useXtremeDELTA.Name = "chkBox_useXtremeDELTA"
        Me.chkBox_useXtremeDELTA.Size = New System.Drawing.Size(262, 17)
        Me.chkBox_useXtremeDELTA.TabIndex = 14
        Me.chkBox_useXtremeDELTA.Text = "Use XtremeDELTA Engine (SecureENCODE only)"
        Me.chkBox_useXtremeDELTA.UseVisualStyleBackColor = True
        '
        'txtBoxSecureDECODE_Status
        '
        Me.txtBoxSecureDECODE_Status.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBoxSecureDECODE_Status.Enabled = False
        Me.txtBoxSecureDECODE_Status.Location = New System.Drawing.Point(142, 419)
        Me.txtBoxSecureDECODE_Status.Multiline = True
        Me.txtBoxSecureDECODE_Status.Name = "txtBoxSecureDECODE_Status"
        Me.txtBoxSecureDECODE_Status.Size = New System.Drawing.Size(392, 41)
        Me.txtBoxSecureDECODE_Status.TabIndex = 13
        Me.txtBoxSecureDECODE_Status.WordWrap = False
        '
        'txtBoxSecureENCODE_Status
        '
        Me.txtBoxSecureENCODE_Status.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBoxSecureENCODE_Status.Enabled = False
        Me.txtBoxSecureENCODE_Status.Location = New System.Drawing.Point(142, 362)
        Me.txtBoxSecureENCODE_Status.Multiline = True
        Me.txtBoxSecureENCODE_Status.Name = "txtBoxSecureENCODE_Status"
        Me.txtBoxSecureENCODE_Status.Size = New System.Drawing.Size(392, 40)
        Me.txtBoxSecureENCODE_Status.TabIndex = 12
        Me.txtBoxSecureENCODE_Status.WordWrap = False
        '
        'ctrlProgressBar_Action
        '
        Me.ctrlProgressBar_Action.Location = New System.Drawing.Point(20, 273)
        Me.ctrlProgressBar_Action.Name = "ctrlProgressBar_Action"
        Me.ctrlProgressBar_Action.Size = New System.Drawing.Size(514, 23)
        Me.ctrlProgressBar_Action.TabIndex = 10
        '
        'ctrlProgressBar_Main
        '
        Me.ctrlProgressBar_Main.Location = New System.Drawing.Point(20, 302)
        Me.ctrlProgressBar_Main.Name = "ctrlProgressBar_Main"
        Me.ctrlProgressBar_Main.Size = New System.Drawing.Size(514, 37)
        Me.ctrlProgressBar_Main.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(107, 512)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(379, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "SecureDELTA SDK VB .NET Demo Application (C) jallatec srl 2019-2029"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(197, 542)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Visit us at:"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AccessibleDescription = "Visit us at our website"
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkArea = New System.Windows.Forms.LinkArea(0, 30)
        Me.LinkLabel1.Location = New System.Drawing.Point(258, 542)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(122, 17)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.jallatec.com"
        Me.LinkLabel1.UseCompatibleTextRendering = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 231)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "PublicKEY Folder"
        '
        'PublicKey_Folder_TextBox
        '
        Me.PublicKey_Folder_TextBox.Location = New System.Drawing.Point(143, 228)
        Me.PublicKey_Folder_TextBox.Name = "PublicKey_Folder_TextBox"
        Me.PublicKey_Folder_TextBox.Size = New System.Drawing.Size(311, 20)
        Me.PublicKey_Folder_TextBox.TabIndex = 16
        '
        'buttonBrowseFor_PublicKey
        '
        Me.buttonBrowseFor_PublicKey.Location = New System.Drawing.Point(460, 226)
        Me.buttonBrowseFor_PublicKey.Name = "buttonBrowseFor_PublicKey"
        Me.buttonBrowseFor_PublicKey.Size = New System.Drawing.Size(75, 23)
        Me.buttonBrowseFor_PublicKey.TabIndex = 17
        Me.buttonBrowseFor_PublicKey.Text = "Browse"
        Me.buttonBrowseFor_PublicKey.UseVisualStyleBackColor = True
        '
        'SecureDELTA_DemoApp_VB_NET_ClientForm_x64
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 571)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "SecureDELTA_DemoApp_VB_NET_ClientForm_x64"
        Me.Text = "SecureDELTA SDK VB .NET Demo Application (64bit)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SourceFile_textBox As TextBox
    Friend WithEvents TargetFile_textBox As TextBox
    Friend WithEvents SecureDELTA_File_textBox As TextBox
    Friend WithEvents BrowseBtn_Source As Button
    Friend WithEvents BrowseBtn_Target As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Button_SecureENCODE As Button
    Friend WithEvents Button_Decode As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents ctrlProgressBar_Action As ProgressBar
    Friend WithEvents ctrlProgressBar_Main As ProgressBar
    Friend WithEvents txtBoxSecureENCODE_Status As TextBox
    Friend WithEvents txtBoxSecureDECODE_Status As TextBox
    Friend WithEvents chkBox_useXtremeDELTA As CheckBox
    Friend WithEvents buttonBrowseFor_PublicKey As Button
    Friend WithEvents PublicKey_Folder_TextBox As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
End Class
