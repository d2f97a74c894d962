' Keeps a list of sites in an XML-backed DataSet, shows it in Sites_Lst, and, once a row is
' chosen, makes a fresh code from that row's decrypted SD value on every Timer1 tick. Form2_Load
' reads the file, or builds an empty SitesTable, then restores the last chosen site name and user
' ID through GetKey and fills the list. RefreshSitesLst saves the chosen pair and the whole
' DataSet, so rows added by AddRow2Table or removed by RemoveSSite reach disk only when it runs.
' CurrSite is shared state: selection fills it, ClearValues resets it, and Form3 receives it for
' edits.
Option Explicit On
Imports MyClasses
Imports System.IO


Public Class Form2
    Dim mOTP As New MyClassesCE5.MakeOTP
    Dim myXMLfile As String = Globals.GetPath & "\MyDSSites.xml"
    Dim dataSet As New DataSet("MySites")

    ''' <summary>
    ''' Set to False just before a child form is shown, so the Deactivate that follows skips closing
    ''' Form1; Deactivate then sets it back to True, so the guard covers one deactivation only.
    ''' </summary>
    Dim CanClose As Boolean = True
    Private Sub Form2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        On Error Resume Next
        ' Closing, disposing or an unguarded deactivation of this form all close Form1, and On
        ' Error Resume Next lets any failure there pass silently.
        Form1.Close()
    End Sub

    Private Sub Form2_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        On Error Resume Next
        If CanClose Then Form1.Close()
        CanClose = True
    End Sub

    Private Sub Form2_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        On Error Resume Next
        Form1.Close()
    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If File.Exists(myXMLfile) Then
            Try
                dataSet.ReadXml(myXMLfile)
                ' The saved pair only picks which row RefreshSitesLst selects; it must match both
                ' the title and the user ID of a row.
                CurrSite.SiteName = GetKey("currSite", "")
                CurrSite.UserID = GetKey("currUID", "")
                RefreshSitesLst()

            Catch ex As Exception
                ' An unreadable file is treated like a missing one: what was read is dropped and
                ' an empty SitesTable is created.
                dataSet.Reset()
                CreateListSitesTable()
            End Try


        Else
            CreateListSitesTable()
        End If
        PictureBox1.Focus()
    End Sub

    ''' <summary>
    ''' Every other method reads these four string columns by name, so rows loaded by ReadXml must
    ''' use the same table and column names.
    ''' </summary>
    Private Sub CreateListSitesTable()
        Dim t As New DataTable
        t.Columns.Add("WebSiteTitle", GetType(String))
        t.Columns.Add("UserID", GetType(String))
        t.Columns.Add("URL", GetType(String))
        t.Columns.Add("SD", GetType(String))

        t.TableName = "SitesTable"
        dataSet.Tables.Add(t)
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            TimeDate_Lbl.Text = Format(Now(), "dd MMM yy  HH:mm:ss")
        Catch ex2 As Exception
            Try
                ' The fallback builds the text by hand without zero padding, so 09:03:07 shows as
                ' 9:3:7; if that fails too, the label keeps its old text.
                TimeDate_Lbl.Text = Now.Day & "/" & Now.Month & "/" & Now.Year _
                                                          & "  " & Now.Hour & ":" & Now.Minute & ":" & Now.Second
            Catch ex3 As Exception

            End Try
        End Try

        ' Without a decrypted seed, no code is made; selecting the site has cleared the last one.
        If CurrSite.SD.Length > 0 Then
            Try
                ' The code is shown lowercased and the bar follows the seconds of the minute, 0 to
                ' 59, so at 12:00:45 it stands at 45; a failure here leaves the previous code on
                ' screen.
                mOTP.Make(CurrSite.SD)
                OTP_Txt.Text = mOTP.OTP.ToLower
                OTP_Txt.Refresh()
                PBar.Value = Now.Second
            Catch ex As Exception
            End Try
        End If
    End Sub


    Public Sub RefreshSitesLst()
        Sites_Lst.Clear()
        Sites_Lst.Columns.Clear()
        Sites_Lst.Columns.Add("Site", 70, HorizontalAlignment.Left)
        Sites_Lst.Columns.Add("User ID", 70, HorizontalAlignment.Left)
        Sites_Lst.Columns.Add("URL", 150, HorizontalAlignment.Left)
        Dim xrow As DataRow
        Dim lvi As ListViewItem
        For Each xrow In dataSet.Tables("SitesTable").Rows
            lvi = New ListViewItem
            lvi.Text = xrow.Item("WebSiteTitle").ToString
            lvi.ImageIndex = 1
            lvi.SubItems.Add(xrow.Item("UserID").ToString)
            lvi.SubItems.Add(xrow.Item("URL").ToString)

            ' A site is identified by the pair of title and user ID; if several rows share the
            ' pair, each is selected and the keys are saved again.
            If (xrow.Item("UserID").ToString = CurrSite.UserID And xrow.Item("WebSiteTitle").ToString = CurrSite.SiteName) Then
                lvi.Selected = True
                SaveKey("currSite", CurrSite.SiteName)
                SaveKey("currUID", CurrSite.UserID)
            End If

            Sites_Lst.Items.Add(lvi)
            ' Only the current site's row stays selected.
            Sites_Lst.Items(Sites_Lst.Items.Count - 1).Selected = lvi.Selected

        Next
        dataSet.WriteXml(myXMLfile)
    End Sub

    ''' <summary>
    ''' Uses CurrSite's name and user ID, so callers must set CurrSite first; nothing checks for an
    ''' existing row with the same pair.
    ''' </summary>
    Public Sub AddRow2Table(ByVal mURL As String, ByVal mSD As String)

        Dim row As DataRow = dataSet.Tables("SitesTable").NewRow
        dataSet.Tables("SitesTable").Rows.Add(row)
        row("WebSiteTitle") = CurrSite.SiteName
        row("UserID") = CurrSite.UserID
        row("URL") = mURL
        row("SD") = mSD
    End Sub


    Private Sub Sites_Lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sites_Lst.SelectedIndexChanged
        Dim lvi As ListViewItem
        ' Clearing the selection also raises this event; returning here keeps CurrSite and the
        ' shown code unchanged.
        If Sites_Lst.SelectedIndices.Count = 0 Then Exit Sub
        Try
            ' CurrSite is reset before being refilled, so a failure below leaves SD empty and the
            ' timer makes no code.
            ClearValues()
            lvi = Sites_Lst.Items(Sites_Lst.SelectedIndices(0))
            CurrSite.SiteName = lvi.Text
            CurrSite.UserID = lvi.SubItems(1).Text
            CurrSite.URL = lvi.SubItems(2).Text
            Me.Text = "CAT Site: " & Globals.CurrSite.SiteName & "," & Globals.CurrSite.UserID
            CurrSite.SD = GetSD(Globals.CurrSite.SiteName, Globals.CurrSite.UserID)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first matching row's SD decrypted with length SDLen, or an empty string when no
    ''' row matches.
    ''' </summary>
    Public Function GetSD(ByVal WS As String, ByVal UID As String) As String

        For Each row As DataRow In dataSet.Tables("SitesTable").Rows
            If row("UserID").ToString = UID And row("WebSiteTitle").ToString = WS Then
                GetSD = Globals.Decrypt(row("SD"), SDLen)
                Exit Function
            End If
        Next
        GetSD = ""
    End Function


    Public Sub RemoveSSite(ByVal WS As String, ByVal UID As String)

        ' Only the first matching row is removed: AcceptChanges drops it from Rows at once, and
        ' Exit Sub leaves the loop straight away.
        For Each row As DataRow In dataSet.Tables("SitesTable").Rows
            If row("UserID").ToString = UID And row("WebSiteTitle").ToString = WS Then
                row.Delete()
                dataSet.Tables("SitesTable").AcceptChanges()
                Exit Sub
            End If
        Next
    End Sub

    Public Sub ClearValues()
        CurrSite.ResetSite()
        OTP_Txt.Text = ""
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Close()
    End Sub

    Private Sub MenuItem3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' Form3 gets a new clsSite here for adding a site, while MenuItem4 hands it the shared
        ' CurrSite for editing.
        Dim x As New clsSite
        Dim f As Form3
        CanClose = False
        f = New Form3(x)
        f.Show()
        f.ClearFlds()
    End Sub


    Private Sub MenuItem4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim x As Form3
        CanClose = False
        x = New Form3(Globals.CurrSite)
        x.Show()
        x.SetTitle("Update Site Details")
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Confirmation comes before the selection check, so with nothing selected the user is
        ' asked and then warned.
        If MsgBox("You are about to delete a Site. Do you wish to continue.", MsgBoxStyle.YesNo, "Remove Site") = MsgBoxResult.No Then Exit Sub
        If Sites_Lst.SelectedIndices.Count = 0 Then
            MsgBox("Please select a site to remove", MsgBoxStyle.Exclamation, "Remove Site")
        Else
            ' Removal uses CurrSite rather than the list item, so it acts on the site last loaded
            ' by Sites_Lst_SelectedIndexChanged.
            RemoveSSite(Globals.CurrSite.SiteName, Globals.CurrSite.UserID)
            ClearValues()
            If Sites_Lst.Items.Count > 0 Then Sites_Lst.Items(0).Selected = True
            RefreshSitesLst()
        End If
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Dim aForm As Form4
        CanClose = False
        aForm = New Form4
        aForm.Show()
    End Sub
End Class
