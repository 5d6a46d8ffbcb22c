' Shared, stateless checks for user-entered text. Each Validate function runs its checks in a
' fixed order and returns the message of the first one that fails, or a success constant
' (VALID_STRING or VALIDATE_SUCCESS) when every check passes. ValidateString relies on
' ValidateSpecialCharacters for its character test. Two helpers work on numbers as text rather
' than as numeric values: ShiftDecimalInText moves the decimal point by inserting or padding
' characters, and GetExactPrecisionWithoutRounding cuts the digits after the point without
' rounding.
Option Strict Off
Option Explicit On
Imports Constants.LanguageConstants
Imports SQLite.NET
Imports System.Text
<Serializable()> Public Class UtilityValidateChar



	''' <summary>
	''' The optional Integer parameters default to Nothing, which is 0 for Integer, so each
	''' "&lt;&gt; Nothing" test means "is non-zero". A 0 sign mode, length or decimal limit
	''' therefore switches that check off. For the same reason the code cannot demand zero decimal
	''' places. Blank text that is not mandatory skips the numeric checks but still reaches the
	''' length checks.
	''' </summary>
	Public Shared Function ValidateNumber(ByVal pblnMandatory As Boolean, ByVal pstrStringToCheck As String, ByVal pdblMinimumValue As Double, ByVal pdblMaximumValue As Double, Optional ByVal pintCheckSign As Integer = Nothing, Optional ByVal pintInputStringLength As Integer = Nothing, Optional ByVal pstrInputLengthType As String = "", Optional ByVal pintLengthAfterDecimal As Integer = Nothing) As String
		If pblnMandatory = True Then
			If Trim(pstrStringToCheck).Length = 0 Then
				Return ENTER_NUMBER

			End If
		End If
		If pstrStringToCheck.Trim.Length > 0 Then
			If Not IsNumeric(pstrStringToCheck) Then
				Return (pstrStringToCheck & INVALID_NUMBER)
			End If
			If Convert.ToDouble(CDec(pstrStringToCheck)) < pdblMinimumValue Then
				Return ("Number should be greater than or equal to " & pdblMinimumValue)
			End If
			If Convert.ToDouble(CDec(pstrStringToCheck)) > pdblMaximumValue Then
				Return ("Number should be less than or equal to " & pdblMaximumValue)
			End If
			If pintLengthAfterDecimal <> Nothing Then
				' InStr gives a 1-based position, and Substring takes a 0-based start, so with a
				' one-character point the substring begins just after it. For example, "12.345"
				' gives position 3, Substring(3) is "345", and its length 3 is compared with the
				' limit.
				If InStr(pstrStringToCheck, DECIMAL_POINT_STRING) > 0 AndAlso pstrStringToCheck.Substring(InStr(pstrStringToCheck, DECIMAL_POINT_STRING)).Length > pintLengthAfterDecimal Then
					Return (pstrStringToCheck & INVALID_NUMBER_OF_PLACES_DECIMAL_POINT)
				End If
			End If
		End If
		' These length checks use the untrimmed text, so spaces around the number count toward its
		' length.
		If pintInputStringLength <> Nothing Then
			If pstrInputLengthType.Trim <> EMPTY_STRING Then
				Select Case pstrInputLengthType.Trim
					Case EXACT_LENGTH
						If pstrStringToCheck.Length <> pintInputStringLength Then
							Return (pstrStringToCheck & INVALID_LENGTH_OF_STRING)
						End If
					Case UP_TO_LENGTH
						If pstrStringToCheck.Length > pintInputStringLength Then
							Return (pstrStringToCheck & INVALID_LENGTH_OF_STRING)
						End If
					Case EXCEEDING_LENGTH
						If pstrStringToCheck.Length <= pintInputStringLength Then
							Return (pstrStringToCheck & LENGTH_NEED_TO_BE_MORE_THEN)
						End If
					Case LEAST_LENGTH
						If pstrStringToCheck.Length < pintInputStringLength Then
							Return (pstrStringToCheck & LENGTH_NEED_TO_BE_MORE_THEN)
						End If
					Case ZERO_LENGTH
						If pstrStringToCheck.Length <> pintInputStringLength Then
							Return (pstrStringToCheck & ZERO_LENGTH_STRING)
						End If
					Case Else
						Return (pstrStringToCheck & INVALID_COMPARISON_LENGTH)
				End Select
			End If
		End If

		' The sign check runs only on non-blank text, which has already passed IsNumeric, so CDec
		' gets numeric text here. Mode 1 rejects values above zero, mode 2 rejects zero and above,
		' mode 3 rejects values below zero, and mode 4 rejects zero and below. Any other non-zero
		' mode returns INVALID_COMPARISON_SIGN.
		If pintCheckSign <> Nothing AndAlso pstrStringToCheck.Trim.Length > 0 Then
			Select Case pintCheckSign
				Case 1
					If CDec(pstrStringToCheck) > 0 Then
						Return NEGATIVE_NUMBER

					End If
				Case 2
					If CDec(pstrStringToCheck) >= 0 Then
						Return POSITIVE_NUMBER

					End If
				Case 3
					If CDec(pstrStringToCheck) < 0 Then
						Return PLUS_OR_ZERO_NUMBER

					End If
				Case 4
					If CDec(pstrStringToCheck) <= 0 Then
						Return MINUS_OR_ZERO_NUMBER

					End If
				Case Else
					Return (pstrStringToCheck & INVALID_COMPARISON_SIGN)
			End Select
		End If

		Return VALID_STRING
	End Function
	''' <summary>
	''' The minimum and maximum bounds are compared with the trimmed length. The optional
	''' length-type rules instead use the raw length, including spaces. When the text is mandatory
	''' and blank, the function returns ENTER_NUMBER, the same message as ValidateNumber.
	''' </summary>
	Public Shared Function ValidateString(ByVal pblnMandatory As Boolean, ByVal pstrStringToCheck As String, ByVal pintMinimumLengthToAllow As Integer, ByVal pintMaximumLengthToAllow As Integer, Optional ByVal pintInputStringLength As Integer = Nothing, Optional ByVal pstrInputLengthType As String = "", Optional ByVal pintAllowSpecialCharacter As Integer = Nothing) As String
		Dim lintLength As Integer
		If pblnMandatory = True Then
			If Trim(pstrStringToCheck).Length = 0 Then

				Return ENTER_NUMBER

			End If
		End If
		lintLength = pstrStringToCheck.Trim.Length
		If pstrStringToCheck.Trim.Length > 0 Then
			If lintLength < pintMinimumLengthToAllow Then
				Return ("String length should be greater than or equal to " & pintMinimumLengthToAllow)
			End If
			If lintLength > pintMaximumLengthToAllow Then
				Return ("String length should be less than or equal to " & pintMaximumLengthToAllow)
			End If
		End If
		' This block runs only for non-blank text. As a result, the ZERO_LENGTH rule only ever
		' sees text that has content.
		If lintLength <> 0 Then
			If pstrInputLengthType.Trim <> EMPTY_STRING Then
				Select Case pstrInputLengthType.Trim
					Case ZERO_LENGTH
						If pstrStringToCheck.Length <> pintInputStringLength Then
							Return STRING_MUST_BE_ZERO_LENGTH
						End If
					Case EXACT_LENGTH
						If pstrStringToCheck.Length <> pintInputStringLength Then
							Return STRING_INVALID_EXACT_LENGTH
						End If
					Case UP_TO_LENGTH
						If pstrStringToCheck.Length > pintInputStringLength Then
							Return STRING_INVALID_UP_TO_LENGTH
						End If
					Case EXCEEDING_LENGTH
						If pstrStringToCheck.Length <= pintInputStringLength Then
							Return STRING_LENGTH_NEED_TO_BE_MORE_THEN
						End If
					Case LEAST_LENGTH
						If pstrStringToCheck.Length < pintInputStringLength Then
							Return STRING_LENGTH_NEED_TO_HAVE_ATLEAST
						End If
					Case Else
						Return STRING_INVALID_COMPARISON_LENGTH
				End Select
			End If
		End If
		' Mode 1 requires at least one character from the list in ValidateSpecialCharacters, and
		' mode 2 forbids all of them. In both cases the failure message has the checked text
		' appended after it.
		If pintAllowSpecialCharacter <> Nothing Then
			Select Case pintAllowSpecialCharacter
				Case 1
					If Not ValidateSpecialCharacters(pstrStringToCheck, 1) Then
						Return (STRING_NOT_CONTAIN_SPEC_CHAR & pstrStringToCheck)
					End If
				Case 2
					If Not ValidateSpecialCharacters(pstrStringToCheck, 2) Then
						Return (STRING_CONTAINS_SPECIAL_CHAR & pstrStringToCheck)
					End If
				Case Else
					Return (pstrStringToCheck & INVALID_COMPARISON_SPECIAL_CHAR)
			End Select
		End If
		Return VALID_STRING
	End Function
	''' <summary>
	''' For type 1 the result is True as soon as any listed entry occurs in the text. For type 2 it
	''' is False as soon as any entry occurs. Any other type value returns False without searching.
	''' </summary>
	Public Shared Function ValidateSpecialCharacters(ByVal pstrStringToCheck As String, ByVal lintSpecialCharacterType As Integer) As Boolean
		Dim lintCount As Integer
		Dim lintSpecialCharCount As Integer
		Dim llogResult As Boolean = False
		Dim arrListOfSpecChar As String() = New String() {"{", "}", "[", "]", "(", ")", "%", "$", "@", "!", Chr(34), "#", "^", "&", ZERO_LENGTH, ".", "'", EXACT_LENGTH, EXCEEDING_LENGTH, "/", ","}
		lintCount = 0
		lintSpecialCharCount = 0
		Select Case lintSpecialCharacterType
			Case 1
				' lintCount and lintSpecialCharCount always move together, so the loop visits each
				' array entry once, in order.
				Do While lintCount < arrListOfSpecChar.Length
					If InStr(pstrStringToCheck, arrListOfSpecChar(lintSpecialCharCount)) > 0 Then
						'It must be valid so exit
						Return True
					End If
					lintSpecialCharCount = lintSpecialCharCount + 1
					lintCount = lintCount + 1
				Loop
				llogResult = False
			Case 2
				Do While lintCount < arrListOfSpecChar.Length
					If InStr(pstrStringToCheck, arrListOfSpecChar(lintSpecialCharCount)) <> 0 Then
						'It must be invalid so exit
						Return False
					End If
					lintSpecialCharCount = lintSpecialCharCount + 1
					lintCount = lintCount + 1
				Loop
				llogResult = True
		End Select
		Return llogResult
	End Function
	''' <summary>
	''' The maximum comes before the minimum in this parameter list, and the range message also
	''' prints the maximum first. Blank text passes when pblnNullable is True, and all later checks
	''' are skipped for it.
	''' </summary>
	Public Shared Function ValidatePrice(ByVal pstrValue As String, ByVal pdblMaxValue As Double, ByVal pdblMinValue As Double, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
		Dim strValidationMsg As String
		Dim dblValue As Double
		Dim indexOfDecimalPoint As Integer
		strValidationMsg = VALIDATE_SUCCESS
		pstrValue = pstrValue.Trim
		If (pstrValue.Length = EMPTY_STRING_LENGTH) Then
			If Not pblnNullable Then
				strValidationMsg = ENTER_PRICE
			End If
		End If
		If strValidationMsg.Trim.ToUpper = VALIDATE_SUCCESS.Trim.ToUpper Then
			If pstrValue.Trim.Length > EMPTY_STRING_LENGTH Then
				If Not IsNumeric(pstrValue) Then
					strValidationMsg = INVALID_PRICE
				Else
					If pstrValue.IndexOf(DECIMAL_POINT_STRING) >= ARRAY_BASE_INDEX Then
						Dim strNoOfDecimals As String
						Dim chkCounter As Integer, tillCounter As String
						strNoOfDecimals = pstrValue.Substring(pstrValue.IndexOf(DECIMAL_POINT_STRING) + COUNTER_INCREMENT_INTEGER) 'excluding decimal point
						tillCounter = strNoOfDecimals
						' This loop walks the digits after the point from the right and drops each
						' trailing ZERO_STRING. It stops at the first other digit, so trailing
						' zeros do not count against pintNumberOfDecimals. For example, 1.2500 is
						' measured as 25 and passes a limit of 2.
						For chkCounter = strNoOfDecimals.Trim.Length - COUNTER_INCREMENT_INTEGER To EMPTY_STRING_LENGTH Step -COUNTER_INCREMENT_INTEGER
							If strNoOfDecimals.Substring(chkCounter, ARRAY_BASE_INDEX + COUNTER_INCREMENT_INTEGER) = ZERO_STRING Then
								tillCounter = tillCounter.Substring(ARRAY_BASE_INDEX, chkCounter)
							Else
								Exit For
							End If
						Next chkCounter
						If tillCounter.Length > pintNumberOfDecimals Then
							strValidationMsg = PRICE_UPTO & pintNumberOfDecimals
						End If
					End If
				End If
			End If
		End If
		If strValidationMsg.Trim.ToUpper = VALIDATE_SUCCESS.Trim.ToUpper Then
			If pstrValue.Trim.Length > EMPTY_STRING_LENGTH Then
				dblValue = Convert.ToDouble(pstrValue)
				If dblValue >= pdblMinValue AndAlso dblValue <= pdblMaxValue Then
					'do nothing
				Else
					strValidationMsg = PRICE_BETWEEN & pdblMaxValue & AND_STRING & pdblMinValue
				End If
			End If
		End If
		Return strValidationMsg
	End Function
	''' <summary>
	''' Unlike ValidatePrice, this function takes the minimum before the maximum, in both the
	''' parameters and the range message. Blank text passes when pblnNullable is True.
	''' </summary>
	Public Shared Function ValidateVolume(ByVal pstrValue As String, ByVal plngMaxValue As Long, ByVal plngMinValue As Long, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
		Dim strValidationMsg As String
		Dim intValue As Long
		strValidationMsg = VALIDATE_SUCCESS
		pstrValue = pstrValue.Trim
		If (pstrValue.Length = EMPTY_STRING_LENGTH) Then
			If Not pblnNullable Then
				strValidationMsg = ENTER_VOLUME
			End If
		End If
		If strValidationMsg.Trim.ToUpper = VALIDATE_SUCCESS.Trim.ToUpper Then
			If pstrValue.Trim.Length > EMPTY_STRING_LENGTH Then
				If Not IsNumeric(pstrValue) Then
					strValidationMsg = INVALID_VOLUME
				Else
					' Any decimal point fails, even "5.0", and so does text that is no plain whole
					' number, such as "1,000", so Convert.ToInt64 below only gets whole-number text.
					If pstrValue.IndexOf(DECIMAL_POINT_STRING) >= ARRAY_BASE_INDEX Then
						strValidationMsg = VOLUME_DECIMAL
					ElseIf Not Long.TryParse(pstrValue, intValue) Then
						strValidationMsg = INVALID_VOLUME
					End If
				End If
			End If
		End If
		' This uses "And" rather than "AndAlso", so both sides are evaluated; since neither side
		' has side effects, the outcome is the same.
		If strValidationMsg.Trim.ToUpper = VALIDATE_SUCCESS.Trim.ToUpper And pstrValue.Trim.Length > EMPTY_STRING_LENGTH Then
			intValue = Convert.ToInt64(pstrValue)
			If intValue >= plngMinValue AndAlso intValue <= plngMaxValue Then
				'do nothing
			Else
				strValidationMsg = VOLUME_BETWEEN & plngMinValue & AND_STRING & plngMaxValue
			End If
		End If
		Return strValidationMsg
	End Function
	''' <summary>
	''' this function will shift the decimal amount by specified number.
	''' </summary>
	''' <param name="pstrNumberInText">input number in text format.
	''' </param>
	''' <param name="plngShiftBy">negative or positive  number by which decimal point needs to be shifted.
	''' </param>
	''' <returns>number in text
	''' </returns>
	Public Shared Function ShiftDecimalInText(ByVal pstrNumberInText As String, ByVal plngShiftBy As Long) As String
		' counter counts only the digits met after a decimal point has been seen. When the input
		' has no point, the negative branch sets the flag before its loop so that every digit
		' counts. A shift of 0, or Nothing as input, returns EMPTY_STRING.
		Dim intIndexOfDecimal, counter, i As Integer
		Dim blnDecimalAdded As Boolean = False
		Dim strModifiedAmount As String
		'assign empty string
		strModifiedAmount = EMPTY_STRING
		If Not pstrNumberInText Is Nothing Then
			'trim the text
			pstrNumberInText = pstrNumberInText.Trim
			'find index of decimal
			intIndexOfDecimal = pstrNumberInText.IndexOf(DECIMAL_POINT_STRING)
			' shift decimal to right by adding zeros
			If plngShiftBy > ZERO_SIGNED_INTEGER Then
				' The point is inserted before the character that would make counter pass
				' plngShiftBy. For example, "12.34" shifted by 1 gives "123.4".
				For i = ZERO_SIGNED_INTEGER To pstrNumberInText.Length - COUNTER_INCREMENT_INTEGER
					If counter = plngShiftBy Then
						strModifiedAmount += DECIMAL_POINT_STRING
					End If
					If pstrNumberInText(i) = DECIMAL_POINT_STRING Then
						blnDecimalAdded = True
						Continue For
					Else
						strModifiedAmount += pstrNumberInText(i)
						If blnDecimalAdded Then
							counter += COUNTER_INCREMENT_INTEGER
						End If
					End If
				Next i
				' Zeros pad whatever the input's fractional digits could not cover. For example,
				' "12.3" shifted by 2 gives "1230", and "12" shifted by 2 gives "1200" because
				' counter stays 0 when there is no point.
				For i = counter To (plngShiftBy - COUNTER_INCREMENT_INTEGER)
					strModifiedAmount += ZERO_STRING
				Next i
			ElseIf plngShiftBy < ZERO_SIGNED_INTEGER Then
				'for calculated negative value modify it to positive to shift by same number
				plngShiftBy = plngShiftBy * -1
				'check if decimal is present in pstrInput Amount
				If pstrNumberInText.IndexOf(DECIMAL_POINT_STRING) < ZERO_SIGNED_INTEGER Then
					'if decimal is not present then get true 
					blnDecimalAdded = True
				End If
				' This branch builds the result from the right. Digits to the right of an existing
				' point are not counted, so "1.5" shifted by -1 ends with counter 1 and becomes
				' ZERO_DOT_STRING followed by "15". With "123" shifted by -1, the point goes in
				' before the "2", giving "12.3".
				For i = pstrNumberInText.Length - COUNTER_INCREMENT_INTEGER To ZERO_SIGNED_INTEGER Step -1
					If counter = plngShiftBy Then
						strModifiedAmount = DECIMAL_POINT_STRING + strModifiedAmount
					End If
					If pstrNumberInText(i) = DECIMAL_POINT_STRING Then
						blnDecimalAdded = True
						Continue For
					Else
						strModifiedAmount = pstrNumberInText(i) + strModifiedAmount
						If blnDecimalAdded Then
							counter += COUNTER_INCREMENT_INTEGER
						End If
					End If
				Next i
				' When there are no more digits than the shift, any missing zeros are added in
				' front and ZERO_DOT_STRING is prefixed.
				If counter <= plngShiftBy Then
					' For example, "5" shifted by -2 ends with counter 1, so one ZERO_STRING is
					' added in front before ZERO_DOT_STRING, giving ZERO_DOT_STRING followed by
					' "05".
					For i = counter To (plngShiftBy - COUNTER_INCREMENT_INTEGER)
						strModifiedAmount = ZERO_STRING + strModifiedAmount
					Next i
					'finally, add zero before decimal
					strModifiedAmount = ZERO_DOT_STRING + strModifiedAmount
				End If
			End If
		End If
		Return strModifiedAmount
	End Function
	''' <summary>
	''' The result is truncated, not rounded: everything past the kept length after the point is
	''' dropped. Null or all-whitespace input returns EMPTY_STRING. Text without a point is returned
	''' unchanged and without padding.
	''' </summary>
	Public Shared Function GetExactPrecisionWithoutRounding(ByVal pstrNumber As String, ByVal pintPricision As Integer) As String
		Dim indexOfDecimal As Integer
		indexOfDecimal = -1
		If Not String.IsNullOrWhiteSpace(pstrNumber) Then
			'Get the decimal index from number
			indexOfDecimal = pstrNumber.IndexOf(DECIMAL_POINT_STRING)
			' indexOfDecimal is taken before TrimEnd, and it stays valid afterwards because
			' TrimEnd removes only trailing characters. The zero padding makes the second
			' Substring long enough even when the input has fewer digits after the point than the
			' precision asks for.
			If indexOfDecimal > -1 Then
				'number contains decimal
				Dim numberBuilder As New StringBuilder
				'extend the number with zeros so the required precision digits are always present
				pstrNumber = pstrNumber.TrimEnd & New String("0"c, pintPricision + COUNTER_INCREMENT_INTEGER)
				'take the digit before decimal and append to build string
				numberBuilder.Append(pstrNumber.Substring(ZERO_UNSIGNED_INTEGER, indexOfDecimal))
				'take precision length digit after decimal and append to build string
				numberBuilder.Append(pstrNumber.Substring(indexOfDecimal, pintPricision + COUNTER_INCREMENT_INTEGER))
				' The second piece starts at the point itself, so the point is part of the
				' returned text along with the kept digits.
				Return numberBuilder.ToString
			Else
				Return pstrNumber
			End If
		Else
			Return EMPTY_STRING
		End If
	End Function
End Class
