Imports System.Security.Cryptography
Imports System.Management
Imports System.IO

''' <summary>
''' Generates and checks 29-character licence keys that bind 12 option bits to a school name, and
''' writes an encrypted licence file. A key is six dash-separated groups. The first character of
''' each group carries the options, spread by CryptParameters so that every bit appears twice. The
''' other three characters carry an 18-character sample of the name, XOR-coded against csKeyCoder.
''' Decode runs the inverse path (CheckKey, SplitSchoolParams, the two format checks,
''' DecryptSchoolName compared with BuildUsername of the entered name, then DecryptParameters) and
''' leaves the decoded options in the shared sValidOptions. InstallLicense encrypts with AES_Encrypt
''' under the processor ID, so AES_Decrypt needs that same ID to read the file back.
''' </summary>
Module CryptUtilities

	Public Const csKeyParam As String = "ABDEHKMNPRSTWXYZ"							'Constants : Valid characters for parameters
	Public Const csValidChr As String = " ,-'()ABCDEFGHIJKLMNOPQRSTUVWXYZ"
	''' <summary>
	''' Set by Decode only once a key passes the length and format checks: it holds the 12-character
	''' option string, or an empty string when the two copies of the bits disagree.
	''' </summary>
	Public sValidOptions As String
	''' <summary>
	''' This and csValidChr both hold 32 characters, so XORing two 0-based indexes below 32 always
	''' stays inside either alphabet.
	''' </summary>
	Public Const csCodedChr As String = "ABCDEFGHJKLMNPQRSTUVWXYZ23456789"				'Constants : Valid characters for username
	''' <summary>
	''' Its first 18 characters are looked up in csValidChr, and each index is XORed with the name
	''' character at the same position.
	''' </summary>
	Public Const csKeyCoder As String = "PLACEHOLDERKEYCODE"							'Coding key for school name
	Public Const csDefaultPassword As String = "PridelioZallevel"							'Default password for licence

	''' <summary>
	''' Returns an empty string on any failure, such as bad Base64 or a wrong password that breaks
	''' the padding.
	''' </summary>
	Public Function AES_Decrypt(ByVal input As String, ByVal sPassword As String) As String
		Dim AES As New RijndaelManaged
		Dim Hash As New MD5CryptoServiceProvider
		Dim buffer() As Byte

		If sPassword = "" Then sPassword = csDefaultPassword
		Try
			ReDim buffer(31)
			Dim hashBytes() As Byte = Hash.ComputeHash(System.Text.Encoding.Unicode.GetBytes(sPassword))
			' AES_Encrypt must build this 32-byte key the same way, including the overlapping copy
			' at offset 15, or existing ciphertext no longer decrypts.
			Array.Copy(hashBytes, 0, buffer, 0, 16)
			Array.Copy(hashBytes, 0, buffer, 15, 16)

			AES.Key = buffer
			' ECB needs no IV, so the Base64 text is the whole message.
			AES.Mode = CipherMode.ECB
			Dim tmpSrc() As Byte = Convert.FromBase64String(input)
			Return System.Text.Encoding.Unicode.GetString(AES.CreateDecryptor().TransformFinalBlock(tmpSrc, 0, tmpSrc.Length))
		Catch ex As Exception
			Return ""
		End Try
	End Function

	''' <summary>
	''' Produces Base64 of the ciphertext, the only form AES_Decrypt accepts.
	''' </summary>
	Public Function AES_Encrypt(ByVal input As String, ByVal sPassword As String) As String
		Dim AES As New RijndaelManaged
		Dim Hash As New MD5CryptoServiceProvider
		Dim buffer() As Byte

		If sPassword = "" Then sPassword = csDefaultPassword
		Try
			ReDim buffer(31)
			Dim hashBytes() As Byte = Hash.ComputeHash(System.Text.Encoding.Unicode.GetBytes(sPassword))
			Array.Copy(hashBytes, 0, buffer, 0, 16)
			Array.Copy(hashBytes, 0, buffer, 15, 16)

			AES.Key = buffer
			AES.Mode = CipherMode.ECB
			Dim tmpSrc() As Byte = System.Text.Encoding.Unicode.GetBytes(input)
			Return Convert.ToBase64String(AES.CreateEncryptor().TransformFinalBlock(tmpSrc, 0, tmpSrc.Length))
		Catch ex As Exception
			Return ""
		End Try
	End Function

	Public Function BuildUsername(ByVal sUser As String) As String									'Build username from sampled characters
		Dim lngStep As Double
		Dim lngI As Integer
		Dim sNewUser As String = ""
		' Samples 18 characters at positions CInt(i*len/19+1) for i from 0 to 17. A 38-character
		' name gives step 2 and positions 1, 3 … 35. Names of 5 or more characters always yield 18
		' characters, repeating some when shorter than 19, while shorter names yield fewer because
		' Mid past the end returns an empty string.
		lngStep = Len(sUser) / 19
		For lngI = 0 To 17
			sNewUser = sNewUser & Mid(sUser, CInt(lngI * lngStep + 1), 1)
		Next lngI
		Return sNewUser
	End Function

	''' <summary>
	''' Returns True at the first character outside csValidChr; empty text gives False. Lowercase
	''' letters count as invalid.
	''' </summary>
	Public Function CheckInvalidCharacters(ByVal sText) As Boolean
		Dim bIsInvalid As Boolean = False
		Dim i As Integer

		For i = 1 To Len(sText)
			If Not csValidChr.Contains(Mid(sText, i, 1)) Then
				bIsInvalid = True
				Exit For
			End If
		Next i
		Return bIsInvalid

	End Function

	''' <summary>
	''' Checks layout only: 29 characters are six 4-character groups plus five dashes, at positions
	''' 5, 10, 15, 20 and 25. Returns 0 when valid.
	''' </summary>
	Public Function CheckKey(ByVal sKey As String) As Integer												'Check if KEY is valid
		Dim sCheck As String = ""
		Dim i As Integer

		If Len(sKey) <> 29 Then
			Return 1
		Else
			For i = 1 To 5																					'Verify presence of separators
				sCheck = sCheck & Mid(sKey, i * 5, 1)
			Next i
			If sCheck <> "-----" Then
				Return 2
			Else
				Return 0
			End If
		End If
	End Function

	''' <summary>
	''' Returns True when the format is wrong. Decode calls it only after CheckKey has confirmed the
	''' length, so all six characters exist.
	''' </summary>
	Public Function CheckParamsFormat(ByVal sParams As String) As Boolean
		For i As Integer = 1 To 6
			If InStr(csKeyParam, Mid(sParams, i, 1)) = 0 Then Return True
		Next i
		Return False
	End Function

	''' <summary>
	''' RemoveAccents runs before UCase, so an uppercase accented letter such as É is not folded; it
	''' is dropped along with everything else outside csValidChr.
	''' </summary>
	Public Function CheckSchoolName(ByVal sSchool As String) As String										'Clean school name
		Dim sSch As String
		sSch = UCase(RemoveAccents(sSchool))
		Dim sResult As String = ""
		For i = 1 To Len(sSch)
			If csValidChr.Contains(Mid(sSch, i, 1)) Then sResult &= Mid(sSch, i, 1)
		Next i
		Return sResult
	End Function

	''' <summary>
	''' Returns True when wrong. csCodedChr leaves out I, O, 0 and 1.
	''' </summary>
	Public Function CheckUserFormat(ByVal sUser As String) As Boolean										'Check if USER has the right format
		For i As Integer = 1 To 18
			If InStr(csCodedChr, Mid(sUser, i, 1)) = 0 Then Return True
		Next i
		Return False
	End Function

	''' <summary>
	''' Params "ABCDEF" and name "XXXYYY…" give "AXXX-BYYY-…". Left drops the sixth, trailing dash.
	''' SplitSchoolParams undoes this.
	''' </summary>
	Public Function CombineSchoolParams(ByVal sSchool As String, ByVal sParams As String) As String			'Combine USER and PARAMETERS to form the KEY
		Dim sKey As String = ""
		For i As Integer = 1 To 6
			sKey &= Mid(sParams, i, 1) & Mid(sSchool, i * 3 - 2, 3) & "-"
		Next i
		Return Left(sKey, 29)
	End Function

	''' <summary>
	''' Returns an empty string if any of the first 12 characters is not 0 or 1.
	''' </summary>
	Public Function CryptParameters(ByVal sInfo As String) As String										'Encrypt parameters
		Dim sParams As String = ""
		Dim bTabBin(12) As Byte
		Dim bTabOut(6) As Byte
		Dim i As Integer

		For i = 1 To 12
			If Mid(sInfo, i, 1) = "0" Or Mid(sInfo, i, 1) = "1" Then
				bTabBin(i) = 0
				If Mid(sInfo, i, 1) = "1" Then bTabBin(i) = 1
			Else
				Return sParams
			End If
		Next i
		' Each digit packs four bits into 0–15, plus 1 to make a 1-based index into the 16
		' characters of csKeyParam. Every bit is used in exactly two digits. Example:
		' "100000000000" sets only bit 1, so digits 3 and 4 become 2 ("B") and the rest stay 1
		' ("A"), giving "AABBAA".
		bTabOut(1) = 8 * bTabBin(6) + 4 * bTabBin(9) + 2 * bTabBin(7) + bTabBin(3) + 1
		bTabOut(2) = 8 * bTabBin(11) + 4 * bTabBin(4) + 2 * bTabBin(2) + bTabBin(12) + 1
		bTabOut(3) = 8 * bTabBin(10) + 4 * bTabBin(5) + 2 * bTabBin(8) + bTabBin(1) + 1
		bTabOut(4) = 8 * bTabBin(3) + 4 * bTabBin(9) + 2 * bTabBin(11) + bTabBin(1) + 1
		bTabOut(5) = 8 * bTabBin(4) + 4 * bTabBin(6) + 2 * bTabBin(12) + bTabBin(8) + 1
		bTabOut(6) = 8 * bTabBin(10) + 4 * bTabBin(7) + 2 * bTabBin(2) + bTabBin(5) + 1
		For i = 1 To 6
			sParams &= Mid(csKeyParam, bTabOut(i), 1)
		Next i
		Return sParams
	End Function

	''' <summary>
	''' The name must already be 18 csValidChr characters. Example: 'A' (index 6) with a key index
	''' of 3 gives 5, which is F in csCodedChr.
	''' </summary>
	Public Function CryptSchoolName(ByVal sSchool As String) As String										'Encrypt school name
		Dim sUser As String = ""
		For i As Integer = 1 To 18
			sUser &= Mid(csCodedChr, ((InStr(csValidChr, Mid(sSchool, i, 1)) - 1) Xor
			   		 			   (InStr(csValidChr, Mid(csKeyCoder, i, 1)) - 1)) + 1, 1)
		Next i
		Return sUser
	End Function

	''' <summary>
	''' Results: 0 valid, 1 bad length, 2 bad separators or disagreeing option bits, 3 bad name
	''' characters, 4 bad option characters, 6 name mismatch.
	''' </summary>
	Public Function Decode(ByVal sSchool As String, ByVal sKey As String) As Integer						'Decode the key with regard to the school
		Dim sParams() As String
		Dim sUser, sSch As String
		Dim iResult As Integer = 0
		Select Case CheckKey(sKey)
			Case 1
				Return 1
			Case 2
				Return 2
		End Select
		sParams = SplitSchoolParams(sKey)
		If CheckUserFormat(sParams(1)) Then
			Return 3
		ElseIf CheckParamsFormat(sParams(0)) Then
			Return 4
		End If
		sUser = BuildUsername(UCase(RemoveAccents(sSchool)))
		sSch = DecryptSchoolName(sParams(1))
		' A mismatch does not stop decoding: options are still stored, and a parity failure below
		' replaces 6 with 2.
		If sUser <> sSch Then
			iResult = 6																			'Error school
		End If
		sValidOptions = DecryptParameters(sParams(0))
		If sValidOptions = "" Then
			Return 2
		End If
		Return iResult
	End Function

	Public Function DecryptParameters(ByVal sInfo As String) As String										'Decrypt parameters from KEY
		Dim sParams As String = ""
		Dim bTabBin(12, 2) As Byte
		Dim bTabOut(6) As Integer
		Dim i As Integer

		' Each key character becomes its 0-based csKeyParam index. Repeated tests and Mod then
		' split it into four bits. Digits 1–3 fill copy 1 and digits 4–6 fill copy 2, each copy
		' covering all 12 bits once.
		For i = 1 To 6
			bTabOut(i) = InStr(csKeyParam, Mid(sInfo, i, 1)) - 1
		Next i
		If bTabOut(1) >= 8 Then bTabBin(6, 1) = 1
		bTabOut(1) = bTabOut(1) Mod 8
		If bTabOut(1) >= 4 Then bTabBin(9, 1) = 1
		bTabOut(1) = bTabOut(1) Mod 4
		If bTabOut(1) >= 2 Then bTabBin(7, 1) = 1
		bTabOut(1) = bTabOut(1) Mod 2
		bTabBin(3, 1) = bTabOut(1)
		If bTabOut(2) >= 8 Then bTabBin(11, 1) = 1
		bTabOut(2) = bTabOut(2) Mod 8
		If bTabOut(2) >= 4 Then bTabBin(4, 1) = 1
		bTabOut(2) = bTabOut(2) Mod 4
		If bTabOut(2) >= 2 Then bTabBin(2, 1) = 1
		bTabOut(2) = bTabOut(2) Mod 2
		bTabBin(12, 1) = bTabOut(2)
		If bTabOut(3) >= 8 Then bTabBin(10, 1) = 1
		bTabOut(3) = bTabOut(3) Mod 8
		If bTabOut(3) >= 4 Then bTabBin(5, 1) = 1
		bTabOut(3) = bTabOut(3) Mod 4
		If bTabOut(3) >= 2 Then bTabBin(8, 1) = 1
		bTabOut(3) = bTabOut(3) Mod 2
		bTabBin(1, 1) = bTabOut(3)
		If bTabOut(4) >= 8 Then bTabBin(3, 2) = 1
		bTabOut(4) = bTabOut(4) Mod 8
		If bTabOut(4) >= 4 Then bTabBin(9, 2) = 1
		bTabOut(4) = bTabOut(4) Mod 4
		If bTabOut(4) >= 2 Then bTabBin(11, 2) = 1
		bTabOut(4) = bTabOut(4) Mod 2
		bTabBin(1, 2) = bTabOut(4)
		If bTabOut(5) >= 8 Then bTabBin(4, 2) = 1
		bTabOut(5) = bTabOut(5) Mod 8
		If bTabOut(5) >= 4 Then bTabBin(6, 2) = 1
		bTabOut(5) = bTabOut(5) Mod 4
		If bTabOut(5) >= 2 Then bTabBin(12, 2) = 1
		bTabOut(5) = bTabOut(5) Mod 2
		bTabBin(8, 2) = bTabOut(5)
		If bTabOut(6) >= 8 Then bTabBin(10, 2) = 1
		bTabOut(6) = bTabOut(6) Mod 8
		If bTabOut(6) >= 4 Then bTabBin(7, 2) = 1
		bTabOut(6) = bTabOut(6) Mod 4
		If bTabOut(6) >= 2 Then bTabBin(2, 2) = 1
		bTabOut(6) = bTabOut(6) Mod 2
		bTabBin(5, 2) = bTabOut(6)

		' "AABBAA" sets bit 1 in both copies, from digits 3 and 4, and returns "100000000000".
		For i = 1 To 12
			If (CByte(bTabBin(i, 1) + bTabBin(i, 2)) Mod 2) <> 0 Then		 	           'Check if both copies of the value are equal
				Return ""
			End If
			If bTabBin(i, 1) = 1 Then sParams = sParams & "1" Else sParams = sParams & "0"
		Next i
		Return sParams
	End Function

	''' <summary>
	''' XOR undoes itself, so the same key index turns the coded character back into the name
	''' character: 'F' (5) with key index 3 returns 'A'.
	''' </summary>
	Public Function DecryptSchoolName(ByVal sSchool As String) As String									'Decrypt school name
		Dim sUser As String = ""
		Dim i As Integer
		For i = 1 To 18
			' Subtraction binds tighter than Xor, so this is (a - 1) Xor (b - 1), as in
			' CryptSchoolName.
			sUser &= Mid(csValidChr, (InStr(csCodedChr, Mid(sSchool, i, 1)) - 1 Xor
			   		 			   	  InStr(csValidChr, Mid(csKeyCoder, i, 1)) - 1) + 1, 1)
		Next i
		Return sUser
	End Function

	''' <summary>
	''' Takes the first processor returned by WMI. The result is the licence file password, so
	''' reading the file back needs the same ID.
	''' </summary>
	Public Function GetCpuId() As String													'Get processor ID
		Dim strProcessorId As String = ""
		Dim mgProcSearch As New ManagementObjectSearcher("select ProcessorId from Win32_Processor")
		For Each mgProcId As ManagementObject In mgProcSearch.Get()
			strProcessorId = mgProcId("ProcessorId").ToString
			Exit For
		Next mgProcId
		' Keeps the password non-empty when no ID is reported.
		If strProcessorId = "" Then strProcessorId = "ZALLEVEL"
		Return strProcessorId
	End Function

	''' <summary>
	''' Runs no format checks; a parity failure gives an empty string.
	''' </summary>
	Public Function GetKeyParams(ByVal sKey As String) As String
		Dim sParams() As String = SplitSchoolParams(sKey)
		Return DecryptParameters(sParams(0))
	End Function

	''' <summary>
	''' Returns True on failure. Creating the folder and opening the file happen outside the Try, so
	''' their errors reach the caller as exceptions.
	''' </summary>
	Public Function InstallLicense(ByVal sSchool As String, ByVal sCode As String) As Boolean				'Writes the license file
		Dim bIsError As Boolean = False
		Dim sFolder As String
		sFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
		sFolder = My.Computer.FileSystem.CombinePath(sFolder, "zallevel\Study RENTELIO Editor")
		If Not My.Computer.FileSystem.DirectoryExists(sFolder) Then My.Computer.FileSystem.CreateDirectory(sFolder)
		Dim sLicenseFile As String = My.Computer.FileSystem.CombinePath(sFolder, "StudyRENTELIOEditor.lic")
		' False overwrites any existing licence.
		Dim fic As New StreamWriter(sLicenseFile, False, System.Text.Encoding.Unicode)
		Dim sProc As String = GetCpuId()
		Try
			' Each line is encrypted on its own. If AES_Encrypt fails, it writes an empty line
			' rather than raising an error.
			fic.WriteLine(AES_Encrypt("User=" & sSchool, sProc))								'Write to file
			fic.WriteLine(AES_Encrypt("Code=" & sCode, sProc))
		Catch ex As Exception
			bIsError = True
		Finally
			fic.Close()
		End Try
		Return bIsError
	End Function

	''' <summary>
	''' Only these lowercase letters are folded; everything else passes unchanged.
	''' </summary>
	Public Function RemoveAccents(ByVal sText As String) As String											'Remove accents from text
		sText = sText.Replace("à", "a")
		sText = sText.Replace("â", "a")
		sText = sText.Replace("ä", "a")
		sText = sText.Replace("é", "e")
		sText = sText.Replace("è", "e")
		sText = sText.Replace("ê", "e")
		sText = sText.Replace("ë", "e")
		sText = sText.Replace("ï", "i")
		sText = sText.Replace("î", "i")
		sText = sText.Replace("ô", "o")
		sText = sText.Replace("ù", "u")
		Return sText
	End Function

	''' <summary>
	''' Character 1 of each 5-character group goes to element 0 and characters 2–4 go to element 1,
	''' so "AXXX-BYYY-…" gives "AB…" and "XXXYYY…".
	''' </summary>
	Public Function SplitSchoolParams(ByVal sKey As String) As String()										'Split KEY into their components
		Dim sKeyComp(1) As String
		For i As Integer = 0 To 5
			sKeyComp(0) &= Mid(sKey, 5 * i + 1, 1)
			sKeyComp(1) &= Mid(sKey, 5 * i + 2, 3)
		Next i
		Return sKeyComp
	End Function
End Module
