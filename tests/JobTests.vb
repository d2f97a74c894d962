Imports System.IO
Imports Microsoft.Win32
Imports WCE6SP

''' <summary>One test a job of ../shared/JOBS.md, through the forms as the program joins them.</summary>
Public Class JobTests
    ''' <summary>
    ''' MyDS.xml in the program's folder holds the login password; UI.Run deletes it before and
    ''' after each test, so every test starts at first use unless it writes the file itself.
    ''' </summary>
    Shared ReadOnly PasswordFile As String = Path.Combine(Globals.GetPath(), "MyDS.xml")

    <Fact>
    Sub Start_OpensForm1WithItsPasswordBox()
        Run(Sub()
                Dim shown As Form1 = Nothing
                Dim isDefault, passwordBox As Boolean
                ' Application.Run blocks until the startup form closes, so the checks run from a
                ' timer tick inside its message loop. Closing the form there lets Run return, and
                ' the asserts only read what the tick captured.
                Dim tm As New Timer With {.Interval = 200}
                AddHandler tm.Tick, Sub()
                                        ' Stopping first keeps a later tick from running the
                                        ' checks again on a closed form.
                                        tm.Stop()
                                        shown = Application.OpenForms.OfType(Of Form1).Single()
                                        ' The shown form must be the My.Forms default instance,
                                        ' because the other tests reach the login form through
                                        ' Forms.Form1.
                                        isDefault = shown Is Forms.Form1
                                        passwordBox = shown.PW_Txt.Visible
                                        shown.Close()
                                    End Sub
                tm.Start()
                Global.WCE6SP.My.MyProject.Application.Run(New String() {})
                Assert.True(isDefault)
                Assert.Equal("CAT Password", shown.Text)
                Assert.True(passwordBox)
            End Sub)
    End Sub

    <Fact>
    Sub FirstUse_WritesThePasswordAndOpensTheSites()
        Run(Sub()
                ' OpenSites types Secret1 into both boxes while no MyDS.xml exists, so this takes
                ' the first-use path that sets the password.
                Dim sites As Form2 = OpenSites()
                Assert.True(sites.Visible)
                ' A second Enter on the password form, still open, logs in with what was just set.
                Assert.Empty(Answer(Sub() Forms.Form1.MenuItem1.PerformClick()))
                Assert.True(sites.Visible)
                Dim ds As New DataSet
                ds.ReadXml(PasswordFile)
                ' The saved value is in the first row of the System table, column CurrPW.
                Dim saved As String = ds.Tables("System").Rows(0)("CurrPW")
                ' The digit count of the length, the length, then the ciphertext of a message that long.
                Dim digits As Integer = CInt(saved.Substring(0, 1))
                ' With SavedLogin's value "215…", digits is 2 and length is 15, the count of
                ' letters that were encrypted.
                Dim length As Integer = CInt(saved.Substring(1, digits))
                Assert.Equal(length.ToString.Length, digits)
                ' The key is set in upper case: the login test expects typed passwords to be
                ' trimmed and upper-cased, so first use stored under this form.
                Globals.currPW = "SECRET1"
                Dim message As String = Globals.Decrypt(saved.Substring(1 + digits), length)
                ' DecErr stays False only when the key matches the one the message was sealed
                ' with.
                Assert.False(Globals.DecErr)
                ' Encrypting the decrypted message again must give back the stored ciphertext, so
                ' Encrypt is expected to give the same output for the same key.
                Assert.Equal(saved.Substring(1 + digits), Globals.Encrypt(message))
            End Sub)
    End Sub

    <Fact>
    Sub FirstUse_RefusesAnEmptyOrDifferentPassword()
        Run(Sub()
                Dim f As Form1 = Forms.Form1
                f.Show()
                ' With both boxes empty, the emptiness check answers before any comparison of the
                ' two.
                Assert.Equal({"Please enter a valid Password"}, Answer(Sub() f.MenuItem1.PerformClick(), "OK"))
                f.PW_Txt.Text = "Secret1"
                f.RPW_Txt.Text = "Secret2"
                Assert.Equal({"Password does not match retype. Please try again"}, Answer(Sub() f.MenuItem1.PerformClick(), "OK"))
                ' Neither refusal writes the password file or opens the site list.
                Assert.False(File.Exists(PasswordFile))
                Assert.Empty(Application.OpenForms.OfType(Of Form2))
            End Sub)
    End Sub

    ''' <summary>
    ''' Writes MyDS.xml as first use would for the password Secret1, then shows Form1 in login mode.
    ''' </summary>
    Shared Function SavedLogin() As Form1
        Globals.currPW = "SECRET1"
        Dim ds As New DataSet("MySites")
        ds.Tables.Add("System").Columns.Add("CurrPW")
        ' "2" is the digit count and "15" is the length of the 15-letter message; its ciphertext
        ' under SECRET1 follows.
        ds.Tables("System").Rows.Add("215" & Globals.Encrypt("ABCDEFGHIJKLMNO"))
        ds.WriteXml(PasswordFile)
        ' Cleared so the login must set the key from what is typed instead of finding it already
        ' set.
        Globals.currPW = ""
        Forms.Form1.Show()
        Return Forms.Form1
    End Function

    <Fact>
    Sub LogIn_OpensTheSitesWithTheSamePasswordInAnyCase()
        Run(Sub()
                Dim f As Form1 = SavedLogin()
                ' With a saved password, the retype box is hidden.
                Assert.False(f.RPW_Txt.Visible)
                ' Surrounding spaces and lower case must still match the stored Secret1.
                f.PW_Txt.Text = "  secret1 "
                Assert.Empty(Answer(Sub() f.MenuItem1.PerformClick()))
                Assert.True(Forms.Form2.Visible)
            End Sub)
    End Sub

    <Fact>
    Sub LogIn_CountsWrongTriesAndClosesAfterThree()
        Run(Sub()
                Dim f As Form1 = SavedLogin()
                ' Each of the three wrong tries answers with the same message and leaves the site
                ' list closed.
                For i As Integer = 1 To 3
                    f.PW_Txt.Text = "Secret2"
                    Assert.Equal({"Incorrect Password was entered. Try again."}, Answer(Sub() f.MenuItem1.PerformClick(), "OK"))
                Next
                Assert.Empty(Application.OpenForms.OfType(Of Form2))
                ' A fourth try is refused even with the right password, so a correct entry does
                ' not reset the count, and the form is then disposed.
                f.PW_Txt.Text = "Secret1"
                Assert.Equal({"Sorry, to many Password trys. Closing application."}, Answer(Sub() f.MenuItem1.PerformClick(), "OK"))
                Assert.True(f.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Sub ExitOnForm1_Closes()
        Run(Sub()
                Dim f As Form1 = Forms.Form1
                f.Show()
                ' Exit closes and disposes Form1 without showing a message box.
                f.MenuItem2.PerformClick()
                Assert.True(f.IsDisposed)
            End Sub)
    End Sub

    ''' <summary>
    ''' Recomputes a site code: whole minutes from the Unix epoch to at, in decimal, followed by sd,
    ''' hashed with MD5, keeping the first three bytes. For 1970-01-01 00:02:30 UTC, TotalMinutes is
    ''' 2.5, so "2" &amp; sd is hashed.
    ''' </summary>
    Shared Function Code(ByVal sd As String, ByVal at As Date) As String
        Dim minutes As Long = CLng(Math.Floor((at - New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalMinutes))
        Dim hash As Byte() = New Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(Text.Encoding.ASCII.GetBytes(minutes & sd))
        ' BitConverter writes hyphen-separated pairs, so removing the hyphens leaves six hex
        ' digits. The assertion below compares against this lower-case form.
        Return BitConverter.ToString(hash, 0, 3).Replace("-", "").ToLower()
    End Function

    <Fact>
    Sub SelectedSite_ShowsItsCodeEachSecond()
        Run(Sub()
                Dim sites As Form2 = OpenSitesWithBank()
                ' Clearing and then setting the selection raises the change even though the site
                ' is already selected. Emptying the box lets the wait see a freshly written code.
                sites.Sites_Lst.Items(0).Selected = False
                sites.Sites_Lst.Items(0).Selected = True
                sites.OTP_Txt.Text = ""
                ' The minute may roll over before the code appears, so the codes for both moments
                ' are accepted.
                Dim before As Date = Date.UtcNow
                Assert.True(WaitFor(Function() sites.OTP_Txt.Text <> ""))
                ' The first SDLen characters of the upper-cased secret data make the code.
                Assert.Contains(sites.OTP_Txt.Text, {Code("ABCDEFGH", before), Code("ABCDEFGH", Date.UtcNow)})
                ' The progress bar follows the clock's second. The second before is also accepted
                ' in case the tick came just before it changed; for example, second 0 allows 0 or
                ' 59.
                Dim second As Integer = Now.Second
                Assert.Contains(sites.PBar.Value, {second, (second + 59) Mod 60})
                Assert.NotEqual("", sites.TimeDate_Lbl.Text)
                ' A new site becomes the current one; one sealed with another password shows no code.
                Globals.currPW = "SECRET2"
                ' Saving under SECRET2 seals the new site's secret data with a key the session no
                ' longer holds once SECRET1 is restored.
                SaveSite(sites.MenuItem3, "shop", "bob", "", "qwertyui")
                Globals.currPW = "SECRET1"
                ' The window title names the current site as its title and user ID joined by a
                ' comma.
                Assert.Equal("CAT Site: shop,bob", sites.Text)
                ' The list keeps the order bank, shop, so index 0 is the bank and index 1 is the
                ' new site.
                sites.Sites_Lst.Items(1).Selected = False
                sites.Sites_Lst.Items(0).Selected = True
                Assert.True(WaitFor(Function() sites.OTP_Txt.Text <> ""))
                sites.Sites_Lst.Items(0).Selected = False
                sites.Sites_Lst.Items(1).Selected = True
                ' WaitFor runs its full three seconds here, and the box must stay empty throughout
                ' once the new selection clears it.
                Assert.False(WaitFor(Function() sites.OTP_Txt.Text <> ""))
            End Sub)
        ' A row without a title is listed beside the others.
        Run(Sub()
                ' Written before login, so Form2 reads it when OpenSites shows it; the second row
                ' has no WebSiteTitle element.
                File.WriteAllText(Path.Combine(Globals.GetPath(), "MyDSSites.xml"), "<MySites><SitesTable><WebSiteTitle>bank</WebSiteTitle><UserID>alice</UserID><URL /><SD /></SitesTable>" &
                                  "<SitesTable><UserID>bob</UserID><URL /><SD /></SitesTable></MySites>")
                Assert.Equal({"bank", ""}, OpenSites().Sites_Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                ' A file that cannot be listed, here for want of a URL, is taken as none.
                File.WriteAllText(Path.Combine(Globals.GetPath(), "MyDSSites.xml"), "<MySites><SitesTable><WebSiteTitle>bank</WebSiteTitle><UserID>alice</UserID><SD /></SitesTable></MySites>")
                ' A new Form2 reloads the file when shown, so the rewritten file is read without
                ' logging in again.
                Dim again As New Form2
                again.Show()
                Assert.Empty(again.Sites_Lst.Items)
            End Sub)
    End Sub

    <Fact>
    Sub NewSite_AddsTheRowWithItsSecretDataEncrypted()
        Run(Sub()
                Dim sites As Form2 = OpenSites()
                ' A complete entry whose retype matches gets no message box.
                Assert.Empty(SaveSite(sites.MenuItem3, "bank", "alice", "https://bank.example", "abcdefgh12"))
                Dim row As DataRow = SitesFile().Rows.Cast(Of DataRow).Single()
                Assert.Equal({"bank", "alice", "https://bank.example"}, {row("WebSiteTitle"), row("UserID"), row("URL")})
                ' The secret data is stored upper-cased and encrypted with the key the login left
                ' in Globals.currPW; a length of 10 gives all of it back.
                Assert.Equal("ABCDEFGH12", Globals.Decrypt(row("SD"), 10))
                Assert.Equal("bank", sites.Sites_Lst.Items.Cast(Of ListViewItem).Single().Text)
            End Sub)
    End Sub

    <Fact>
    Sub NewSite_RefusesMissingFieldsOrADifferentRetype()
        Run(Sub()
                Dim sites As Form2 = OpenSites()
                ' Fields are checked in this order: title, user ID, secret data, then retype. A
                ' blank URL is allowed, and an empty sd also leaves the retype empty in SaveSite.
                Assert.Equal({"Please enter a Web Site title."}, SaveSite(sites.MenuItem3, "", "alice", "", "abc"))
                Assert.Equal({"Please enter a User ID."}, SaveSite(sites.MenuItem3, "bank", "", "", "abc"))
                Assert.Equal({"Please enter a Secret Data."}, SaveSite(sites.MenuItem3, "bank", "alice", "", ""))
                Assert.Equal({"Retype does not match Secret Data."}, SaveSite(sites.MenuItem3, "bank", "alice", "", "abc", "abd"))
                ' No refusal writes the sites file or lists a site.
                Assert.False(File.Exists(Path.Combine(Globals.GetPath(), "MyDSSites.xml")))
                Assert.Empty(sites.Sites_Lst.Items)
            End Sub)
    End Sub

    <Fact>
    Sub Update_ReplacesTheSelectedSiteAndKeepsItsUrl()
        Run(Sub()
                Dim sites As Form2 = OpenSitesWithBank()
                ' Nothing keeps the fields Update filled from the selected site, and the retype
                ' keeps its filled value, so only the user ID changes.
                Assert.Empty(SaveSite(sites.MenuItem4, Nothing, "alice2", Nothing, Nothing))
                ' There is still one row, so Update replaces the site instead of adding one.
                Dim row As DataRow = SitesFile().Rows.Cast(Of DataRow).Single()
                Assert.Equal({"bank", "alice2", "https://bank.example"}, {row("WebSiteTitle"), row("UserID"), row("URL")})
            End Sub)
    End Sub

    <Fact>
    Sub Remove_AsksThenRemovesTheSelectedSite()
        Run(Sub()
                Dim sites As Form2 = OpenSitesWithBank()
                Dim ask As String = "You are about to delete a Site. Do you wish to continue."
                ' Answering No leaves the site listed.
                Assert.Equal({ask}, Answer(Sub() sites.MenuItem5.PerformClick(), "No"))
                Assert.Equal(1, sites.Sites_Lst.Items.Count)
                Assert.Equal({ask}, Answer(Sub() sites.MenuItem5.PerformClick(), "Yes"))
                Assert.Empty(sites.Sites_Lst.Items)
                ' With its last row removed, the saved file has no SitesTable left.
                Assert.Null(SitesFile())
                ' The question comes before the selection is checked, so with nothing selected
                ' both boxes appear.
                Assert.Equal({ask, "Please select a site to remove"}, Answer(Sub() sites.MenuItem5.PerformClick(), "Yes", "OK"))
            End Sub)
    End Sub

    <Fact>
    Sub About_OpensForm4AndBackClosesIt()
        Run(Sub()
                Dim sites As Form2 = OpenSites()
                ' MenuItem6 opens the About form; its MenuItem1 goes back by closing it.
                sites.MenuItem6.PerformClick()
                Dim about As Form4 = Application.OpenForms.OfType(Of Form4).Single()
                Assert.Equal("About CAT", about.Text)
                about.MenuItem1.PerformClick()
                Assert.True(about.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Sub SelectedSite_IsKeptInTheRegistryAndReadBack()
        Run(Sub()
                Dim sites As Form2 = OpenSitesWithBank()
                SaveSite(sites.MenuItem3, "shop", "bob", "", "qwertyui")
                ' Saving a site records it as current in the local machine registry, as currSite
                ' and currUID.
                Dim keys As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\SyvaVex\Settings")
                Assert.Equal({"shop", "bob"}, {keys.GetValue("currSite"), keys.GetValue("currUID")})
                ' Only the in-memory current site is cleared, so a new Form2 must read it back
                ' from the registry and select the matching item.
                Globals.CurrSite.ResetSite()
                Dim again As New Form2
                again.Show()
                Assert.Equal({"shop", "bob"}, {Globals.CurrSite.SiteName, Globals.CurrSite.UserID})
                Assert.Equal("shop", again.Sites_Lst.SelectedItems.Cast(Of ListViewItem).Single().Text)
                ' With no keys saved, no site is current and Update opens empty.
                Registry.LocalMachine.DeleteSubKeyTree("Software\SyvaVex")
                Dim fresh As New Form2
                fresh.Show()
                Assert.Empty(fresh.Sites_Lst.SelectedItems)
                fresh.MenuItem4.PerformClick()
                ' The Update form checked is the last Form3 opened.
                Assert.Equal("", Application.OpenForms.OfType(Of Form3).Last().WebSite_Txt.Text)
                Assert.Equal("Update Site Details", Application.OpenForms.OfType(Of Form3).Last().Text)
            End Sub)
    End Sub

    <Fact>
    Sub Leave_ExitOrLosingFocusClosesForm1()
        Run(Sub()
                Dim sites As Form2 = OpenSites()
                Dim login As Form1 = Forms.Form1
                ' Activation arrives through the message loop, so each change is awaited.
                Assert.True(WaitFor(Function() Form.ActiveForm Is sites))
                sites.MenuItem6.PerformClick()
                Dim about As Form4 = Application.OpenForms.OfType(Of Form4).Single()
                Assert.True(WaitFor(Function() Form.ActiveForm Is about))
                ' Moving to another of the program's forms does not close the login form.
                Assert.False(login.IsDisposed)
                about.Close()
                Assert.True(WaitFor(Function() Form.ActiveForm Is sites))
                Dim other As New Form
                other.Show()
                ' Activating a plain form that is none of the program's own closes the login form.
                other.Activate()
                Assert.True(WaitFor(Function() login.IsDisposed))
            End Sub)
        Run(Sub()
                Dim sites As Form2 = OpenSites()
                Dim login As Form1 = Forms.Form1
                ' MenuItem1 of Form2 exits and disposes the login form too.
                sites.MenuItem1.PerformClick()
                Assert.True(login.IsDisposed)
            End Sub)
    End Sub
End Class
