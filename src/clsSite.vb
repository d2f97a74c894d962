'Class for site type

Public Class clsSite
	''' <summary>
	''' All fields start as empty strings rather than Nothing, both here and after ResetSite.
	''' </summary>
	Dim my_SiteName As String
	Dim my_UserID As String
	Dim my_SD As String
	Dim my_URL As String

	Public Sub New()
		my_SiteName = ""
		my_UserID = ""
		my_SD = ""
		my_URL = ""
	End Sub

	Property SiteName() As String
		Get
			Return my_SiteName
		End Get
		Set(ByVal Value As String)
			my_SiteName = Value
		End Set
	End Property
	Property UserID() As String
		Get
			Return my_UserID
		End Get
		Set(ByVal Value As String)
			my_UserID = Value
		End Set
	End Property
	Property SD() As String
		Get
			Return my_SD
		End Get
		Set(ByVal Value As String)
			my_SD = Value
		End Set
	End Property
	Property URL() As String
		Get
			Return my_URL
		End Get
		Set(ByVal Value As String)
			my_URL = Value
		End Set
	End Property
	''' <summary>
	''' Puts all four fields back to empty strings, the same state New leaves them in, so one
	''' instance can be reused for another site.
	''' </summary>
	Sub ResetSite()
		my_SiteName = ""
		my_UserID = ""
		my_SD = ""
		my_URL = ""
	End Sub
End Class
