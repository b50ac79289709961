' Parses one record of up to four Gazou blocks from a buffer owned by the caller, reading more
' from objCommunication as each field needs it. Get_Gazou sets bSyoriFlag to True once, then calls
' Get_Gazou_Sub before each field with the length strBuffer must reach. Get_Gazou_Sub appends
' Communication_ReadB results until that length is met, or throws OperationCanceledException once
' bSyoriFlag is False. Block 1 holds three length-prefixed segments kept in separate Y, U and V
' fields, and blocks 2 to 4 hold one segment each. After a full record, the consumed part is
' removed from the front of strBuffer.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class Class_GazouYUV
	Public m_nGazou1_Flag As Long
	Public m_nGazou1_Line As Long
	Public m_nGazou1_Dot As Long
	Public m_bufGazou1Y_Data As String
	Public m_bufGazou1U_Data As String
	Public m_bufGazou1V_Data As String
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
	''' Always returns True, whether the record was completed or reading was stopped. Fields parsed
	''' before a stop keep their new values, and the fields after it keep their old ones.
	''' </summary>
	Public Function Get_Gazou(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean, ByRef strBuffer As String) As Boolean
		Dim nCharCode As Long
		Dim nLen As Long
		
		Get_Gazou = True
		' Set only here, because Get_Gazou_Sub never resets it. Clearing it during a DoEvents wait
		' therefore ends the whole parse through the exception.
		bSyoriFlag = True
		Try
		
		nCharCode = 1
		
		'‰æ‘œPÌ¯Ìß¸×¸Ž擾
		Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 1)
		m_nGazou1_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		
		nCharCode = nCharCode + 1
		If m_nGazou1_Flag > 0 Then
			' The header is a 2-position line count, a 1-position dot count and a 2-position
			' length. With the flag at position 1, the first length sits at 5 to 6 and the Y data
			' starts at 7.
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 5)
			m_nGazou1_Line = get_Int(MidB(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			m_nGazou1_Dot = AscW(MidB(strBuffer, nCharCode, 1))
			nCharCode = nCharCode + 1

            'upd 2014.12.27 --- Bright Overflow Line --------------------->>>>
            nLen = get_Int(MidB(strBuffer, nCharCode, 2))
            nCharCode = nCharCode + 2
            Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
            m_bufGazou1Y_Data = MidB(strBuffer, nCharCode, nLen)
            nCharCode = nCharCode + nLen

            ' U and V each have their own 2-position length before their data, and each length is
            ' awaited before it is read.
            Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 2)
            nLen = get_Int(MidB(strBuffer, nCharCode, 2))
            nCharCode = nCharCode + 2
            Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
            m_bufGazou1U_Data = MidB(strBuffer, nCharCode, nLen)
            nCharCode = nCharCode + nLen

            Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 2)
            nLen = get_Int(MidB(strBuffer, nCharCode, 2))
            nCharCode = nCharCode + 2
            Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
            m_bufGazou1V_Data = MidB(strBuffer, nCharCode, nLen)
            nCharCode = nCharCode + nLen
            'upd 2014.12.27 --- Bright Overflow Line ---------------------<<<<

		End If
		
		'‰æ‘œQÌ¯Ìß¸×¸Ž擾
		Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 1)
		m_nGazou2_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		nCharCode = nCharCode + 1
		' Blocks 2 to 4 use the same header but carry one data segment.
		If m_nGazou2_Flag > 0 Then
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 5)
			m_nGazou2_Line = get_Int(MidB(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			m_nGazou2_Dot = AscW(MidB(strBuffer, nCharCode, 1))
			nCharCode = nCharCode + 1
			nLen = get_Int(MidB(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
			m_bufGazou2_Data = MidB(strBuffer, nCharCode, nLen)
			nCharCode = nCharCode + nLen
		End If
		
		'‰æ‘œRÌ¯Ìß¸×¸Ž擾
		Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 1)
		m_nGazou3_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		nCharCode = nCharCode + 1
		If m_nGazou3_Flag > 0 Then
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 5)
			m_nGazou3_Line = get_Int(MidB(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			m_nGazou3_Dot = AscW(MidB(strBuffer, nCharCode, 1))
			nCharCode = nCharCode + 1
			nLen = get_Int(MidB(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
			m_bufGazou3_Data = MidB(strBuffer, nCharCode, nLen)
			nCharCode = nCharCode + nLen
		End If
		
		
		'‰æ‘œSÌ¯Ìß¸×¸Ž擾
		Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 1)
		m_nGazou4_Flag = AscW(MidB(strBuffer, nCharCode, 1))
		nCharCode = nCharCode + 1
		If m_nGazou4_Flag > 0 Then
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + 5)
			m_nGazou4_Line = get_Int(MidB(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			m_nGazou4_Dot = AscW(MidB(strBuffer, nCharCode, 1))
			nCharCode = nCharCode + 1
			nLen = get_Int(MidB(strBuffer, nCharCode, 2))
			nCharCode = nCharCode + 2
			
			Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, nCharCode - 1 + nLen)
			m_bufGazou4_Data = MidB(strBuffer, nCharCode, nLen)
			nCharCode = nCharCode + nLen
		End If
		
		' Removes the parsed record, so the next call starts at position 1 of any data that
		' follows.
		strBuffer = MidB(strBuffer, nCharCode, Len(strBuffer) - (nCharCode - 1))
		Catch ex As System.OperationCanceledException
		' A cleared bSyoriFlag stops parsing and leaves strBuffer as it was.
		End Try
	End Function
	
	''' <summary>
	''' Returns without reading if strBuffer already reaches nLength. The throw is reached only when
	''' the loop ends because bSyoriFlag is False, including when it is already False on entry.
	''' </summary>
	Private Sub Get_Gazou_Sub(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean, ByRef strBuffer As String, ByVal nLength As Long)
		
		Dim strTmp As String
		
		If Len(strBuffer) >= nLength Then Exit Sub
		
		Do While bSyoriFlag = True
			strTmp = objCommunication.Communication_ReadB ' “Ç‚İž‚Ý
			strBuffer = strBuffer & strTmp
			If Len(strBuffer) >= nLength Then Exit Sub
			
			DoEvents()
		Loop 
		Throw New System.OperationCanceledException()
	End Sub
End Class
