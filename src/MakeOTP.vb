Imports System.Text
Imports System.Security.Cryptography

Namespace Global.MyClasses.MyClassesCE5
    ''' <summary>
    ''' Time-based one-time code. The whole minutes since 1970-01-01 00:00 UTC, in decimal, followed
    ''' by the secret data are hashed with MD5; the code is the first three bytes of the hash as six
    ''' upper-case hexadecimal digits, so it changes at each whole minute.
    ''' </summary>
    Public Class MakeOTP
        Dim my_OTP As String = ""

        ReadOnly Property OTP() As String
            Get
                Return my_OTP
            End Get
        End Property

        Sub Make(ByVal SD As String)
            Dim objHashMD5 As New MD5CryptoServiceProvider
            Dim minutes As Long = CLng(Math.Floor((DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalMinutes))
            Dim hash As Byte() = objHashMD5.ComputeHash(Encoding.ASCII.GetBytes(minutes.ToString() & SD))
            my_OTP = hash(0).ToString("X2") & hash(1).ToString("X2") & hash(2).ToString("X2")
        End Sub
    End Class
End Namespace
