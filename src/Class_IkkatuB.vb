' Sends a log-request command through the passed communication object, then reads the reply into a
' buffer. A two-character record count comes first, and the rest is split into fixed-size records.
' A record whose first character code is 0 takes 300 characters and is dropped; any other record
' takes 750 characters and is returned in a Collection.
Option Strict Off
Option Explicit On

Public Class Class_IkkatuB
	Private strBuffer As String
	
	'// /////////////////////////////////////////////////////////////////////////////////////////
	'// バイナリ一括受信
	'// /////////////////////////////////////////////////////////////////////////////////////////
	Public Function Ikkatu_Start(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean) As Microsoft.VisualBasic.Collection
		Dim strString As String
		Dim i As Long
		Dim bRet As Boolean
		Dim k As Long
		Dim IkkatuData As Microsoft.VisualBasic.Collection
		
		IkkatuData = New Collection
		
		'■ コマンド実行
		bRet = objCommunication.Communication_Write("?MEASURELOG /U /Z" & Chr(&H1A))
		If bRet = False Then
               Return Nothing
           End If
           
		k = 0
		strBuffer = ""
		bSyoriFlag = True
		'■ 件数受信待機
		Do While bSyoriFlag = True
			Call DoEvents()
			
			strString = objCommunication.Communication_ReadB
			strBuffer = strBuffer & strString

			If Len(strBuffer) >= 2 Then
				' A count of "03" gives i = 3. A count of 0 clears the flag, so the data loop is
				' skipped.
				i = Int(MidB(strBuffer, 1, 2))
				strBuffer = MidB(strBuffer, 3, Len(strBuffer) - 2)
				
				'// 件数が 0件の場合
				If i = 0 Then bSyoriFlag = False
				Exit Do
			End If
		Loop 
		
		'■ データ受信待機
		Do While bSyoriFlag = True
			Call DoEvents()
               strString = objCommunication.Communication_ReadB
			strBuffer = strBuffer & strString

			If Len(strBuffer) >= 1 Then
				' Both kinds of record raise k, so i also counts the 300-character records that
				' are skipped.
				If AscW(MidB(strBuffer, 1, 1)) = 0 Then

					'// 処理済みのデータ
					If Len(strBuffer) >= 300 Then
						strBuffer = MidB(strBuffer, 301, Len(strBuffer) - 300)
						k = k + 1
					End If
				Else

					'// まだ 処理されていないデータ
					If Len(strBuffer) >= 750 Then
                           IkkatuData.Add(LeftB(strBuffer, 750))
						strBuffer = MidB(strBuffer, 751, Len(strBuffer) - 750)
						k = k + 1
					End If
				End If
				
				If k >= i Then bSyoriFlag = False
			End If
		Loop 
		
		Return IkkatuData
	End Function
End Class
