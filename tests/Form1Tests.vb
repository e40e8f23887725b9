'Drives Form1 as a user does. The test run has a HOME of its own (see README), so AccountInfo.txt here is never a user's own.
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As New Form1()
    ''' <summary>
    ''' Resolves under the test run's own HOME; the constructor checks the result before deleting
    ''' anything there.
    ''' </summary>
    Private ReadOnly accountFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "AccountInfo.txt")

    Public Sub New()
        ' xUnit builds a new instance for each test, so this check runs first every time: the
        ' constructor throws before the delete unless the account file sits under the temp folder.
        Assert.StartsWith(IO.Path.GetTempPath(), accountFile)
        ' File.Delete does nothing when the file is missing, so every test starts with no stored
        ' accounts.
        IO.File.Delete(accountFile)
        ' Showing the form makes Visible report what a user would see.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    Private Function Shown(name As String) As String
        Return form.Controls(name).Text
    End Function

    Private Function MenuItem(name As String) As ToolStripMenuItem
        ' Items are found by control name: "Options" returns the top item, and any other name gets
        ' "ToolStripMenuItem" appended and is looked up in its drop-down.
        Dim options As ToolStripMenuItem = form.MainMenuStrip.Items("OptionsToolStripMenuItem")
        Return If(name = "Options", options, options.DropDownItems(name & "ToolStripMenuItem"))
    End Function

    'Clicks item and returns the caption of the message box that the click shows (closing it), or Nothing
    Private Function Click(item As Object) As String
        Dim caption As String = Nothing
        ' The timer must start before the click, because PerformClick only returns once any window
        ' the click opens is closed; the tick still runs while that window pumps messages.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' The first open form other than the one under test is taken as
                                   ' the answer, its caption is kept, and it is closed so the
                                   ' click can return.
                                   For Each other As Form In Application.OpenForms
                                       If other IsNot form Then
                                           caption = other.Text
                                           other.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        item.PerformClick()
        ' Disposing stops the timer from closing windows opened later; if the click opened
        ' nothing, the caption stays Nothing.
        timer.Dispose()
        Return caption
    End Function

    'screen is SignUp or SignIn: opens that screen from home, fills it in and returns the caption of the answer
    Private Function Submit(screen As String, username As String, password As String, Optional caseSensitive As Boolean = True) As String
        ' The first click leaves home for the chosen screen; its caption is ignored.
        Click(form.Controls("btn" & screen))
        form.Controls("txtUsername").Text = username
        form.Controls("txtPassword").Text = password
        ' DirectCast is needed because Controls returns a plain Control, which has no Checked.
        DirectCast(form.Controls("chkCaseSensitive"), CheckBox).Checked = caseSensitive
        Return Click(form.Controls("btn" & screen & "Verify"))
    End Function

    'Opens the Options menu as a click does, then clicks the item
    Private Function ChooseOption(name As String) As String
        MenuItem("Options").ShowDropDown()
        ' With the drop-down already open, clicking Options must show nothing, unlike the
        ' signed-out click at 127.
        Assert.Null(Click(MenuItem("Options")))
        Return Click(MenuItem(name))
    End Function

    Private Sub AssertHomeScreen()
        Assert.Equal("Select an action:", Shown("lblScreenPrompt"))
        Assert.True(form.Controls("btnSignUp").Visible And form.Controls("btnSignIn").Visible)
        Assert.False(form.Controls("txtUsername").Visible)
    End Sub

    <Fact>
    Public Sub StartShowsHomeScreen()
        AssertHomeScreen()
        Assert.False(form.MainMenuStrip.Visible)
    End Sub

    <Fact>
    Public Sub SignUpCaseSensitiveWritesAccount()
        Assert.Equal("Account Created", Submit("SignUp", "Alice", "Pass1word"))
        ' A stored record starts with s for case-sensitive, then the username, then #; Trim drops
        ' a trailing line break.
        Assert.StartsWith("sAlice#", IO.File.ReadAllText(accountFile).Trim())
        ' The plain password must not appear anywhere in the file.
        Assert.DoesNotContain("Pass1word", IO.File.ReadAllText(accountFile))
        AssertHomeScreen()
        ' A successful sign in opens no window, so the caption is Nothing.
        Assert.Null(Submit("SignIn", "Alice", "Pass1word"))
        Assert.Equal("Currently Signed In: Alice", Shown("lblCurrentlySignedIn"))
    End Sub

    <Fact>
    Public Sub SignUpNotCaseSensitiveWritesUpperCase()
        Assert.Equal("Account Created", Submit("SignUp", "Bob", "pass2word", False))
        ' With case sensitivity off, the username is stored upper-cased, and the upper-cased
        ' password is not stored plainly either.
        Assert.StartsWith("nBOB#", IO.File.ReadAllText(accountFile).Trim())
        Assert.DoesNotContain("PASS2WORD", IO.File.ReadAllText(accountFile))
        Assert.Null(Submit("SignIn", "bOb", "Pass2Word"))
        Assert.Equal("Currently Signed In: bOb", Shown("lblCurrentlySignedIn"))
    End Sub

    <Fact>
    Public Sub SignInWelcomesUser()
        ' Seeds the file directly in the record layout, bypassing sign up.
        IO.File.WriteAllText(accountFile, "sAlice#Pw1")
        Assert.Null(Submit("SignIn", "Alice", "Pw1"))
        Assert.Equal("Welcome Back Alice", Shown("lblScreenPrompt"))
        Assert.Equal("Currently Signed In: Alice", Shown("lblCurrentlySignedIn"))
        ' Available is checked rather than Visible, since Visible also reads false while the
        ' closed menu hides the item.
        Assert.True(form.MainMenuStrip.Visible And MenuItem("LogOff").Available)
    End Sub

    <Fact>
    Public Sub OptionsHomeKeepsUserSignedIn()
        IO.File.WriteAllText(accountFile, "sAlice#Pw1")
        Submit("SignIn", "Alice", "Pw1")
        Assert.Null(ChooseOption("Home"))
        ' A failed sign up (empty password) while signed in must not sign Alice out.
        Assert.Equal("Creation Failed", Submit("SignUp", "Bob", ""))
        Assert.Null(ChooseOption("Home"))
        AssertHomeScreen()
        Assert.Equal("Currently Signed In: Alice", Shown("lblCurrentlySignedIn"))
        Assert.True(MenuItem("LogOff").Available)
    End Sub

    <Fact>
    Public Sub OptionsLogOffSignsOut()
        IO.File.WriteAllText(accountFile, "sAlice#Pw1")
        Submit("SignIn", "Alice", "Pw1")
        Assert.Equal("Account Signed Off", ChooseOption("LogOff"))
        AssertHomeScreen()
        Assert.Equal("", Shown("lblCurrentlySignedIn"))
        Assert.False(form.MainMenuStrip.Visible Or MenuItem("LogOff").Available)
    End Sub

    <Fact>
    Public Sub OptionsWithNoItemsSaysSo()
        ' Signed out, with the menu hidden, clicking Options directly answers with this caption.
        Assert.Equal("No Options Found", Click(MenuItem("Options")))
    End Sub

    <Theory>
    <InlineData("", "Pw1")>
    <InlineData("Al#ice", "Pw1")>
    Public Sub SignUpRefusesInvalidFields(username As String, password As String)
        Assert.Equal("Creation Failed", Submit("SignUp", username, password))
        ' ReadAllText throws on a missing file, so a refused sign up must leave the file present,
        ' yet with no record separator in it.
        Assert.DoesNotContain("#", IO.File.ReadAllText(accountFile))
    End Sub

    <Fact>
    Public Sub SignUpRefusesTakenUsernameInAnyCase()
        IO.File.WriteAllText(accountFile, "nALICE#PW1")
        ' The n account ALICE also blocks alice; the file stays as seeded.
        Assert.Equal("Account Already Exists", Submit("SignUp", "alice", "Other"))
        Assert.Equal("nALICE#PW1", IO.File.ReadAllText(accountFile).Trim())
    End Sub

    <Theory>
    <InlineData("Alice", "pw1")>
    <InlineData("Nobody", "PW1")>
    <InlineData("alice", "PW1")>
    Public Sub SignInRefusesWrongPasswordUnknownUserOrCase(username As String, password As String)
        IO.File.WriteAllText(accountFile, "sAlice#PW1")
        Assert.Equal("Login Failed", Submit("SignIn", username, password))
        Assert.Equal("", Shown("lblCurrentlySignedIn"))
    End Sub

    <Fact>
    Public Sub SignInNotCaseSensitiveTakesAnyCase()
        IO.File.WriteAllText(accountFile, "nBOB#PW2")
        ' An n account accepts any case for both username and password, and shows the name as
        ' typed.
        Assert.Null(Submit("SignIn", "bOb", "pW2"))
        Assert.Equal("Currently Signed In: bOb", Shown("lblCurrentlySignedIn"))
    End Sub
End Class
