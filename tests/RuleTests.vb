Imports WCE6SP

''' <summary>The rules the jobs rest on.</summary>
Public Class RuleTests
    <Fact>
    Sub Decrypt_GivesBackTheDataAndFlagsAWrongPassword()
        Run(Sub()
                Globals.currPW = "SECRET1"
                ' Sealed under SECRET1, then opened under SECRET2, which must set DecErr.
                Dim sealed As String = Globals.Encrypt("ABCDEFGH12")
                Globals.currPW = "SECRET2"
                Globals.Decrypt(sealed, 8)
                Assert.True(Globals.DecErr)
                Globals.currPW = "SECRET1"
                ' The length argument returns only the first eight of the ten sealed characters.
                Assert.Equal("ABCDEFGH", Globals.Decrypt(sealed, 8))
                Assert.False(Globals.DecErr)
                ' Accented letters survive the round trip, and the length counts characters, here
                ' the ten of this text.
                Assert.Equal("CAFÉ CRÈME", Globals.Decrypt(Globals.Encrypt("CAFÉ CRÈME"), 10))
            End Sub)
    End Sub

    <Fact>
    Sub RandomPassword_KeepsItsLengthsAndMixesTheFourSets()
        ' The four character sets a generated password draws from.
        Dim sets As String() = {"abcdefgijkmnopqrstwxyz", "ABCDEFGHJKLMNPQRSTWXYZ", "23456789", "*$-+?_&=!%{}/"}
        ' Generate returns Nothing for a zero length, a negative minimum, or a minimum above the
        ' maximum.
        Assert.Null(Globals.RandomPassword.Generate(0))
        Assert.Null(Globals.RandomPassword.Generate(-1, 5))
        Assert.Null(Globals.RandomPassword.Generate(6, 5))
        Assert.Equal(12, Globals.RandomPassword.Generate(12).Length)
        Dim lengths As New HashSet(Of Integer)
        ' Forty draws between 8 and 9 must produce both lengths, so the maximum is included.
        For i As Integer = 1 To 40
            lengths.Add(Globals.RandomPassword.Generate(8, 9).Length)
        Next
        Assert.Equal({8, 9}, lengths.OrderBy(Function(n) n))
        ' Each run of four characters holds one from every set.
        Dim password As String = Globals.RandomPassword.Generate(12)
        ' Blocks start at 0, 4 and 8. A character in no set gives index -1 and fails the
        ' comparison.
        For start As Integer = 0 To 8 Step 4
            Dim found = password.Substring(start, 4).Select(Function(c) Array.FindIndex(sets, Function(s) s.Contains(c)))
            Assert.Equal({0, 1, 2, 3}, found.OrderBy(Function(n) n))
        Next
    End Sub
End Class
