''' <summary>
''' Packs bytes into 16- and 32-bit integers and splits integers back into bytes, with the first
''' byte argument always the most significant. It also reads single bytes by position and writes 16-
''' and 32-bit values into a byte array in little-endian order. The methods share no state, so they
''' can be called in any order.
''' </summary>
Public Class BitAndByteManipulator
	Public Function qui16Assembled16BitValue(ByVal b1 As Byte, ByVal b0 As Byte) As UInt16
		Dim ui16 As UInt16
		' The high byte is shifted in an Int32 before narrowing, so b1=&H12 and b0=&H34 give
		' &H1234.
		ui16 = CType( _
		  CInt(b1) << 8 Or _
		  b0 _
		  , UInt16)
		Return ui16
	End Function
	Public Function qi16Assembled16BitValue(ByVal b1 As Byte, ByVal b0 As Byte) As Int16
		Dim ui16 As UInt16
		Dim i32 As Int32
		Dim i16 As Int16
		ui16 = CType( _
		  CInt(b1) << 8 Or _
		  b0 _
		  , UInt16)
		' A non-zero masked result counts as True, so this branch runs only when bit 15 is set.
		If (ui16 And &H8000) Then
			i32 = ui16

			' Bit16 is sign bit and is set:
			i32 = (&H1_0000 - ui16)
			' Worked example: &HFFFE gives &H10000 - &HFFFE = 2, negated to -2; &H8000 gives
			' -32768, which still fits in Int16.
			i32 = -i32

			i16 = i32
		Else
			i16 = ui16
		End If

		Return i16
	End Function
	Public Function qui32Assembled32BitValue(ByVal b3 As Byte, ByVal b2 As Byte, ByVal b1 As Byte, ByVal b0 As Byte) As UInt32
		Dim ui32 As UInt32
		ui32 = ( _
		  CType((b3), UInt32) << 24 Or _
		  CType((b2), UInt32) << 16 Or _
		  CType((b1), UInt32) << 8 Or _
		  CType((b0), UInt32) _
		  )
		Return ui32
	End Function
	''' <summary>
	''' Byte number 0 is the least significant; the number times 8 is the shift, so &amp;H12345678
	''' with byte 2 shifts by 16 and yields &amp;H34.
	''' </summary>
	Public Function qbExtractedByte(ByVal aui32Val As UInt32, ByVal aiByteNo As Integer) As Byte
		Dim b As Byte

		Dim iShift As Integer
		iShift = aiByteNo << 3

		Dim ui32Shifted As UInt32
		ui32Shifted = aui32Val >> iShift

		b = CType(ui32Shifted And &HFF, Byte)

		Return b
	End Function
	''' <summary>
	''' Writes the low byte at auiIndex and the high byte at auiIndex+1; the array must already hold
	''' both positions.
	''' </summary>
	Public Sub WriteLittleEndian_UI16_ToArrayAtIndex(ByVal aui16Val As UInt16, ByRef A() As Byte, ByVal auiIndex As UInt32)
		Dim b As Byte

		b = aui16Val And &HFF
		A(CInt(auiIndex)) = b

		b = (aui16Val And &HFF00) >> 8
		A(CInt(auiIndex + 1)) = b
	End Sub
	Public Sub WriteLittleEndian_SignedI16_ToArrayAtIndex(ByVal ai16Val As Int16, ByRef A() As Byte, ByVal auiIndex As UInt32)
		Dim b As Byte

		b = ai16Val And &HFF
		A(CInt(auiIndex)) = b

		' Masking the widened signed value with &HFF00 and shifting right by 8 leaves bits 8 to
		' 15, so -2 (&HFFFE) stores &HFE, then &HFF.
		b = (ai16Val And &HFF00) >> 8
		A(CInt(auiIndex + 1)) = b
	End Sub

	''' <summary>
	''' Writes four bytes starting at auiIndex, least significant first, so &amp;H12345678 becomes
	''' 78 56 34 12.
	''' </summary>
	Public Sub WriteLittleEndian_UI32_ToArrayAtIndex(ByVal aui32Val As UInt32, ByRef A() As Byte, ByVal auiIndex As UInt32)
		Dim b As Byte

		b = aui32Val And &HFF
		A(CInt(auiIndex)) = b

		b = (aui32Val And &HFF00) >> 8
		A(CInt(auiIndex + 1)) = b

		b = (aui32Val And &HFF0000) >> 16
		A(CInt(auiIndex + 2)) = b

		b = (aui32Val And &HFF000000) >> 24
		A(CInt(auiIndex + 3)) = b
	End Sub
End Class
