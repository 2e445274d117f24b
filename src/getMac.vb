''' <summary>
''' Finds a host's hardware address by ARP and formats it. GetMacAddress converts IP with inet_addr,
''' calls SendARP with source 0 and length 6, and on NO_ERROR copies the returned Long into
''' IntegerTypes to take Byte0 through Byte5. Any other result or any exception returns Nothing.
''' GetMACStringHex turns those six bytes into lowercase two-digit hex joined by colons, with
''' customformat padding single digits, so 10 gives "a" and then "0a". Nothing gives an empty
''' string.
''' </summary>
Public Class GetMac

	Private Declare Function inet_addr Lib "wsock32.dll" _
	   (ByVal s As String) As Integer

	Private Declare Function SendARP Lib "iphlpapi.dll" _
	   (ByVal DestIP As Integer, _
		ByVal SrcIP As Integer, _
		ByRef pMacAddr As Long, _
		ByRef PhyAddrLen As Integer) As Integer

	Public Function GetMacAddress(ByVal IP As String) As Byte()

		Dim DestIP As Integer
		Dim SrcIP As Integer
		Dim MacAddr As Long
		Dim MacAddrLen As Integer
		Dim MacResult As Integer


		DestIP = inet_addr(IP)
		MacAddrLen = 6
		SrcIP = 0
		Try
			MacResult = SendARP(DestIP, SrcIP, MacAddr, MacAddrLen)
			If MacResult = BL.API.NO_ERROR Then
				If (MacAddrLen <> 0) And Not (IsNothing(MacAddr)) Then
					Dim IT As New IntegerTypes
					IT.Long0 = MacAddr
					GetMacAddress = New Byte() {IT.Byte0, IT.Byte1, IT.Byte2, IT.Byte3, IT.Byte4, IT.Byte5}
				End If
			End If
		Catch
		End Try

	End Function

	Public Function GetMACStringHex(ByVal tab() As Byte) As String
		Dim i As Integer
		If IsNothing(tab) Then Return ""
		For i = 0 To 5
			GetMACStringHex = GetMACStringHex & customformat(tab(i)) & ":"
		Next
		GetMACStringHex = Left(GetMACStringHex, Len(GetMACStringHex) - 1)
	End Function

	Public Function customformat(ByVal c As Byte) As String
		Dim s As String
		s = Format(c, "x")
		Select Case Len(s)
			Case 0
				s = "00"
			Case 1
				s = "0" & s
		End Select
		Return s
	End Function

End Class
