Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports WCE6SP

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test as the program runs: on one UI thread with its own default forms, from no
''' MyDS.xml, no MyDSSites.xml and no saved keys, and answers the message boxes it shows.
''' </summary>
Module UI
    Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Clean()
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        f.Dispose()
                                    Next
                                    Clean()
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Sub Clean()
        IO.File.Delete(IO.Path.Combine(Globals.GetPath(), "MyDS.xml"))
        IO.File.Delete(IO.Path.Combine(Globals.GetPath(), "MyDSSites.xml"))
        Registry.LocalMachine.DeleteSubKeyTree("Software\SyvaVex", False)
        Globals.currPW = ""
        Globals.CurrSite.ResetSite()
    End Sub

    ''' <summary>Lets messages and timers run until the condition holds, for at most three seconds.</summary>
    Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(3)
        Do Until condition() OrElse Now > limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>
    ''' Does the action, answering each message box it shows with the next of the buttons; returns
    ''' the boxes' texts.
    ''' </summary>
    Function Answer(ByVal action As Action, ByVal ParamArray buttons() As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim tm As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                If box Is Nothing Then Exit Sub
                                texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                ' A box beyond those expected is closed, and its text fails the test.
                                If texts.Count > buttons.Length Then box.Close() : Exit Sub
                                box.Controls.OfType(Of Button).First(Function(b) b.Text = buttons(texts.Count - 1)).PerformClick()
                            End Sub
        tm.Start()
        action()
        tm.Dispose()
        Return texts
    End Function

    Function Forms() As Global.WCE6SP.My.MyProject.MyForms
        Return Global.WCE6SP.My.MyProject.Forms
    End Function

    ''' <summary>First use through Form1 with the password Secret1: opens Form2, the site list.</summary>
    Function OpenSites() As Form2
        Forms.Form1.Show()
        Forms.Form1.PW_Txt.Text = "Secret1"
        Forms.Form1.RPW_Txt.Text = "Secret1"
        Forms.Form1.MenuItem1.PerformClick()
        Return Forms.Form2
    End Function

    ''' <summary>Opens Form3 with a Site Actions item and saves it with these fields.</summary>
    Function SaveSite(ByVal item As MenuItem, ByVal title As String, ByVal uid As String, ByVal url As String, ByVal sd As String, Optional ByVal retype As String = Nothing) As List(Of String)
        item.PerformClick()
        Dim f As Form3 = Application.OpenForms.OfType(Of Form3).Last()
        If title IsNot Nothing Then f.WebSite_Txt.Text = title
        If uid IsNot Nothing Then f.UserID_Txt.Text = uid
        If url IsNot Nothing Then f.URL_Txt.Text = url
        If sd IsNot Nothing Then f.SD_Txt.Text = sd
        f.RSD_Txt.Text = If(retype, If(sd, f.RSD_Txt.Text))
        Return Answer(Sub() f.MenuItem1.PerformClick(), "OK")
    End Function

    ''' <summary>The site list after first use, with the site bank added and selected.</summary>
    Function OpenSitesWithBank() As Form2
        Dim sites As Form2 = OpenSites()
        SaveSite(sites.MenuItem3, "bank", "alice", "https://bank.example", "abcdefgh12")
        Return sites
    End Function

    Function SitesFile() As DataTable
        Dim ds As New DataSet
        ds.ReadXml(IO.Path.Combine(Globals.GetPath(), "MyDSSites.xml"))
        Return ds.Tables("SitesTable")
    End Function
End Module
