' Keeps the game's settings and counters in a plain text file at \Windows\wnset81.sys, one value
' per line, mirrored in memory by the PseudoDB fields. Initialise_Database first gathers the skin
' images into a Skins folder under strProgramDirectory. Then, only when the file is absent, it
' sets flgPlayingForFirstTime, fills every PseudoDB field with a default and calls
' WritePseudoDatabase to create the file. WritePseudoDatabase rewrites the whole file from
' PseudoDB each time, so any change must be made to PseudoDB before it is called.
' DateToSerialization turns a date string into a count of seconds from a fixed base day, and its
' result seeds two of the stored fields.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.IO

Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns seconds from midnight of the base day in the DateDiff call to the moment in strDate:
	''' whole days times 86400 plus the hour, minute and second of strDate. strDate is parsed with
	''' CDate on every use, so it must be in a form the current culture accepts, and an unparseable
	''' string throws InvalidCastException to the caller. Example: two days after the base day at
	''' 01:02:03 gives 2*86400 + 3600 + 120 + 3 = 176523.
	''' </summary>
	Private Function DateToSerialization(ByVal strDate As String) As Double
		Dim lngM As Long
		Dim lngY As Long

		Dim lngD As Long
		Dim lngH As Long
		Dim lngN As Long
		Dim lngS As Long
		Dim RetVal As Double


		lngY = Year(CDate(strDate))
		lngM = Month(CDate(strDate))
		lngD = DateAndTime.Day(CDate(strDate))
		' Only hour, minute and second of strDate feed the result directly; the date part reaches
		' it through the DateDiff day count.
		lngH = Hour(CDate(strDate))
		lngN = Minute(CDate(strDate))
		lngS = Second(CDate(strDate))

		' Holds the whole days from the base day to strDate, which the next step scales to seconds
		' before the time of day is added.
		Dim Total1 As Double

		'Just for our purposes, it really doesn't matter what date
		'you put here. I just want to find out the total amount
		'of day since Jan 01, 2000 and the date passed to the
		'function. So total1 will contain the NO of days since
		'jan 01, 2000.

		Total1 = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate("01/01/2000"), CDate(strDate))

		'Since I want to return the number of seconds, I need to
		'find the total number of seconds.
		'I will have to consider how many seconds per day, hour,
		'minute and second the day and time passed to the function
		'has. Looking at the date and time passed in, I can see
		'that

		'60 seconds per minute
		'60 minutes per hour
		'24 hours per day

		'Therefore, the total amount of seconds in the DATE function
		'will be...

		'24*60*60 = 86400 total seconds per day.

		RetVal = (Total1 * 86400.0#)

		' These three steps add the time of day in seconds, so the result is exact to the second;
		' e.g. 13:45:10 adds 13*3600 + 45*60 + 10 = 49510.
		RetVal = RetVal + (lngH * 3600)

		RetVal = RetVal + (lngN * 60)

		RetVal = RetVal + lngS

		DateToSerialization = RetVal
	End Function
	
	''' <summary>
	''' Prepares the Skins folder, then creates the settings file with defaults only when
	''' \Windows\wnset81.sys does not exist. When the file is present, this method neither reads it
	''' nor changes PseudoDB. flgPlayingForFirstTime is set here only in the absent case, so
	''' otherwise it keeps whatever value it already had.
	''' </summary>
	Private Sub Initialise_Database()
		Dim strBeneficiary As String
		
		Try
			' CreateDirectory returns without error when the folder already exists, so on later
			' runs this does nothing; any other failure is swallowed, and the moves below then
			' fail into their own handler.
			System.IO.Directory.CreateDirectory(strProgramDirectory & "/Skins")
		Catch ex As Exception
			'Do nothing
		End Try
		
		' All the moves share one Try, so the first Move that throws ends the block and leaves the
		' remaining files where they are. A Move throws when its source was already moved on an
		' earlier run or when its target already exists. On a run after a complete move, the very
		' first Move throws and nothing else is attempted.
		Try
			System.IO.File.Move(strProgramDirectory & "/BackgroundShadow.gif", strProgramDirectory & "/Skins/BackgroundShadow.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundAlpha.gif", strProgramDirectory & "/Skins/BackgroundAlpha.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundDomino.gif", strProgramDirectory & "/Skins/BackgroundDomino.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundFootie.gif", strProgramDirectory & "/Skins/BackgroundFootie.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundMellowYellow.gif", strProgramDirectory & "/Skins/BackgroundMellowYellow.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundPlain.gif", strProgramDirectory & "/Skins/BackgroundPlain.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundRoman.gif", strProgramDirectory & "/Skins/BackgroundRoman.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundSymbol.gif", strProgramDirectory & "/Skins/BackgroundSymbol.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundTiles.gif", strProgramDirectory & "/Skins/BackgroundTiles.gif")
			System.IO.File.Move(strProgramDirectory & "/BackgroundYellowGreenHaze.gif", strProgramDirectory & "/Skins/BackgroundYellowGreenHaze.gif")
			
			' Number glyph images are moved in the same way and are reached only if every
			' background move above succeeded.
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersAlpha.gif", strProgramDirectory & "/Skins/ForegroundNumbersAlpha.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersArial.gif", strProgramDirectory & "/Skins/ForegroundNumbersArial.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersDomino.gif", strProgramDirectory & "/Skins/ForegroundNumbersDomino.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersPlain.gif", strProgramDirectory & "/Skins/ForegroundNumbersPlain.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersRoman.gif", strProgramDirectory & "/Skins/ForegroundNumbersRoman.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersSketch.gif", strProgramDirectory & "/Skins/ForegroundNumbersSketch.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersSymbol.gif", strProgramDirectory & "/Skins/ForegroundNumbersSymbol.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersShadow.gif", strProgramDirectory & "/Skins/ForegroundNumbersShadow.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundNumbersTubeOfPaint.gif", strProgramDirectory & "/Skins/ForegroundNumbersTubeOfPaint.gif")
			
			' Picture images come last, so they are moved only when all twenty earlier moves
			' succeeded.
			System.IO.File.Move(strProgramDirectory & "/ForegroundPicturesBugs.gif", strProgramDirectory & "/Skins/ForegroundPicturesBugs.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundPicturesFlowers.gif", strProgramDirectory & "/Skins/ForegroundPicturesFlowers.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundPicturesFootie.gif", strProgramDirectory & "/Skins/ForegroundPicturesFootie.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundPicturesJapaneseSymbols.gif", strProgramDirectory & "/Skins/ForegroundPicturesJapaneseSymbols.gif")
			System.IO.File.Move(strProgramDirectory & "/ForegroundPicturesYang.gif", strProgramDirectory & "/Skins/ForegroundPicturesYang.gif")
		Catch ex As Exception
			'Do nothing
		End Try
		
		' The file's existence is the only first-run test; its contents are not checked here, so
		' an empty or truncated file still counts as an existing database.
		If System.IO.File.Exists("\Windows\wnset81.sys") = True Then
			
		Else
			' Set before the defaults are built, so it stays True even if the write below fails.
			flgPlayingForFirstTime = True
			
			' Now is turned to text, cut back to its date by DateValue and parsed again, so its
			' time of day is zero and the value is a whole multiple of 86400. For example, three
			' days after the base day gives 259200, which CStr turns into the text stored in two
			' fields.
			strBeneficiary = CStr(DateToSerialization(CStr(DateValue(CStr(Now)))))
			
			' Every field holds a string, flags and numbers included, because the file is written
			' line by line as text.
			PseudoDB.f001_Ber = ""
			PseudoDB.f002_Blng = strBeneficiary
			PseudoDB.f003_Tris = strBeneficiary
			
			PseudoDB.f004_intSem = "False"
			' Two fields share the 005 prefix; Volume sits between F4 and F5 here and in the write
			' order.
			PseudoDB.f005_F4 = "4"
			PseudoDB.f005_Volume = "2"
			PseudoDB.f006_F5 = "5"
			PseudoDB.f007_F6 = "6"
			PseudoDB.f008_F7 = "7"
			PseudoDB.f009_F8 = "8"
			PseudoDB.f010_F9 = "9"
			PseudoDB.f011_flgDisableSuDoku = "10"
			PseudoDB.f012_opt1 = "1"
			PseudoDB.f013_opt2 = "0"
			PseudoDB.f014_opt3 = "1"
			PseudoDB.f015_opt4 = "0"
			' 81 zeros, the same count as the cells of a 9 by 9 grid; the other 81-character
			' defaults below use the same string.
			PseudoDB.f016_opt5 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f017_opt6 = "0"
			PseudoDB.f018_optBGStyle = "BackgroundDefault.gif"
			PseudoDB.f019_opt8 = "0"
			PseudoDB.f020_opt9 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f021_opt10 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f022_opt11 = "1"
			PseudoDB.f023_opt12 = "1"
			PseudoDB.f024_opt13 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f025_opt14 = "1"
			PseudoDB.f026_opt15 = "0"
			PseudoDB.f027_opt16 = "0"
			PseudoDB.f028_opt17 = "1"
			PseudoDB.f029_opt18 = "1"
			PseudoDB.f030_optFGStyle = "ForegroundDefault.gif"
			PseudoDB.f031_opt20 = "1"
			PseudoDB.f032_opt21 = "0"
			PseudoDB.f033_opt22 = "1"
			PseudoDB.f034_opt23 = "1"
			PseudoDB.f035_opt24 = "1"
			PseudoDB.f036_opt25 = "1"
			PseudoDB.f037_opt26 = "1"
			PseudoDB.f038_opt27 = "1"
			PseudoDB.f039_opt28 = "1"
			
			PseudoDB.f040_opt29 = "1"
			PseudoDB.f041_opt30 = "1"
			PseudoDB.f042_opt31 = "1"
			
			PseudoDB.f043_opt32 = "1"
			PseudoDB.f044_opt33 = "1"
			PseudoDB.f045_opt34 = "1"
			PseudoDB.f046_opt35 = "1"
			
			PseudoDB.f047_opt36 = "1"
			PseudoDB.f048_opt37 = "1"
			PseudoDB.f049_opt38 = "1"
			PseudoDB.f050_opt39 = "1"
			
			' A run of nine 81-character strings, written to the file as nine consecutive lines.
			PseudoDB.f051_opt40 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f052_opt41 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f053_opt42 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f054_opt43 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f055_opt44 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f056_opt45 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f057_opt46 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f058_opt47 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			PseudoDB.f059_opt48 = "000000000000000000000000000000000000000000000000000000000000000000000000000000000"
			
			PseudoDB.f060_opt49 = "1"
			PseudoDB.f061_opt50 = "1"
			PseudoDB.f062_opt51 = "1"
			PseudoDB.f063_opt52 = "1"
			
			PseudoDB.f064_opt53 = "1"
			PseudoDB.f065_opt54 = "1"
			PseudoDB.f066_opt55 = "1"
			PseudoDB.f067_opt56 = "1"
			PseudoDB.f068_opt57 = "1"

			
			PseudoDB.f069_opt58 = "1"
			PseudoDB.f070_opt59 = "1"
			PseudoDB.f071_opt60 = "0"
			
			PseudoDB.f072_opt61 = "0"
			PseudoDB.f073_opt62 = "0"
			PseudoDB.f074_opt63 = "0"
			PseudoDB.f075_opt64 = "0"
			PseudoDB.f076_opt65 = "0"
			
			PseudoDB.f077_opt66 = "1"
			PseudoDB.f078_opt67 = "1"
			PseudoDB.f079_opt68 = "1"
			PseudoDB.f080_opt69 = "1"
			
			PseudoDB.f081_opt70 = "1"
			PseudoDB.f082_opt71 = "1"
			PseudoDB.f083_opt72 = "1"
			PseudoDB.f084_opt73 = "1"
			
			PseudoDB.f085_opt74 = "1"
			PseudoDB.f086_opt75 = "1"
			PseudoDB.f087_opt76 = "1"
			PseudoDB.f088_opt77 = "1"
			PseudoDB.f089_opt78 = "1"
			PseudoDB.f090_opt79 = "1"
			
			PseudoDB.f091_opt80 = "1"
			' From here the numeric defaults follow one pattern: names starting at or as begin at
			' 0, names containing min begin at 100000000, and names containing max begin at 0.
			PseudoDB.f092_atsl = "0"
			PseudoDB.f093_assl = "0"
			PseudoDB.f094_minssl = "100000000"
			
			PseudoDB.f095_maxssl = "0"
			PseudoDB.f096_mintsl = "100000000"
			PseudoDB.f097_maxtsl = "0"
			PseudoDB.f098_atel = "0"
			
			PseudoDB.f099_asel = "0"
			PseudoDB.f100_minsel = "100000000"
			PseudoDB.f101_maxsel = "0"
			PseudoDB.f102_mintel = "100000000"
			
			PseudoDB.f103_maxtel = "0"
			PseudoDB.f104_atml = "0"
			PseudoDB.f105_asml = "0"
			PseudoDB.f106_minsml = "100000000"
			
			PseudoDB.f107_maxsml = "0"
			PseudoDB.f108_mintml = "100000000"
			PseudoDB.f109_maxtml = "0"
			PseudoDB.f110_athl = "0"
			
			PseudoDB.f111_ashl = "0"
			PseudoDB.f112_minshl = "100000000"
			PseudoDB.f113_maxshl = "0"
			PseudoDB.f114_minthl = "100000000"
			
			PseudoDB.f115_maxthl = "0"
			PseudoDB.f116_atvhl = "0"
			PseudoDB.f117_asvhl = "0"
			PseudoDB.f118_minsvhl = "100000000"
			
			' f119_backlight and f133_backlight are separate fields and become separate lines in
			' the file, both defaulting to 0.
			PseudoDB.f119_backlight = "0"
			PseudoDB.f120_maxtmasl = "0"
			PseudoDB.f121_mintmasl = "100000000"
			PseudoDB.f122_maxsmasl = "0"
			
			PseudoDB.f123_minsmasl = "100000000"
			PseudoDB.f124_atmasl = "0"
			PseudoDB.f125_asmasl = "0"
			PseudoDB.f126_maxsvhl = "0"
			PseudoDB.f127_mintvhl = "100000000"
			
			PseudoDB.f128_maxtvhl = "0"
			PseudoDB.f129_AutoCand = "0"
			PseudoDB.f130_psw1 = ""
			PseudoDB.f131_psw2 = ""
			
			' pswset holds the literal text no, while f004 holds False, so each flag field has its
			' own textual form.
			PseudoDB.f132_pswset = "no"
			PseudoDB.f133_backlight = "0"
			
			' Writes the defaults immediately, so the next start finds the file and skips this
			' branch.
			WritePseudoDatabase()
			
		End If
		
	End Sub
	
	''' <summary>
	''' Replaces the whole file with the current PseudoDB values, 134 lines in a fixed order.
	''' Position alone identifies each field, so adding, removing or reordering a WriteLine shifts
	''' every later value, and any code that reads the file must match. Values are written without
	''' escaping, so a field containing a line break would spill into the next position.
	''' </summary>
	Private Sub WritePseudoDatabase()
		
		Try
			' File.Delete does not throw when the file is absent, so this handler runs only on
			' other failures such as a denied path or a missing directory. In that case it marks a
			' first run but still goes on to attempt the write.
			System.IO.File.Delete("\Windows\wnset81.sys")
		Catch ex As Exception
			flgPlayingForFirstTime = True
		End Try
		
		' Declared outside the Try so the Catch can close a writer that was opened before a later
		' WriteLine failed.
		Dim objWriter As System.IO.StreamWriter = Nothing
		Try
			' CreateText creates or overwrites the file as UTF-8 text; the leading backslash roots
			' the path at the current drive.
			objWriter = System.IO.File.CreateText("\Windows\wnset81.sys")
			objWriter.WriteLine(PseudoDB.f001_Ber)
			objWriter.WriteLine(PseudoDB.f002_Blng)
			objWriter.WriteLine(PseudoDB.f003_Tris)
			objWriter.WriteLine(PseudoDB.f004_intSem)
			objWriter.WriteLine(PseudoDB.f005_F4)
			objWriter.WriteLine(PseudoDB.f005_Volume)
			objWriter.WriteLine(PseudoDB.f006_F5)
			objWriter.WriteLine(PseudoDB.f007_F6)
			objWriter.WriteLine(PseudoDB.f008_F7)
			objWriter.WriteLine(PseudoDB.f009_F8)
			objWriter.WriteLine(PseudoDB.f010_F9)
			objWriter.WriteLine(PseudoDB.f011_flgDisableSuDoku)
			
			objWriter.WriteLine(PseudoDB.f012_opt1)
			objWriter.WriteLine(PseudoDB.f013_opt2)
			objWriter.WriteLine(PseudoDB.f014_opt3)
			objWriter.WriteLine(PseudoDB.f015_opt4)
			objWriter.WriteLine(PseudoDB.f016_opt5)
			objWriter.WriteLine(PseudoDB.f017_opt6)
			objWriter.WriteLine(PseudoDB.f018_optBGStyle)
			objWriter.WriteLine(PseudoDB.f019_opt8)
			objWriter.WriteLine(PseudoDB.f020_opt9)
			objWriter.WriteLine(PseudoDB.f021_opt10)
			objWriter.WriteLine(PseudoDB.f022_opt11)
			objWriter.WriteLine(PseudoDB.f023_opt12)
			objWriter.WriteLine(PseudoDB.f024_opt13)
			objWriter.WriteLine(PseudoDB.f025_opt14)
			objWriter.WriteLine(PseudoDB.f026_opt15)
			objWriter.WriteLine(PseudoDB.f027_opt16)
			objWriter.WriteLine(PseudoDB.f028_opt17)
			objWriter.WriteLine(PseudoDB.f029_opt18)
			objWriter.WriteLine(PseudoDB.f030_optFGStyle)
			objWriter.WriteLine(PseudoDB.f031_opt20)
			objWriter.WriteLine(PseudoDB.f032_opt21)
			objWriter.WriteLine(PseudoDB.f033_opt22)
			objWriter.WriteLine(PseudoDB.f034_opt23)
			objWriter.WriteLine(PseudoDB.f035_opt24)
			objWriter.WriteLine(PseudoDB.f036_opt25)
			objWriter.WriteLine(PseudoDB.f037_opt26)
			objWriter.WriteLine(PseudoDB.f038_opt27)
			objWriter.WriteLine(PseudoDB.f039_opt28)
			
			objWriter.WriteLine(PseudoDB.f040_opt29)
			objWriter.WriteLine(PseudoDB.f041_opt30)
			objWriter.WriteLine(PseudoDB.f042_opt31)
			objWriter.WriteLine(PseudoDB.f043_opt32)
			objWriter.WriteLine(PseudoDB.f044_opt33)
			objWriter.WriteLine(PseudoDB.f045_opt34)
			objWriter.WriteLine(PseudoDB.f046_opt35)
			objWriter.WriteLine(PseudoDB.f047_opt36)
			objWriter.WriteLine(PseudoDB.f048_opt37)
			objWriter.WriteLine(PseudoDB.f049_opt38)
			objWriter.WriteLine(PseudoDB.f050_opt39)
			
			objWriter.WriteLine(PseudoDB.f051_opt40)
			objWriter.WriteLine(PseudoDB.f052_opt41)
			objWriter.WriteLine(PseudoDB.f053_opt42)
			objWriter.WriteLine(PseudoDB.f054_opt43)
			objWriter.WriteLine(PseudoDB.f055_opt44)
			objWriter.WriteLine(PseudoDB.f056_opt45)
			objWriter.WriteLine(PseudoDB.f057_opt46)
			objWriter.WriteLine(PseudoDB.f058_opt47)
			objWriter.WriteLine(PseudoDB.f059_opt48)
			
			objWriter.WriteLine(PseudoDB.f060_opt49)
			objWriter.WriteLine(PseudoDB.f061_opt50)
			objWriter.WriteLine(PseudoDB.f062_opt51)
			objWriter.WriteLine(PseudoDB.f063_opt52)
			objWriter.WriteLine(PseudoDB.f064_opt53)
			objWriter.WriteLine(PseudoDB.f065_opt54)
			objWriter.WriteLine(PseudoDB.f066_opt55)
			
			objWriter.WriteLine(PseudoDB.f067_opt56)
			objWriter.WriteLine(PseudoDB.f068_opt57)
			objWriter.WriteLine(PseudoDB.f069_opt58)
			
			objWriter.WriteLine(PseudoDB.f070_opt59)
			objWriter.WriteLine(PseudoDB.f071_opt60)
			objWriter.WriteLine(PseudoDB.f072_opt61)
			objWriter.WriteLine(PseudoDB.f073_opt62)
			objWriter.WriteLine(PseudoDB.f074_opt63)
			objWriter.WriteLine(PseudoDB.f075_opt64)
			objWriter.WriteLine(PseudoDB.f076_opt65)
			objWriter.WriteLine(PseudoDB.f077_opt66)
			objWriter.WriteLine(PseudoDB.f078_opt67)
			objWriter.WriteLine(PseudoDB.f079_opt68)
			objWriter.WriteLine(PseudoDB.f080_opt69)
			objWriter.WriteLine(PseudoDB.f081_opt70)
			objWriter.WriteLine(PseudoDB.f082_opt71)
			objWriter.WriteLine(PseudoDB.f083_opt72)
			objWriter.WriteLine(PseudoDB.f084_opt73)
			objWriter.WriteLine(PseudoDB.f085_opt74)
			objWriter.WriteLine(PseudoDB.f086_opt75)
			objWriter.WriteLine(PseudoDB.f087_opt76)
			objWriter.WriteLine(PseudoDB.f088_opt77)
			objWriter.WriteLine(PseudoDB.f089_opt78)
			objWriter.WriteLine(PseudoDB.f090_opt79)
			objWriter.WriteLine(PseudoDB.f091_opt80)
			
			objWriter.WriteLine(PseudoDB.f092_atsl)
			objWriter.WriteLine(PseudoDB.f093_assl)
			objWriter.WriteLine(PseudoDB.f094_minssl)
			objWriter.WriteLine(PseudoDB.f095_maxssl)
			objWriter.WriteLine(PseudoDB.f096_mintsl)
			objWriter.WriteLine(PseudoDB.f097_maxtsl)
			objWriter.WriteLine(PseudoDB.f098_atel)
			objWriter.WriteLine(PseudoDB.f099_asel)
			objWriter.WriteLine(PseudoDB.f100_minsel)
			objWriter.WriteLine(PseudoDB.f101_maxsel)
			objWriter.WriteLine(PseudoDB.f102_mintel)
			objWriter.WriteLine(PseudoDB.f103_maxtel)
			objWriter.WriteLine(PseudoDB.f104_atml)
			objWriter.WriteLine(PseudoDB.f105_asml)
			objWriter.WriteLine(PseudoDB.f106_minsml)
			objWriter.WriteLine(PseudoDB.f107_maxsml)
			objWriter.WriteLine(PseudoDB.f108_mintml)
			objWriter.WriteLine(PseudoDB.f109_maxtml)
			objWriter.WriteLine(PseudoDB.f110_athl)
			objWriter.WriteLine(PseudoDB.f111_ashl)
			objWriter.WriteLine(PseudoDB.f112_minshl)
			objWriter.WriteLine(PseudoDB.f113_maxshl)
			objWriter.WriteLine(PseudoDB.f114_minthl)
			objWriter.WriteLine(PseudoDB.f115_maxthl)
			objWriter.WriteLine(PseudoDB.f116_atvhl)
			objWriter.WriteLine(PseudoDB.f117_asvhl)
			objWriter.WriteLine(PseudoDB.f118_minsvhl)
			objWriter.WriteLine(PseudoDB.f119_backlight)
			objWriter.WriteLine(PseudoDB.f120_maxtmasl)
			objWriter.WriteLine(PseudoDB.f121_mintmasl)
			objWriter.WriteLine(PseudoDB.f122_maxsmasl)
			objWriter.WriteLine(PseudoDB.f123_minsmasl)
			objWriter.WriteLine(PseudoDB.f124_atmasl)
			objWriter.WriteLine(PseudoDB.f125_asmasl)
			objWriter.WriteLine(PseudoDB.f126_maxsvhl)
			objWriter.WriteLine(PseudoDB.f127_mintvhl)
			objWriter.WriteLine(PseudoDB.f128_maxtvhl)
			objWriter.WriteLine(PseudoDB.f129_AutoCand)
			objWriter.WriteLine(PseudoDB.f130_psw1)
			objWriter.WriteLine(PseudoDB.f131_psw2)
			objWriter.WriteLine(PseudoDB.f132_pswset)
			objWriter.WriteLine(PseudoDB.f133_backlight)
			
			' Close flushes the buffered lines to disk; until it runs, the file may hold only part
			' of the values.
			objWriter.Close()
			objWriter = Nothing
		Catch e As Exception
			' On any failure the user sees the exception message, and whatever lines were already
			' flushed stay on disk.
			MsgBox(e.Message)
			If Not objWriter Is Nothing Then
				' Close has its own Try because flushing after an I/O error can throw again, and
				' that second exception is discarded.
				Try
					objWriter.Close()
				Catch
				End Try
				objWriter = Nothing
			End If
		End Try
		
	End Sub
End Class
