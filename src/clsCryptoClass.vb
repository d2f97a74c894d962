Imports System.Text
Imports System.Security.Cryptography
Public Class clsCryptoClass

	''' <summary>
	''' Builds the TripleDES key from the MD5 hash of currPW's ASCII bytes, so DecryptTripleDES
	''' needs the same currPW. Returns Base64 text, or "" after a message box on any failure.
	''' </summary>
	Function EncryptTripleDES(ByVal sIn As String) As String
		Dim objDESprovider As New TripleDESCryptoServiceProvider
		Dim objHashMD5 As New MD5CryptoServiceProvider
		Try
			' MD5 yields 16 bytes, a key length TripleDES accepts.
			objDESprovider.Key = objHashMD5.ComputeHash(Encoding.ASCII.GetBytes(currPW))

			objDESprovider.Mode = CipherMode.ECB

			Dim objEncryptor As ICryptoTransform = objDESprovider.CreateEncryptor()

			' With default padding, a 5-byte input fills one 8-byte block, giving 12 Base64
			' characters.
			Dim buffer As Byte() = Encoding.UTF8.GetBytes(sIn)

			Dim sEncrypted = _
				Convert.ToBase64String(objEncryptor.TransformFinalBlock(buffer, _
				 0, buffer.Length))
			Return sEncrypted

		Catch ex As Exception
			MsgBox("Error encrypting: " & ex.Message)
			Return ""
		End Try
	End Function

	''' <summary>
	''' If DLen exceeds the decrypted text's length, Substring throws, and the catch sets DecErr and
	''' returns "".
	''' </summary>
	Function DecryptTripleDES(ByVal sOut As String, ByVal DLen As Integer) As String
		Dim objDESprovider As New TripleDESCryptoServiceProvider
		Dim objHashMD5 As New MD5CryptoServiceProvider

		' Cleared first so DecErr reflects only this call.
		DecErr = False
		Try
			objDESprovider.Key = objHashMD5.ComputeHash(Encoding.ASCII.GetBytes(currPW))
			objDESprovider.Mode = CipherMode.ECB

			Dim objDecryptor As ICryptoTransform = objDESprovider.CreateDecryptor()

			Dim buffer As Byte() = Convert.FromBase64String(sOut)

			Dim sPlainText = _
				Encoding.UTF8.GetString(objDecryptor.TransformFinalBlock(buffer, _
				 0, buffer.Length)).Substring(0, DLen)
			Return sPlainText

		Catch ex As Exception
			DecErr = True
			Return ""
		End Try
	End Function

End Class
