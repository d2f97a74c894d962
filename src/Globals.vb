' Holds shared site state, a thin encryption wrapper, registry settings access and a random
' password generator. Encrypt and Decrypt each build a new clsCryptoClass for every call, so no
' crypto object lives between calls. SaveKey and GetKey open the same subkey under
' HKEY_LOCAL_MACHINE, and both discard any exception. Option Strict Off lets GetKey return the
' Object from GetValue as a String by implicit conversion.
Option Strict Off
Imports System.IO
Imports System
Imports System.Reflection
Imports Microsoft.Win32

Module Globals
#Region "CurrSite"
    Public currPW As String = ""
    Public DecErr As Boolean
    ''' <summary>
    ''' The single shared site record that Form3.AddSite fills in and reads back.
    ''' </summary>
    Public CurrSite As New clsSite
    Public SDLen As Integer = 8

    Public Function Encrypt(ByVal SD As String) As String
        Return New clsCryptoClass().EncryptTripleDES(SD)
    End Function

    Public Function Decrypt(ByVal SD As String, ByVal DLen As Integer) As String
        Return New clsCryptoClass().DecryptTripleDES(SD, DLen)
    End Function

#End Region

#Region "Path & Registry"
    Public Function GetPath() As String

        ' The directory of the file behind the running assembly's first module.
        GetPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)

    End Function

    Public Sub SaveKey(ByVal SKey As String, ByVal Value As String)
        Try
            Dim swPath As RegistryKey

            ' CreateSubKey opens the key, or creates it when it is missing. If anything here
            ' throws, control goes to the empty Catch and the value is not written.
            swPath = Registry.LocalMachine.CreateSubKey("Software\SyvaVex\Settings")
            swPath.SetValue(SKey, Value)
            swPath.Close()

        Catch Err As Exception

        End Try

    End Sub


    Public Function GetKey(ByVal SKey As String, Optional ByVal DefVal As String = "") As String
        ' DefVal is assigned first, so it is the result if opening or reading the key throws.
        GetKey = DefVal
        Try
            Dim swPath As RegistryKey

            swPath = Registry.LocalMachine.CreateSubKey("Software\SyvaVex\Settings")
            GetKey = swPath.GetValue(SKey, DefVal)
            swPath.Close()

        Catch Err As Exception

        End Try
    End Function

#End Region

    ''' <summary>
    ''' Builds a password from four character groups. In each round of four characters every group
    ''' is used exactly once, in random order, so any password of four or more characters holds at
    ''' least one character from each group. Within a group, no character repeats until every
    ''' character of that group has been used.
    ''' </summary>
    Class RandomPassword

        Private Const DEFAULT_MIN_PASSWORD_LENGTH As Integer = 8
        Private Const DEFAULT_MAX_PASSWORD_LENGTH As Integer = 10


        Private Const PASSWORD_CHARS_LCASE As String = "abcdefgijkmnopqrstwxyz"
        Private Const PASSWORD_CHARS_UCASE As String = "ABCDEFGHJKLMNPQRSTWXYZ"
        Private Const PASSWORD_CHARS_NUMERIC As String = "23456789"
        Private Const PASSWORD_CHARS_SPECIAL As String = "*$-+?_&=!%{}/"

        Public Shared Function Generate() As String
            Return Generate(DEFAULT_MIN_PASSWORD_LENGTH, DEFAULT_MAX_PASSWORD_LENGTH)
        End Function

        Public Shared Function Generate(ByVal length As Integer) As String
            Return Generate(length, length)
        End Function

        Public Shared Function Generate(ByVal minLength As Integer, ByVal maxLength As Integer) As String

            ' Returns Nothing for a non-positive length or for a minimum above the maximum.
            If minLength <= 0 Or maxLength <= 0 Or minLength > maxLength Then
                Return Nothing
            End If

            Dim charGroups As Char()() = New Char(3)() {PASSWORD_CHARS_LCASE.ToCharArray(), PASSWORD_CHARS_UCASE.ToCharArray(), PASSWORD_CHARS_NUMERIC.ToCharArray(), PASSWORD_CHARS_SPECIAL.ToCharArray()}

            Dim charsLeftInGroup As Integer() = New Integer(charGroups.Length - 1) {}

            For i As Integer = 0 To charsLeftInGroup.Length - 1
                charsLeftInGroup(i) = charGroups(i).Length
            Next


            Dim leftGroupsOrder As Integer() = New Integer(charGroups.Length - 1) {}

            For j As Integer = 0 To leftGroupsOrder.Length - 1
                leftGroupsOrder(j) = j
            Next


            Dim rng As New System.Security.Cryptography.RNGCryptoServiceProvider()

            ' Every draw comes from the cryptographic generator, so no seed can reproduce it.
            Dim random As New CryptoRandom(rng)

            Dim password As Char() = Nothing
            If minLength < maxLength Then
                ' New Char(x) {} holds x+1 elements, and the upper bound of Next is exclusive. The
                ' upper index therefore lies between minLength-1 and maxLength-1, so the length
                ' lies between minLength and maxLength inclusive. With the defaults of 8 and 10,
                ' the password has 8, 9 or 10 characters.
                password = New Char(random.Next(minLength - 1, maxLength)) {}

            Else
                password = New Char(minLength - 1) {}
            End If

            Dim nextCharIdx As Integer
            Dim nextGroupIdx As Integer
            Dim nextLeftGroupsOrderIdx As Integer
            Dim lastCharIdx As Integer
            Dim lastLeftGroupsOrderIdx As Integer = leftGroupsOrder.Length - 1

            For n As Integer = 0 To password.Length - 1

                ' When only one group is left in the round, it is taken without a draw.
                If lastLeftGroupsOrderIdx = 0 Then
                    nextLeftGroupsOrderIdx = 0
                Else
                    nextLeftGroupsOrderIdx = random.Next(0, lastLeftGroupsOrderIdx + 1)
                End If

                nextGroupIdx = leftGroupsOrder(nextLeftGroupsOrderIdx)


                ' The unused characters of a group occupy indices 0 to lastCharIdx, and characters
                ' already used have been swapped beyond that range.
                lastCharIdx = charsLeftInGroup(nextGroupIdx) - 1

                If lastCharIdx = 0 Then
                    nextCharIdx = 0
                Else
                    nextCharIdx = random.Next(0, lastCharIdx + 1)
                End If


                password(n) = charGroups(nextGroupIdx)(nextCharIdx)

                ' Taking a group's last unused character resets its count, so every character
                ' becomes eligible again. Otherwise the chosen character is swapped to the end of
                ' the unused range, and the range shrinks by one. For example, the numeric group
                ' first draws from indices 0 to 7, then from 0 to 6.
                If lastCharIdx = 0 Then
                    charsLeftInGroup(nextGroupIdx) = charGroups(nextGroupIdx).Length
                Else
                    If lastCharIdx <> nextCharIdx Then
                        Dim temp As Char = charGroups(nextGroupIdx)(lastCharIdx)
                        charGroups(nextGroupIdx)(lastCharIdx) = charGroups(nextGroupIdx)(nextCharIdx)
                        charGroups(nextGroupIdx)(nextCharIdx) = temp
                    End If

                    charsLeftInGroup(nextGroupIdx) -= 1
                End If


                ' Groups are handled the same way: after four picks, lastLeftGroupsOrderIdx
                ' returns to 3 and a new round begins.
                If lastLeftGroupsOrderIdx = 0 Then
                    lastLeftGroupsOrderIdx = leftGroupsOrder.Length - 1
                Else
                    If lastLeftGroupsOrderIdx <> nextLeftGroupsOrderIdx Then
                        Dim temp As Integer = leftGroupsOrder(lastLeftGroupsOrderIdx)
                        leftGroupsOrder(lastLeftGroupsOrderIdx) = leftGroupsOrder(nextLeftGroupsOrderIdx)
                        leftGroupsOrder(nextLeftGroupsOrderIdx) = temp
                    End If

                    lastLeftGroupsOrderIdx -= 1
                End If
            Next


            Return New String(password)
        End Function

        ''' <summary>
        ''' A Random whose samples, and so its Next, come from a cryptographic generator.
        ''' </summary>
        Private Class CryptoRandom
            Inherits System.Random
            Private ReadOnly rng As System.Security.Cryptography.RandomNumberGenerator

            Sub New(ByVal rng As System.Security.Cryptography.RandomNumberGenerator)
                Me.rng = rng
            End Sub

            Protected Overrides Function Sample() As Double
                Dim bytes As Byte() = New Byte(3) {}
                rng.GetBytes(bytes)
                ' Four random bytes read as an unsigned 32-bit integer and divided by 2^32 give a
                ' value from 0 up to (2^32-1)/2^32. Since 1.0 is never reached, Next stays below
                ' its exclusive upper bound.
                Return BitConverter.ToUInt32(bytes, 0) / 4294967296.0
            End Function
        End Class
    End Class

End Module
