' Event data holding two strings, FuriganaString and ResultString, which the constructor sets once
' and handlers can only read afterwards.
Option Strict On
Namespace IMEComp
	Public Class ConvertedEventArgs
		Inherits EventArgs

		Private m_Furigana As String
		Private m_Result As String

		Sub New(ByVal f As String, ByVal r As String)
			m_Furigana = f
			m_Result = r
		End Sub

		Public ReadOnly Property FuriganaString() As String
			Get
				Return m_Furigana
			End Get
		End Property

		Public ReadOnly Property ResultString() As String
			Get
				Return m_Result
			End Get
		End Property

	End Class
End Namespace
