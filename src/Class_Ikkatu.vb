' Sends the ?MEASURELOG /U command and collects fixed-size records from the reply. A record that
' starts with character code 0 is 300 positions long and is dropped. Any other record is 750
' positions long and is added to the returned Collection.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class Class_Ikkatu
	Private strBuffer As String
	
	Public Function Ikkatu_Start(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean) As Collection
		Dim bRet As Boolean
		Dim strWrite As String
		Dim strTmp As String
		Dim nTimes As Long
		
		Dim colRet As New Collection
		
		' ‘July——°½×–Ù
		strWrite = "?MEASURELOG /U" & Chr(26)
		bRet = objCommunication.Communication_Write(strWrite) 'ŽB‰e–‡”Žæ“¾—v‹
		If bRet = False Then Return Nothing
		
		nTimes = 0
		strBuffer = ""
		bSyoriFlag = True
		' Stops after 1000 records of either kind, or when bSyoriFlag is cleared during DoEvents.
		' Nothing is returned only if the write fails.
		Do While bSyoriFlag = True
			DoEvents()
			strTmp = objCommunication.Communication_ReadB '“Ç‚İ
			strBuffer = strBuffer & strTmp
			
			If Len(strBuffer) >= 1 Then
				If AscW(MidB(strBuffer, 1, 1)) = 0 Then
					If Len(strBuffer) >= 300 Then
						strBuffer = MidB(strBuffer, 301, Len(strBuffer) - 300)
						nTimes = nTimes + 1
					End If
				Else
					If Len(strBuffer) >= 750 Then
                        ' No.977 Num 1->2
						colRet.Add(LeftB(strBuffer, 750))
						strBuffer = MidB(strBuffer, 751, Len(strBuffer) - 750)
						nTimes = nTimes + 1
					End If
				End If
				
				If nTimes >= 1000 Then
					bSyoriFlag = False
				End If
			End If
		Loop 
		
		Return colRet
		
	End Function
End Class
