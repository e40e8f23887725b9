''' <summary>
''' Runs a small account screen that signs users up and in against a text file of records in My
''' Documents, one record per line. Each record is a mode letter, a username, "#" and a stored
''' password: "s" keeps the name as typed, and "n" stores the name and password upper-cased. The
''' home, sign-up and sign-in screens are produced by showing and hiding the same controls. The
''' verify handler reads and appends records, and HashPassword turns passwords into a salted
''' "salt:hash" string. Login and LogOff keep the signed-in name and flag in the fields, and HomeUI
''' reads them to decide what the menu shows.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Name of the signed-in account; set only by Login and cleared by LogOff, and shown by HomeUI
    ''' while blnSignedIn is True.
    ''' </summary>
    Private strUsername As String = Nothing
    ''' <summary>
    ''' Holds the password typed on the last verify click; cleared on log off.
    ''' </summary>
    Private strPassword As String = Nothing
    ''' <summary>
    ''' Decides in HomeUI whether the menu and the "Currently Signed In" text stay visible on the
    ''' home screen.
    ''' </summary>
    Private blnSignedIn As Boolean = False

    Private Sub HomeButtons_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSignUp.Click, btnSignIn.Click
        'Tag Property used to trigger the SignUpUI and SignInUI Methods
        Dim btn As Button = DirectCast(sender, Button)
        ' Tag is an Object compared with a string here, so a button whose Tag matches neither text
        ' does nothing.
        Select Case btn.Tag
            Case "Sign Up"
                SignUpUI()
            Case "Sign In"
                SignInUI()
        End Select
    End Sub

    'Tag Property used again to decide the flow and functionalities of this method
    Private Sub VerifyButtons_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSignUpVerify.Click, btnSignInVerify.Click
        ' The same handler serves both verify buttons, and the Tag picks sign-up or sign-in.
        Dim btn As Button = DirectCast(sender, Button)
        'reads the text boxes, but only stores the values in the correct variables if necessary
        Dim strUsername As String = txtUsername.Text
        ' The Dim above declares a local strUsername that hides the field, so the field changes
        ' only through Login, while the password goes straight into the field.
        strPassword = txtPassword.Text
        ' The file is created empty when missing so that the StreamReaders below can open it; an
        ' empty file simply yields no records.
        Dim fileName As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\AccountInfo.txt"
        If Not System.IO.File.Exists(fileName) Then
            System.IO.File.WriteAllText(fileName, "")
        End If
        Select Case btn.Tag

            Case "Sign Up"
                'SIGN UP
                Dim blnExists As Boolean = False
                Dim line As String = Nothing
                Dim strFileUsername As String = Nothing
                If chkCaseSensitive.Checked = True Then
                    'Case Sensitive
                    Using fileReader As New System.IO.StreamReader(fileName)
                        'reads the file line by line and compares a stored file Username to the username entered by the user
                        'if the username has already been taken, the user is shown an error message and blnExists is set to true 
                        Do While Not fileReader.EndOfStream And blnExists = False
                            ' Records are separated by blank lines; lines without "#" are skipped,
                            ' so blank lines never reach Substring.
                            line = fileReader.ReadLine()
                            If line.IndexOf("#") <> -1 Then
                                ' The name runs from after the mode letter up to "#": for
                                ' "sAlice#x" the "#" is at 6, so Substring(1, 5) gives "Alice".
                                strFileUsername = line.Substring(1, (line.IndexOf("#") - 1))
                                If strUsername.ToUpper = strFileUsername.ToUpper Then
                                    blnExists = True
                                End If
                            End If
                        Loop
                        fileReader.Close()
                    End Using

                    Using fileWriter As New System.IO.StreamWriter(fileName, True)
                        ' In VB, comparing a string with Nothing also treats "" as Nothing, so
                        ' empty fields are rejected here, as are "#" in a name (it splits name
                        ' from password) and line breaks in either field (a record must stay on
                        ' one line).
                        If strUsername <> Nothing And strPassword <> Nothing AndAlso strUsername.IndexOfAny(New Char() {"#"c, ControlChars.Cr, ControlChars.Lf}) = -1 AndAlso strPassword.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}) = -1 Then
                            If blnExists = False Then
                                ' The blank line first means the new record starts on its own line
                                ' even if the file's last line had no line ending.
                                fileWriter.WriteLine("")
                                fileWriter.WriteLine("s" + strUsername + "#" + HashPassword(strPassword, Nothing))
                                MessageBox.Show(strUsername + " created", "Account Created")
                                txtUsername.Text = ""
                                txtPassword.Text = ""
                                HomeUI()
                            ElseIf blnExists = True Then
                                MessageBox.Show(strUsername + " already exists", "Account Already Exists")
                                txtUsername.Text = ""
                                txtPassword.Text = ""
                            End If
                        Else
                            MessageBox.Show("Invalid Username or Password", "Creation Failed")
                            txtUsername.Text = ""
                            txtPassword.Text = ""
                        End If
                        fileWriter.Close()
                    End Using
                ElseIf chkCaseSensitive.Checked = False Then
                    'Not Case Sensitive
                    Using fileReader As New System.IO.StreamReader(fileName)
                        ' The loop stops at the first name that matches when both are upper-cased,
                        ' so an existing "s" or "n" account blocks the name either way.
                        Do While Not fileReader.EndOfStream And blnExists = False
                            line = fileReader.ReadLine()
                            If line.IndexOf("#") <> -1 Then
                                strFileUsername = line.Substring(1, (line.IndexOf("#") - 1))
                                If strUsername.ToUpper = strFileUsername.ToUpper Then
                                    blnExists = True
                                End If
                            End If
                        Loop
                        fileReader.Close()
                    End Using

                    Using fileWriter As New System.IO.StreamWriter(fileName, True)
                        If strUsername <> Nothing And strPassword <> Nothing AndAlso strUsername.IndexOfAny(New Char() {"#"c, ControlChars.Cr, ControlChars.Lf}) = -1 AndAlso strPassword.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}) = -1 Then
                            If blnExists = False Then
                                fileWriter.WriteLine("")
                                ' An "n" record stores the name and the password upper-cased;
                                ' sign-in upper-cases what is typed before comparing, so
                                ' "Bob"/"pw" is saved as "nBOB#" plus the hash of "PW".
                                fileWriter.WriteLine("n" + strUsername.ToUpper + "#" + HashPassword(strPassword.ToUpper, Nothing))
                                MessageBox.Show(strUsername + " created", "Account Created")
                                txtUsername.Text = ""
                                txtPassword.Text = ""
                                HomeUI()
                            ElseIf blnExists = True Then
                                MessageBox.Show(strUsername + " already exists", "Account Already Exists")
                                txtUsername.Text = ""
                                txtPassword.Text = ""
                            End If
                        Else
                            MessageBox.Show("Invalid Username or Password", "Creation Failed")
                            txtUsername.Text = ""
                            txtPassword.Text = ""
                        End If
                        fileWriter.Close()
                    End Using
                End If

            Case "Sign In"
                'SIGN IN
                Dim strPasswordLine As String = Nothing

                Dim strTestUsername As String = Nothing
                Dim strFilePassword As String = Nothing
                'This block enters the information in the correct format and reads through the file to find the correct variables
                Using fileReader As New System.IO.StreamReader(fileName)
                    ' Reading stops as soon as a matching record sets strFilePassword, which
                    ' leaves that record in strPasswordLine.
                    Do While Not fileReader.EndOfStream And strFilePassword = Nothing
                        strPasswordLine = fileReader.ReadLine()
                        'the if statements below check to make sure that the values that the strings are assigning are not empty, which would cause an error
                        If strPasswordLine <> Nothing Then
                            'Case Sensitive
                            If strPasswordLine.Substring(0, 1) = "s" Then
                                ' IndexOf is only a quick filter; a partial hit like "Al" inside
                                ' "sAlice#" fails the exact comparison of the parsed name that
                                ' follows.
                                If strPasswordLine.IndexOf(strUsername) <> -1 Then
                                    strTestUsername = strPasswordLine.Substring(1, (strPasswordLine.IndexOf("#") - 1))
                                    If strUsername = strTestUsername Then
                                        'When the three workings correctly match, assign the strings and move on to the next step
                                        strFilePassword = strPasswordLine.Remove(0, strPasswordLine.IndexOf("#") + 1)
                                    End If
                                End If
                                'Not Case Sensitive
                            ElseIf strPasswordLine.Substring(0, 1) = "n" Then
                                ' For "n" records the typed name is upper-cased, so "bob" finds
                                ' "nBOB#..." and parses to "BOB".
                                If strPasswordLine.IndexOf(strUsername.ToUpper) <> -1 Then
                                    strTestUsername = strPasswordLine.Substring(1, (strPasswordLine.IndexOf("#") - 1))
                                    If strUsername.ToUpper = strTestUsername Then
                                        'When the three workings correctly match, assign the strings and move on to the next step
                                        strFilePassword = strPasswordLine.Remove(0, strPasswordLine.IndexOf("#") + 1)
                                    End If
                                End If
                            End If
                        End If
                    Loop
                    'If the strings at this point are nothing, the username was invalid
                    If strFilePassword = Nothing Then
                        ' Reached both when no record carries the name and when the matching
                        ' record has nothing after "#".
                        MessageBox.Show("Invalid Username or Password", "Login Failed")
                        txtUsername.Text = ""
                        txtPassword.Text = ""
                        'The Not returns true if the strings fail against the inputs - admittedly definitely not the best way to do it
                    ElseIf HashPassword(strPassword, strFilePassword) <> strFilePassword And HashPassword(strPassword.ToUpper, strFilePassword) <> strFilePassword Then
                        MessageBox.Show("Invalid Username or Password", "Login Failed")
                        txtUsername.Text = ""
                        txtPassword.Text = ""
                        'The strings line up with case sensitive, but may not be case sensitive
                    ElseIf strPasswordLine.Substring(0, 1) = "s" Then
                        If HashPassword(strPassword, strFilePassword) = strFilePassword Then
                            Login(strUsername)
                            txtUsername.Text = ""
                            txtPassword.Text = ""
                        Else
                            MessageBox.Show("Invalid Username or Password", "Login Failed")
                            txtUsername.Text = ""
                            txtPassword.Text = ""
                        End If
                        'The account wasn't case sensitive
                    ElseIf strPasswordLine.Substring(0, 1) = "n" Then
                        ' An "n" account accepts only the upper-cased password, whichever case the
                        ' user typed.
                        If HashPassword(strPassword.ToUpper, strFilePassword) = strFilePassword Then
                            Login(strUsername)
                            txtUsername.Text = ""
                            txtPassword.Text = ""
                        End If
                    End If
                    fileReader.Close()
                End Using
        End Select
    End Sub

    Private Sub Options_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        ' The message shows only when both Home and Log Off are hidden, which is the home screen
        ' when no one is signed in.
        If Me.HomeToolStripMenuItem.Visible = False And Me.LogOffToolStripMenuItem.Visible = False Then
            MessageBox.Show("There are no available options at this time", "No Options Found")
        End If
    End Sub

    Private Sub Home_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HomeToolStripMenuItem.Click
        HomeUI()
    End Sub

    Private Sub LogOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogOffToolStripMenuItem.Click
        ' The name is shown before the fields are cleared, and HomeUI then hides the menu because
        ' blnSignedIn is False.
        MessageBox.Show(strUsername + " signed off", "Account Signed Off")
        blnSignedIn = False
        strUsername = Nothing
        strPassword = Nothing
        LogOffToolStripMenuItem.Visible = False
        HomeUI()
    End Sub

    Private Sub Login(ByVal strUsername As String)
        ' Me. is needed because the parameter has the same name as the field.
        Me.strUsername = strUsername
        ' Hides all entry controls and leaves only the menu and the welcome text, with Log Off and
        ' Home enabled.
        MenuStrip1.Visible = True
        btnSignIn.Hide()
        btnSignUp.Hide()
        lblUsernamePrompt.Hide()
        lblPasswordPrompt.Hide()
        txtUsername.Hide()
        txtPassword.Hide()
        lblScreenPrompt.Text = "Welcome Back " + strUsername
        btnSignUpVerify.Hide()
        btnSignInVerify.Hide()
        chkCaseSensitive.Hide()
        blnSignedIn = True
        lblCurrentlySignedIn.Text = "Currently Signed In: " + strUsername
        LogOffToolStripMenuItem.Visible = True
        HomeToolStripMenuItem.Visible = True
    End Sub

    'Passwords are stored as a salted PBKDF2 hash, "salt:hash" in Base64: strStored gives the salt, Nothing a new one.
    'A stored password in no such form was written before passwords were hashed, and is compared as it is
    Private Function HashPassword(ByVal strPassword As String, ByVal strStored As String) As String
        ' VB array bounds are inclusive, so salt(15) holds 16 bytes.
        Dim salt(15) As Byte
        If strStored = Nothing Then
            Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
                rng.GetBytes(salt)
            End Using
        ElseIf strStored.Length = 69 AndAlso strStored.IndexOf("==:") = 22 Then
            salt = Convert.FromBase64String(strStored.Substring(0, 24))
        Else
            ' Returning the input unchanged makes the caller's check a plain text comparison for
            ' stored values in the older form.
            Return strPassword
        End If
        ' PBKDF2 with SHA-256 and 100000 iterations, returning a 32-byte key; the same password
        ' and salt always give the same output.
        Using pbkdf2 As New System.Security.Cryptography.Rfc2898DeriveBytes(strPassword, salt, 100000, System.Security.Cryptography.HashAlgorithmName.SHA256)
            Return Convert.ToBase64String(salt) + ":" + Convert.ToBase64String(pbkdf2.GetBytes(32))
        End Using
    End Function

    'UI Changes
#Region "UI Changes"

    ''' <summary>
    ''' Resets the case-sensitive box to checked each time, so new accounts default to "s" records.
    ''' </summary>
    Private Sub SignUpUI()
        MenuStrip1.Visible = True
        btnSignIn.Hide()
        btnSignUp.Hide()
        lblUsernamePrompt.Show()
        lblPasswordPrompt.Show()
        txtUsername.Show()
        txtPassword.Show()
        lblScreenPrompt.Text = "Enter account information:"
        btnSignUpVerify.Show()
        btnSignInVerify.Hide()
        chkCaseSensitive.Show()
        chkCaseSensitive.Checked = True
        lblCurrentlySignedIn.Text = ""
        HomeToolStripMenuItem.Visible = True
        LogOffToolStripMenuItem.Visible = False
    End Sub

    ''' <summary>
    ''' The box is hidden because sign-in takes the mode from the stored record's first letter, not
    ''' from the box.
    ''' </summary>
    Private Sub SignInUI()
        MenuStrip1.Visible = True
        btnSignIn.Hide()
        btnSignUp.Hide()
        lblUsernamePrompt.Show()
        lblPasswordPrompt.Show()
        txtUsername.Show()
        txtPassword.Show()
        lblScreenPrompt.Text = "Enter account information:"
        btnSignUpVerify.Hide()
        btnSignInVerify.Show()
        chkCaseSensitive.Hide()
        chkCaseSensitive.Checked = True
        lblCurrentlySignedIn.Text = ""
        HomeToolStripMenuItem.Visible = True
        LogOffToolStripMenuItem.Visible = False
    End Sub

    ''' <summary>
    ''' Also clears both text boxes, so no typed password stays in the controls after leaving a
    ''' form.
    ''' </summary>
    Private Sub HomeUI()
        btnSignIn.Show()
        btnSignUp.Show()
        lblUsernamePrompt.Hide()
        lblPasswordPrompt.Hide()
        txtUsername.Hide()
        txtPassword.Hide()
        txtUsername.Text = ""
        txtPassword.Text = ""
        lblScreenPrompt.Text = "Select an action:"
        btnSignUpVerify.Hide()
        btnSignInVerify.Hide()
        chkCaseSensitive.Hide()
        ' The menu stays visible only for a signed-in user, for Log Off; Home is hidden either way
        ' since this is the home screen.
        If blnSignedIn = True Then
            lblCurrentlySignedIn.Text = "Currently Signed In: " + strUsername
            MenuStrip1.Visible = True
            LogOffToolStripMenuItem.Visible = True
        Else
            lblCurrentlySignedIn.Text = Nothing
            LogOffToolStripMenuItem.Visible = False
            MenuStrip1.Visible = False
        End If
        HomeToolStripMenuItem.Visible = False
    End Sub
#End Region
End Class
