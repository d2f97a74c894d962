Imports System.IO
Imports Microsoft.Win32
Imports WCE6SP

''' <summary>One test a job of ../shared/JOBS.md, through the forms as the program joins them.</summary>
Public Class JobTests
    Shared ReadOnly PasswordFile As String = Path.Combine(Globals.GetPath(), "MyDS.xml")

    <Fact>
    Sub Start_OpensForm1WithItsPasswordBox()
        Run(Sub()
                Dim shown As Form1 = Nothing
                Dim isDefault, passwordBox As Boolean
                Dim tm As New Timer With {.Interval = 200}
                AddHandler tm.Tick, Sub()
                                        tm.Stop()
                                        shown = Application.OpenForms.OfType(Of Form1).Single()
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
                Dim sites As Form2 = OpenSites()
                Assert.True(sites.Visible)
                Dim ds As New DataSet
                ds.ReadXml(PasswordFile)
                Dim saved As String = ds.Tables("System").Rows(0)("CurrPW")
                ' The digit count of the length, the length, then the ciphertext of a message that long.
                Dim digits As Integer = CInt(saved.Substring(0, 1))
                Dim length As Integer = CInt(saved.Substring(1, digits))
                Assert.Equal(length.ToString.Length, digits)
                Globals.currPW = "SECRET1"
                Dim message As String = Globals.Decrypt(saved.Substring(1 + digits), length)
                Assert.False(Globals.DecErr)
                Assert.Equal(saved.Substring(1 + digits), Globals.Encrypt(message))
            End Sub)
    End Sub

    Shared Function Code(ByVal sd As String, ByVal at As Date) As String
        Dim minutes As Long = CLng(Math.Floor((at - New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalMinutes))
        Dim hash As Byte() = New Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(Text.Encoding.ASCII.GetBytes(minutes & sd))
        Return BitConverter.ToString(hash, 0, 3).Replace("-", "").ToLower()
    End Function

    <Fact>
    Sub SelectedSite_ShowsItsCodeEachSecond()
        Run(Sub()
                Dim sites As Form2 = OpenSites()
                SaveSite(sites.MenuItem3, "bank", "alice", "https://bank.example", "abcdefgh12")
                sites.Sites_Lst.Items(0).Selected = False
                sites.Sites_Lst.Items(0).Selected = True
                sites.OTP_Txt.Text = ""
                Dim before As Date = Date.UtcNow
                Assert.True(WaitFor(Function() sites.OTP_Txt.Text <> ""))
                ' The first SDLen characters of the upper-cased secret data make the code.
                Assert.Contains(sites.OTP_Txt.Text, {Code("ABCDEFGH", before), Code("ABCDEFGH", Date.UtcNow)})
                Dim second As Integer = Now.Second
                Assert.Contains(sites.PBar.Value, {second, (second + 59) Mod 60})
                Assert.NotEqual("", sites.TimeDate_Lbl.Text)
            End Sub)
    End Sub

    <Fact>
    Sub Update_ReplacesTheSelectedSiteAndKeepsItsUrl()
        Run(Sub()
                Dim sites As Form2 = OpenSites()
                SaveSite(sites.MenuItem3, "bank", "alice", "https://bank.example", "abcdefgh12")
                Assert.Empty(SaveSite(sites.MenuItem4, Nothing, "alice2", Nothing, Nothing))
                Dim row As DataRow = SitesFile().Rows.Cast(Of DataRow).Single()
                Assert.Equal({"bank", "alice2", "https://bank.example"}, {row("WebSiteTitle"), row("UserID"), row("URL")})
            End Sub)
    End Sub
End Class
