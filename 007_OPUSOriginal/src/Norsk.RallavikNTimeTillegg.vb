' Defines integer codes 0 to 5 for combinations of specialist and dental secretary additions.
Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Module Norsk

	Public Enum RallavikNTimeTillegg As Integer
		Ingen = 0
		Spesialist = 1
		TannhelseSekretær = 2
		EkstraTannhelseSekretær = 3
		SpesialistOgTannhelseSekretær = 4
		SpesialistOgEkstraTannhelseSekretær = 5
	End Enum

End Module
End Namespace
