''' <summary>
''' Keeps a sliding window of the latest samples, dropping the oldest at index 0 once the count
''' exceeds NumeroCampioni, and returns their arithmetic mean; IsOK is true only when the window is
''' exactly full.
''' </summary>
Public Class Media
	Dim mNumeroCampioni As Integer = 1
	Public Sub New(ByVal numeroCampioni As Integer)
		mNumeroCampioni = numeroCampioni

	End Sub
	Public Property NumeroCampioni() As Integer
		Get
			Return mNumeroCampioni
		End Get
		Set(ByVal value As Integer)
			mNumeroCampioni = value
			' Removes the (Count - size) oldest samples; for example, size 3 with 5 stored removes
			' two.
			For i As Integer = mNumeroCampioni To mCampioni.Count - 1
				mCampioni.RemoveAt(0)
			Next
		End Set
	End Property
	Dim mCampioni As New List(Of Double)
	Public ReadOnly Property IsOK() As Boolean
		Get
			Return (mCampioni.Count = mNumeroCampioni)
		End Get
	End Property
	Public ReadOnly Property Valore() As Double
		Get
			Dim s As Double = 0
			For i As Integer = 0 To mCampioni.Count - 1
				s += mCampioni(i)
			Next
			' With no samples this is 0 / 0, so Valore returns NaN.
			s /= mCampioni.Count
			Return s
		End Get
	End Property
	Public Sub Reset()
		mCampioni.Clear()
	End Sub
	Public Sub Add(ByVal valore As Double)
		mCampioni.Add(valore)
		For i As Integer = mNumeroCampioni To mCampioni.Count - 1
			mCampioni.RemoveAt(0)
		Next
	End Sub
End Class
