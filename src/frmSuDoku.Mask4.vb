Option Strict Off
Option Explicit On
Imports hssNET.Numerics
Imports hssNET.Algorithms
Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form
#Region " Masks "
	''' <summary>
	''' Returns the stored coded text for layout number i. The function has no As clause and Option
	''' Strict is Off, so its declared return type is Object. The value handed back is either a
	''' String or Nothing. There is no computation here, so the same number always gives the same
	''' text, and calling it has no side effects.
	''' </summary>
	Private Function GetMask4(ByVal i As Integer)
		' Declared without a value, so it holds Nothing until a Case assigns to it. For any i
		' outside 1 to 300 (for example 0, a negative number or 301), no Case matches and Nothing
		' is returned. Callers must check for Nothing before decoding.
		Dim CodeString As String
		' Matching is by value, and each number from 1 to 300 appears once, so the order of the
		' Case lines has no effect. There is no Case Else, so an unknown number falls through and
		' returns Nothing rather than raising an error.
		Select Case i
			' Tracing GetMask4(1): i equals 1, so this branch assigns its text and control leaves
			' the Select. That text is then returned. Once a branch has matched, no later Case
			' value is compared, so numbers 2 to 300 are never tested in this call.
			Case 1
				' The coded texts are not all the same length (compare this one with case 8), so
				' code that reads them cannot assume a fixed length. Every character is returned
				' exactly as written here. Changing, trimming or re-spacing a single character
				' changes what the decoder receives for that layout.
				CodeString = "J2J5J8H!-2K8UH7-9-6-79-1-a-6-1-4H6jK7-OH6J4J1J"
			' Because i is declared Integer and Option Strict is Off, a caller may pass a Double,
			' which is converted with banker's rounding. For example, 2.5 becomes 2 and lands on
			' this branch, while 3.5 becomes 4 and selects case 4 instead.
			Case 2
				' Characters such as $, { and ) in this text are plain text. A Visual Basic string
				' literal has no backslash escapes and is not interpolated without a leading $.
				' The only character that would need special handling is a double quote, which
				' would have to be written twice.
				CodeString = "B5-97-4JQKt-2K9K$J8c12J{K2K6-)KfJ3-O-5B"
			Case 3
				' Short sequences such as K8 recur in many texts, here and in case 1 among others.
				' A project-wide search and replace on such a sequence would silently alter
				' several layouts at once, so edits belong on a single Case line.
				CodeString = "K5I2GVbK7Kv3I13K9K1H8K8KZI{3K6K8c5G5I8K"
			Case 4
				' The asterisk and square bracket here are ordinary characters as well. Nothing in
				' this function treats them as patterns or wildcards, because the text is only
				' assigned and then returned.
				CodeString = "E3J5JwI3-4-6K2K9-6Kw-6-]K5-2K3K6-3-1I*J7J7E"
			Case 5
				CodeString = "5I7K14-6-2H18J7H>J3Km-96K7JQH2JlH7-8-eK4I2"
			Case 6
				CodeString = "3K5-7K4K2J5J.JQI7kJ5F2J1#I18J97J3J8K6K2-8K5"
			Case 7
				CodeString = "G6Ga-21J1J7J14JiJ5-7JRJ]J3J4Jz-#G9G"
			Case 8
				' As a worked comparison of lengths, this text has 33 characters and the text for
				' case 1 has 46.
				CodeString = "18ILGk7-3K8NJcD1J7DsJ798K1-1!GWId"
			Case 9
				CodeString = "-7JX-g8D3-7HSG5K9-2K3G24H8-5DS8-rJ7-"
			' Each Case names a single number. Writing Case 10, 11 here would make both numbers
			' return this text, and the assignment under the later Case 11 could then never be
			' reached.
			Case 10
				CodeString = "JQK4J1K8K5-8I6J1uK7H7-5H7K2XJ3I2-1K2K9J7KaJ"
			Case 11
				CodeString = "-3-gD4-1J6KX8J3H7-12Js-6H4J6eK1J9-3DP-4-"
			Case 12
				CodeString = "J9I4K9-zK1-5J3I4K1-.H3HN-8K9I1J8-2Kz-6K7I6J"
			Case 13
				CodeString = "-9-5-4J2KwH+K2K6J8I17K1-6KYI3J5K3KdHPK5J4-7-8-"
			Case 14
				CodeString = "Kw8kJ6H7-4FQK5-9K[FM-3J7-fK4OK6-1H8JtQ4K"
			Case 15
				CodeString = "J15J9OD5-NJ9-14F3J2Fs-7Ju-7D1[JTJ"
			Case 16
				CodeString = "3-7J8K4I1-9-)CYG9J7G97C14-8-5I3K3J9-6"
			Case 17
				CodeString = "K7ErI{J6K4J5K8->K1J3Ku-2K1J1K9JPIWE6K"
			Case 18
				CodeString = "8K2H3I6hJ4K7F6-8lDb8-2F4K6Jt9I4H1K2"
			' Integer.MaxValue and Integer.MinValue reach the Select without error and simply
			' match nothing, so they return Nothing. Under default overflow checking, a caller
			' value outside the Integer range fails before the function runs. For example, a Long
			' of 3000000000 raises an OverflowException while the argument is being converted.
			Case 19
				CodeString = "1K4INK8K5JUC6-3K6K5-7K1K1-8CwJ7K4KSI3K8"
			Case 20
				CodeString = "K9J5-7I6H5KWG8I6-W-4-L-2I3GfK6H1I9-1J3K"
			Case 21
				CodeString = "OK1K4G5J4-1E5K9H(-23H4K7E6-5J2G6K7K13"
			Case 22
				CodeString = "K7G8J9H4-t3IR4I9-5H8-9I6RI9R-1H1J4G5K"
			Case 23
				CodeString = "7J8K96KSJ7K8I2F7-1-9F5-4-6F9I3K1JmKTK4J9"
			Case 24
				CodeString = "J2K1J9-[J2-1KSJ8-4G6F7G3-4JwK9-2Jc-8J1K2J"
			Case 25
				CodeString = "B}-$K3-4J8->K4-3K5J9-2J4K8-7KL-2J9-1KU-12B"
			Case 26
				CodeString = "J9mJ9K4-3K1-5H4-6F7-<Jv-4F3-2H3-7K6-5K9JV4J"
			Case 27
				CodeString = "3I4-9H3J6GxEtK+L4KfEtG2J1H8-7I5"
			Case 28
				CodeString = "I8G1K23J(JfK3-1-9J4J2J6J6-3-7K,JuJ79K5G1I"
			Case 29
				CodeString = "-pJnI2-8J4F15-8J4-7J4-1J1-4J9-66F4J1-3IlJ18-"
			Case 30
				CodeString = "E3Ko5I2J6K4-3K4J5KgJfK7J5K1-2K8J9I9YK8E"
			Case 31
				CodeString = "-}JQAg8rJ5K6K8I9-5I1K4K3Jb9<A[J96-"
			Case 32
				CodeString = "3F6J5F4K97QK3G5-12-y-4G6KO>K5F4J4F7"
			Case 33
				CodeString = "-#G7K5K4G14I79-3I3F1I9-uI)G1K3K4Gx-"
			Case 34
				CodeString = "K5-1H3I7-ZI4-9-9F1Jv2J8F5-8-1I66-7I4H2-3K"
			Case 35
				CodeString = "G6H1J5J1-8KV97J2I2K5K4I4J]79K6-4J3J4H8G"
			Case 36
				' This text has 29 characters, against 55 for case 123. Lengths in this table
				' therefore vary by almost a factor of two.
				CodeString = "6I2FdJRJk4KfG1F6GLK1tJ*JmF3I2"
			Case 37
				CodeString = "K8Ji-1JlH96K1G6-7-4Kd-$K3-6-1G7K24HaJ7-{J2K"
			Case 38
				CodeString = "-6-8-3K4K3G8I79K1I6l2D,LI6KpI1G3K3K6-9-8-"
			Case 39
				CodeString = "K]-dJ4K2K9-.H14J4-5J4F3J1-2JWH79-1K4K5J>-SK"
			' Case numbers must stay unique. If a second Case 40 were added further down, it would
			' never run, because Select Case executes only the first branch whose value matches.
			Case 40
				CodeString = "R-9KeK8-3I11J4HvJ3K5F7K3J12H6JNI3-1KUK7-98"
			Case 41
				CodeString = "-6JN5K21H99J5J4K6hF1-8F7QK4J6J>H98K1RJ4-"
			Case 42
				CodeString = "JkK8F2-7KN-c-9-7-1K3J8H2J1K3-4-1-c-]K8-7F3KlJ"
			Case 43
				CodeString = "6K3I7-7Iv3J6K1I5-N-6J9J5J4-=-2I8K4J3NI1-1I2K8"
			Case 44
				CodeString = "H7K8-7-6-2K9F3J3-2K9K+JUK9K3-1J6F5K9-4-1-7K2H"
			Case 45
				CodeString = "IWH9Hg-PF5-8KM9-4J5-1MK4-9Fi-$H2H16I"
			Case 46
				CodeString = "-8-6I7I2J8K79J5Jb-6-3K6H2K3-2-bJ7JiK8J7I5I3-4-"
			Case 47
				CodeString = "-2K4-1FzK7KgE9sKqK2K79Km3EuK2K!F1-7K4-"
			Case 48
				CodeString = "I1GSK5K6-7H8-kIV1K6-2Kd9I)-9H4-1K2KqG9I"
			Case 49
				CodeString = "K3-7MK7I3J}F3-v-7K2D8K4-t-3F14J8I9K4U-8K"
			' Deleting a Case together with its assignment, such as this pair, leaves a gap in the
			' numbering. GetMask4(50) would then return Nothing, exactly as out-of-range numbers
			' do, and no error would be raised to show it.
			Case 50
				CodeString = "I9I2I4Kl1-5Ju-4I2I1-3-9I3I1-13J6-7LK3I6I1I"
			Case 51
				CodeString = "6-1-5J7K2-7D8-{K7G!H13G4K23-4D1-7K7J2-6-5"
			Case 52
				CodeString = "-9-1-2H5-8-4-9F2-3J1K6K8H9K1K7J2-3F1-4-5-7H4-7-5-"
			Case 53
				CodeString = "IM1VI3K5-8J1H2J7K5-5H4-3K2J6H7J2-7K6I214WI"
			Case 54
				CodeString = "E6IV5J9J6K1K2K1-3K13-7-24K4-2K7K8K5J9J7SI6E"
			Case 55
				CodeString = "J6J9-t5B2-6-2-4K7-5-]HM-1-4K3-9-5-8B<3-4J9J"
			Case 56
				CodeString = "J7-9-3-4I8J98JoJk-9H1K7K9H2-uJ79J13J3I7-6-1-7J"
			Case 57
				CodeString = "F2K9-5-1H1-4-7-,J5K8K2H7K1K7Jd-5-6-3H8-2-6K3F"
			Case 58
				CodeString = "I7J2K13J5K2-9I1Kj-3-7K4H2K8-2-qK7I9-4K6J]K5J6I"
			Case 59
				CodeString = "-1sJ3GP4I4I5J18J7K5J6K7JvJ6I1Ig3G3J4P-"
			Case 60
				CodeString = "-{7J3-2G5J6-4J.CXo8CrJ8-2J7G4-3Jg9-"
			Case 61
				CodeString = "-5-9I2I3J6KVJ1J1J[K2H4K.J1J6JjK5J7I4I1-3-"
			Case 62
				CodeString = "4Et2H1K{J3K1rJ9I3-7I9JN4K5J#K2H8qE5"
			Case 63
				CodeString = "aK6K9)-2J1-5D5K8-2K4-7H5-2K1-7K3D1-6J5-979K1Kc"
			Case 64
				CodeString = "2J19K6fB7-5J6-b-23B24-o-5J1-3Bu8KrJ3"
			Case 65
				CodeString = "-8HjJRI4K7I6XK4F9-7F1K7gI5K2I+J)H1-"
			' For a uniform pick of a number from 1 to 300, each number has a 1 in 300 chance.
			' However, the text shared by 66 and 67 comes up 2 times in 300, so that layout is
			' twice as likely as any other.
			Case 66
				' Case 67 holds a copy of this text. If only this line is edited, numbers 66 and
				' 67 will return different layouts, so both lines must change together if the two
				' numbers are to stay equal.
				CodeString = "J19I5H9-4-4J7K3K1K2K5K6-8-7K4K5K1K3K8J2-2-5H6IPJ"
			Case 67
				' This text is the same, character for character, as the one for case 66. Numbers
				' 66 and 67 therefore return identical text and give the same starting layout.
				CodeString = "J19I5H9-4-4J7K3K1K2K5K6-8-7K4K5K1K3K8J2-2-5H6IPJ"
			Case 68
				CodeString = "-M5K3K4J7-1J9-3H1D5-2-4-7D2H9-3J3-2J8K5K8c-"
			Case 69
				CodeString = "3-MK9-4E2K8-7K1K5J1J2F6J4J3K7K8-6K1E4-6K23-9"
			Case 70
				CodeString = "9Io-<J1KfH2F6-$H3HZ-5F3H17K9J44-lI1"
			Case 71
				CodeString = "5D6-7JWKYJMJ{K7B9KUJbJ21KNJ3-4D3"
			Case 72
				CodeString = "1-3K2K9K5K7F8K7k9D1J4D{iK2F3K6K2K9K1-4"
			Case 73
				CodeString = "K9zK1-hJ6H1F8-3H9-2J6-3H4-5F2H5Jd-3K<9K"
			Case 74
				CodeString = "6-9I5JUG5J7K8K6IVI7I]I2K2K5J6G24J4I8-9"
			Case 75
				CodeString = "K1J2KVH=J6-4I9K1K2Il9I5K4K1I8-7JZH+K7J3K"
			Case 76
				CodeString = "-w2J3Fm-3KvIrC5-1CdIxK6-98F1J9#-"
			Case 77
				CodeString = "H6-1J7-2J4-8K1J5c-3F9J2F7-9XJ3K5-8J9-3J3-1H"
			Case 78
				CodeString = "J15J4J9K7-2-6JY-5I7-QKVJLK15-8I5-$J7-4-6K8J3J=J"
			Case 79
				CodeString = "J2K1K5I4-<24H,J1Eb6JcJ8JyH]s-7I1K1K3J"
			Case 80
				CodeString = "7I5-4H7MH8K1-gJ4-MJ3J9J96-1Jx-1K7H8hH5-9I1"
			Case 81
				CodeString = "F3G5->W-zD6-17K{-TKg-2Do-9M4-5G3F"
			Case 82
				CodeString = "E8-1-2K4Gg3M-4Jw6I6-4I7QJ9-}1[G5K2-3-8E"
			Case 83
				CodeString = "5A2-5K96-T-7J3-4-9-7-rHT-1-5-6-2J3-p-nK6-1A1"
			Case 84
				CodeString = "B2-1f-t-6R-8H9J12K9-6-7KLJ7H1-7h-W-R4-5B"
			Case 85
				CodeString = "-96-7G1K3J$-MFf-5-8-6H7-7-8-LF18-lJ9K3G5-}-"
			Case 86
				CodeString = "7-15-}GYJ9(E3J9-1-9H3-2-4J6E8cJqGp-a-7"
			Case 87
				CodeString = "4-2K9I7I9I1-6-8-MJO4-3D3-9bJu-6-1-7I4I1I2K6-9"
			Case 88
				CodeString = "3F6-8-V4-9KjJ17I4-5F8F6-1I<JTK2-798-1-4F7"
			Case 89
				CodeString = "8F5Kl-ZJ7H4J<-13KqH14KP-TJ6H3JU-]K5F8"
			Case 90
				CodeString = "-2J8-6-3K2K8J6ILQJl-2H2H3-+JdmI1J3K9K2-9-1J8-"
			Case 91
				CodeString = "6J9Ke2H6J8G3K=-1WI4-7I6P-VK8G2J6H5YK7J9"
			Case 92
				CodeString = "K8K2-6G3J7J9K4-t9-4-L1Db2-1-W6-2K6J4J8G1-7K5K"
			Case 93
				CodeString = "J4H6-8H2J2K{J7K6KQ-6-5-4-(K7K6JjK9J2H3-4H8J"
			Case 94
				CodeString = "4B4K7K2K1-3-b3-sK8IN-cI9K13-b9-3-8K1K3K5B8"
			Case 95
				CodeString = "GvK6-3F1-6-2-8K2-8-15K9-2-1-7K17-4-8K1-6-3-7F5-8KjG"
			Case 96
				CodeString = "5-6K2J8Kc3J4K9K3K3H9H1-4H2H5K5K7K2J8PK6J5K1-9"
			Case 97
				CodeString = "I>-4K1H9J5K9K6-6K4HhJ17H9K3-3K4K9J2H6K8-,I"
			Case 98
				CodeString = "J9K5IR-mK9G1-1UnJ2D5JpW9-5G6KO-XI7K4J"
			Case 99
				CodeString = "KiK18K8KnB2I9M-cF}-9gI8BxK3KiKeK"
			' Tracing GetMask4(100): the match here sets CodeString, and the 200 Case values from
			' 101 to 300 are never compared for this call.
			Case 100
				CodeString = "1J9pK9J3K7H1-8-5-8FSHmF4-6-9-2H7K4J1KP7J3"
			Case 101
				CodeString = "KpK98J1k-3D4E7-7-5-4-8-9-4E5D3-1kJ}KsK"
			Case 102
				CodeString = "I3I14-7JP2I8K1-2I7I6-7-3I5I8-4K6I]7J2-14I8I"
			Case 103
				CodeString = "5J6-3K<H2K1K4J8-7-6K5H8-1H2K4-9-8J9K4K9HhK4-5J9"
			Case 104
				CodeString = "E5-5J9K8I7pJ8-1K5JT-9-zJ6K5-8J9cI4K2J1-1E"
			Case 105
				CodeString = "-1-c-7D2-5K1K4-3-3GoK7-9KjG9-3-2K6K4-9D6-}-8-"
			Case 106
				CodeString = "Jek-9K3I1D7G4-2J1-6J8-9G5D6I8K7-8X2J"
			Case 107
				CodeString = "KxF2-5JvH8H7J2K4H3K8J9H6H=J4-7F+K"
			Case 108
				CodeString = "I7K3K8-1H2-5I6-6J5JzFPJ3J8-2I9-4H8-1K7K9I"
			Case 109
				CodeString = "C5-$KxK2-9-1-8I1(-3-3-5f-6-1-5UI5-6-7-8K79K+-4C"
			Case 110
				CodeString = "H9J5-rK1E3-8-4K1K8K9H6K8K2K7-3-2E1KT-4J7H"
			Case 111
				CodeString = "K8J6H7J2I12-9-5SK9J2-7-5-2-3-5J4K9>-2-zI3J5H5J2K"
			Case 112
				CodeString = "-9H1IMJ7K7-14-TImK17FYKRIR-14-8K8JUI5H4-"
			Case 113
				CodeString = "F3G4-k-4K5-1K5Ju4-1K8J5K6-Y3J7K1-9K8-96-7G2F"
			Case 114
				CodeString = "5I2H7-9Ie3-7-2K8I7-1-6J5J7-2-1I3K8-4-1sI1-4H6I8"
			Case 115
				CodeString = "H3K2J1K4-5J4-9-3-9-VK5JOJ16J1Km-3-7-6-8J8-5K2J1K5H"
			Case 116
				CodeString = "Ao-aK9Kd-1pJ5-1K1K8-4K2K8-2J7y-eK6KP-yA"
			Case 117
				CodeString = "I6-T]I5F4-1J8-2K7J2H6J7K8-4J9-3F6I5U1-7I"
			Case 118
				CodeString = "-9G23I6F9-1WJ1Jv-v-8-h-eJ2Jx4-1F6I18G7-"
			Case 119
				CodeString = "J7I2I19-.G6QI8K24-9-3-5-6-sK2I[9GZ-16I5I3J"
			Case 120
				CodeString = "J9DN3-9=-q-1J2Ib6Dw4I8J6-(-V5-1MD9J"
			Case 121
				CodeString = "H4HTI6l96K2J6J1-d2J4J+4-9J6J2K7vlI98H2H"
			Case 122
				CodeString = "JY-7K8G2K2-3J6J}-6K4-pJm-4K9-16J5J7-4K1G6K3-rJ"
			Case 123
				' At 55 characters, this text is almost twice as long as the 29-character text for
				' case 36. The function hands both back unchanged, so any handling of length is
				' left to the caller.
				CodeString = "8J3J4J7-1J6-5J3-8-9K5K3-5K2-4K6-4K6K8-7-2J5-1J6-2J3J9J7"
			Case 124
				CodeString = "E8-1J7K3IZ1I6K4-9Kf-5-tK5-7K4If6I2K8J1-1E"
			Case 125
				CodeString = "4H1JQfFwJ21-4I6-6F1-9I4-33JmFo<J9H5"
			Case 126
				CodeString = "I(-3-6CYK9K4K3-16K9F5Kn-2K3K2KbC8-1-tI"
			Case 127
				CodeString = "I5J7PJ4K1K3G3-uF9-3-1F15-2G6K1K7J2eJ9I"
			Case 128
				CodeString = "J17-9-OI2J7-9-3I5G8K7H3K4G6I2-7-1J8If-7-kJ"
			Case 129
				CodeString = "K4-1H3-2I7I7-23-5D8-4-2-9D3-21-5I8I1-6H6-5K"
			Case 130
				CodeString = "J2J8-3-9J2J4K3K6I5-6K9K2-8-7K6K7-3I5K7K4J4J6-7-1J5J"
			Case 131
				CodeString = "-7J3K2E6Im9I4K9-3K}JgK8-1K7I8pI3E1K3J8-"
			Case 132
				CodeString = "K8J9K3F6-6-3-4-1I6-3J4-5-9-6-7J5-1I9-2-8-4-2F8K1J7K"
			Case 133
				CodeString = "H1I6K7J2-1-a-9J+K2K6D3K5K19J9-e-6-4J5K8I3H"
			Case 134
				CodeString = "K6F97K6K1JdJ6J7KmJ9J2JzK1J4JnJ7K6KTF4K"
			Case 135
				CodeString = "-6K7K5a-2H1J6I9K7H8J8-9J6H3K7I6J4H8-<5K3K6-"
			' Strings in .NET are immutable. A caller that modifies the returned text therefore
			' builds a new string, and the literal assigned here stays the same for every later
			' call with 136.
			Case 136
				CodeString = "2K3H8Kh-3H7-6K5K7J1I4J2I3J6K9K1-7H1-hK6H9K4"
			Case 137
				CodeString = "J2K15HWH6K5K2-4K5KQ8-13-24-k5K7K8-5K7K6HgH14K3J"
			Case 138
				CodeString = "-3AK8I5-Pq-17KZK4Kt3K8K98Kb-17r-5I2AK4-"
			Case 139
				CodeString = "K8D)JT-19J6KlIRD12I.K3JL-77JgD8K"
			Case 140
				CodeString = "9H2ImK9K*Hs-5J9I2-4-6-8I1J5-21HcK4KQI7H2"
			Case 141
				CodeString = "KSJ19I3K7J9IbJTJ7Kh-vK3J{JLI7J3K6I14JMK"
			Case 142
				CodeString = "J8YJ1F9K4J6J2-4-5-7J9-6-8J7-2-8-6J3J1K5F4J9kJ"
			Case 143
				CodeString = "ZF5-6-3-8F7-6J8-15H7J9HN-6J1-4F9-2-4-7FQ"
			Case 144
				CodeString = "1#K9G1I8-4G6K5-2K3J6J8J3K5-7K8G2-7I4G6KW9"
			Case 145
				CodeString = "K5-o-7KfK8G9J3E5J21-yJ6E8J9G6KzK3-z-5K"
			Case 146
				CodeString = "7KhF9KMJ4G8I>-11FS-<I2G7J21K3F]K4"
			Case 147
				CodeString = "C1-2-9-3K!-8-w-8K7-5K4D9K4-6K5-a-1-(K7-6-4-2C"
			Case 148
				CodeString = "5K6-2K13F4J9-7I8H9I213I7H6I1-6J7F)K3-5K7"
			Case 149
				CodeString = "2K8-7K5F1-{#F3I6I9-5I9I7Fpa-6F8K5-4K6"
			Case 150
				CodeString = "GdK8-ZK9-3J5G5K2I7-3-5-1I9K8G7J2-9Kr-5K18G"
			Case 151
				CodeString = "6-2J3F4-6JnJw-<-2H5H3H7-!-14JuJ2-3F9J1-3"
			Case 152
				CodeString = "7K6-9-*H[9J2-7Hk-2AH3-{H4-8Jo3HR-8-7K9"
			Case 153
				CodeString = "K8-1-2J3I7K1I5fK9KYK2K2-6-5K6K97K4K8zI5K4I6J1-2-9K"
			Case 154
				CodeString = "I1J7-4-3I5KnJ6J3JjK6H2KxJ3J8JhK7I4-5-4J6I"
			Case 155
				CodeString = "I3I6K8I2J5J13-7kK4H7-4H6K]3-79J6J4I7K1I2I"
			Case 156
				CodeString = "K8-6-n-3I7I4K9K1K6H4I2-5I1H2K9K4K6I8I2->-1-4K"
			Case 157
				CodeString = "-eK9G5K2KLI13K1J4J8F1J3J5KXINK4K8G2Kk-"
			Case 158
				CodeString = "17J4I}-7GoK5K3K8J1J8J3J5J9K7K5K14G9-OI5Jo"
			Case 159
				CodeString = "J8XJ5J4J3-8JP-4K2I1-4F6-5I2K6-19J7-3J6J5J1[J"
			Case 160
				CodeString = "J2I5J1798J1K3-4J5J4J6F3J8J7J7-8K1J]hJ9I6J"
			Case 161
				CodeString = "8K5I3K19-7HZJ5-uE5H2Eb-3J97H4-$K7I1K6"
			Case 162
				CodeString = "-6F8K2K.J79K12ISJ8D5JNIUK18J(K6K9F7-"
			Case 163
				CodeString = "I16J8KRHRI97-8.AF9M-15IpH#K3JbI"
			Case 164
				CodeString = "KeJ1-5J1-24K6FV-5E7-6E3-vF7K{-2J3-3J96K"
			Case 165
				CodeString = "8K7-S2K=AK8K8-xI5H9I*-2K5AKUK1x-8K4"
			Case 166
				CodeString = "KX1K2-2I5J4F6-7H5-1F8-5H1-5F7J6I4-9Kx3K"
			Case 167
				CodeString = "5K6-3K2K9-OH3E6I3-.H14-3I6E5H98-2K9K5-4K7"
			Case 168
				CodeString = "7I5-ZK6H1AK4-XuK3K1w9-8AK9H2K21-4I3"
			Case 169
				CodeString = "I5K19H2K3GOmH1J9-2-6-7J3H44QG7K6HpK9I"
			Case 170
				CodeString = "-9K3GU4-[A7-8nK2F3KY6-7AT-O1G5K9-"
			Case 171
				CodeString = "-l-1F96I6-9J$J5H7J7-2J2H4JcJ7-2I(F7-s-"
			Case 172
				CodeString = "-o-,AKdK6I9-4IpK1KnI7-1I2K.AKq-O-"
			Case 173
				' Upper and lower case letters both occur, as j and J do here, and they are
				' different characters in the returned text. A comparison that ignores case would
				' treat such texts as equal when they are not.
				CodeString = "216K5-]jJ9A3F4I1I1F6A2Ju}-8K4V"
			Case 174
				CodeString = "9-2D[J1-6ETJ4Io-bI9JpE4-7J=D3-8"
			Case 175
				CodeString = "K1K8T-<9HqK4G4B5B6G1KmHd2-N5K1K"
			Case 176
				CodeString = ">-3J1fI1K8I2H7I8I2-3-5I5I6H6I4K8I118J4-79"
			Case 177
				CodeString = "-3-<K2K7H6-5I4-3I6K7-8D3-9K1I5-8I6-2H5K6K13-8-"
			Case 178
				CodeString = "5I{J]K5-6K3I7-9J7K2K8F3K4K3J7-5I4K4-2KtJrI2"
			Case 179
				CodeString = "8I7-9-1-=I8K3H6KfJ1-9K7-5K2-5J]K7H3K6I}-1-3-4I9"
			Case 180
				CodeString = "X-7I2F5J<9H7K6J9K8-4-6K5J3K2H+7J8F2I4-W"
			Case 181
				CodeString = "8I7H7K5-8-6TI4G,K7J8J9KbG4I1m-7-4K9H6I7"
			Case 182
				CodeString = "Gs-4-vJ1IVJ2I1K6-9F5-5K4I3JuI8Jh-3-21G"
			Case 183
				CodeString = "<-o-5J9K7I6F7-14I3H8H3I24-3F2I6K9J7-g-)"
			Case 184
				CodeString = "J2-3I4H7J5-6-9K8K7-4KPJ5J14K1-9K3K6-9-5J7H1I4-8J"
			Case 185
				CodeString = "I6PI8-1I3G6-5-6KQK4F8K19K2-3-7G2I9-3I9zI"
			' The result is typed Object, but for numbers 1 to 300 its runtime type is String, so
			' TypeOf result Is String is True. For a number with no Case, the result is Nothing
			' and the same test gives False, which makes it a usable guard.
			Case 186
				CodeString = "-1-6KZ-3H8K8I2K1-6K97F2FbK1-9K1I7K3H9-LK4-6-"
			Case 187
				CodeString = "2-1KrJ4-3K5-8I8H1I97H1HXI1H4I6-2K3-8J(K1-3"
			Case 188
				CodeString = "4-17J3I9I6-5H1wH2-3I9I2-7H4SH7-6I5I7J=-1"
			Case 189
				CodeString = "K7K6-2I1G9KmK6-5K9G12-.G4K1-7KpK4G9I8-5K9K"
			Case 190
				CodeString = "-21I8I6QJ7J}H8K7J1F9J9K3HYJ5J7OI9IZ-"
			Case 191
				CodeString = "K21J7J17J2XDy-2K1H3H9K6-iC(JZJ1J96K"
			Case 192
				CodeString = "-4F1K9KWJ21KnJ12I7D4I}J79K21JLK4K3F5-"
			Case 193
				CodeString = "3I+G7KvK6H<J1K7K2H8K6K9JjH6KqK5GnI1"
			Case 194
				CodeString = "1FMI7I79a-5I5J8K2F9K4J3I8-n17I1IaF6"
			Case 195
				CodeString = "YH8H2I7-k9K4H15H9J5HSH3K7O-9I5H8HQ"
			Case 196
				CodeString = "H6J]-3K1J1J5H4K7-3-qK9K18-5-2K4H6J7J7K3-sJ4H"
			Case 197
				CodeString = "4K5HxH8G+3J2F8q-x1F6J7UG1HzH9K3"
			Case 198
				CodeString = "M1J4K4K6G9-5J6J7H2J}4J1H8J5J6-9G7K8K9J213"
			Case 199
				CodeString = "6K8K19K9D+KL-5I97G7G16I3-hKrD8K$K4K2"
			' Calling a member such as .Length on the returned Object is late-bound under Option
			' Strict Off. For a number with no Case, the value is Nothing, and that late-bound
			' call throws a NullReferenceException instead of returning a length.
			Case 200
				CodeString = "J7K15J8H3N-3K6J6I3K5J7J4K9I8J2K5-196H2JbK8J"
			Case 201
				CodeString = "-1B2J6J1-5-V[JsK3-1J7-2KjJ6R4-7-8J6J5B8-"
			Case 202
				CodeString = "H3J7I8-5-8-14K96Ij-2-1J8-9J2-4-17I.Kc-8-6-7I4J2H"
			Case 203
				CodeString = "F5Hg2-uK3KwKP-6I6K4-5K7I9-uKZK3K55-V2H7F"
			Case 204
				CodeString = "C4-VKOK8-9-6-3I6S-7-7-e9-1-6-d1I4-1-2-3KPKU-5C"
			Case 205
				CodeString = "H2J1G*Kd1J6Ij-OK7J6Km-16I3J7sK=G2J4H"
			Case 206
				CodeString = "A-m3-2G8f-4K[9J]4-N3JM9K1-L8G4-Q2A-"
			Case 207
				CodeString = "I8-7G3-5c-9-4-1J7X-2J5-6H7-1J5-U4J8-7-3-W1-6G2-9I"
			Case 208
				CodeString = "G6G6XJ3-1K8-4H1K6-7-6-2-3-8K4H4-2K5-7J7XG1G"
			Case 209
				CodeString = "K2K9K6E3-96-m-4-2-98G5H6GZ-7-4-<-q-3E7K9K5K"
			Case 210
				CodeString = "I98-7eF3K6H1J[I5K6-2K9IgJ3H5K9F8s-aI"
			Case 211
				CodeString = "KqK5J7K1-OK1GpI4-3H2H3-8I79G4Kl-4K1J8KnK"
			Case 212
				CodeString = "VI4-22K7K9IjD6J16-12-m-.J8D96I3K4Kj-9I<"
			Case 213
				CodeString = "9HdK18K4H4K=K7J1K8K96J13K5K4J6KNK6H1KTKVH2"
			Case 214
				CodeString = "9-3-1-mKsD2I,-<H6K4-1K7Hq-mI4DLKM-7-4-3"
			Case 215
				CodeString = "-9-5-8SG3K17H2-5-2-6K13H4H16K9-5-1-4HvK2G5O-4-7-"
			Case 216
				CodeString = "2K7-1K9K4K2F5K6-17K6J3KL-<K8J1Kj-4K2F9K3K7K3-5K2"
			Case 217
				CodeString = "6-=J23IqE2-<K4I{D[I5KL-4E97I{J*-7"
			Case 218
				CodeString = "JxJ5G9J8-4-5K6-18J7I9-1-4I5JU-5K9-3-4J1G2JwJ"
			Case 219
				CodeString = "K7r-3I8H}K5KrK16-$AJ19-MKLK1KdH8I1-7nK"
			Case 220
				CodeString = "K5J7Iq-98K8J5J1-2d-Q8B+9-4T-9J8J3K+-pI3J5K"
			Case 221
				CodeString = "-9K3J5KZ-7K6J]6I7I3KbH12K1I7Io2J9K3-jK5J7K8-"
			' Because i is passed ByVal and no field is read or written, the function cannot alter
			' the caller's variable. Its result depends on i alone.
			Case 222
				CodeString = "KX-tJ5-3-4-2-9F8K<5RA-o9zK3F2-6-5-1-9J14-,K"
			Case 223
				CodeString = "-6H7K12-7-U-4K6-3K1K}-zA-T-{K7K3-8K9-U-5-<K9H4-"
			Case 224
				CodeString = "KgKf-1H2-6-9K7J3-1J<H5-2H*J3-2J3K5-4-9H1-kK17K"
			Case 225
				CodeString = "KLK1J4K7-(K1G}I3-9H6H7-2I18G3Kv-2K4J5KtK"
			Case 226
				CodeString = "9J1K5-<-2I3K2K6J17K8H5H1H9KeJ5K4K2I1-79-4K3J2"
			Case 227
				CodeString = "1-W-5J2IwJ9J2-8K7K5J9-8H4-9J6K3K2-1J7J.I6J7-q-8"
			Case 228
				CodeString = "kI2-13K6K9ILD7J+-R-[-uJ1DcI4K9KN-8Ii"
			Case 229
				CodeString = "KU8-7I8H96K7KSK17-}AJV-}K{K5KzH1I5-1uK"
			Case 230
				CodeString = "-5J7-18K2K19CP3-8K1K7K3-5K9K6K4-8SCRK4KM-7J5-"
			Case 231
				CodeString = "4J5K8-R-8I1K9K2J(K9H6H5H3KdJ1K2K1I7-q-7K2J8"
			Case 232
				CodeString = "-9H5-5J3J22K1-5K3Km-13G7G#-YK9K3-7KuJ6J1-7H4-"
			Case 233
				CodeString = "4J7-8K1I[-2J5K3IR-79-6D8-z-=I4K3J7-19I3K6-5J8"
			Case 234
				CodeString = "3KhJ9-4I#K7KuK3H2K6K8J5K5K4H4K[K9KqI4-9JYK8"
			Case 235
				CodeString = "-6H5J5J7K24-k1-$-3-6-9-2-4F9-1-7-4-3-l-{2-uK9J5J2H9-"
			Case 236
				CodeString = "8J7K2-Z-6I3K6K2JNK9H8H1H3K=J5K7K7I3-*-5K8J9"
			Case 237
				CodeString = "mFMK1H7-6-8J1K2K4K9-2J6-3K7K5K8J4-3-7H5KYFX"
			Case 238
				CodeString = "4K6-3K1-2-1-8-7J8J2IX-zK6F3K23-16I4J5J3-4-9-6-7K2-5K8"
			Case 239
				CodeString = "3-1-ZK6K6-8hA-7-9K1-1-4J6-3-9K6-5A-8y-9K6K(-4-7"
			Case 240
				CodeString = "If-5K1K2J7-7-8I2-tI2I3-4I3I!-3I8-1-1J5K6K9-aI"
			Case 241
				CodeString = "I6-V9P-18K5F8H5I<2-3-1-c4I9H4F8Kk-217h-1I"
			Case 242
				CodeString = "-}3K6G7-9-2WJ2K7K7H6-3H9-5H7K4K6J196-1-5G3K8k-"
			Case 243
				CodeString = "-5H9-8J3J17K5-6K4Ky-=G7Gc-19K9K8-2KRJ9J5-3H4-"
			Case 244
				CodeString = "5K7H3-2-mK9-1cBn-1-7J2-3-23B9r-4KM-7-8H5K2"
			Case 245
				CodeString = "J6JW-5-9J7J3K>K2J13I14JOILJ1K*K7J4J6-9-vJ2J"
			Case 246
				CodeString = "-5-8K4K6K3I7K9-hK8K4-$K5D8KY-9K1K97-6K2I8K9K3K4-7-"
			Case 247
				CodeString = "-5H1-4J6JRK8-9K5K=-pG8G24-.K3K6-1KeJ7J6-7H9-"
			Case 248
				CodeString = "-9H2KW9-N4-4-6J1-9J2UF1Fb8J2-3J6-7-w6-3LK8H9-"
			Case 249
				CodeString = "J8K6K2-1-7K5-6K4K1I6-$K7-1H8-7K{-2I7K9K4-6K3-5-1K3K4J"
			' Tracing GetMask4(250): this branch assigns its text, then the single assignment to
			' the function name after End Select returns it. The value comes back as an Object
			' whose runtime type is String.
			Case 250
				CodeString = "3-7-+K9-8-4I2-4-5J3-6G1J)-XJ5G6-3J5-9-8I2-4-2KS-7K"
			Case 251
				CodeString = "-3-8-9-2J9J7J7-5-1-4KcJO-5F4-23J15K8-4-7-3J4J8J9-2-8-6-"
			Case 252
				CodeString = "9-.-p-3KP->J3H7I8-1J2F6J6-3I7H8Jh-aK4-Q-]-5"
			Case 253
				CodeString = "Kb-8I9Ie-17JPK4-PJ1H6H6JW-5KoJ79-17I4I8-sK"
			Case 254
				CodeString = "U-1F1-4-9H6I5-2J4-9-4K2-1K7-7-8J5-8I2H2-5-7F6-23"
			Case 255
				CodeString = "4J9-o3H2K9K3-1eK2J8rA-1dJ6KN6-3K5K1HS6-2J5"
			Case 256
				CodeString = "K1J8J7-8-4-5-nHaK}-jK7F9Kf-UKQH#-2-1-7-6J6J7K"
			Case 257
				CodeString = "4KU9K7-8J21G8I2-1I4K.J}K4I6-3I3GeJ5-1KL7K9"
			Case 258
				CodeString = "Jl-S9I8K>K7J8K6K7J9J5J6J4J6K1K8J2KTK2I}1-bJ"
			Case 259
				CodeString = "5K1G6-e5K2K1-}-7-8I1H9J7H2I6-1->-8K6K+4-5G3K9"
			Case 260
				CodeString = "-Q-9I7I5K6jI9K4-96F5J7F+-4K2I1WK1I7I7-h-"
			Case 261
				CodeString = "5-6-aK9-3-1I2-4-7J8-2G6JR-18J5G7-8J6-7-4I7-3-6KX-4K"
			Case 262
				CodeString = "K4Ix2-9KYI7-6Fg-4K8K3-6K9K6-NF5-9I#K6-k3I2K"
			Case 263
				CodeString = "9K8HjK2G7J!K2-5-3K<K2-9KdK6-1-8K15J4G3KwH5K3"
			Case 264
				CodeString = "K<9-3-f-13I8-3F8-6K7H5J1H6K8-9F9-4Ik-N-3-P5K"
			Case 265
				CodeString = "-9-4K6K4K9I2K3-15K4K8-UK7D9Kz-3K5K#-1K7I4K6K4K1-5-"
			Case 266
				CodeString = "-2K6J1K17-4K6J1TI8I3K79H12K4I7Iv8J3K4-LK9J5K4-"
			Case 267
				CodeString = "-3-8K9K6K7I4K7-16K8K5-[K2D7K16-8K4Ki-1K2I4K9K8K1-6-"
			Case 268
				CodeString = "K2Ik8-5KNI9-4F17-3K1K3-8K7K3-PF3-8I17K6-5bI9K"
			Case 269
				' This text begins with =, where many others begin with a letter, a digit or a
				' hyphen. To Visual Basic, the first character is simply part of the literal, and
				' it has no effect on how the Select matches i.
				CodeString = "=-4F3-1-2H2I5-8J9-4-4K6-3K7-3-8J6-3I4H6-7-3F1-79"
			Case 270
				CodeString = "}I7-UK4K2I]D1J}-17-i-qJ8D{I6K8Kb-2I["
			Case 271
				CodeString = "H8J2-8-6K,K7gI5-3H2-8H3-4H7-6I9OKVK8-1-9J4H"
			Case 272
				CodeString = "oI4-hK3K9I*D3J44-p-15-VJ6D$I3K2K99-7I+"
			Case 273
				CodeString = "J2J17-2-5J8J4K)K2JVI79J13I=J6KOK7J9J4-5-rJ3J"
			Case 274
				CodeString = "9K5-2JcHx-8K4-9J2-TJ4K3J1K7J18-3J9-2K8-[H=J8-6K7"
			Case 275
				CodeString = "-4-8J5I4J12KP-1aKkG2F3G79K2V-eKeJ6I9J3-7-"
			Case 276
				CodeString = "8I5-7IPK6K9-8I2-q-8I2K1-7K3I4-s-1I8-4K4KgI3-7I6"
			Case 277
				CodeString = "5J9J6-4J219K8-tH5I2K7-4J5-8K8I3HP-8K7oJ5-8J5J3"
			Case 278
				CodeString = "1GZZ-5-7K(J9H3J6J8-5J2-7J7J8H8J66K4-1-LTG9"
			Case 279
				CodeString = "7-5-PK1K1-5ZA-2-7K4-5-6J3-2-9K6-8A-R4-1K9K+-5-4"
			Case 280
				CodeString = "7K2-9K5-5-1-3-6J2J8Ii-21K2F3Kb->I1J9J4-6-1-7-5K9-8K1"
			Case 281
				CodeString = "H6-3-rJ.J3-5K9J5Ko-4-4F6-8-zK5J3K8-9JfJ18-2-1H"
			Case 282
				CodeString = "sK8-4-1K4H{I4-3Jh-8J9J4J8J5-{J2-7IrH5K5-3-6K["
			Case 283
				CodeString = "-+J>I8-3JqK7K(K96-mK4F7K23-.K!K1KxJ9-4I15Jf-"
			Case 284
				CodeString = "4J6K7I8K9K6-5K!I3H17-15-M-]H2IwK3-6K4K7I1K9J4"
			Case 285
				CodeString = "-5K7J6K*-9K5Jm3I9I2KWHzK6I9Iv5J1K2-fK9J1K4-"
			Case 286
				CodeString = "-4-5-NJ1KtH9I2J4K3KiF{K9K3J8I1HxK4Jr-9-8-"
			Case 287
				CodeString = "-2-7-9-1J6J3J8-3-4-9KeJ96-2F3-iJZK7-9-2-3J1J8J3-4-1-5-"
			' CodeString is a local declared inside the function, so every call starts again from
			' Nothing. A value set by an earlier call, for example one with 288, cannot carry over
			' into a later call with 301.
			Case 288
				CodeString = "-4-5HgI7-2K9-6JV-8-XI9H3I#-5-{J8-6K4-2I15H4-8-"
			Case 289
				CodeString = "6K9J2I2K5J5J8-6-4J9K7J3-7-4J8K3J1-3-4J8J9K5I6J9K3"
			Case 290
				CodeString = "-8-9F2-1J4K6-NTJ9H5-l-4-#-6H1JoV-4K2J8-7F9-1-"
			Case 291
				CodeString = "3J8-wK8-r-3F1ItJ2-15F79-2JmI4F8-T-9K96-7J5"
			Case 292
				CodeString = "J9J5W9J3J5J2K<-8K1-2K7F6K5-8K4-MK5J4J8JpYJ2J"
			Case 293
				CodeString = "K5-23H79K4H6JXKVK1-4-1H6-9-2K[K*J6H6K<Hm-3K"
			Case 294
				CodeString = "3KkI1J3-jK7J4J6HP8J4-8JL8H1J9J6K15-7J3IZK7"
			Case 295
				CodeString = "9J5K1eKZI6bD8K3-5-8H7-2-6K7DP1I]K7XK6J8"
			Case 296
				CodeString = "K8Id-,-YJ2K9H3-u-7I8H3I6-b-8H8K9Jg-N-xI6K"
			Case 297
				CodeString = "9J7J5-5JW6K2-gH7I3K6-9J5-7K1I2Hj-3K6OJ5-5J2J4"
			Case 298
				CodeString = "J(-x1I3K!K9J8K1K4J5J3J4J8J1K6K8J2K96K4Ih4-<J"
			' Near the upper boundary, a Double of 300.4 rounds to 300 and returns text. A Double
			' of 300.6 rounds to 301 and returns Nothing, so fractional inputs just above 300.5
			' fall outside the table.
			Case 299
				CodeString = "-2K4J8KX-2K7Jk8I9I5KlHYK1I2I1lJ2K8-qK6J3K9-"
			' Case 300 is the highest number handled. To allow more layouts, add Case lines here.
			' Until then, any number above 300 returns Nothing.
			Case 300
				' For i equal to 300, this is the last assignment executed before End Select. Its
				' text then flows unchanged into the return value set just below.
				CodeString = "-$J1H#JxI5K4K*-7-6K9K3K5K1-5-rK3K6IOJZH7J!-"
		End Select

		' Assigning to the function name sets the return value. With no Exit Function before it,
		' this single assignment returns whatever CodeString holds when the Select ends. Because
		' the return type is Object, a caller that stores the result in a String relies on the
		' implicit conversion that Option Strict Off allows.
		GetMask4 = CodeString

	End Function

#End Region

End Class
