Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the stored layout string for puzzle number i, or Nothing when i is not one of the
    ''' Case values 1 to 300. Without an As clause the declared return type is Object, so this
    ''' compiles only with Option Strict Off, and callers receive an Object they must treat as a
    ''' String themselves. Being Private, it can be called only from code in frmSuDoku, including
    ''' any other parts of this partial class.
    ''' </summary>
    Private Function GetMask1(ByVal i As Integer)
        ' There is no initializer on purpose: a String local starts as Nothing, and that is the
        ' value returned for every unmatched number. Giving strMask a default here would change
        ' what callers get back for a number outside 1 to 300.
        Dim strMask As String
        ' There is no Case Else, so 0, negative numbers and anything above 300 pass through with
        ' strMask unassigned. Select Case runs only the first Case that matches, so a puzzle
        ' number repeated further down would be unreachable. Each number must appear exactly once,
        ' and adding a puzzle means adding a new Case after 300.
        Select Case i
            ' Case values are compared exactly against the Integer argument; no rounding or range
            ' test applies.
            Case 1
                ' Each literal is one layout in its stored form and is handed back unchanged,
                ' since this routine neither decodes nor checks it. Characters such as -, #, {, $
                ' and ] are ordinary text inside a Visual Basic string literal; only a double
                ' quote would need writing twice. Lengths vary from case to case (case 6 is much
                ' shorter than case 20), so code reading the result must not assume a fixed
                ' length.
                strMask = "98-6-1Ij-y-8H9K2KPKkVq-9-7-1O1yKbK9K8H6-12-zI7-6-98"
            ' Past case 1 the Case values rise by one per block, 2 up to 300, with no number
            ' skipped or repeated. A puzzle number and its place in this list therefore agree.
            ' Select Case does not need sorted values, but keeping this order makes a missing or
            ' doubled number easy to spot when a block is edited or added.
            Case 2
                ' The # and the ( in this literal are plain characters. Outside quotes, # marks
                ' date literals and ( groups expressions, but inside quotes neither has any
                ' effect, so both are stored and returned exactly as written for puzzle 2.
                strMask = "-6J#S-xKf-(-4-P1tI8I6K2-1K3I7I215f-3-r-uKx-8V6J9-"
            Case 3
                strMask = "K5J1K4K8-5K2-3-7-9-5K9K7K6-2-7J3-1-1K3K2K8-3-1-7-7K2-6K4K2J6K"
            Case 4
                ' The < and ! here are also just text. They are not a comparison operator or a
                ' type character inside a string, so the value returned for 4 contains them in
                ' place, and code reading the result sees them as ordinary characters.
                strMask = "-5-7-6-2K8H5-6J8J<K6-9KX-5J7-YK5-4K!J5J6-6H9K2-8-1-4-"
            Case 5
                strMask = "I7vJ3J218-OF12-4-7J7J5J4J6-9-xFg-e3J9J1hI"
            Case 6
                strMask = "9J1K3I8K5K2c5J9K{IkDhI14K6Jf<K4K2I7K8J5"
            Case 7
                strMask = "J7K5-4-6-18G7K4Ku1I6-7-4H5-5-6I133K4K7GW-2-2-8K1J"
            Case 8
                strMask = "8-2F4K3-1l-3J9-6-4K3K5H5-7H3K8K1-2-7J1-7{-8K4F6-8"
            Case 9
                ' Uppercase and lowercase letters are different characters in the stored value, so
                ' the lowercase v, f and q here are not the same as V, F or Q. Option Compare Text
                ' would change only how strings are compared with operators, not what this literal
                ' holds or what is returned.
                strMask = "K21JvJfK3J7K2K5I4J18K3-9KqJ8I7K6K8J9K24J12J*K"
            Case 10
                strMask = "19Ht-3-1-2-4-4-2J3-1J7-6J5F8J3-4J7-4J6-3-5-6-7-8-98H15"
            Case 11
                strMask = "K3J8-5K]-1G2J9I4-3-8-8ZJT1-6-8-2I3J7G5-96K4-7J9K"
            Case 12
                strMask = "7F1-2-8V-4J4J3IV-OJ4H5Jg-dI2J9J5-S8-1-3F6"
            Case 13
                ' The + sits inside the quotes, so it is not the concatenation operator.
                ' Everything from the opening quote to the closing quote is one constant, so this
                ' line assigns a single string rather than joining two parts.
                strMask = "8K4-1K2-7a-+5Am-24K7F1Ks-79A197-k8-5K9-4J"
            Case 14
                strMask = "2J9tK7-1J4Ku-yH2J5-6H8H6-9J1H12-yK7J5-4K2SJ1"
            Case 15
                strMask = "K5K6PIQKtJ8-9JsFzH19F24J7-1JNK98I]2K7K"
            Case 16
                strMask = "I9k-4G1I9OHeK6-7K6-8-2-1K5-3KMHP7I7G1-d3I"
            Case 17
                strMask = "5-9K6J6-3K7J8J2-7GvJ19-7-4-uJ21G8-3J5J8K6-1J9K8-3"
            Case 18
                strMask = "K4J8Jo-P-7-9J8I4K1I[K5-4K{I2K6I1J2-9-y-15J3J9K"
            Case 19
                strMask = "-7-6-9-(5KRI6-9J21wK2-]7d-3J1-PZK1KWt-5-4-1IqK8-{KbK"
            Case 20
                ' The $ here is only a character. As a type suffix, $ applies to identifiers,
                ' never to text inside quotes, so puzzle 20's layout keeps it, along with the !
                ' and ], exactly where it appears.
                strMask = "-1eK9K7J6K123-2-1k-7K3-k24-5-t-$-1-]12-5K8-x3Kn!K8G1K7-r"
            Case 21
                strMask = "7J1J21-pKfK9dJW-vR-8-15K1-6K3W1K4N-tKY-2-*-9-U-5K3-5-7-4"
            Case 22
                strMask = "-UK1KxJ9J19->-hS7JU-1K4T-9<K9-*J6c1KP-$J7-6-mK9-4J"
            Case 23
                strMask = "K2-7K6-<-4JL-1Jm3Jl8-2JW6-N5-2-4-X6Jo3J9-j-2-8-w3J9bK"
            Case 24
                strMask = "7I9I8-b-NJd-uX-6-1-P-eK5-4K24->-8-1-th-14JfK7K$J4-p-"
            Case 25
                strMask = "-4-2K5I3-l-8b96K1K7-6-8-5K23-9-7-4-hK6-9-3-6K3KN]S-2-1I2-1-9-3"
            Case 26
                strMask = "-4K3K5-7K9K6RJk7-9f-6K$K4Kt5K9KjK1-u9-w6J1NK!-8-6K8K1-"
            Case 27
                strMask = "-7Jm9-9KWJh-8-6-7K5K8-2-6KfJRK3-7-4K1K1-5-9-$JwK2-9pJ5-"
            Case 28
                strMask = "1-4-5-3I9K1-2->-8IfKWK7KQ9-7LK7KpK33I4-p-8-2K1I5-9-4-7"
            Case 29
                strMask = "J9I7-8K4HpK*-1-2JyKTHMK13J7-8-TK24H3K5-5I9J"
            Case 30
                strMask = "J1-4I]Jk-2F4Km-tJ6H4J14-79K1F9-hJtI5-2J"
            Case 31
                strMask = "-4-1-6-7KLJr-7F5K9d15A-M9iK9F3-SJ.K7-3-4-9-"
            Case 32
                strMask = "-5KO3-7K9-4HU9J2-6K4J1H8H4J3K5-1J6dH1-6K7-e5K3-"
            Case 33
                strMask = "J2-4I2-9-1-4-4F6Kj-)KSH[K{-RK8F5-5-7-2-1I5-6J"
            Case 34
                ' The = inside these quotes is text, not an assignment or an equality test. The
                ' only assignment on this line is the one to strMask, which takes the whole
                ' literal as its value.
                strMask = "8K2-3K4Kt-98K=HyJu1F9F3LJqHbKO-aK1K5-6K8"
            Case 35
                strMask = "GU4-6-O7-5G4-7-2-3H6-5H8-4H7-9-9-4G4-1n-3-1WG"
            Case 36
                strMask = "-7K#-Y4-8J2IvK<WJ1J7r-X7-122J4J9W1K5-6J24J<79-)-3K"
            Case 37
                strMask = "-5K7-4-{I4-U-9bU-NJ6J7-5-<4X-2-3J9JR-c<9-{-2K7-3K8H5"
            Case 38
                strMask = "4-7-1J9-2-8K4K9-)ZVJ1-3-)K#-9-1a-S-6-5K8-t219-5K9K6-2-NK8K1-"
            Case 39
                strMask = "-6-9K7I8Kc-S3-8-v2-+2JjIhHl-4-2W-M7-S9-9-4-5J7-yK18K"
            Case 40
                strMask = "3-P-7K6-5K1-3J*-TK!Ku-LKu-5-79KQ-PK[Kc-$-1-3-9K6K4K7K1-"
            Case 41
                strMask = "1K4-6K7-9K7-6-8>O-gJ1-3Jx2-l1e-99Jh-3J12-7X5K7-3K*R-5H"
            Case 42
                strMask = "K4-7vK1J3J4-U4Kw8K2-8Ko9m-2-d3UK4-2K]5K4RK1J2K5J]I"
            Case 43
                strMask = "4-2K5-3Ip-7-4-.K98-vJc-8-2-6J4-5-3-=J21-.K96-5-3K1I2-X-5-1"
            Case 44
                strMask = "K8K3K2-3K7!K16-2J<K7-W6-a-2H9ob9-8KZH1J6bK8K5-3-79-6"
            Case 45
                ' These commas are inside the literal, so they do not separate arguments or Case
                ' values. Case 45 matches only the number 45. A line such as Case 45, 46 would
                ' send two numbers to one layout, and no block in this table does that.
                strMask = "-8K5K6-5K1-,-2-7O6J1-98-V15K2H7K1k4-}-6J{2K8-,-6K7-3K8K="
            Case 46
                strMask = "Ko-X2H2I2-7K8qJ14I9-3K6K8-8I}Je5K7-1I9H7m-rK"
            Case 47
                strMask = "I18K7-8-d5RK.J9K4-1-2H6H7H9-4-2K3J+Km7Y-3-2K(I"
            Case 48
                strMask = "-=J6K3-2-nG4-6XK5I9-oK9-3Kf-6I1K4R-7GS-5-1K1Jd-"
            Case 49
                strMask = "#K3JrJ6Gl2198I6J7-1-6J4-8-7J3I1]b3G7J16J1Kd"
            Case 50
                ' Puzzle 50's text holds ), ., ], [ and + as well, and none of them is matched or
                ' balanced by the language inside quotes. An unpaired bracket here is legal, so
                ' the literal can be copied in or out unchanged without breaking the build.
                strMask = "2U5H7E9-)-4-.-5-1KfI2-9I]K7-6-f-3-[-6E4Hv+"
            Case 51
                strMask = "7-8K4-6-M-5I!K2G5-+-2VD1M-X-4G7KcI1-<-7-3K1-6"
            Case 52
                strMask = "5-dI1I{K]1rI7-X1K8A-7Kv3-3I9MZKkI4I21-9"
            Case 53
                strMask = "8-4Kx-1H9Kv-3-1-4I2K$-9QH6j-qK1I7-5-6-bK6H6-14K5-3"
            Case 54
                strMask = "-6-8-.J*K23G6K+-9UI7-4-2-9-3-2I+5-hK8G$KxJ97-5-1-"
            Case 55
                strMask = "-1K7J9-4KuK.K9G3I6-n5H2Y-4I3G5KUKxK4-8J1K7-"
            Case 56
                ' The periods in this literal are characters, not member access or a decimal
                ' point. Only a double quote ends a literal, so the value for 55 runs from -1
                ' through to its final dash.
                strMask = "-7I1-5J4-2K7K9oK2K+GUH19G>K9KL4K8K9-4J7-4I3-"
            Case 57
                strMask = "K9J1-3K8SK2-3J9-le-6-1H7-4-3-6H5-2-8k7-3J2-8KL4K4-1J3K"
            Case 58
                strMask = "J7-#-W-5H6-UK2-+-#K3J1K8-4K5J9KR-Y-2K$-2H4-,-*-7J"
            Case 59
                strMask = "4-3-8Jn8-V-1J17I9K4K5I1K4-2K6I1K3K9IZJ2-c-133J2-8-9"
            Case 60
                strMask = "G7o-<-6KZH2I6T2I14-7-9-MIcTI6H}K8-13-8QG"
            Case 61
                strMask = "M5K7I8-1KbJ7-98-3K9-4K8I1J5I2K1-4K3-p-9J24K3-8I9KQ2"
            Case 62
                strMask = "1K5F9-)K12J9-4-7ZJk-3I1I9-<JL7-8-5JcKa-9F8K2"
            Case 63
                strMask = "J1-2-8n2-6-g4I4I2-7K6Ha-5-+H1K5-1I9Il8-1-Se-5-6J"
            Case 64
                strMask = "6I5K3-1SI7J6I4-fK3-8-7-21-,-6-6-7K15-4I6J5Ic9-2K8I1"
            Case 65
                strMask = "5K4J3H97K8Hg-66K8KnK4K5K7KiK2K17-96H8K97H6J1K7"
            Case 66
                strMask = "-$J1K5J8cJ9-1I2K8-3J9J9-5J4J7-2K8I9-2J7SJ8K2Jw-"
            Case 67
                strMask = "-5cG3J5-79K7J5-4-4K1J8Jx4J1J9K5-2-8J7Kn-8J2GW9-"
            Case 68
                strMask = "6K5d2I2-1-n6K1F1-7F4J3F9-1F1KS7-9-6I,OK4"
            Case 69
                strMask = "K8K4KtJ1-2K6K8-3-1J1INJ6-2JhI8J8-4-1K2K6-5J!K7K3K"
            Case 70
                strMask = "16K2K9779-6-3-(Bp-.J5H3JO-{BV-4-2-ghK7Kr"
            Case 71
                strMask = "97K2KkKL-qK8F1-4K3K1Jo-!J2K5K6-5F2K17-)KqK1K*"
            Case 72
                strMask = "K7jOI8J7K4FTK2-1K+3-8-6-9dK4-3K12F9K3J1ItS2K"
            Case 73
                strMask = "K19-.J4-2-5-9K2H8-1J9J*-5J7-33J5J1-1H3K3-8-4-1Jq-}K"
            Case 74
                strMask = "qJ7H7I2-mKvSJtH9-4-3-2-1H15JfVKp-6I1H8J!"
            Case 75
                strMask = "NK4K6K1J24-8-3K15Kw5F9K1-4K3F]4K23K1-5-NJ9K8K5K>"
            Case 76
                strMask = "-7-qK]2-=I66-8-NbSK8G6-7-3-4G2K]cL-7-11Iv-d2K19-6-"
            Case 77
                strMask = "4I#1J+4VI3-7K8H6-4-8K2-9-5K5-7-1H8K2-3I96T8JL4I7"
            Case 78
                strMask = "-8-9-6-5C9-6-7-1-23-2-1-4-6K1zRK7-9-5-3-#-5-3-8-4C7-5-8-2-"
            Case 79
                strMask = "-3H1J17e3K9J6J4-7-1-6-2Kp-7-18K8-4-9-6-3J1J5Kk9<J1H4-"
            Case 80
                strMask = "-7M-b8-9K3-8K13F6PHWI1IcH7LF>K9-5K4-1*-M5-"
            Case 81
                strMask = "KuJg9-#G7I9-8K2I4-4F9-3I6K8-3I2GT-o5JaK"
            Case 82
                strMask = "G24-4K5K6-#Kt4I5I9J3-1-6-7J6I3I8XKL-7K1K3-23G"
            Case 83
                strMask = "J(-1-2H7mJ5H7-19-2-TH6HO-3-c-8H6J7vH1-4->J"
            Case 84
                strMask = "3K1-7K8K9-3-7K5-7J2-3K(-fA-v-15K6-3J8-9K5-2-6K2K7-6K5"
            Case 85
                strMask = "-6KLI5SH}4K8E4-6K=JQK8-3E6K1}H7uI*K7-"
            ' strMask is a new local on every call, and the function reads and writes nothing
            ' outside itself. The result for a given number never depends on earlier calls or on
            ' the order of calls, so calling with 84 twice returns equal strings both times.
            Case 86
                strMask = "-8-2-4-5KrJ{-1F8KrX1A-9m17K4F2-12J[K9-6-7-3-"
            Case 87
                strMask = "7-8H5KU-[-ZKjK1HxAJ$H6K(K.-N-cK9H4-3"
            Case 88
                strMask = "1-6J8-9-7-1p-3-4F6Jb3F1F8PJ8F1-1-7S-6-6-4J3-7"
            Case 89
                strMask = "-o8-5-3K7-,-5H1-7-9-7-5Q2eJ6J2Jek,-7-3-6-4H7-,-4K5-7-196-"
            Case 90
                strMask = "-3-7-2-6-YHX7J1J2Kw-hA-*-,K2J3Jo7HL-9-8-7-1-"
            Case 91
                strMask = "8QJ4F6J7-9-3J16J2YI3-1-7Ib6JXJ4-5-8J7F8J2S"
            Case 92
                strMask = "-2H8-1F6i-9K1K!-12H5K4K9H98-dK1K7-S7F9-8H2-"
            Case 93
                strMask = "-n<2J24K5J3D4-2K1-7-6J3J9-7-6K3-2D1J7K24J)n3-"
            Case 94
                strMask = "K21-rK4F8WHN-9-8o-4H3H4-9.-3-+H7LF6K96-21K"
            Case 95
                strMask = "K<Ig6J5H{4G1Jx-8-5-2-1-9-23J5G+4H3J9sIxK"
            Case 96
                strMask = "2K6K*I9J21-6K5FS5-1-1F3-5-1vF9K5-mJ3IyK1K6"
            Case 97
                strMask = "E9-laK1K12K5J$-g4F6F8x-UJ6K<K6Kn12-3E"
            Case 98
                strMask = "5-1K8K7-7I4-3K4Q-5-96I3H2-4-8H2I17-6-P1K8-5I6-1K7K9-4"
            Case 99
                strMask = "5Hf-3J2J6K7I2K6-]-14V-1J5-9]4-g-7K5I2K1J3J8-$H1"
            ' Tracing GetMask1(100): i is evaluated once, and the Case values are tested until 100
            ' matches this block. The literal on the next line is assigned, control leaves at End
            ' Select, and Return hands that string back. A call with 101 stops at the block after
            ' this one instead.
            Case 100
                strMask = "K8Jj-6I5-17J4J3-yKu2Hg7H5RK{-7J2J}-8I6-$J9K"
            Case 101
                strMask = "5JqI9J7I4Kg-v8J3J5-n6-8Y-6J4JS1-XK2I2J7IwJ4"
            Case 102
                strMask = "-7X8p1-!H>I5E1I6-h-$-9I9E4I$H97-M7X18-"
            Case 103
                strMask = "9K2Fw8J3J9-7uI8-1-rK8-9-1Kp-7-5I1L-9J7J1*F6K7"
            Case 104
                strMask = "-6-2-1F6nI4J)H9-Q-d9-3-u5-21-5HWJ4I6gF6-8-7-"
            Case 105
                strMask = "-4W5-1G6K5-PJ4H+JR-kJz-ZJ79H3J=-6K9G9-.Z-"
            Case 106
                strMask = "1K7-2JiH18-4K1-5J9-qJ5K6J8K8J{-4J3-4K7-}HkJ9-6K4"
            Case 107
                strMask = "5J3Kt+-4J5JT-14I6-4-Q-3K2-5K4-j-8-7I]-ZJ2J3-cdK2J9"
            Case 108
                strMask = "Ky-6-9-2-m9-1J9H8sK6-7-f-7K4K1-*-9-1Kk3H5J4-v8-2-1-5-SK"
            Case 109
                strMask = "-N,H5JOS-8-6-4K9-rJ1-79J6JN-2Jv-5K2-1-4-14WJ2H4V6-"
            Case 110
                strMask = "-8J6-3-3-15-7KM-2Kb-19JeIcJ19ItJ55-dK8-RK8-X-4-3-4J2-"
            Case 111
                strMask = "-1-P4G3I2-7G]G16-8r-L9-hGaG5-8I6G8N-3-"
            Case 112
                strMask = "5K2J17-8K1I,J6-5-7-6-aAJv-4-5-1-5JOI6K3-SJ8K9"
            Case 113
                strMask = ")-ZGN1JaIv1-4-9K2-7K1-6-5-9K7-1K2-3-8pIwJt5Ge-M"
            Case 114
                strMask = ")J5K1IY-3-14XJ2J6-9-5-(K6-8K79-7-5-3J9Jwr-7-12I4K3J#"
            Case 115
                strMask = "2-4IsJ12J8]5-6J2J2J9s->-}-196J7J3J8-b!J96J<I6-3"
            ' Replacing the text of one literal changes only what its own number returns. No other
            ' block reads, builds on or reuses another block's string, so one puzzle's layout can
            ' be edited without touching any other puzzle.
            Case 116
                strMask = "-V24H2J6V8-5-3-1K6-96J5-13J5JL-2J!-8K9-7-1-Y98J6H1e9-"
            Case 117
                strMask = "1qK4K7-P3K)-8J6-4G98RI1-6I{iG7-8J2-16KV5-2K9K1U"
            Case 118
                strMask = "8-nK4J3-2K5-9-2-7-1-6J9-6eKcHgK7g-6J5-6-3-9-6-8K2-3J2Kg-6"
            Case 119
                strMask = "-7P6H8Jc}-9-3-5K4-17J9-88J3J19-4JR-2K6-7-1-1b8J6H1L8-"
            Case 120
                strMask = "K.-]Jn2J8-8J9KL7J2K,Ka-oKQK5J6tK1J9-2J9zJV-LK"
            Case 121
                strMask = "xJ9K4I.-1-96mJ7J9-3-7-24K1-7K66-8-9-4J9JQb-4-{I2K7Ju"
            Case 122
                strMask = "2K8jK1HyJ6YK2Kx-9-(-rF,-(-6-zK7Kn8J24H5Kw2K3"
            Case 123
                strMask = "5QK9K8-7YK=-6J5-7G21*I9-5IP[G2-9J7-tKS2-8K2KX6"
            Case 124
                strMask = "K=-3I2If-eJNK5-OJ7H1H4J98-1KzJ15-96I3I9-16K"
            Case 125
                strMask = "6-21K3J3-7K2-5-8-4-3-1J8-Y7KkH24Kc5-8J5-2-6-3-3-6K8-7J7Kf-1"
            Case 126
                strMask = "KS-12J79-5K3-4-2J1l7K6-3K8-3K2K4-8K1-5KX16J3-2-5K1-]J]->K"
            Case 127
                strMask = "-23J=I6-2J14K5K>Kp-gK4F2Kw-sK>K9KQJ8-3I]Jr-"
            Case 128
                strMask = "J5-8M-98J2-4-5-oK7K17-8-q-4D8-V-4-12K1Km-6-3-6J97-m2-7J"
            Case 129
                strMask = "K4KLJ6-+K4-9-23K7-66J7-18K3-5-1-9K21-8Jz-3Ku-1-9Ke-5JtK9K"
            Case 130
                strMask = "-3K6-NK8Kw-5K{2K6K12K3IV-6-5-OI1KaK7K9aK1-jK6KZ-8K1-"
            Case 131
                strMask = "H24H97-6K7eJ1K3K6-8-1K1H6K6-2-5K8K6JV9K9-aH.H"
            Case 132
                strMask = "-9KMJuK1-9-3KNK16KWK7-{J8-4J24-1K(KoKTK4-3-8K19JrK7-"
            Case 133
                strMask = "I5-t1K1H5-9J4-3I9K8Ky-2-8-kK4K7I6-1J8-8H3K5a-2I"
            Case 134
                strMask = "J9-1e-}J5-7-1-*K5Ku-2-V-9D7-W-9-rK6K+-5-4-7JW-X5-4J"
            Case 135
                strMask = "M-!GV8J18I1j-6-5K4-7K2-8-3-5K1-5K2-9-5aItJn4Gt-15"
            ' The return type is Object, so a caller that assigns the result to a String variable
            ' with Option Strict Off gets an implicit conversion. A Nothing result stays Nothing
            ' through that conversion, so an Is Nothing test after the assignment still detects a
            ' number that matched no Case.
            Case 136
                strMask = "8F9-lJ16I1THnd8KfHyK13M4H<2IOJT-9F2"
            Case 137
                strMask = "k2K8K9-]2K.-1J9-6G1W4I4-6I9d8G3-5J1-21K7i-7K1K9r"
            Case 138
                strMask = "-5KPJ>K8-1-2KQK98KRK6-YJ9-8Jm-2KVKzKLK8-1-6K97JwK6-"
            Case 139
                strMask = "[-4JR12-5-vI9K8KZHV-7K3-2K5-iH)K8K7Iw-4-6S3J9-21"
            Case 140
                strMask = "K3J(-<H4I4-yI7Kk-2J1-8J9-dK1I}-6I3Hs-21J7K"
            Case 141
                strMask = "5K4-9J!H(-1K7-3J6-gJ8K5J7K2Jd-6J1-2K9-fHxJ8-1K3"
            Case 142
                strMask = "Ke-9-5-7-8s-1J5H#3K5-7-v-9K2K7-j-1-6K]7H4J3-1]-5-8-9-VK"
            Case 143
                strMask = "-9-7s-2-6F4K3J5Kz-6-1-]I8IO-3-7-gK7J1K4F5-3-8f-7-"
            Case 144
                strMask = "K*-xJ5MJ9-3J2Ks5J7KfKW-kK18K6J<6K3J4-4J{3Jw-sK"
            Case 145
                strMask = "6-nK2J2-8K3-7-1-4-2-5J4-9uK(H96KV5-1J8-3-4-7-3-2K1-6J7K=-3"
            Case 146
                strMask = "-5J8-3-2-97-5Ke-1KL-.J79IyJ19IeJX-<K6-gK6-a-2-4-5J8-"
            Case 147
                strMask = "N-QG9mJ<I6X-5-3K7-8K6-8-1-3K8-9K2-6-k2I97J6bG=-e"
            Case 148
                strMask = "1-v-i-7K{-)J5J3K99J6-12K7H4K13-9J(K7J3J#-bK2-y-u-1"
            Case 149
                strMask = "21J3-[dK(K3I1-6J2J{4J*-23J6eJ5J2-9I8KjKUr-3J{"
            Case 150
                strMask = "-4K1-lK5Kv-2KO3K9K79K2I+-9-3-tI4K]K5K219K8-79K3Kq-8K4-"
            ' On a Nothing result, Visual Basic's Len returns 0, but calling .Length directly
            ' throws NullReferenceException, and under Option Strict Off that call is late-bound
            ' against the Object return. Callers should test for Nothing before using the string's
            ' members.
            Case 151
                strMask = "oJ9K5Ik-7-LQJ8J4-2-7-QK7-5K97-8-9-6J2JY98-4-{I9K8J24"
            Case 152
                strMask = "3-.-14-8KO-{J8J7K22J9-<K7H5K14-8J97K9J2Jq-fK5-{-O-6"
            Case 153
                strMask = "4-9J5Jm-V6J7-6-5-2-{-8J5Ig2I2J9-Y-3-2-6-8J2e-yJ5J1-2"
            Case 154
                strMask = "-2K79JjK2-8-1K(KVKzK2-19J4-8Jq-7KOK16KVK7-3-8KkJ16K4-"
            Case 155
                strMask = "K8K19J3-xK5-4-19K8-wJ7-PK4-6-2-1Ki-8Jd-2KQ-6-1K96-8JjK3K"
            Case 156
                strMask = "-1-5-4-6-7F9Kn-VJ4-7}-8K3H7K9-W1-5J96-yK6F5-5-2-8-9-"
            Case 157
                strMask = "U-+GN5J!IO1-9-1K6-3K2-4-7-9K4-2K5-8-T9IpJ7nG23-j"
            Case 158
                strMask = "q-1JN(-9-23I2K8KiHN-5K7-1K6-dH11K8K6IT-4-8P8J6-i"
            Case 159
                strMask = "2K8vK3HzJ6QK7Ke-3-o-21Fi-24-5-<K8K123JdH7K9hK4"
            Case 160
                strMask = "K98-cJ7XJ4-4J5KN2J4K{KZ-18K]K3Jc1K2J9-8J9kJM-lK"
            Case 161
                strMask = "K79-4I1Ik-OJVK3-oJ9H2H7Ji-8KbJR-iI1I7-)K"
            Case 162
                strMask = "-15-MI6K1Kj-4J3-1-7J9I6-4J9-1I6J8-8-6J9-TK4K7IL-a-"
            Case 163
                strMask = "K6-8.Kd-6-2IO-1-6K79K4-2-3-5H1-6-2-3KmK7-5-14I1-6-]K9[-3K"
            Case 164
                strMask = "J6-1l-vJ5-4-1-nK8Ki-8-r-2D4-{-2-$K3K>-8-4-5J97-+2-9J"
            Case 165
                strMask = "a-9J5L7-4-uI1K8K,H96-1K2-3K5-=H79K8K3Iq-9-7d5J2-98"
            ' The parameter is Integer, so conversion happens at the call and not inside the
            ' Select. With implicit narrowing allowed, a Double argument is rounded to even before
            ' it arrives: 2.5 becomes 2 and selects case 2, while 3.5 becomes 4. A Long outside
            ' the Integer range throws OverflowException before the function runs.
            Case 166
                strMask = "2KW1K7HhJ179K4Kb-7-{-+Fv-u-2-SK2KW7JYH6KL7K9"
            Case 167
                strMask = "5J6Kxc-7J1JQ-eI1-9-z-3K5-6K1-n-7-6Iu-=J3J7-2d9K3J8"
            Case 168
                strMask = "-1K8-96K6KQ-2K7MK5K15K2Iv-1-7-eI6KnK4Ku9K3-fK1K+-7K3-"
            Case 169
                strMask = "5K7uK9HVJc2K8K,-5-z-66F#-c-1-yK2Ko5JiH1Kf5K2"
            Case 170
                strMask = "5J9KdO-3J5Jr-18I5-8-M-3K5-2K9-x-1-3IQ-=J5J7-U12K3J8"
            Case 171
                strMask = "K6-{4KX-8-7I+-5-3KcK1-8-9-7H6-2-9-4KQK5-2-uI9-4-15KL7-9K"
            Case 172
                strMask = "6-2J8Jl-213J4-8-7-2-i-9J6I1uI6J3-x-8-2-9-5J6e-PJ5J4-1"
            Case 173
                strMask = "9-xK3J6-3K9-1-8-9-5-6J1-u4K#HyK9x-8J7-6-4-8-1-3K2-4J8K}-5"
            Case 174
                strMask = "8-2J1J79-L6J5-8-6-3-Y-7J5Ib1I9J8-Y-3-6-4-2J1W-79J8J4-3"
            Case 175
                strMask = "Kg-}J[-4K6-3-1J8f8K3-2K5-5K9K2-1K8-6K4N3J4-6-1K2-79Jb-wK"
            Case 176
                strMask = "K4KTJ8-dK2-7-LK8-19J2-TK5-7-8-9K21-4Jo-7KP-8-6K97-1JkK2K"
            Case 177
                strMask = "K4KPJ7-eK6-1-PK3-lJ1-(K9-7-8-3KM-5J!-5KV-8-3Ko-9J(K6K"
            Case 178
                strMask = "Ka-=J7UJ9-5J8KS4J5K#Kv-+KPK3J798K6J1-1J<6Jm-23K"
            Case 179
                strMask = "7-ZK9J5-7K4-2-8-4-9-1J1-2WK}HcKU5-2J9-5-7-3-6-7K2-5J8K17-9"
            Case 180
                strMask = "-1KNJPK1-3-6KWKgKVK1-LJ5-8Jb-6K98KLKrK3-9-5KtJOK5-"
            Case 181
                strMask = "t9K1K4-215Ku-5J6-1G97RI6-3ItbG5-4J1-16K8b-7K9KM8"
            Case 182
                strMask = "8F9-XJLI9cH2XjK97H21KoN3H8xI15Ju-3F4"
            Case 183
                strMask = "1K6OK7HWJ8VK9K)-3-x-dFR-j-9-+K6K2aJLH3K{4K5"
            Case 184
                strMask = "-3-+6-7-7F3K9J1Kk-1-3-!I2I18-5-4-MK8J9K4F5-5-d2-8-"
            Case 185
                strMask = "-X-YI4K2K15-7J5-6-4J6I8-2J3-4I3J8-5-4J8-12K8K3I97-j-"
            ' Integer.MinValue, Integer.MaxValue and every other number outside 1 to 300 are
            ' treated alike. Each Case test fails, no exception is raised inside this function,
            ' and the caller receives Nothing rather than an error.
            Case 186
                strMask = "5-V-O-4Ke-{J9J5K22J1-,K7H2Kv-8JgK3J6Jk-ZK6-79-15-3"
            Case 187
                strMask = "K8KPJ4-]K7-6-97K1-bJ2-79K6-5-9-4K97-8Jr-1KW-9-5K18-3JUK2K"
            Case 188
                strMask = "6-+-S-7KZ-nJ7J8KRJ5-17K9H2Kl-1J97K9J8Ji->K1-T-t-2"
            Case 189
                strMask = "O-wG196JUIV2-8-7K9-1K6-4-1-9K3-5K6-4-k1INJ9bGk-<"
            Case 190
                strMask = "H*Hk-2K1,J6K4K8-1-7K1H5K3-9-7K6K1J7RK9-*HNH"
            Case 191
                strMask = "2-g->-8KW-=J8J4KXJ6-YK6H5K24-1JrK7J8Jx-nK8-q-12-5"
            Case 192
                strMask = "K15-)Jl6J2-6J7K$3J6KlKi-98K18K5JL1K3J9-2Jo4Jd-hK"
            Case 193
                strMask = "HkY7-4-2K8-8J6aJ5-wJ#-1J9-jJ}-6JM5J3-9K3-8-4WwH"
            Case 194
                strMask = "-4J8-6-3-{-7Km-7K21-=J+I23JsI23J>-NK5-44K8-v-1-1-9J3-"
            Case 195
                strMask = "K!-QJQ7J9-7J6K4RJ9K*Ka-LK19K7JL8K3J1-1Jv5JO-kK"
            Case 196
                strMask = "$I2-6-9sJ[7K98K3I1-7RJ8-4-1J123-8I8K.KS6J9+-9-3IZ"
            Case 197
                strMask = "9-<-S-6K#-15J5J6K11J7-LK4H8K(-1JWK9J4Jo-aK3-c-n-2"
            Case 198
                strMask = "-8J2-9-4-t-1Kn-7K+-33JMIZJiIaJ15-RK7-pK1-S-9-1-5J8-"
            Case 199
                strMask = "t8K9K3-9OK15-1J4-8G3N8I6-8I4V1G4-6J7-19Kb6-5K9K4Q"
            Case 200
                strMask = "HX1+-9-2K4-3Jo7J1-PJW-5J4-!J(-7J8lJ1-6K3-2-ZQ8H"
            Case 201
                ' .NET strings are immutable, so a caller cannot change the stored layout through
                ' the reference it gets back. Any editing the caller does produces a new string,
                ' and the next call for 201 returns the same text as before.
                strMask = "5J8J9-9K2K6-1K9-5KM-1J8-5K!-13K2-5J4-yK2-9K4-6K7K5-4J6J3"
            Case 202
                strMask = "v4K3K5-7kK14-8J2-6GkYI8-1I21!G9-7J8-hK]3-4K3KN1"
            Case 203
                strMask = "J9-123-96J2-1-2-13K6K#-6-n-1D7-!-8-kK7KW-4-4-5J,-W7-4J"
            Case 204
                strMask = "4J2K1t3-1J9Jr-VI9-4-[-8K6-1K4-24-3-1I.-fJ4J8-NTK7J1"
            Case 205
                strMask = "Kc-9-3-5-213-8J3Hb7K2-8-13-2K4K9-{-3-6Kc9H5J3-1j-7-5-8-XK"
            Case 206
                strMask = "k4K3K9-1}Ka-2J9-7GPuI6-4I9<3G1-6J8-23K7j-9K5KQ2"
            Case 207
                strMask = "7-nK3J8-6K1-7-3-1-2-4J7-O6K*HnK6f-7J7-3-9-2-1-3K5-7J4K<-5"
            Case 208
                strMask = "6-aK9J9-4K3-7-2-8-9-6J2-c1K13H.K8y-2J1-6-4-5-4-9K7-3J5KW-2"
            Case 209
                strMask = "-3-#1-5-5F4K7J2KX-2-5-dI1Ix-6-4-(K3J8K2F1-6-T7-9-"
            Case 210
                strMask = "1]K5K6-T1KP-7J3-8GYuI7-3I1X6G1-7J9-!KN6-5K3K1O"
            Case 211
                strMask = "-T1-2K6-!HgK9H<J5IPJlI3JpH7K*HQ-6K8-124-"
            Case 212
                strMask = "96-iGe7J17I9b-8-9K1-2K1-2-5-3K4-7K6-8-O9ISJh1G18-v"
            Case 213
                strMask = "f3K8K2-1.Ka-2J3-7G79(I3-1In*G2-9J8-UKw2-5K1Kv7"
            Case 214
                strMask = "K8KiJ7-14K2-9-uK4-55J1-PK8-9-2-7KX-7J16-4K19-2-9Kj-8JUK7K"
            Case 215
                strMask = "T-4J1798-1-yI1K5KoH96-5K7-2K1-rH)K9K7I}-3-bzJ8-P"
            ' Every Case in this table names one value. A range such as Case 216 To 220 would send
            ' five numbers to a single layout, and nothing in this table uses ranges, Is
            ' conditions or lists.
            Case 216
                strMask = "3-o-e-2Km-zJ1J5KsJ7-12K6H8Kf-8JzK7J1JM-,K6-.-R-9"
            Case 217
                strMask = "K8K15J2-qK1-9-18K6-QJ7-24K4-3-6-9K>-2J55-2Kf-7-1Kl-8J}K4K"
            Case 218
                strMask = "Kw-SK4-3J96HtF7L-ZFQ-9$FhH96J2-1Kl-,K"
            Case 219
                strMask = "K7-U1K+-7-9Ip-8-5KvK4-3-2-4H7-3-5-9KYK6-2-wI6-8-nK9d-8K"
            Case 220
                strMask = "-8K13JoK7-2-4K!KQKlK1-MJ2-8JU-5K98K=KYK4-8-3K.J.K4-"
            Case 221
                strMask = "-3K1-}K1K97-5Kn3K1K*K3In-1-4-)I6K79K3KM9K6-=K3K.-8K4-"
            Case 222
                strMask = "3-4K8-9H}K15J1-4I5I2J+->J4I8I9-8J>K.H7-9K3-2"
            Case 223
                strMask = "-R-96I1K2K>-9J5-4-9J3I8-1J6-7I4J1-2-5J8-<K6K5I97-U-"
            Case 224
                strMask = "17-8JPb-9-UI6K1K55H!-3K2-9K6-}HRK7K5I=-4-u*J2-V"
            Case 225
                strMask = "p4K1K3-9iKo-1J6-2G<ZI2-6I4P5G3-2J6-[K9T-2K4K1["
            Case 226
                strMask = "K2KuJ9-VK6-1-79K4-lJ6-OK2-7-3-4K]-1JS-5Ky-8-7KR-1JuK9K"
            Case 227
                strMask = "-9J3-5-8-M-9K14-3K79-]JSIwJ$I+J97-pK1-hK4-16-3-4-3J8-"
            Case 228
                strMask = "-6-7-5-4KSJu-1F5K8b13A-1tRK9F2-16J79K7-8-4-6-"
            Case 229
                strMask = "9J2K8V5-3J9Jv-wI3-4-)-1K6-8K2-p-9-5Ih-14J7J9-maK7J1"
            Case 230
                strMask = "g-ZG798JOI5Y-9-5K3-2K3-6-9-4K6-8K9-7-5QI*JV5Gu-!"
            Case 231
                ' The { and } here mean nothing inside a Visual Basic literal. If a caller later
                ' passes this text as the format argument of String.Format, though, braces are
                ' parsed there as placeholders, and unmatched ones such as this lone } would cause
                ' a FormatException.
                strMask = "TJ4-orK+K5I9-4J2J<1JQ-}Jw8J9J4-1I7KiKf19-7Jh"
            Case 232
                strMask = "9-2J5J>-1}J3-5-2-4-o-7J2I198I9J4-V-8-3-1-5JX4-oJ1J3-4"
            Case 233
                strMask = "Q-LG+7JrI6g-2-5K1-6K3-4-2-8K9-3K1-2-2UI<JN6G13-!"
            Case 234
                strMask = "5J3K+24-6J5J.-16I8-7-16-1K8-2K5-P-4-3IZ-.J3J9-1v1K8J7"
            Case 235
                strMask = "S-9J1p1-4-sI8K5K99H13-5K8-1K4-*HMK3K2I>-9-8m5J7-{"
            Case 236
                strMask = "-4L8H7J{S-3-1-4K2-97J2-12J4Jq-4Jl-4K8-5-1-9+6J2H1M8-"
            Case 237
                strMask = "5-P-z-3Kz-OJ4J1K}J6-QK3H9Ko-2J$K2J7Jd-)K9-s-Q-2"
            Case 238
                strMask = "C5-3-8-2-U8Jb9KW{7A-d5QKN9Jk3-1-5-2-9C"
            Case 239
                strMask = "HUH21-5K]7J1K9K8-6-5K7H4K5-4-9K3K3J218K2-VH96H"
            Case 240
                strMask = "7KM4K5H>J8bK7KS-6-(-18F.-97-1-qK2KS5JWH9K4LK6"
            Case 241
                strMask = "5J2KVR-6J5Jv-gI9-8-w-8K1-3K4-R-7-5IR-eJ5J8-{cK1J5"
            Case 242
                strMask = "J2-6X-96J4-7-3-15K4Kg-9-)-7D6-d-3-21K2Km-4-5-8JX-W1-7J"
            Case 243
                strMask = "-1J2-5-8-L-9KU-9KY-24JkI97JuI*J99-oK8-wK7-R-5-2-4J1-"
            Case 244
                strMask = "K23-4-8-4-8w-9J7HS7K1-3-m-6K2K7-h-8-7K1{H4J4-796-3-5-2-18K"
            Case 245
                strMask = "2-9-7-)KjD2IV-jH6K1-5K4H)-{I3DPK)-2-4-7"
            ' A new puzzle added as Case 301 would shift the point where numbers fall through to
            ' 302. Numbers below 1 would stay unmatched whatever is added at the top end, because
            ' nothing in this table handles them.
            Case 246
                strMask = "3Kx4K9HoJ6aK7Kh-9-W-tF44-=-7-12K8K2bJQH6Kf8K1"
            Case 247
                strMask = "9-q-h-4K3J8J2H1J}-tK4F9KL-16J1H9J4J3K3-l-Y-6"
            Case 248
                strMask = "-23I9-c-15D!-3G8p-8H1-N5G3-16DR-z-9Ii-"
            Case 249
                strMask = "J7-k9-eJ1-5-6-}K4K17-5-v-4D9-q-4-17K5KQ-9-4-8Jp-9Q-2J"
            Case 250
                strMask = "-pJdI6-8JlK3K96Kf-<K6F2Km-16K]K4KQJ2-6IlJ96-"
            Case 251
                strMask = "HUh2-5-1K7-8JN4J8-14Jg-4J9-qJn-8J1dJ8-4K9-2-779$H"
            Case 252
                strMask = "H2I5K1E6T<-d-9K12K23-17K]K2-S-6P.E8K5I2H"
            Case 253
                strMask = "1J2K9b6-7J2J79-QI5-9-24-8K6-2K5-12-3-6Ip-*J8J7-v.K6J2"
            Case 254
                strMask = "HLe5-4-8K6-6J9dJ3-xJf-6J2-xJU-8J8NJ1-9K1-3-tg6H"
            Case 255
                strMask = "6-mJ1I24-7K7I9J1Gc4-6J3-8OG7J1I9K7-uI9Jh-3"
            Case 256
                strMask = "-9S1H5J8X4-6-3-7K2-)J9-77J3Jn-5J#-6K7-1-3-[}J6HrN-"
            Case 257
                strMask = "-2K4-,K8K,-6K7=K1KkK8I$-2-1-96I3KOK1K9SK4-oK7K98-2K5-"
            Case 258
                strMask = "8-3IwJSJsf-6J2J7J8l-#-a-9,J1J3J1-2d1J23JbI9-3"
            Case 259
                strMask = "2FiK7-9K8K4LQJ3-4-5-1K2H9K4-1-6-8J8kPK1K9-8K>F4"
            Case 260
                strMask = "3J7K8M4-2J9J*-QI4-8-s-8K5-1K9-21-6-8IQ-97J9J6-e>K2J3"
            Case 261
                strMask = "6J9K4O4-6J9J21-bI5-8-R-4K5-6K1-<-1-4Iy-hJ1J9-WRK4J7"
            Case 262
                strMask = "-4J9J2K<-U-8-6I5KO-4F8-7F3-mK6I9-7-i-{K4J3J1-"
            Case 263
                strMask = "-4KyJtK5-4-9K+K.K=K7-oJ8-2JY-5KVKnKYK7-6-2K!J79K8-"
            Case 264
                strMask = "S-{Gx3JgI4X-2-1K9-5K3-8-2-7K5-6K2-3-}1IdJ9sG23-)"
            Case 265
                strMask = "K19-8-4-3-8d-6J4Hn4K7-9-s-5K4K7-17-3-2K8MH1J4-217-6-1-6-fK"
            Case 266
                strMask = "6YK9K3-W5Kv-7J8-1G1]5I3-6I7n2G7-6J5-24Kl3-5K8K2f"
            Case 267
                strMask = "H[HL-4K5VJ2K4K8-3-6K8H7K7-6-9K2K4J{3K5-96H13H"
            Case 268
                strMask = "Ky-)Jr-1K2-1-9JbTK2-1K7-9K8K6-4K9-5KOaJ5-6-7K3-PJ17-qK"
            Case 269
                strMask = ",J7K2I]-7-7k2J4J1-7-4-RK6-8K15-9-1-8J9Jc(-2-]I6K7J19"
            Case 270
                strMask = "-4-2-7-3-1F5K]-14J1-W2-7K9H8K3-1!-6Jt-98K9F7-5-6-8-4-"
            Case 271
                strMask = "-8K14JYK6-3-2KxK+KkK2-[J1-8JS-5KPKzK15K9-1-8KMJXK4-"
            Case 272
                strMask = "H2dV-9-4K8-3J8>J7-gJb-8J9-zJ,-6JW7J1-4K3-5-6P14H"
            Case 273
                strMask = "{-bGw9J*I217-6-4K8-3K9-7-3-4K8-5K7-6-k2IeJb3GX-L"
            Case 274
                strMask = "-2e7H9J21l-1-9-6K8-lJ9-11J9J22-9J<-6K3-9-7-SLJ1HOr-"
            Case 275
                strMask = "jJ9K1IL-6-M,J5J2-4-5-33K5-2K+-7-6-9J3J*N-1-PI4K7J="
            Case 276
                strMask = "-6H2Ky-8-14-2K4-7K8K17-SA-f-LK9K3-5K1-h-6-yK8H9-"
            Case 277
                strMask = "{3K2K4-8lK23-2J1-6G9u1I4-5Ip13G1-6J3-98KY7-4K3K9m"
            Case 278
                strMask = "*J5-7{3KNK8I3-2J9JM4Jy-19J5dJ8J9-6I7K15K96c-2JQ"
            Case 279
                strMask = "4-1J6-R-7-1-5-8J2-6Hn-RA-=-wH4-1J9-6-8-3-b-8J7-2"
            Case 280
                strMask = "-3J7-8-2-u-9K19-4Ki-.JeIqJnInJ[-23K9-qK1-u-5-1-9J4-"
            Case 281
                strMask = "K]-UJ4TJ9-2J8K155J9K>K!-xKdK5J3WK2J4-2Jg3Jq-(K"
            Case 282
                strMask = "-3-8-2-5-9F2Ki-eJ5-c3-1K8H3K9-O5-4J79-)K3F7-6-1-7-9-"
            Case 283
                strMask = "KR-16Jk8J2-2J3K198J6KhKP-YK{K8J4aK7J6-7Ju4J*-=K"
            Case 284
                strMask = "18-4JkZ-9-[I5K7K23H]-6K2-9K7-79H15K1K2I$-5-fPJ4-s"
            Case 285
                strMask = "J3-7P-pJ8-7-3-wK4Kk-2-f-3D4-O-3-tK8Kk-9-4-9JL-1k-2J"
            ' Visual Basic Case blocks do not fall through. After this assignment, control jumps
            ' straight to End Select, so the Case 287 line below is never tested when i is 286,
            ' and no Exit Select is needed between blocks.
            Case 286
                strMask = "K9KsJ6-18K7-4-NK1-TJ4-wK4-6-8-3Ky-1JZ-7K16-9-5Kv-2JqK4K"
            Case 287
                strMask = "5K8-4K6-4-1-6-7J9J1Ir-OK8F7K19-yI5J4J8-7-5-9-4K2-8K5"
            Case 288
                strMask = "KS-MJ[-6K4-1-4J9R3K6-5K9-2K3K5-6K1-8K7b2J8-3-3K4-79J98-RK"
            Case 289
                strMask = "lI9-4-2WJk6K.K8I5-7fJ5-8-2J1!-6I5KRK9cJ8R-9-2I17"
            Case 290
                strMask = "-zJiI5-7JhK1KzK)-14K3F8KP-VKYK6K97J7-9I,J)-"
            Case 291
                strMask = "9pK3K8-<6KZ-4J2-3G1k8I2-7I15UG6-5J4-23K9+-1K8K7h"
            Case 292
                strMask = "2J3K9o3-5J4Jf-+I5-4-V-3K8-7K4->-9-8IV-MJ1J9-2U9K8J7"
            Case 293
                strMask = "J7J21-9-8J3J6KnK8JrIPJkI15J7K16K8J6J2-5-aJ1J"
            Case 294
                strMask = "-1J4-9-2-d-8Ki-8Kr-21JXINJ,I[Jv-TK1-77K4-U-9-8-1J4-"
            Case 295
                strMask = "HTd7-2-5K9-6J<2J1-WJ24-7J9-$Jf-5Je3J9-9K6-1-g7pH"
            Case 296
                strMask = "Ky-1-6-5-8>-2J2Hd1K4-7-,-6K8K7-V-6-2K5LH3J6-T8-4-1-2-97K"
            Case 297
                strMask = "-1-7HZI7-3K5-9J$-6-wI8H7I(-2-99J3-1K1-4IpH5-4-"
            Case 298
                strMask = "LJ4K7Il-3-7c2J9J1-4-2-sK3-8K!-9-6-5J2JUw-1-dI8K1Jj"
            ' Like every block above it, case 299 assigns strMask exactly once and does nothing
            ' else. The value returned is this literal alone, with no trimming, padding or
            ' validation applied before Return.
            Case 299
                strMask = "Ke-7-6-7-M1-8J3HN9K5-2-e-8K4K9-j-1-9K3RH8J1-u9-5-6-9-dK"
            ' GetMask1(300) is the last call that returns text. GetMask1(301) is tested against
            ' all 300 values, matches none, skips to End Select with strMask never assigned, and
            ' returns Nothing.
            Case 300
                ' This is the highest puzzle number with a stored layout; any choice above it
                ' falls through and returns Nothing.
                strMask = "-6K3-98K5K98-7K9TK2KyK6Ip-7-5-98I4K16K8Kc5K7-98K2Kc-5K3-"

        End Select
        ' Every call reaches this line; strMask is Nothing here exactly when no Case matched.
        Return strMask
    End Function

End Class
