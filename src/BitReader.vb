''' <summary>
''' Reads numbers, bytes and ASCII text from a byte array at any bit offset, using Position as a bit
''' cursor that every read advances. Bit i is bit i Mod 8 of byte i \ 8, as BitArray stores it.
''' ReadNumber and ReadBytes both gather bits as "0"/"1" text grouped by byte, then rebuild the
''' value from it. ReadChars and ReadDWord decode the output of ReadBytes.
''' </summary>
Public Class BitReader

	Private bitData As System.Collections.BitArray
	Private lPos As Integer

	Public Sub New(ByVal array() As Byte)
		bitData = New BitArray(array)
		lPos = 0
	End Sub

	Public Property Position() As Integer
		Get
			Position = lPos
		End Get
		Set(ByVal value As Integer)
			lPos = value
		End Set
	End Property

	Public ReadOnly Property Length() As Integer
		Get
			Length = bitData.Length
		End Get
	End Property

	Public Function ReadNumber(ByVal Bits As Integer) As ULong
		If Bits > 64 Then
			Throw New ArgumentException("Can not read over 64 bits", "Bits")
		End If

		Dim index As Integer = 0
		Dim strTMP() As String
		Dim tmp As String
		Dim nPos As Integer = lPos + Bits

		Dim linear As Integer

		Dim x As Integer

		Dim y As Integer, z As Integer

		ReDim strTMP(0)

		' Scans from the highest bit down, starting a new group at each byte boundary.
		For y = 0 To Bits - 1
			linear = nPos - (y + 1)
			strTMP(index) = strTMP(index) & IIf(bitData(linear), "1", "0")

			If linear Mod 8 = 0 And linear > 0 Then
				index += 1
				ReDim Preserve strTMP(index)
			End If
		Next

		tmp = String.Empty

		' Reversing the groups puts lower-addressed bytes first: bits 6 to 9 yield b7 b6 b9 b8.
		For x = 0 To strTMP.Length - 1
			tmp = strTMP(x) & tmp
		Next

		ReadNumber = 0

		For z = 0 To tmp.Length - 1
			If tmp.Substring(z, 1) = "1" Then ReadNumber = ReadNumber Or (1UL << (tmp.Length - (z + 1)))
		Next
		lPos = lPos + Bits
	End Function

	Public Sub alignToBB()
		' Rounds up to the next byte start, e.g. 13 becomes 16.
		If lPos Mod 8 > 0 Then
			lPos = lPos + (8 - lPos Mod 8)
		End If
	End Sub

	Public Function ReadBytes(ByVal Bytes As Integer) As Byte()
		Dim nPos As Integer = lPos + Bytes * 8
		Dim index As Integer = 0
		Dim strTMP() As String

		Dim tmp As String
		Dim linear As Integer

		Dim x As Integer

		Dim y As Integer, z As Integer
		Dim res() As Byte

		ReDim strTMP(0)

		For y = 0 To Bytes * 8 - 1
			linear = nPos - (y + 1)
			strTMP(index) = strTMP(index) & IIf(bitData(linear), "1", "0")

			If linear Mod 8 = 0 And linear > 0 Then
				index += 1
				ReDim Preserve strTMP(index)
			End If
		Next

		tmp = String.Empty

		For x = 0 To strTMP.Length - 1
			tmp = strTMP(x) & tmp
		Next

		ReDim res(Bytes - 1)
		Dim index2 As Integer
		' Each 8 characters of tmp fill one byte, most significant bit first, so an aligned read
		' returns the bytes as stored.
		For z = 0 To tmp.Length - 1
			If tmp.Substring(z, 1) = "1" Then
				index2 = Math.Floor(z / 8)
				res(index2) = res(index2) Or CType(1, Byte) << ((tmp.Length - (z + 1)) Mod 8)
			End If
		Next
		lPos = lPos + Bytes * 8
		ReadBytes = res
	End Function

	Public Function ReadChars(ByVal Chars As Integer) As String
		ReadChars = System.Text.ASCIIEncoding.ASCII.GetString(ReadBytes(Chars))
	End Function

	Public Function ReadDWord() As String
		Dim str As String = System.Text.ASCIIEncoding.ASCII.GetString(ReadBytes(4))
		' Keeps the text after the last NUL; with none, LastIndexOf gives -1 and the whole string
		' is kept.
		str = str.Substring(str.LastIndexOf(Chr(0)) + 1)
		ReadDWord = str
	End Function

	Public Overrides Function ToString() As String
		Dim i As Integer
		Dim str As String = String.Empty

		' Shows bits in storage order, low bit of each byte first.
		For i = 0 To bitData.Length - 1
			str &= IIf(bitData(i), "1", "0")
			If i Mod 8 = 7 Then
				str += " "
			End If
		Next

		ToString = str
	End Function
End Class
