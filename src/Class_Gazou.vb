' Sends a *GAZOUSEL selection command through objCommunication and splits the reply into per-block
' Flag, Line, Dot and Data fields. Get_Gazou builds a bit mask from its four Boolean arguments and
' writes one command. It then polls Communication_ReadB into the private strBuffer until the total
' length held in the first four positions has arrived, and then calls Analyze_Gazou. Analyze_Gazou
' walks strBuffer from position 5 and fills the public fields, so they reflect a reply only after
' Get_Gazou has finished a full read.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class Class_Gazou
	Public m_nGazou1_Flag As Long
	Public m_nGazou1_Line As Long
	Public m_nGazou1_Dot As Long
	Public m_bufGazou1_Data As String
	Public m_nGazou2_Flag As Long
	Public m_nGazou2_Line As Long
	Public m_nGazou2_Dot As Long
	Public m_bufGazou2_Data As String
	Public m_nGazou3_Flag As Long
	Public m_nGazou3_Line As Long
	Public m_nGazou3_Dot As Long
	Public m_bufGazou3_Data As String
	Public m_nGazou4_Flag As Long
	Public m_nGazou4_Line As Long
	Public m_nGazou4_Dot As Long
	Public m_bufGazou4_Data As String
	Public m_nGazou_Dummy_Flag As Long
	Public m_nGazou_Dummy_Line As Long
	Public m_nGazou_Dummy_Dot As Long
	
	Public m_nGazou_Syubetu As String
	Private strBuffer As String
	
	''' <summary>
	''' Returns False only when a write fails. If the loop ends because m_bCancel is True, it still
	''' returns True, and the public fields keep the values from the previous reply because
	''' Analyze_Gazou is not called.
	''' </summary>
	Public Function Get_Gazou(ByRef objCommunication As Object, ByVal nNumber As Integer, ByVal bGazou1 As Boolean, ByVal bGazou2 As Boolean, ByVal bGazou3 As Boolean, ByVal bGazou4 As Boolean) As Boolean
		Dim nGazou As Integer
		Dim bRet As Boolean
		Dim strWrite As String
		
		Get_Gazou = True
		strBuffer = ""
		
		' Each selected block adds its own bit: 1, 2, 4 or 16. Selecting blocks 1 and 3 gives /C5,
		' and selecting all four gives /C23.
		If bGazou1 = True Then
			nGazou = nGazou + 1
		End If
		If bGazou2 = True Then
			nGazou = nGazou + 2
		End If
		If bGazou3 = True Then
			nGazou = nGazou + 4
		End If
		If bGazou4 = True Then
			nGazou = nGazou + 16
		End If
		
		' nNumber and the mask are sent as decimal text, and the command ends with character code
		' 26.
		strWrite = "*GAZOUSEL /A" & CStr(nNumber) & " /C" & CStr(nGazou) & " " & Chr(26)
		bRet = objCommunication.Communication_Write(strWrite) 'ŽB‰e–‡”Žæ“¾—v‹
		If bRet = False Then
			Get_Gazou = False
			Exit Function
		End If
		
		Dim dtNow As Object
		Dim strTmp As String
		dtNow = Now
		Dim nLen As Long
		
		m_bUSBFlag = True
		Dim aEnc As System.Text.Encoding = System.Text.Encoding.Default '-----2017.01.17
		' The loop ends either when it clears m_bUSBFlag itself after parsing, or when m_bCancel
		' becomes True. DoEvents lets the rest of the program run while the loop waits.
		Do While m_bUSBFlag = True And m_bCancel = False
			strTmp = objCommunication.Communication_ReadB '“Ç‚İ
			strBuffer = strBuffer & strTmp
			
			If Len(strBuffer) >= 4 Then
				' The first four positions hold the total reply length as decoded by get_Long.
				' Parsing waits until strBuffer is at least that long.
				nLen = CLng(get_Long(MidB(strBuffer, 1, 4))) '“Ç‚İƒf[ƒ^’·‚³Žæ“¾
				If Len(strBuffer) >= nLen Then
					Call Analyze_Gazou()
					m_bUSBFlag = False
				End If
			Else
				
				' While fewer than four positions have arrived, the request is sent again each
				' time more than 5 seconds pass, and the timer restarts. Once the header is in,
				' the request is never resent.
				If DateDiff("s", dtNow, Now) > 5 Then
					dtNow = Now
					bRet = objCommunication.Communication_Write(strWrite)
					If bRet = False Then
						Get_Gazou = False
						Exit Function
					End If
				End If
			End If
			DoEvents()
		Loop 
		aEnc = Nothing
	End Function
	
	''' <summary>
	''' Each block starts with a flag at nCharCode. Flag 1 is followed by a 2-position line count, a
	''' 1-position dot count and then the data; any other flag makes the block one position long.
	''' The blocks come in this order: 1, 2, 3, a header-only block, then 4.
	''' </summary>
	Private Sub Analyze_Gazou()
		Dim nCharCode As Long
		Dim nLen As Integer
		Dim aEnc As System.Text.Encoding = System.Text.Encoding.Default '-----2017.01.17
		'‰æ‘œ‚Ìíí¥½·§¼Ó°À°
		m_nGazou_Syubetu = AscW(MidB(strBuffer, 5, 1))
		
		nCharCode = 6
		
		'‰æ‘œPÌ¯Ìß¸×¸
		m_nGazou1_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		If m_nGazou1_Flag = 1 Then
			m_nGazou1_Line = get_Int(MidB(strBuffer, nCharCode + 1, 2))
			m_nGazou1_Dot = AscW(MidB(strBuffer, nCharCode + 3, 1))
			nLen = CInt(m_nGazou1_Line * m_nGazou1_Dot * 3)
			m_bufGazou1_Data = MidB(strBuffer, nCharCode + 4, nLen)
			nLen = nLen + 4
		Else
			m_nGazou1_Line = 0
			m_nGazou1_Dot = 0
			nLen = 1
			m_bufGazou1_Data = ""
		End If
		nCharCode = nCharCode + nLen
		
		'‰æ‘œQÌ¯Ìß¸×¸
		m_nGazou2_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		If m_nGazou2_Flag = 1 Then
			m_nGazou2_Line = get_Int(MidB(strBuffer, nCharCode + 1, 2))
			m_nGazou2_Dot = AscW(MidB(strBuffer, nCharCode + 3, 1))
			nLen = CInt(m_nGazou2_Line * m_nGazou2_Dot)
			m_bufGazou2_Data = MidB(strBuffer, nCharCode + 4, nLen)
			nLen = nLen + 4
		Else
			m_nGazou2_Line = 0
			m_nGazou2_Dot = 0
			nLen = 1
			m_bufGazou2_Data = ""
		End If
		nCharCode = nCharCode + nLen
		
		'‰æ‘œRÌ¯Ìß¸×¸
		m_nGazou3_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		If m_nGazou3_Flag = 1 Then
			m_nGazou3_Line = get_Int(MidB(strBuffer, nCharCode + 1, 2))
			m_nGazou3_Dot = AscW(MidB(strBuffer, nCharCode + 3, 1))
			nLen = CInt(m_nGazou3_Line * m_nGazou3_Dot)
			m_bufGazou3_Data = MidB(strBuffer, nCharCode + 4, nLen)
			nLen = nLen + 4
		Else
			m_nGazou3_Line = 0
			m_nGazou3_Dot = 0
			nLen = 1
			m_bufGazou3_Data = ""
		End If
		nCharCode = nCharCode + nLen
		
		
		'ÀÍßÌ¯Ìß¸×¸
		m_nGazou_Dummy_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		If m_nGazou_Dummy_Flag = 1 Then
			m_nGazou_Dummy_Line = get_Int(MidB(strBuffer, nCharCode + 1, 2))
			m_nGazou_Dummy_Dot = AscW(MidB(strBuffer, nCharCode + 3, 1))
			
			nLen = 4
		Else
			m_nGazou_Dummy_Line = 0
			m_nGazou_Dummy_Dot = 0
			nLen = 1
		End If
		nCharCode = nCharCode + nLen
		
		
		'‰æ‘œSÌ¯Ìß¸×¸
		m_nGazou4_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		If m_nGazou4_Flag = 1 Then
			m_nGazou4_Line = get_Int(MidB(strBuffer, nCharCode + 1, 2))
			m_nGazou4_Dot = AscW(MidB(strBuffer, nCharCode + 3, 1))
			nLen = CInt(m_nGazou4_Line * m_nGazou4_Dot)
			m_bufGazou4_Data = MidB(strBuffer, nCharCode + 4, nLen)
			nLen = nLen + 4
		Else
			m_nGazou4_Line = 0
			m_nGazou4_Dot = 0
			nLen = 1
			m_bufGazou4_Data = ""
		End If
		
		aEnc = Nothing
	End Sub
End Class
