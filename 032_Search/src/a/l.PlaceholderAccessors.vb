' Holds a run of shared, parameterless String functions on the partial class l, each returning the
' literal "l." followed by that function's own name. There are no fields, shared state or calls
' between the methods, so they can be called in any order and any number of times. Since the class
' is Friend, these Public members can only be reached from inside the same assembly.
Namespace Global.a
Partial Friend Class l

	''' <summary>
	''' The accessors the contract screen calls that the table lacks. The table's texts are not in
	''' the source, so each returns a placeholder made from its own name, the same on every call.
	''' </summary>
	Public Shared Function 퍩팭() As String
		' The text is typed in by hand, not derived from the function, so renaming any function
		' here leaves its old name in the returned string until the literal is edited to match;
		' the same holds for every function below.
		Return "l.퍩팭"
	End Function

	''' <summary>
	''' No function here takes arguments or reads any state. None can fail on empty or missing
	''' input, and none returns Nothing or an empty string.
	''' </summary>
	Public Shared Function 퍩팴() As String
		Return "l.퍩팴"
	End Function

	Public Shared Function 퍩팵() As String
		Return "l.퍩팵"
	End Function

	Public Shared Function 퍩팶() As String
		Return "l.퍩팶"
	End Function

	Public Shared Function 퍩팷() As String
		Return "l.퍩팷"
	End Function

	Public Shared Function 퍩팺() As String
		Return "l.퍩팺"
	End Function

	Public Shared Function 퍩팻() As String
		Return "l.퍩팻"
	End Function

	Public Shared Function 퍩퍀() As String
		Return "l.퍩퍀"
	End Function

	Public Shared Function 퍩퍁() As String
		Return "l.퍩퍁"
	End Function

	Public Shared Function 퍩퍂() As String
		Return "l.퍩퍂"
	End Function

	Public Shared Function 퍩퍃() As String
		Return "l.퍩퍃"
	End Function

	Public Shared Function 퍩퍈() As String
		Return "l.퍩퍈"
	End Function

	Public Shared Function 퍩퍉() As String
		Return "l.퍩퍉"
	End Function

	Public Shared Function 퍩퍌() As String
		Return "l.퍩퍌"
	End Function

	Public Shared Function 퍩퍍() As String
		Return "l.퍩퍍"
	End Function

	Public Shared Function 퍩퍐() As String
		Return "l.퍩퍐"
	End Function

	Public Shared Function 퍩퍒() As String
		Return "l.퍩퍒"
	End Function

	Public Shared Function 퍩퍓() As String
		Return "l.퍩퍓"
	End Function

	Public Shared Function 퍩퍗() As String
		Return "l.퍩퍗"
	End Function

	Public Shared Function 퍩퍚() As String
		Return "l.퍩퍚"
	End Function

	Public Shared Function 퍩퍜() As String
		Return "l.퍩퍜"
	End Function

	Public Shared Function 퍩퍝() As String
		Return "l.퍩퍝"
	End Function

	Public Shared Function 퍩퍟() As String
		Return "l.퍩퍟"
	End Function

	Public Shared Function 퍩퍠() As String
		Return "l.퍩퍠"
	End Function

	Public Shared Function 퍩퍡() As String
		Return "l.퍩퍡"
	End Function

	Public Shared Function 퍩퍢() As String
		Return "l.퍩퍢"
	End Function

	Public Shared Function 퍩퍥() As String
		Return "l.퍩퍥"
	End Function

	Public Shared Function 퍩퍨() As String
		Return "l.퍩퍨"
	End Function

	Public Shared Function 퍩퍮() As String
		Return "l.퍩퍮"
	End Function

	Public Shared Function 퍩퍯() As String
		Return "l.퍩퍯"
	End Function

	Public Shared Function 퍩퍳() As String
		Return "l.퍩퍳"
	End Function

	Public Shared Function 퍩퍴() As String
		Return "l.퍩퍴"
	End Function

	Public Shared Function 퍩퍶() As String
		Return "l.퍩퍶"
	End Function

	Public Shared Function 퍩퍻() As String
		Return "l.퍩퍻"
	End Function

	Public Shared Function 퍩퍼() As String
		Return "l.퍩퍼"
	End Function

	Public Shared Function 퍩퍽() As String
		Return "l.퍩퍽"
	End Function

	Public Shared Function 퍩펂() As String
		Return "l.퍩펂"
	End Function

	Public Shared Function 퍩펄() As String
		Return "l.퍩펄"
	End Function

	Public Shared Function 퍩펇() As String
		Return "l.퍩펇"
	End Function

	Public Shared Function 퍩펍() As String
		Return "l.퍩펍"
	End Function

	Public Shared Function 퍩펐() As String
		Return "l.퍩펐"
	End Function

	Public Shared Function 퍩펔() As String
		Return "l.퍩펔"
	End Function

	Public Shared Function 퍩펜() As String
		Return "l.퍩펜"
	End Function

	''' <summary>
	''' The second run of names starts here with a different first character; the returned text
	''' still follows the same form, "l." and then the function's own name.
	''' </summary>
	Public Shared Function 퍬팦() As String
		Return "l.퍬팦"
	End Function

	Public Shared Function 퍬팧() As String
		Return "l.퍬팧"
	End Function

	Public Shared Function 퍬패() As String
		Return "l.퍬패"
	End Function

	Public Shared Function 퍬팩() As String
		Return "l.퍬팩"
	End Function

	Public Shared Function 퍬팪() As String
		Return "l.퍬팪"
	End Function

	Public Shared Function 퍬팫() As String
		Return "l.퍬팫"
	End Function

	Public Shared Function 퍬팬() As String
		Return "l.퍬팬"
	End Function

	Public Shared Function 퍬팭() As String
		Return "l.퍬팭"
	End Function

	Public Shared Function 퍬팮() As String
		Return "l.퍬팮"
	End Function

	Public Shared Function 퍬팯() As String
		Return "l.퍬팯"
	End Function

	Public Shared Function 퍬팰() As String
		Return "l.퍬팰"
	End Function

	Public Shared Function 퍬팱() As String
		Return "l.퍬팱"
	End Function

	Public Shared Function 퍬팲() As String
		Return "l.퍬팲"
	End Function

	Public Shared Function 퍬팳() As String
		Return "l.퍬팳"
	End Function

	Public Shared Function 퍬팴() As String
		Return "l.퍬팴"
	End Function

	Public Shared Function 퍬팵() As String
		Return "l.퍬팵"
	End Function

	Public Shared Function 퍬팶() As String
		Return "l.퍬팶"
	End Function

	Public Shared Function 퍬팷() As String
		Return "l.퍬팷"
	End Function

	Public Shared Function 퍬팸() As String
		Return "l.퍬팸"
	End Function

	Public Shared Function 퍬팹() As String
		Return "l.퍬팹"
	End Function

	Public Shared Function 퍬팺() As String
		Return "l.퍬팺"
	End Function

	Public Shared Function 퍬팻() As String
		Return "l.퍬팻"
	End Function

	Public Shared Function 퍬팼() As String
		Return "l.퍬팼"
	End Function

	Public Shared Function 퍬팽() As String
		Return "l.퍬팽"
	End Function

	Public Shared Function 퍬팾() As String
		Return "l.퍬팾"
	End Function

	Public Shared Function 퍬팿() As String
		Return "l.퍬팿"
	End Function

	Public Shared Function 퍬퍀() As String
		Return "l.퍬퍀"
	End Function

	Public Shared Function 퍬퍁() As String
		Return "l.퍬퍁"
	End Function

	Public Shared Function 퍬퍂() As String
		Return "l.퍬퍂"
	End Function

	Public Shared Function 퍬퍃() As String
		Return "l.퍬퍃"
	End Function

	Public Shared Function 퍬퍄() As String
		Return "l.퍬퍄"
	End Function

	Public Shared Function 퍬퍅() As String
		Return "l.퍬퍅"
	End Function

	Public Shared Function 퍬퍆() As String
		Return "l.퍬퍆"
	End Function

	Public Shared Function 퍬퍇() As String
		Return "l.퍬퍇"
	End Function

	Public Shared Function 퍬퍈() As String
		Return "l.퍬퍈"
	End Function

	Public Shared Function 퍬퍉() As String
		Return "l.퍬퍉"
	End Function

	Public Shared Function 퍬퍊() As String
		Return "l.퍬퍊"
	End Function

	''' <summary>
	''' Every literal carries its own function's name, and names are unique in the class, so two
	''' different functions never return equal text. A returned value can therefore be matched back
	''' to the function that produced it.
	''' </summary>
	Public Shared Function 퍬퍋() As String
		Return "l.퍬퍋"
	End Function

	Public Shared Function 퍬퍌() As String
		Return "l.퍬퍌"
	End Function

	Public Shared Function 퍬퍍() As String
		Return "l.퍬퍍"
	End Function

	Public Shared Function 퍬퍎() As String
		Return "l.퍬퍎"
	End Function

	Public Shared Function 퍬퍏() As String
		Return "l.퍬퍏"
	End Function

	Public Shared Function 퍬퍑() As String
		Return "l.퍬퍑"
	End Function

	Public Shared Function 퍬퍓() As String
		Return "l.퍬퍓"
	End Function

	Public Shared Function 퍬퍔() As String
		Return "l.퍬퍔"
	End Function

	Public Shared Function 퍬퍕() As String
		Return "l.퍬퍕"
	End Function

	Public Shared Function 퍬퍖() As String
		Return "l.퍬퍖"
	End Function

	Public Shared Function 퍬퍗() As String
		Return "l.퍬퍗"
	End Function

	Public Shared Function 퍬퍘() As String
		Return "l.퍬퍘"
	End Function

	Public Shared Function 퍬퍙() As String
		Return "l.퍬퍙"
	End Function

	Public Shared Function 퍬퍚() As String
		Return "l.퍬퍚"
	End Function

	Public Shared Function 퍬퍛() As String
		Return "l.퍬퍛"
	End Function

	Public Shared Function 퍬퍞() As String
		Return "l.퍬퍞"
	End Function

	Public Shared Function 퍬퍟() As String
		Return "l.퍬퍟"
	End Function

	Public Shared Function 퍬퍠() As String
		Return "l.퍬퍠"
	End Function

	Public Shared Function 퍬퍢() As String
		Return "l.퍬퍢"
	End Function

	Public Shared Function 퍬퍣() As String
		Return "l.퍬퍣"
	End Function

	Public Shared Function 퍬퍤() As String
		Return "l.퍬퍤"
	End Function

	Public Shared Function 퍬퍥() As String
		Return "l.퍬퍥"
	End Function

	Public Shared Function 퍬퍦() As String
		Return "l.퍬퍦"
	End Function

	Public Shared Function 퍬퍧() As String
		Return "l.퍬퍧"
	End Function

	Public Shared Function 퍬퍨() As String
		Return "l.퍬퍨"
	End Function

	Public Shared Function 퍬퍩() As String
		Return "l.퍬퍩"
	End Function

	Public Shared Function 퍬퍪() As String
		Return "l.퍬퍪"
	End Function

	Public Shared Function 퍬퍫() As String
		Return "l.퍬퍫"
	End Function

	Public Shared Function 퍬퍬() As String
		Return "l.퍬퍬"
	End Function

	Public Shared Function 퍬퍭() As String
		Return "l.퍬퍭"
	End Function

	Public Shared Function 퍬퍮() As String
		Return "l.퍬퍮"
	End Function

	Public Shared Function 퍬퍯() As String
		Return "l.퍬퍯"
	End Function

	Public Shared Function 퍬퍰() As String
		Return "l.퍬퍰"
	End Function

	Public Shared Function 퍬퍱() As String
		Return "l.퍬퍱"
	End Function

	Public Shared Function 퍬퍲() As String
		Return "l.퍬퍲"
	End Function

	Public Shared Function 퍬퍳() As String
		Return "l.퍬퍳"
	End Function

	Public Shared Function 퍬퍴() As String
		Return "l.퍬퍴"
	End Function

	Public Shared Function 퍬퍵() As String
		Return "l.퍬퍵"
	End Function

	Public Shared Function 퍬퍷() As String
		Return "l.퍬퍷"
	End Function

	Public Shared Function 퍬퍸() As String
		Return "l.퍬퍸"
	End Function

	Public Shared Function 퍬퍹() As String
		Return "l.퍬퍹"
	End Function

	Public Shared Function 퍬퍺() As String
		Return "l.퍬퍺"
	End Function

	Public Shared Function 퍬퍼() As String
		Return "l.퍬퍼"
	End Function

	Public Shared Function 퍬퍽() As String
		Return "l.퍬퍽"
	End Function

	Public Shared Function 퍬퍾() As String
		Return "l.퍬퍾"
	End Function

	Public Shared Function 퍬퍿() As String
		Return "l.퍬퍿"
	End Function

	Public Shared Function 퍬펀() As String
		Return "l.퍬펀"
	End Function

	Public Shared Function 퍬펁() As String
		Return "l.퍬펁"
	End Function

	Public Shared Function 퍬펂() As String
		Return "l.퍬펂"
	End Function

	Public Shared Function 퍬펃() As String
		Return "l.퍬펃"
	End Function

	Public Shared Function 퍬펄() As String
		Return "l.퍬펄"
	End Function

	Public Shared Function 퍬펅() As String
		Return "l.퍬펅"
	End Function

	Public Shared Function 퍬펆() As String
		Return "l.퍬펆"
	End Function

	Public Shared Function 퍬펈() As String
		Return "l.퍬펈"
	End Function

	Public Shared Function 퍬펉() As String
		Return "l.퍬펉"
	End Function

	Public Shared Function 퍬펊() As String
		Return "l.퍬펊"
	End Function

	Public Shared Function 퍬펋() As String
		Return "l.퍬펋"
	End Function

	Public Shared Function 퍬펌() As String
		Return "l.퍬펌"
	End Function

	Public Shared Function 퍬펍() As String
		Return "l.퍬펍"
	End Function

	Public Shared Function 퍬펎() As String
		Return "l.퍬펎"
	End Function

	Public Shared Function 퍬펏() As String
		Return "l.퍬펏"
	End Function

	Public Shared Function 퍬펐() As String
		Return "l.퍬펐"
	End Function

	Public Shared Function 퍬펑() As String
		Return "l.퍬펑"
	End Function

	Public Shared Function 퍬펒() As String
		Return "l.퍬펒"
	End Function

	Public Shared Function 퍬펓() As String
		Return "l.퍬펓"
	End Function

	Public Shared Function 퍬펔() As String
		Return "l.퍬펔"
	End Function

	Public Shared Function 퍬펕() As String
		Return "l.퍬펕"
	End Function

	Public Shared Function 퍬펖() As String
		Return "l.퍬펖"
	End Function

	Public Shared Function 퍬펗() As String
		Return "l.퍬펗"
	End Function

	Public Shared Function 퍬페() As String
		Return "l.퍬페"
	End Function

	Public Shared Function 퍬펙() As String
		Return "l.퍬펙"
	End Function

	Public Shared Function 퍬펚() As String
		Return "l.퍬펚"
	End Function

	Public Shared Function 퍬펛() As String
		Return "l.퍬펛"
	End Function

	Public Shared Function 퍬펝() As String
		Return "l.퍬펝"
	End Function

	Public Shared Function 퍬펞() As String
		Return "l.퍬펞"
	End Function

	Public Shared Function 퍬펟() As String
		Return "l.퍬펟"
	End Function

	Public Shared Function 퍬펠() As String
		Return "l.퍬펠"
	End Function

	Public Shared Function 퍬펡() As String
		Return "l.퍬펡"
	End Function

	Public Shared Function 퍬펢() As String
		Return "l.퍬펢"
	End Function

	Public Shared Function 퍬펣() As String
		Return "l.퍬펣"
	End Function

	Public Shared Function 퍬펤() As String
		Return "l.퍬펤"
	End Function

	''' <summary>
	''' Any accessor added after this one needs a name not already used, because VB rejects two
	''' parameterless functions with the same name. Its literal must repeat that name after "l." to
	''' keep the returned texts distinct.
	''' </summary>
	Public Shared Function 퍬펥() As String
		Return "l.퍬펥"
	End Function

End Class
End Namespace
