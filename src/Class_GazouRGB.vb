' Parses one record of up to four Gazou blocks from a buffer owned by the caller, reading more
' from objCommunication only when the next field has not yet arrived. Get_Gazou keeps its position
' in nCharCode. Before each field it calls Get_Gazou_Sub with the length the field needs, and
' Get_Gazou_Sub appends Communication_ReadB results to strBuffer until it reaches that length or
' bSyoriFlag is False. If a field is still short, Get_Gazou returns early without trimming
' strBuffer, so the next call restarts the record from position 1. After a full record, the
' consumed part is removed from the front of strBuffer.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class Class_GazouRGB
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
	
	Public m_nGazou_Syubetu As String
	
	''' <summary>
	''' Always returns True. Fields of a block whose flag is neither 1 nor 128 keep the values from
	''' an earlier call, and so do the fields after an early exit.
	''' </summary>
	Public Function Get_Gazou(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean, ByRef strBuffer As String) As Boolean
		Dim nCharCode As Long
		Dim nLen As Long
		
		Get_Gazou = True
		
		nCharCode = 1
		
		'‰æ‘œPÌ¯Ìß¸×¸Ž擾
		Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 1)
		If Len(strBuffer) < nCharCode - 1 + 1 Then Exit Function
		m_nGazou1_Flag = AscW(Mid(strBuffer, nCharCode, 1))
		
		nCharCode = nCharCode + 1
		' A present block has a 2-position line count, a 1-position dot count and a 2-position
		' data length, so 5 positions are awaited first. For example, with the flag at position 1
		' the header ends at 6 and the data starts at 7. A length of 300 then needs strBuffer to
		' reach 306 and moves nCharCode to 307.
		If m_nGazou1_Flag = 1 Or m_nGazou1_Flag = 128 Then
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 5)
			If Len(strBuffer) < nCharCode - 1 + 5 Then Exit Function
			m_nGazou1_Line = get_Int(Mid(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			m_nGazou1_Dot = AscW(Mid(strBuffer, nCharCode, 1))
			nCharCode = nCharCode + 1
			nLen = get_Int(Mid(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
            Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
            If Len(strBuffer) < nCharCode - 1 + nLen Then Exit Function
            m_bufGazou1_Data = Mid(strBuffer, nCharCode, nLen)
            nCharCode = nCharCode + nLen
			
			' Block 1 has two more length-prefixed segments after the first, and all three are
			' joined in order into m_bufGazou1_Data.
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 2)
			If Len(strBuffer) < nCharCode - 1 + 2 Then Exit Function
			nLen = get_Int(Mid(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
			If Len(strBuffer) < nCharCode - 1 + nLen Then Exit Function
			m_bufGazou1_Data = m_bufGazou1_Data & Mid(strBuffer, nCharCode, nLen)
			nCharCode = nCharCode + nLen
			
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 2)
			If Len(strBuffer) < nCharCode - 1 + 2 Then Exit Function
			nLen = get_Int(Mid(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
			If Len(strBuffer) < nCharCode - 1 + nLen Then Exit Function
			m_bufGazou1_Data = m_bufGazou1_Data & Mid(strBuffer, nCharCode, nLen)
			nCharCode = nCharCode + nLen
		End If
		
		'‰æ‘œQÌ¯Ìß¸×¸Ž擾
		Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 1)
		If Len(strBuffer) < nCharCode - 1 + 1 Then Exit Function
		m_nGazou2_Flag = AscW(Mid(strBuffer, nCharCode, 1))
		nCharCode = nCharCode + 1
		' Blocks 2 to 4 use the same header but have only one length-prefixed data segment.
		If m_nGazou2_Flag = 1 Or m_nGazou2_Flag = 128 Then
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 5)
			If Len(strBuffer) < nCharCode - 1 + 5 Then Exit Function
			m_nGazou2_Line = get_Int(Mid(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			m_nGazou2_Dot = AscW(Mid(strBuffer, nCharCode, 1))
			nCharCode = nCharCode + 1
			nLen = get_Int(Mid(strBuffer, nCharCode, 2))
            nCharCode = nCharCode + 2
			
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
			If Len(strBuffer) < nCharCode - 1 + nLen Then Exit Function
			m_bufGazou2_Data = Mid(strBuffer, nCharCode, nLen)
			nCharCode = nCharCode + nLen
		End If
		
		'‰æ‘œRÌ¯Ìß¸×¸Ž擾
		Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 1)
		If Len(strBuffer) < nCharCode - 1 + 1 Then Exit Function
		m_nGazou3_Flag = AscW(Mid(strBuffer, nCharCode, 1))
		nCharCode = nCharCode + 1
		If m_nGazou3_Flag = 1 Or m_nGazou3_Flag = 128 Then
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 5)
			If Len(strBuffer) < nCharCode - 1 + 5 Then Exit Function
			m_nGazou3_Line = get_Int(Mid(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			m_nGazou3_Dot = AscW(Mid(strBuffer, nCharCode, 1))
			nCharCode = nCharCode + 1
			nLen = get_Int(Mid(strBuffer, nCharCode, 2))
            nCharCode = nCharCode + 2
			
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
			If Len(strBuffer) < nCharCode - 1 + nLen Then Exit Function
			m_bufGazou3_Data = Mid(strBuffer, nCharCode, nLen)
			nCharCode = nCharCode + nLen
		End If
		
		'‰æ‘œSÌ¯Ìß¸×¸Ž擾
		Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 1)
		If Len(strBuffer) < nCharCode - 1 + 1 Then Exit Function
		m_nGazou4_Flag = AscW(Mid(strBuffer, nCharCode, 1))
		nCharCode = nCharCode + 1
		If m_nGazou4_Flag = 1 Or m_nGazou4_Flag = 128 Then
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 5)
			If Len(strBuffer) < nCharCode - 1 + 5 Then Exit Function
			m_nGazou4_Line = get_Int(Mid(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			m_nGazou4_Dot = AscW(Mid(strBuffer, nCharCode, 1))
			nCharCode = nCharCode + 1
			nLen = get_Int(Mid(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
			If Len(strBuffer) < nCharCode - 1 + nLen Then Exit Function
			m_bufGazou4_Data = Mid(strBuffer, nCharCode, nLen)
			nCharCode = nCharCode + nLen
		End If
		
		' Keeps only what follows the last block, so any part of the next record already read is
		' left for the next call.
		strBuffer = Mid(strBuffer, nCharCode, Len(strBuffer) - (nCharCode - 1))
	End Function
	
	''' <summary>
	''' Returns at once if strBuffer already reaches nLength. Because it sets bSyoriFlag to True
	''' before reading, only a change made while DoEvents runs can stop the loop. When that happens
	''' it returns short, and the caller's length check exits Get_Gazou.
	''' </summary>
	Private Sub Get_Gazou_Sub(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean, ByRef strBuffer As String, ByVal nLength As Long)
		
		Dim strTmp As String
		
		If Len(strBuffer) >= nLength Then Exit Sub
		bSyoriFlag = True
		
		Do While bSyoriFlag = True
			strTmp = objCommunication.Communication_ReadB ' “Ç‚İž‚Ý
			strBuffer = strBuffer & strTmp
			If Len(strBuffer) >= nLength Then Exit Sub
			
			DoEvents()
		Loop 
	End Sub
End Class
