<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSignUp = New System.Windows.Forms.Button()
        Me.btnSignIn = New System.Windows.Forms.Button()
        Me.lblScreenPrompt = New System.Windows.Forms.Label()
        Me.lblUsernamePrompt = New System.Windows.Forms.Label()
        Me.lblPasswordPrompt = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.chkCaseSensitive = New System.Windows.Forms.CheckBox()
        Me.btnSignUpVerify = New System.Windows.Forms.Button()
        Me.btnSignInVerify = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblCurrentlySignedIn = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSignUp
        '
        Me.btnSignUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSignUp.Location = New System.Drawing.Point(34, 62)
        Me.btnSignUp.Name = "btnSignUp"
        Me.btnSignUp.Size = New System.Drawing.Size(224, 43)
        Me.btnSignUp.TabIndex = 0
        Me.btnSignUp.Tag = "Sign Up"
        Me.btnSignUp.Text = "Sign Up"
        Me.btnSignUp.UseVisualStyleBackColor = True
        '
        'btnSignIn
        '
        Me.btnSignIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSignIn.Location = New System.Drawing.Point(34, 121)
        Me.btnSignIn.Name = "btnSignIn"
        Me.btnSignIn.Size = New System.Drawing.Size(224, 43)
        Me.btnSignIn.TabIndex = 1
        Me.btnSignIn.Tag = "Sign In"
        Me.btnSignIn.Text = "Sign In"
        Me.btnSignIn.UseVisualStyleBackColor = True
        '
        'lblScreenPrompt
        '
        Me.lblScreenPrompt.AutoSize = True
        Me.lblScreenPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScreenPrompt.Location = New System.Drawing.Point(12, 29)
        Me.lblScreenPrompt.Name = "lblScreenPrompt"
        Me.lblScreenPrompt.Size = New System.Drawing.Size(127, 20)
        Me.lblScreenPrompt.TabIndex = 2
        Me.lblScreenPrompt.Text = "Select an action:"
        '
        'lblUsernamePrompt
        '
        Me.lblUsernamePrompt.AutoSize = True
        Me.lblUsernamePrompt.Location = New System.Drawing.Point(13, 75)
        Me.lblUsernamePrompt.Name = "lblUsernamePrompt"
        Me.lblUsernamePrompt.Size = New System.Drawing.Size(81, 18)
        Me.lblUsernamePrompt.TabIndex = 3
        Me.lblUsernamePrompt.Text = "Username:"
        Me.lblUsernamePrompt.Visible = False
        '
        'lblPasswordPrompt
        '
        Me.lblPasswordPrompt.AutoSize = True
        Me.lblPasswordPrompt.Location = New System.Drawing.Point(15, 121)
        Me.lblPasswordPrompt.Name = "lblPasswordPrompt"
        Me.lblPasswordPrompt.Size = New System.Drawing.Size(79, 18)
        Me.lblPasswordPrompt.TabIndex = 4
        Me.lblPasswordPrompt.Text = "Password:"
        Me.lblPasswordPrompt.Visible = False
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(100, 72)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(178, 24)
        Me.txtUsername.TabIndex = 5
        Me.txtUsername.Visible = False
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(100, 118)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(178, 24)
        Me.txtPassword.TabIndex = 6
        Me.txtPassword.Visible = False
        '
        'chkCaseSensitive
        '
        Me.chkCaseSensitive.AutoSize = True
        Me.chkCaseSensitive.Checked = True
        Me.chkCaseSensitive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCaseSensitive.Location = New System.Drawing.Point(18, 170)
        Me.chkCaseSensitive.Name = "chkCaseSensitive"
        Me.chkCaseSensitive.Size = New System.Drawing.Size(125, 22)
        Me.chkCaseSensitive.TabIndex = 7
        Me.chkCaseSensitive.Tag = ""
        Me.chkCaseSensitive.Text = "Case Sensitive"
        Me.chkCaseSensitive.UseVisualStyleBackColor = True
        Me.chkCaseSensitive.Visible = False
        '
        'btnSignUpVerify
        '
        Me.btnSignUpVerify.Location = New System.Drawing.Point(149, 165)
        Me.btnSignUpVerify.Name = "btnSignUpVerify"
        Me.btnSignUpVerify.Size = New System.Drawing.Size(129, 31)
        Me.btnSignUpVerify.TabIndex = 8
        Me.btnSignUpVerify.Tag = "Sign Up"
        Me.btnSignUpVerify.Text = "Create Account"
        Me.btnSignUpVerify.UseVisualStyleBackColor = True
        Me.btnSignUpVerify.Visible = False
        '
        'btnSignInVerify
        '
        Me.btnSignInVerify.Location = New System.Drawing.Point(149, 165)
        Me.btnSignInVerify.Name = "btnSignInVerify"
        Me.btnSignInVerify.Size = New System.Drawing.Size(129, 31)
        Me.btnSignInVerify.TabIndex = 9
        Me.btnSignInVerify.Tag = "Sign In"
        Me.btnSignInVerify.Text = "Sign In"
        Me.btnSignInVerify.UseVisualStyleBackColor = True
        Me.btnSignInVerify.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(293, 24)
        Me.MenuStrip1.TabIndex = 10
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HomeToolStripMenuItem, Me.LogOffToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'HomeToolStripMenuItem
        '
        Me.HomeToolStripMenuItem.Name = "HomeToolStripMenuItem"
        Me.HomeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HomeToolStripMenuItem.Text = "Home"
        Me.HomeToolStripMenuItem.Visible = False
        '
        'LogOffToolStripMenuItem
        '
        Me.LogOffToolStripMenuItem.Name = "LogOffToolStripMenuItem"
        Me.LogOffToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LogOffToolStripMenuItem.Text = "Log Off"
        Me.LogOffToolStripMenuItem.Visible = False
        '
        'lblCurrentlySignedIn
        '
        Me.lblCurrentlySignedIn.AutoSize = True
        Me.lblCurrentlySignedIn.Location = New System.Drawing.Point(13, 185)
        Me.lblCurrentlySignedIn.Name = "lblCurrentlySignedIn"
        Me.lblCurrentlySignedIn.Size = New System.Drawing.Size(0, 18)
        Me.lblCurrentlySignedIn.TabIndex = 11
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 212)
        Me.Controls.Add(Me.lblCurrentlySignedIn)
        Me.Controls.Add(Me.btnSignInVerify)
        Me.Controls.Add(Me.btnSignUpVerify)
        Me.Controls.Add(Me.chkCaseSensitive)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.lblPasswordPrompt)
        Me.Controls.Add(Me.lblUsernamePrompt)
        Me.Controls.Add(Me.lblScreenPrompt)
        Me.Controls.Add(Me.btnSignIn)
        Me.Controls.Add(Me.btnSignUp)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Form1"
        Me.Text = "Account Creator"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSignUp As System.Windows.Forms.Button
    Friend WithEvents btnSignIn As System.Windows.Forms.Button
    Friend WithEvents lblScreenPrompt As System.Windows.Forms.Label
    Friend WithEvents lblUsernamePrompt As System.Windows.Forms.Label
    Friend WithEvents lblPasswordPrompt As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents chkCaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents btnSignUpVerify As System.Windows.Forms.Button
    Friend WithEvents btnSignInVerify As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCurrentlySignedIn As System.Windows.Forms.Label
    Friend WithEvents HomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
