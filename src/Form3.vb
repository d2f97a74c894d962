' Edits one site entry. The load handler fills the fields from the clsSite given to the
' constructor when that site has a name. The OK menu item checks the fields, and AddSite then
' swaps the matching row held by Form2 for one carrying the encrypted secret data. The constructor
' must set thisSite before Load runs, because both Load and AddSite read its SiteName.
Imports System
Imports System.Windows.Forms
Public Class Form3

    Dim thisSite As clsSite


#Region "Add Site"
    Public Sub AddSite()
        ' An empty SiteName marks a new entry, so a row matching the typed name and user ID is
        ' removed. Otherwise the row under CurrSite's name and ID is removed before those values
        ' are overwritten below.
        If thisSite.SiteName.Length = 0 Then
            Form2.RemoveSSite(WebSite_Txt.Text, UserID_Txt.Text)
        Else
            Form2.RemoveSSite(CurrSite.SiteName, CurrSite.UserID)
        End If
        ' Secret data is kept upper-cased, which matches the case-insensitive retype check in
        ' MenuItem1_Click.
        CurrSite.SD = UCase(SD_Txt.Text)
        CurrSite.SiteName = WebSite_Txt.Text
        CurrSite.UserID = UserID_Txt.Text

        Dim edSD As String = Encrypt(CurrSite.SD)

        ' Only the trimmed URL and the encrypted secret data are passed to the new table row.
        Form2.AddRow2Table(Trim(URL_Txt.Text), edSD)
        Form2.Text = "CAT Site: " + CurrSite.SiteName + "," + CurrSite.UserID
        Form2.RefreshSitesLst()
    End Sub
    Public Sub SetTitle(ByVal ttl As String)
        Me.Text = ttl
    End Sub
#End Region

    Public Sub ClearFlds()
        SD_Txt.Text = ""
        WebSite_Txt.Text = ""
        UserID_Txt.Text = ""
        URL_Txt.Text = ""
    End Sub


#Region "Form Events"

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearFlds()
        If thisSite.SiteName.Length > 0 Then
            WebSite_Txt.Text = thisSite.SiteName
            UserID_Txt.Text = thisSite.UserID
            URL_Txt.Text = thisSite.URL
            SD_Txt.Text = thisSite.SD
            RSD_Txt.Text = SD_Txt.Text
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If WebSite_Txt.Text.Length = 0 Then
            MsgBox("Please enter a Web Site title.")
        ElseIf UserID_Txt.Text.Length = 0 Then
            MsgBox("Please enter a User ID.")
        ElseIf SD_Txt.Text.Length = 0 Then
            MsgBox("Please enter a Secret Data.")
        ElseIf UCase(SD_Txt.Text) <> UCase(RSD_Txt.Text) Then
            MsgBox("Retype does not match Secret Data.")
        Else
            AddSite()
            Me.Close()
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Close()
    End Sub


#End Region

    Sub New(ByVal site As clsSite)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        thisSite = site

    End Sub
End Class
