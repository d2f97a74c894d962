' Runs a password gate that either sets up a first password or checks a returning one, then opens
' Form2. On load it reads a DataSet from an XML file in the GetPath folder. If that file yields a
' stored value, the retype and message fields are hidden. On first run the menu handler stores a
' length-prefixed encrypted message and writes the XML; on later runs it splits that prefix and
' calls Decrypt. The fields savedPW, iTrys and PWMode carry state between the handlers.
Imports System.IO
Public Class Form1
    Dim myXMLfile As String = GetPath() & "\MyDS.xml"
    Dim dataSet As New System.Data.DataSet("MySites")
    Dim savedPW As String = ""
    Dim iTrys As Integer = 0
    Dim PWMode As Boolean

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' PWMode captures the message box's designer visibility before load hides it, so later
        ' checks follow the initial layout.
        PWMode = PersonalMess_Txt.Visible
        If File.Exists(myXMLfile) Then
            Try
                dataSet.ReadXml(myXMLfile)
                ' Only the first row of the "System" table is read; any exception here leaves
                ' savedPW empty, so the first-run path applies.
                savedPW = dataSet.Tables("System").Rows(0).Item("CurrPW").ToString
                RPW_Txt.Visible = False
                Label4.Visible = False
                Label5.Visible = False
                PersonalMess_Txt.Visible = False
            Catch ex As Exception
            End Try
        Else
            RPW_Txt.Visible = True
            Label4.Visible = True
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If PW_Txt.Text.Length = 0 Then
            MsgBox("Please enter a valid Password")
            Exit Sub
        ElseIf RPW_Txt.Text.Length = 0 And savedPW.Length = 0 Then
            MsgBox("Please retype a valid Password")
            Exit Sub
        ElseIf PersonalMess_Txt.Text.Length = 0 And savedPW.Length = 0 And PWMode Then
            MsgBox("Please enter a valid Personal Secret Message")
            Exit Sub
        End If
        ' The lockout is checked before any comparison, so after three failed tries the next click
        ' closes the form.
        If iTrys >= 3 Then
            MsgBox("Sorry, to many Password trys. Closing application.", MsgBoxStyle.Critical, "Wrongs Passwords")
            Close()
            Exit Sub
        ElseIf savedPW.Length = 0 Then
            ' The comparison ignores case and surrounding spaces, matching how currPW is stored.
            If UCase(Trim(PW_Txt.Text)) <> UCase(Trim(RPW_Txt.Text)) Then
                MsgBox("Password does not match retype. Please try again")
                Exit Sub
            Else
                currPW = UCase(Trim(PW_Txt.Text))
                Dim s As String
                Dim l As Integer
                Dim dt As DataTable = dataSet.Tables.Add("System")
                dt.Columns.Add("CurrPW", GetType(String))
                Dim drc As DataRow
                drc = dt.NewRow()
                If PWMode = False Then
                    PersonalMess_Txt.Text = RandomPassword.Generate(15, 20)
                End If
                s = Trim(PersonalMess_Txt.Text)
                l = s.Length()
                ' For a 17-character message the stored value is "2" + "17" + ciphertext: the
                ' digit count of the length, then the length, then the encrypted text.
                s = l.ToString.Length & l.ToString() & Encrypt(s)
                drc.Item("CurrPW") = s
                dt.Rows.Add(drc)
                savedPW = s
                Try
                    dataSet.WriteXml(myXMLfile)
                Catch ex As Exception
                End Try
            End If

        Else
            currPW = Trim(UCase(PW_Txt.Text))
            Try
                Dim x As Integer
                Dim t As String = savedPW
                ' This reverses the first-run prefix: for "217..." x is 2, y is 17, and t keeps
                ' the text from position 4 onward.
                x = CInt(Val(Mid(t, 1, 1)))           'Get number of bytes in KeyLen
                Dim y As Integer = CInt(Val(Mid(t, 2, x)))  'Get KeyLen value
                t = Mid(t, 2 + x)               'Get ciphertext
                Dim strDecrypted As String = Decrypt(t, y)
                If DecErr = True Then
                    MsgBox("Incorrect Password was entered. Try again.")
                    PW_Txt.Text = ""
                    PW_Txt.Refresh()
                    ' A failed decrypt or a rejected message each count as one try toward the
                    ' limit.
                    iTrys += 1
                    Exit Sub
                ElseIf PWMode = True Then
                    If MsgBox("Is this is your Personal Secret Message: " + strDecrypted + Chr(13) + "If not, then the password is incorrect and the OTPs will be incorrect.", MsgBoxStyle.YesNo, "Check Personal Secret") <> MsgBoxResult.Yes Then
                        MsgBox("Incorrect Password was entered. Try again.")
                        PW_Txt.Text = ""
                        PW_Txt.Refresh()
                        iTrys += 1
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                ' Any exception while parsing or decrypting ends the click without counting a try.
                Exit Sub
            End Try
        End If
        ' Form2 opens only after a first-run setup or an accepted check.
        Form2.Show()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Close()
    End Sub
End Class
