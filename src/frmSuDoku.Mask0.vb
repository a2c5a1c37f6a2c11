Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the stored layout string for puzzle number i. Only the numbers 1 through 300 have
    ''' an entry, and the numbering starts at 1, not 0. Any other value, including 0, negatives and
    ''' 301 or more, leaves s unassigned, so the function returns Nothing. Callers must check for
    ''' Nothing before reading the result. The function has no As clause, so under Visual Basic
    ''' rules it returns Object. A caller that needs a String gets it through a conversion, such as
    ''' assigning to a String variable with Option Strict Off or calling CStr. It is Private, so
    ''' only code in frmSuDoku can call it.
    ''' </summary>
    Private Function GetMask0(ByVal i As Integer)
        ' The $ suffix makes s a String, and it starts as Nothing rather than an empty string.
        ' That default is what an out-of-range i returns, because no branch below assigns s in
        ' that case.
        Dim s$

        ' There is no Case Else, and that is what sends out-of-range numbers back as Nothing.
        ' Adding a Case Else that assigns s would change this for every caller that tests for
        ' Nothing. Each Case is a single whole number, so the first matching branch is the only
        ' one that runs. Changing a Case number moves that layout to a different puzzle number.
        Select Case i
            ' Each literal is the encoded layout as stored, and it is returned exactly as written.
            ' Changing, adding or removing even one character changes the layout the game builds
            ' for that puzzle. Characters such as '-', '#', '$', '{' and ',' are part of the data,
            ' not separators for this function. None of the literals contains a double quote,
            ' which is the only character a Visual Basic string literal would need to escape. The
            ' strings differ in length from one puzzle to the next; for example, puzzle 5 is
            ' shorter than puzzle 16. Code that reads them cannot assume a fixed length.
            Case 1
                ' Puzzle 1's literal. From here the Case labels run 1, 2, 3 and so on up to 300,
                ' one label per literal line and no number skipped, so the Case number and the
                ' puzzle number are always the same value. To find the layout for puzzle n, look
                ' for Case n; there is no table or offset in between.
                s = "6-2-m-4-5K4-WI3Ko-9-1KL-3KLJ97K8-,K211-=K4Id-9K6JQ-2-5"
            Case 2
                s = "12K7-5-6KsaJ7K1K98-8RK9-7J,-gJ6-7KS9-98H1JL1J3-5-9Kt"
            Case 3
                s = "-12K6KTK4K2-7-9K1jHq-8xK4J9K8t-21H8lK3-6-5K9K#K3K14-"
            Case 4
                s = "2-6KYInJ8wK23K9Iv-5Q8F4U1-lI4KxK8lJvIOK3-5"
            Case 5
                s = "-k-f2K19<H4J6-QIsJx4H5VJSI#-1J6H21=KV9-*-"
            Case 6
                s = "8-}1HiIY->-9J3-2-8K5KU-9-1-<K4K7-6-5J7-v-YIOHZ3-7"
            Case 7
                s = "KxJ5-4-2-wK8-X4I221K3-9J6-9-5-3J8-6Kb8I9l-9Kg-4-6-4JQK"
            Case 8
                s = "7-8QJ5-4K2-7-6P1K6I3-fHnJ)Hm-3I7K12T-2-4K8-6J+9-4"
            Case 9
                s = "K9-17-6I4K]7hGWJ9-14-6K1-3K8-x-4J97K2J5ZcK5I1-$-7K"
            Case 10
                ' Puzzle 10's literal is character for character the same as puzzle 19's. Calling
                ' GetMask0(10) and GetMask0(19) gives strings that compare equal. Each branch
                ' holds its own copy of the text, so editing one leaves the other unchanged.
                s = "6IX7J8-x-4-1-98IP15UG4J8G9wT5IZ-3-6-21-5J8>I9"
            Case 11
                ' Puzzle 11's literal matches puzzle 20's exactly. GetMask0(11) = GetMask0(20) is
                ' therefore True. Editing this line alone makes the two puzzle numbers stop
                ' matching.
                s = "1-#J9-.K9-pI7SK5K9K1epK4-7K1YXK5Ht2I=-1Kd-2I1-8"
            Case 12
                ' Puzzle 12's literal is the same text as puzzle 21's. So 10, 11 and 12 line up
                ' with 19, 20 and 21, each pair nine numbers apart. A change meant for both
                ' numbers of a pair has to be made on both lines.
                s = "XJ7K2-7-O-6K5K1K]-9a-gI6H7I]-1S-[K5K9K5-R-4-4K6J21"
            Case 13
                s = "5H8x-21K8-6J7-fJ9J2Y-7K$-15K4-V9J6Js-7J6-9KY-8XH5"
            Case 14
                s = "3JzJ98J2-4J7J1pK4-2X-tK8-6K18-X5-2K1TJ7J4-1JmJPJ3"
            Case 15
                s = ".J8H3KO-44JoR-$J.J7-9-4-1JuJX-rLJ79-14K2H1J96"
            Case 16
                s = "5-PK8-11Kc5K3-4-2K5I5K2-6-6-3J9-7-8-3K4I6K9-3-2Kl3K99-7K+-4"
            Case 17
                s = "1I4-}-6TI7Kn8K1-w8LH4H3H>O1-3Kv4K5IM7-[-3I9"
            Case 18
                s = "-16-4-WJ8-k2-fK7H]TJ6K4H2K6J[iH4Kk-7,-1Jg-2-,-"
            Case 19
                ' Same text as Case 10. Tracing GetMask0(19): the Select Case reaches the label
                ' 19, assigns this literal to s, and returns it, so the result equals what
                ' GetMask0(10) returns. Nothing in the function links the two. The match holds
                ' only while both literals are kept identical.
                s = "6IX7J8-x-4-1-98IP15UG4J8G9wT5IZ-3-6-21-5J8>I9"
            Case 20
                ' Same text as Case 11, so puzzle 20 returns what puzzle 11 returns. Editing this
                ' line changes puzzle 20 only.
                s = "1-#J9-.K9-pI7SK5K9K1epK4-7K1YXK5Ht2I=-1Kd-2I1-8"
            Case 21
                ' Same text as Case 12, so puzzle 21 returns what puzzle 12 returns. This is the
                ' last of the three pairs at the start of the table.
                s = "XJ7K2-7-O-6K5K1K]-9a-gI6H7I]-1S-[K5K9K5-R-4-4K6J21"
            Case 22
                s = "15K6KeKdH8Jg3-2-3Jf15-6H7-2b9J3-6-7SJ9H21KnK7K$"
            Case 23
                s = "8JTN-wJ9H5KP-116JdJ9-2-1-8JWJ6Z-bK6H4JW-k97J2"
            Case 24
                s = "-a-6J1-NJ9-8sK#H4K6-8-7-q-!-5-1-7K2HPKV9-8J15-5J3-r-"
            Case 25
                s = "J2KTc-2-3K7J1-f6-8-9-+I#H15Il-9-5-7e-2J8K7-1-SXK6J"
            Case 26
                s = "-.-P-1-2J7-r-u,H8JZJ1-2J5-4J.J8H19s-13-6J7-4-]-23-"
            Case 27
                s = "5J6-fKZ-17-3-8o9H7J(J3-8J2-9J23J7HY>-9-12-(KU-5J2"
            Case 28
                s = "r-3I+K8-9-2J{2KVK8N-6K4-5J7-2-t-8YKxKuI3-4-5K99I2-r"
            Case 29
                s = "6-1XK8J7JiK4-2-8-9Iq-8-hK8-7Ke-9-12I7-5-6-4KsJ1J9KY2-6"
            Case 30
                s = "7-12K4-55KX7K8-3-1K7I7K1-9-9-8J2-6-4-8K3I9K2-8-1K7uK22-6Kb-3"
            Case 31
                s = "2-6K*K4K23K5J.J{U4-wJ9F8Js-7SwJsJ8K12K9KPK3-7"
            Case 32
                s = "8-19-rI5-e-M-96I8IqK7}-V-1Kd5K#I1J4X-u-T-7-1KZK5K"
            Case 33
                s = "-8-6-2K5IW-f-1X4-2-o-7Kr-2-6H7-8-5Z-1-X-8-1-qK7-(JaK7-9-5-"
            Case 34
                s = "5-2K7-3-3K5J{->-]4-5K96-5-8-24-1-8K7-6-2-aK4-]6-17-6I1KX3-z-5K"
            Case 35
                ' Puzzle 35's literal is identical to puzzle 38's, three labels further down.
                ' GetMask0(35) and GetMask0(38) give equal strings.
                s = "9J1K3I8K5K2c5J9K{IkDhI14K6Jf<K4K2I7K8J5"
            Case 36
                s = "J7K5-4-6-18G7K4Ku1I6-7-4H5-5-6I133K4K7GW-2-2-8K1J"
            Case 37
                s = "K4-16iKh-9J7J2K{)KSI23H*I[Kv16K5J3J7-fK8w3-2K"
            Case 38
                ' Same text as Case 35, so GetMask0(38) = GetMask0(35). Editing either line alone
                ' makes the two numbers return different layouts.
                s = "9J1K3I8K5K2c5J9K{IkDhI14K6Jf<K4K2I7K8J5"
            Case 39
                s = "3K8Kr-5-tK9KzJ1K3OK16-3K1H7K3-24K1rK9JLK2KV-4-nK2K8"
            Case 40
                s = "lJ8K2K1ZKvKYK3K8J9-24-7K5-6K1-U-8J5K8KUK96K5YK1K9J["
            Case 41
                s = "-5K9K6J18-sJ23J19K3K5K1Jv-xJ8K2K7KsJaJ(-VJ7K4K5-"
            Case 42
                s = "K7-i-8-5SK19K8CTJ2-6-i-z-9-7JuC8K#K1!-9-q-2K"
            Case 43
                s = "5J4-3-8K3-2Ko9-1G7-rH3-c1<-9H)-7G7-U3K7-9K1-2-5J6"
            Case 44
                s = "K7-8-hQ2J5JmK2-9K6-21F17-$FS-9K9-1K<J8JS218-7-6K"
            Case 45
                s = "-9H2J2-1-4K7K5RK}K8-1K3-$-5-16-1K6-3KiK1sK8K5-8-6J7H9-"
            Case 46
                s = "2-cK3-5K6Kw8-7gH9K3IgJ3-5JlI2K6Hg4-V2K6K9-5K[-3"
            Case 47
                s = "J5K8-7IO15J5K19-Y-8JlK24-9-qKiJ4-19-uK7J+.I5-7K4J"
            Case 48
                s = "798H6K14-5K>Ix-3-6-1J5-17HS-8J3-2-8-qI24K5-23K9Hd5"
            Case 49
                s = "J7-uKjK2J6UJ1-4-2I3-14-TJM-o-9G5-8J2QJ6KlK24-5J"
            Case 50
                s = "1K3-4INK14H8-9h1K2K8I1R-t4I7K6KWv-7H!K18I5-2K3"
            Case 51
                s = "K7-X-4-4I6K98X1K7K<Kb-3-jK6K[-1-WK24K1JsUK7K2-8X-sI"
            Case 52
                s = "4-7Kv-1-5-7-SJXY2-7K8J9K79-5-3-1K6J5K8K6-97b1JO-1-4-7-aK8-6"
            Case 53
                s = "J7Jc-7K!J!Km17-3-7I8-uHT-9I6-2-gSK97J98K2-$J7J"
            Case 54
                s = "-5O-1fH3-8J4-9M3K7-8FM7-T8F2-7K7m4-2J5-1H8Z-w5-"
            Case 55
                s = "-8K6d13K3-5J21J9HT8fHd-iH6QZH8JrJ7-9KVv1K4-"
            Case 56
                s = "K5J1J+LK7-4J1K8-k-4H9F8H8-U-9K2J3-4KQ}J3J8K"
            Case 57
                s = "-1I7-8K6K1LIM-3K9-4K3G7-2G8K9-5K5-zI4XK1K1-7I9-"
            Case 58
                s = "3KZG8-5-dI97-k-7-4-6-RKUJ!K19-4-7-6-h-SI97-8-6G{K8"
            Case 59
                s = "9-7iH8I2-55c8KQKgH3Ka-nK3HbKRK+d8-9I3H7W-6"
            Case 60
                s = "-4-(-7J3-2G1I8-5J79h1YF8LYW9K5-3I8G2-4J8-v-2-"
            Case 61
                s = "{5K6I8zJ6JQ2J,-4J9-OK7-2Kl-1J6-*Jo5J9J5SI8KP1"
            Case 62
                s = "7K{h4-5-2H<-4RI2K1G7-5-3-8G8K9IX1-gH8-6-2WgK4"
            Case 63
                s = "K1xK3-9J6K8-4N-8-1-6K4-=IU2-7b-1Kq-2-$-8-5-96K6K7J1-1-3-uK"
            Case 64
                s = "K2-6-jJ6K5-3-5I1J1JPK5-7H9-2KlJ3J6I4-2-1K6J98-4-3K"
            Case 65
                s = "Gv3K8GT-2-17-4-6-12G1-7-2G98-5-4-T-7-MG1K<2G"
            Case 66
                s = "!-2-7-kB8sZJ6-8-2-1-1F9-9-4-6-7J9zQBV-9-1-r"
            Case 67
                s = "4GVK7i-2-6E4J9m4Kva-<gK2c1J7E5-8-7PKUG8"
            Case 68
                s = "Ju-nJ3-}4K7-+jJ9K3-1H6J9H9-7K2JY}-3K}3-6JL->J"
            Case 69
                s = "-S17G2K4-3H6-7-9-L7J6H2H1J]7-3-6-1H5-8K3GVY-"
            Case 70
                s = "-#-1K5K3Jx-4H4-19K6K8-dK15-qKS-1K6KM-4H7-nJ8K9K2-i-"
            Case 71
                s = "-L[K6-8I9-2-7-TK14G4T1J9-8J17MGXKl-2-4-1I5-1KUe-"
            Case 72
                s = "7-3K19K*->J1K9m-N-6KdK9-f-3-2-t-7KkI17-T6K9JN-m5-oK7-3"
            Case 73
                s = "lJSIUIMJ[TJ1K6-O-6H9-P-8K6JR17J9-5J98K9-*JV"
            Case 74
                s = "-7JOJ4-9Jh3K1uJ5-9-3-21J>-aJS-1-6-5JW1Ko2J5-3JVJ9-"
            Case 75
                s = "-yJhKv-LK1J1K4-,-19-6I9-5-8-1I2-16-e-7K3J2K79-18KjJ>-"
            Case 76
                s = "-1K9J8K2K14-y-97K6Kh3Ho-4J8-XHx1K5K23-e-19K5K2J4K8-"
            Case 77
                s = "-7K8aJ3K}I4-3K8h-6K79K1J4-5J2K16K7-g7K3-9I}K1J9.K8-"
            Case 78
                s = "-9-#J5-e7GQ-5-6-7=J8I24J(-8K2J9Y-9-8-ZG9l-4Jx-3-"
            Case 79
                s = "-1J4K98-5-}I3K1-u4-9J1K8-zJ13-6K4J5-4N-5K9IO-7-vK3J1-"
            Case 80
                s = "2KwJ5SJ2G3-6-]4-9K7UJ1-2-9J3PK1-+8-4-9G8Jc7JTK1"
            Case 81
                s = "4K6-8H.J6fu-RH4-23-lK3J1Kn-w-2H14-5USJvH3-7K8"
            Case 82
                s = "Ig3-7I9-6Hy-Y-4K2-3-6->Qb]2-2-8-9K3-T-)H9-2I2-4QI"
            Case 83
                s = "9K7-8-6Kk-9-7-4K8Kq-97-9-(J18-4-9-lJt-1-88-19K4K3-7-1-#K4KNK1"
            Case 84
                s = "9-j-2K8KcK5V-8KlZJyI1SK19-k5IZJ96mK1-7WK16H97-3-2"
            Case 85
                ' Each literal sits on one source line. If a long literal is ever split, the
                ' pieces must be joined with & across the lines. The joined text must then equal
                ' the original character for character, or puzzle 84's layout changes.
                s = "-9K8K7K7-9-R-88-NJ9l-9-5-6-2-1-6-8-3-5-8-2-7-1sJz-S-R-6-5K2K3J6"
            Case 86
                s = "I3I{8K5-3-2K7J96K1-9H5-1-4-6H8-7KZJ7K1-6-8KV5I5I"
            Case 87
                s = "2K3Fw-2aK15K6J1K5I2K2J9K4I3K7J6KVK7S-+F9K5"
            Case 88
                s = "-8H9JY-[K2F5K6YiJ5H1JW9xK5F1K16-TJ4H6-"
            Case 89
                s = "J1K5-2-7-2H1I8H96Jg5-7J4-u4JNH8I3H6-4-2-8K1J"
            Case 90
                s = "-2-3-8-9J5J1K8-{-.-SK+3K9J7-5J7K2fKs-P-13-8K1J2J3-4-2-1-"
            Case 91
                s = "7J24-8-9-4-$J6-3-7-12-1K5I2-4H9-3I9K7-<-4-3-9JX-5-8-3-(J6"
            Case 92
                s = "5-8vH}J8c3K1J7I8K7-V8H124-5K7I5J8K99qJmH5R-4"
            Case 93
                s = "8qJ9xI6I9F15Kp3K9-9-b8-6-2K197KgF3I8It5J]4"
            Case 94
                s = "C5-f1-3-7-4J5-9Ks-SK4F7KW-96K1-8J9-5-3-9h-4C"
            Case 95
                s = "-1JNK4J5K12G=J4-2J]K7-4KhJ8-4J98G13K7J4K.J2-"
            Case 96
                s = "pKdI4J1K21-5K8K6H3-7K1H5K7-9H9K1K6-44K6J8IeKX"
            Case 97
                s = "-1K4-t3Kv-T8aF9I2-7J2-[9-6J7-3I4F6qL-YK<9-6K2-"
            Case 98
                s = "-6G5K7O-16Kh1K4-9-3K9-wJ6J5J*-1K3-6-8K1TKw-c9K3G4-"
            Case 99
                s = "K1-6J5-7-5f1K6J8J2-4KyK{-S-p-(KPK4-8J2J4K9+4-5-4J3-8K"
            Case 100
                s = "J+-6K1TvI[-j-}-7KM8-nPS-18>k-V9K2-[-L-aIUP8K9-*J"
            Case 101
                s = "19I3KpKXY-7F!K5J2H1H1J4KXF7-Y97KRK7Ik"
            Case 102
                s = "-6-8K4-LI1-7!-1F1K#J8F7JvK4F3-h3-1I66-8K5-2-"
            Case 103
                s = "-6-1-2-3I6-5JRHuKf-16K5F2K.-vKdH15J7-9I8-3-4-9-"
            Case 104
                s = "7I13J*K7-9K3-*-7-qK7-8s-6F1-1k-9K.-8-R-6K6-1KmJ15I3"
            Case 105
                s = "-8H3-4K+3K9-U-9-LK21-8-k-8K4-6K7-4H9K1f-8xI5d1K5F6"
            Case 106
                s = "JcK7K5KPKuKl-P-1-7J3K5-2J9-4K4J7-2-<-14K}KvK3K6KiJ"
            Case 107
                s = "-5J6P)-[I5-3-8K6H96-4IS[9I1-hH7K9-6-4IT-9nMJ1-"
            Case 108
                s = "2J1G1[-vJ)-4-21J2a-5-3F4-5-798Jn-4-tJ)-T2G2J8"
            Case 109
                s = "7-f-R-6-gJ*K6H7K7K8K9I5fI2K6K3K3H5K96JZ-2-[-g-3"
            Case 110
                ' For any i from 1 to 300 the returned Object holds a String, so a caller's TypeOf
                ' result Is String test succeeds. For any other i the result is Nothing, and the
                ' same TypeOf test gives False.
                s = "4-98LI5J1J3Jr-8J8b-RJ5J8J23-9*J1-<J6J2J4IjV-2"
            Case 111
                s = "-6K7K2K8K5K9-2FU3-Y9-8O4-7-5-1{9-3O-k9F1-5K8K3K7K9K6-"
            Case 112
                s = "13-5F6K3I8NI9K1-7-kf-h-Y-7V4-1-8K5I7oI1K4F6-<"
            Case 113
                s = "-2-9-7-4J4-5-3K7K8SK9Kw-*JuJNJU-gK6Kn1K4K9-8-6J7-4-3-8-"
            Case 114
                s = "I7nK6-9IS-2-4K7-]Jg-6K1#-4TK5-yJ12-7K8-9-XI8-2Kf2I"
            Case 115
                s = "3-#-1KzGU6-7KQ(KWJnD<JiK8S6K5-217GTK3-79-4"
            Case 116
                s = "HS2-79-2H5-2KqJ6eK1yK7J8K8QK9MJ{K7-4H7-R-<3H"
            Case 117
                s = "-2-dqK9z-+5G5I4K8H8X1->bH5K8I6G8g-P4K1P8-5-"
            Case 118
                s = "5J4-1-2JqJ9K+.-3KlH3-{Jx-8HsK8-wfK1JiJ4-5-6J8"
            Case 119
                s = "5-8-1V4K7H9K!J5-3-QnK6K5H8K8Ko}-8-9J13K6H5K15e-6-9"
            Case 120
                s = "JMIR4K9[Ie-3-24-6K5K8-RJ!-5K3K1-w-7-24Ie7K5PI98J"
            Case 121
                s = "-wH5K6K1KSKtK}-9w)H5J8Hb9U-21KtK88K9K4K7H23-"
            Case 122
                s = "-t4I2f-17I8H9I6-1-nYK798KXR-5-8I9H5IV-1=I1e-"
            Case 123
                s = "XI7YJ9H14-2-3-5-23J.Jv-1-$JiJP-1-4-8-,H6J#4I15"
            Case 124
                s = "2KwK3J3J7K5-9-qI1J9rKVb218K2YJ5I$-2-1K1J4J8K{K3"
            Case 125
                s = "1J6J4-4I6K9-8-zJ5-9*J7y-L1-v8JX4-5Jv-5-8K5I2-4J8J6"
            Case 126
                s = "-6K4-17I7K6KY7pILJuJ8-3-5-9J98JTI5dOK1K7Ie-6K5-"
            Case 127
                s = "-T4-OJ7-u12-3K2I6ZH1I7-2-3I8H5mI4K4-15U-8JQ-8n-"
            Case 128
                s = "-7K4-1J6K21-5Y4-5-7J9K<HOJ,HUK7J3-5-21L-YK7J1-7K4-"
            Case 129
                s = "-5-3-2-7Fp-4K6K8-5J]-7S-fJ15-1<-SJ5-4K7K1-[F1-2-8-6-"
            Case 130
                s = "K$J7-12K7Ka-4-5-1Kv-7K3K5K1J7K5K9K3-ZK8-9-5-TK2K19-7JcK"
            Case 131
                s = "I3K6K9-1-4K7-1-7IRSJ9-1-7}-1i-1-5JOcI3-4-7K8-5-2K5K7I"
            Case 132
                s = "-9WK7K8H6-17KLJ4KYP5H4-6H6VgK1JSK>-5H2K7K2U-"
            Case 133
                s = "e-9-6-2-97K1e6H7JV3G4-5H3-6G]1J9H2d6Kg-9-4-1->"
            Case 134
                s = "I2K!J1J2K6J4-3-12-8Kt9t9Je5m4K6-12-9-2J6K5J8J21K7I"
            Case 135
                s = "-1B4-t96d5-21W-2-)-4H1-9H1-y-5-9u2-7QYx-3B2-"
            Case 136
                s = "7J3H4PKtK8-.I8-3-2-.Kw-6-]Kk-9-4-3I(-3KrK1}H4J7"
            Case 137
                s = "-2d1-3-l1-6iD6-123GeK9-2KTG9*-3D2T-c9-2-c13-"
            Case 138
                s = "-!-3J<-3-1-5-2J4-8-1J8-4Kn6K7-9K]3K2-6J2-3-5J5-7-9-3-13J6-Z-"
            Case 139
                s = "K6KO5-SKl-1-1K4I9>K4-9J8-3-1-6J2-6Ke8I4K7-9-21K$-5eK6K"
            Case 140
                ' Puzzle 140 opens a run of 21 literals, 140 through 160. That run appears again,
                ' in the same order, as puzzles 280 through 300. For every i from 140 to 160,
                ' GetMask0(i) and GetMask0(i + 140) return equal strings; for example, 140 and 280
                ' both give this literal.
                s = "K6J8J7-6-9-1-#HdK15-NK4F3KO-TK15H)-9-7-1-3J3J9K"
            Case 141
                s = "-yJPI9-6J18K4KqKj-13K9F7K18-MKiK8K16J5-9I97JZ-"
            Case 142
                s = "-zJUI1-8JhK4K{KO-XK8F7Kt-=K24K5KUJ2-1I=J17-"
            Case 143
                s = "c-8JX[-2-jI2K9K[HR-9K5-4K7-)H13K1K8I13-8-h24J7-,"
            Case 144
                s = "Kg-4-6-3-t9-4J2HX7K4-1-#-8K2K9-j-9-6K196H1J4-<9-3-7-5-98K"
            Case 145
                s = "-Z1-9K8K9k3I7-4F4J2VDg6J9F5-2Iw23K2K9-u5-"
            Case 146
                s = "I5-21-6-fH2I8-7J9-1K2-4K6-7K8-5K4-3J8-5I3HU-9-,-7I"
            Case 147
                s = "JpJh-6-4-3F8K7-YN-8I2J9I7-Sp-9K3F8-5-7-=J16J"
            Case 148
                s = "6-5J1Je-7LJ1-3-6-4-(-4J2Ix3I7J9-r-6-8-7-3J1P-uJ9J4-7"
            Case 149
                s = "1-9J3Jr-<9J3-6-9-7-}-8J5I1TI8J7-Y-9-5-1-2J7c-]J8J1-6"
            Case 150
                ' Worked example inside the repeated run: 150 + 140 = 290, and Case 290 holds
                ' exactly this literal. So GetMask0(150) = GetMask0(290) is True.
                s = "-5KZJ18K5-4-7KUKLKrK1-WJ2-8J79-5K12K19KqK4-5-1K}J97K1-"
            Case 151
                s = "-1K.JpK9-3-7KyKYK96K8-24J6-3Jz-1KiKxKuK5-4-8KoJ21K5-"
            Case 152
                s = "-SJwI5-6J<K1KvKw-kK8F3KV-PK24K5KQJ4-1I19JZ-"
            Case 153
                s = "2-1J9J[-b3J5-3-9-7-U-4J2I1#I4J6-97-1-9-4-6Ju7-15J3J4-2"
            Case 154
                s = "K8KjJ1->K8-5-PK6-19J3-21K4-5-8-7Kt-1J{-3Kt-8-5KY-2JaK1K"
            Case 155
                s = "2-5J9-3-1-9-2-4-9K7-8K6KW-gA-$-tK7K4-3K1-8-2-7-6-6-2J3-9"
            Case 156
                s = "13J2K9IY-3-NvJ1J7-1-5-fK4-6K)-8-2-1J5J7u3-6-iI8K2Jg"
            Case 157
                s = "7-1J2Jh-w4J9-2-6-5-U-8J2Ic9I1J3-<-4-7-5-3J8q-jJ9J7-2"
            Case 158
                s = "-UJeI1-8J}K3KtK,-<K5F4K18-qKUK1K98J4-2I}Jj-"
            Case 159
                s = "Ks-9-7-7-#3-1J9HW5K9-8-d-2K5K6-*-6-1K5VH1J9-1t-2-1-7-jK"
            Case 160
                ' Puzzle 160 is the end of the run that Cases 280 to 300 repeat. Case 300 is the
                ' last label, so the pattern i + 140 stops here. Case 161 has no partner at 301,
                ' because 301 falls outside the Select Case and returns Nothing.
                s = "1-t-m-9K23-)J3J4K24J5-WK6H9Ki-1J>K8J7Jc-{K7-15-24-8"
            Case 161
                s = "24I1-3-t5J]3K17K2I8-9TJ8-6-2J2a-5I5K)K<9J1i-7-6IZ"
            Case 162
                s = "nI7-2-d8JQ8KRK9I2-8cJ5-3-1J<5-4I8KqK7,J1*-7-6I19"
            Case 163
                s = "4-6J3J18-L7J7-9-4-1-(-2J9Iw9I2J6-y-8-5-2-3J5W-MJ3J8-7"
            Case 164
                s = "8-4J1JQ-8kJ6-2-3-9-v-8J4I1lI7J4-i-5-9-8-1J8V-kJ9J2-7"
            Case 165
                s = "4J8KTO-4J6J96-<I4-6-<-6K8-4K9-y-9-1Ih-UJ2J8-7X3K5J1"
            Case 166
                s = "6-4J7J12-8zJ7-3-6-1-=-4J7Il8I3J9-h-2-7-1-3J5P-18J3J5-7"
            Case 167
                s = "3J5K6e6-2J7Ja-19I6-1-<-1K6-7K3-P-8-5I<-}J5J6-f{K4J7"
            Case 168
                s = "O3K4K6-l6K}-1J8-3G5U9I8-2I1f7G1-2J7-UK8L-9K7K1S"
            Case 169
                s = "K2KlJ6-xK4-5-fK6-13J7-kK4-1-2-3KN-8J!-1Kp-3-9Kj-8JqK9K"
            Case 170
                s = "JxJn-7-6-1F3K4-7X5-8I6J3I8-cP-5K8F4-3-6-OJ14J"
            Case 171
                s = "KL-[K5-6J19H17F}3-mFY-S7FTHXJ8-1K>-19K"
            Case 172
                s = "MI3-4-T4J]9KTK1I2-1rJ2-7-9J7b-3I9KpKS8J7n-7-3Iu"
            Case 173
                s = "9-6J7J15-9aJ4-1-6-9-M-4J8IO1I7J9-13-9-5-8-2Jd1-=J7J1-6"
            Case 174
                s = "6J4K21S-1J8J]-LI4-5-19-5K2-8K3-17-3-8Ii-xJ8J1-c}K8J7"
            Case 175
                s = "K7KQJ1-dK3-9-MK4-yJ2-wK8-5-6-4Ko-4Jj-6K(-9-7Kp-8JVK6K"
            Case 176
                s = "ZI5-1-1mJ979KsK2I5-#3J1-2-8JW7-6I4KvK215Jf6-7-9I14"
            Case 177
                s = "K4KpJ2-wK6-7-12K9-]J5-*K8-1-3-9Ky-9J55-8K97-2-9KZ-3JsK4K"
            Case 178
                s = "-3M7H9J1c7-7-5-9K1-17J5-MJ5JZ-4Jv-8K9-2-3-xWJ1HV24-"
            Case 179
                s = "K24-9-5-3-w5-6J5HW5K9-6-N-7K1K6-{-2-4Kl2H4J1-6O-3-6-7-RK"
            Case 180
                s = "H5er-1-3K2-8JZ1J8-19Jy-7J6-ZJt-5J9tJ8-4K5-7-9>SH"
            Case 181
                s = "K8KUJ5-eK7-9-17K8-44J3-gK8-2-1-4KL-7J(-4Kp-9-1K}-6JuK3K"
            Case 182
                s = "4-6J8JN-8nJ9-6-7-2-L-8J7IM1I8J4-,-6-4-9-1JN1-qJ5J4-9"
            Case 183
                s = "-PaH6J24W-4-7-5K9-14J5-RJ5J13-5J96-7K1-4-9-v(J2H9u5-"
            Case 184
                s = "K1KrJ6-mK1-8-jK9-SJ9-xK1-8-7-3KV-2Jd-6K13-2-9Kz-8J23K5K"
            Case 185
                s = "-3KNJ<K6-3-5KOK!K=K1-zJ4-8J17-6K23KcK{K5-8-4KvJ15K8-"
            Case 186
                s = "6-4J1J.-u3J3-7-4-2-T-6J1I8wI8J3-f-1-9-6-7J9R-(J8J9-6"
            Case 187
                s = "6-5J4J$-7nJ2-3-1-8-j-7J6I+6I7J2-X-5-9-4-2JY8-vJ7J8-1"
            Case 188
                s = "3-6J7J<-X4J4-6-5-3->-4J8IM8I2J7-Y-5-3-6-1J1h-97J9J5-2"
            Case 189
                s = "6-gK9J8-9K4-7-2-8-7-6J4-198KnH23K2V-6J3-7-4-9-9-6K2-1J8K12-4"
            Case 190
                s = "-ewH9J6l4-7-2-9K8-nJ2-18J2J,-2Jr-1K3-4-2-4T6J1H<b-"
            Case 191
                s = "J2-1]-gJ8-4-2-qK7KR-8-s-7D9-z-3-uK8KY-5-4-1Jy-9l-2J"
            Case 192
                s = "7-5J1J96-S7J1-5-9-8-16-2J4Ib6I4J7-P-7-8-1-3J196-NJ3J4-1"
            Case 193
                s = "K8KwJ5-oK3-4-12K5-(J8-24K9-3-6-5Kc-7J12-7Kf-5-8K,-2JdK6K"
            Case 194
                s = "J2-1d-#J5-6-7-18K9Km-3-M-4D3-o-7-=K2Kq-9-3-7JY-9j-8J"
            Case 195
                s = "-8Z-6K3KO97I5-1F9Jl4Dp1J8F4-6IWPK7K5-}1-"
            Case 196
                s = "7-6J2J(-7QJ1-9-2-6-r-8J3I7TI5J6-<-7-1-8-9J8X-ZJ2J7-1"
            Case 197
                s = "5-2J8J>-5QJ9-4-8-5-s-3J7I]6I2J7-)-3-9-1-6J9<-21J1J5-4"
            Case 198
                s = "4-1I97JoJkN-9J8J1J5L-$-d-o6J9J9J7-OZJeJWI5-9"
            Case 199
                s = "K9-3LK#-4-5Ij-9-1K{K8-2-7-6H1-2-3-6KnK2-1-vI9-7-bK8r-7K"
            Case 200
                s = "-b12H9Jwe-6-8-9K5-UJ8-NJ8J!-1J>-6K5-1-7-g!J2H6L8-"
            Case 201
                s = "-23JjI3-6J)K1KXK[-jK4F5KP-13K,K8KxJ6-7I[Jv-"
            Case 202
                s = "4-5J2J17-8PJ2-7-9-6-z-1J9In6I8J7-M-5-2-3-7JW1-sJ2J3-4"
            Case 203
                s = "KM-fJm9J3-6J8K2bJ3K]Kw-$K*K9J7RK4J6-7J6nJq-14K"
            Case 204
                s = "J8-9h-PJ1-4-7-UK9K*-7-q-2D6-h-4-79K6KV-1-3-1J(-7b-8J"
            Case 205
                s = "iJ1K9Ib-3-1M7J8J9-8-3-yK6-7K[-2-5-1J6Jd}-5-}I2K1Jc"
            Case 206
                s = "K!-sJy-9K6-8-5J}dK9-3K1-5K4K7-6K1-2Kg24J7-6-9K6-*Jt-aK"
            Case 207
                s = "iHYKt-$K2F6KZ-lK7F8Kn-12K4F2K24-XK96H["
            Case 208
                s = "mJ3-Y17KPK3I1-6J2Je3Ja-pJu1J5J3-6I6K!KNP-5Ju"
            Case 209
                s = "4-2J8J[-b3J3-6-2-4-n-4J2IN9I7J1-)-6-3-4-1Jm1-dJ8J6-3"
            Case 210
                ' The labels are distinct whole numbers, so moving this Case block elsewhere in
                ' the Select Case would not change any result. Changing the number on its label
                ' would change results, because that moves the layout to another puzzle number.
                s = "-eiH5J6Y3-9-4-2K7-79J2-15J2J98-3Jj-4K1-9-2->OJ9H7k3-"
            Case 211
                s = "Ky-2-4-2-9[-3J8HM6K2-3-=-3K1K7-15-7-8KW4H3J5-]6-7-9-1-jK"
            Case 212
                s = "-3KOJZK1-8-6K$KNK96K5-aJ9-2J<-6K{KYKqK9-3-5K+JyK5-"
            Case 213
                s = "-7c1H6JT[-2-9-8K1-18J3-44J5Jt-3J21-2K4-7-9-5f1J3H9M4-"
            Case 214
                s = "K9-1*KR-4-6I[-2-3K15K8-2-4-3H9-2-8-4KTK5-3-16I7-5-aK3P-7K"
            Case 215
                s = "pI4-5-9hJ7SK.K6I1-<3J8-6-7JX5-4I7KLK6kJ8S-9-4I21"
            Case 216
                s = "KV-+Jl9J2-8J3Kb2J9K16Kk-SKtK2J8SK8J7-1J6PJ=-23K"
            Case 217
                s = "7F}K3-8K6KV1sJ4-1-9-3K1H2K8-2-7-9J9tmK1K8-2KcF7"
            Case 218
                s = "K,-17J+-2K3-4-6J{PK5-8K3-4K6K2-8K2-4KomJ3-4-7K1-LJS->K"
            Case 219
                s = "1-6J2Jm-7{J9-1-4-8-Q-6J7Iw5I8J2-16-3-9-6-5J1T-rJ5J7-2"
            Case 220
                s = "6-nK8J2-3K4-7-4-8-5-6J9-k7K17HUK6d-2J8-6-4-1-3-2K8-4J1KM-8"
            Case 221
                s = "1-5J6Jt-h1J3-8-6-5-24-1J3I9VI1J8-v-5-3-1-7J1u-24J2J3-8"
            Case 222
                s = "Kk-XK7-3JoHeFt1-22Fq-9ZF97H#J3-9Ke-sK"
            Case 223
                s = "8K4-7JkH!-2K6-5J5-23J8K7J6K3J<-5J9-8K1-13HtJ5-6K3"
            Case 224
                s = "KT-6-8-4-1y-2J6HQ7K9-5-18-3K4K5-98-3-1Kb2H9J4-n8-3-1-6-NK"
            Case 225
                s = "4-6J3J98-T7J3-2-6-8-M-1J7I7nI5J4-Q-4-3-1-9JL7-cJ3J5-8"
            Case 226
                s = "$J2-1c7K19K8I3-5J4JU5JL-eJk7J3J7-4I5K19K7Q8-2Jc"
            Case 227
                s = "J4H3Jk-2Kc-2-{7-8IlI7-3IvI8-4O-3-79K7-!J3H1J"
            Case 228
                s = "3J7K96l-2J4J+-hI4-9-17-7K6-1K8-21-8-6I97-$J6J3-8m5K2J9"
            Case 229
                s = "9K7uK4HYJ7hK6K79-6-14-WF16-S-2-98K6Km2J98H2K1UK5"
            Case 230
                s = "6-5J4Jy-1ZJ1-7-2-6-j-1J3Ik9I6J8-97-8-2-5-1J7a-(J1J9-2"
            Case 231
                s = "-!WH3J21!-6-5-9K8-PJ5-qJ9J18-5JN-6K4-3-1-15XJ4H7u5-"
            Case 232
                s = "-1-2-7-9-8F4K5-9-1JY-5-#K9K3K7Kk-1-SJ4-2-7K9F8-8-3-1-6-"
            Case 233
                s = "8-3J7J!-L6J5-3-1-8-U-5J7I4WI4J2-=-2-6-7-3Jw5-24J1J8-7"
            Case 234
                s = "2-5J7J!-1xJ6-2-5-3-i-9J1I1yI1J8-M-7-8-4-5J6n-[J9J1-2"
            Case 235
                ' If a Case label that already exists were added a second time, Select Case would
                ' run only the first matching branch. The later literal would then never be
                ' returned. Keeping each number in exactly one Case is what makes each puzzle's
                ' layout come from one place.
                s = "9FOK2-7K4Kv5eJ8-4-5-3K4H8K6-1-9-7JV215K4K3-6KxF9"
            Case 236
                s = "3-<K1J6-4K8-3-9-3-1-5J2-8nKyH(K9o-4J5-1-2-4-2-4K8-1J3Kt-9"
            Case 237
                s = "7-9J3J$-p1J5-8-7-9-k-4J2I1>I7J8-S-9-3-1-8J7u-!J5J2-6"
            Case 238
                s = "K9KSJ6-xK5-8-SK1-oJ5-<K4-6-9-3K(-7J23-8Kx-5-2K16-9JbK8K"
            Case 239
                s = "-c=H1JSP-3-2-8K5-.J2-uJ2JU-4J]-7K5-4-3-1]6J7H97o-"
            Case 240
                s = "3-9J7J17-6LJ8-4-7-9-24-3J1I8jI6J9-j-5-7-3-6J4P-[J2J1-9"
            Case 241
                s = "7J9K4M3-8J1JL-79I1-4-i-2K9-1K8-*-7-2IV-uJ4J2-7{2K8J6"
            Case 242
                s = "-8-6Kz-6J4-3-gJ8HMK4-3H6H4-9KgH1J79-3-5J8-hK8-6-"
            Case 243
                s = "-3J4-8-7-p-9Kn-8Kt-eJyI17J,InJo-24K8-SK9-12-7-9-8J5-"
            Case 244
                s = "9-8J7J23-6mJ7-2-8-4-+-4J9IR1I6J9-g-8-5-2-3J9q-18J5J2-7"
            Case 245
                s = "4-7J6J19-U2J6-8-5-4-n-7J1IQ8I7J9-r-4-5-2-3J214-.J5J4-9"
            Case 246
                s = "HzO3-4-9K6-2JY9J6-YJ55-3J7-19J.-4J{3J4-1K8-6-N3LH"
            Case 247
                s = "-LdH7J#14-1-9-2K3-+J7-nJ3JL-2Ju-2K1-7-6-1c5J2H2S5-"
            Case 248
                s = "7-4J5J+-7SJ2-6-1-7-13-2J8Iw5I9J4-L-7-3-8-1J9c-(J8J6-7"
            Case 249
                s = "K{-hJ18-2K9-2-3Jg44K7-1K3-7K6K4-6K3-9K21UJ9-5-5K1-xJ>-*K"
            Case 250
                s = "4-1J3JO-T1J6-1-9-5-t-2J9Ib6I4J7-s-3-8-4-2Jb1-uJ7J5-4"
            Case 251
                s = "K8-k2K19-3-7Il-8-4K24K9-8-1-7H3-3-9-1KpK4-2-VI4-8-PKX7-5K"
            Case 252
                s = "9-1J8Ja-1xJ6-5-2-4-17-9J2I7kI5J4-V-1-3-9-6Jx4-=J2J4-8"
            Case 253
                s = "K8-4QKU-2-7Ih-6-8K,K7-2-5-1H8-2-6-9KYK9-1-TI9-8-xKU5-4K"
            Case 254
                s = "K9-m7Ku-1-7Ij-9-2K21K3-4-8-7H2-4-5-7KUK1-8-TI5-3-fKU2-8K"
            Case 255
                s = "3-6J5Jd-g3J1-3-9-6-18-4J2I9uI6J5-$-3-8-2-7J9w-*J2J1-9"
            Case 256
                s = "Kn-3-4-2-{6-5J3H798K4-9-o-1K2K5-U-5-7KN4H2J3-b9-8-9-6-24K"
            Case 257
                s = "-7J1-2-5-16-8KR-8KS-18JbI=JyI17JM-PK1-$K5-Z-7-1-2J9-"
            Case 258
                s = "4-1J3J[-124J6-3-4-9-r-7J1Iv1I1J5-O-3-2-6-7Jo7-iJ5J2-9"
            Case 259
                s = "K8KMJ6-*K5-1-MK7-88J9-NK7-2-8-3Kn-6J17-4Ko-3-2KX-8J17K9K"
            Case 260
                s = "-9c8H6J7}4-7-4-2K5-19J6-UJ4Jz-3Jm-5K8-4-9-18qJ5Hoy-"
            Case 261
                s = "9J2KjV-6J8Ja-nI8-9-y-1K2-4K9-v-7-2I24-)J8J1-NbK6J3"
            Case 262
                s = "3-7J2Js-#3J2-7-6-8-l-1J9I6nI9J3-g-5-8-1-7J}4-gJ8J9-4"
            Case 263
                s = "3J4J6-6K2K4-1K6-7Km-5J6-4Kv-RK2-3J5-97K5-2K3-8K3K7-6J9J1"
            Case 264
                s = "1J6J9-8K2K1-7K5-4K33-7J5-6K$-pK6-4J1-#K7-8K5-9K4K8-8J3J2"
            Case 265
                s = "1-2J8Ja-8hJ7-4-3-5-21-7J8IS6I3J8-v-2-6-4-7J9l-QJ5J9-2"
            Case 266
                s = "-98J17I1-9JYK5K}K=-$K3F6Kk-fKpK4K19J7-1I[Js-"
            Case 267
                s = "4-(K3J2-1K7-8-3-9-4-1J6-w5KTHNK4X-1J6-8-2-9-1-5K6-7J2K96-3"
            Case 268
                s = "7-3J6Jp-+4J9-3-2-5-p-1J8I8VI8J9-b-3-4-8-7J9L-$J6J5-2"
            Case 269
                s = "-1K=JMK7-8-9K}KyK$K9-lJ1-3J=-4KMK24KsK5-8-4K{JgK4-"
            Case 270
                s = "3-gK6J2-7K5-4-6-5-2-1J6-8dK18HnK9T-4J4-2-5-6-9-8K6-3J2K{-7"
            Case 271
                s = "Hl!4-9-2K3-5Je1J7-WJi-5J6-21J>-8J8YJ9-9K6-3-1oRH"
            Case 272
                s = "H8lb-8-9K1-3Jt2J2-98JQ-6J9-]J24-5J1SJ7-3K1-6-5b98H"
            Case 273
                s = "15I9-2-7OJQ3K15K4I6-5QJ4-2-6JW9-7I9KoKR4JW6-7-3Ij"
            Case 274
                s = "WJ7K1IX-8-5Y6J3J7-5-2-*K2-6Kh-3-1-9J2J+k-1-ZI8K7J}"
            Case 275
                s = "F}K5K4J3-.-6JPK4-7-8J1-2J1-8-6KiJ4-]-5J7K4KyF"
            Case 276
                s = "K9KyJ4-12K8-7-$K5-66J9-#K8-4-3-7Kg-7J98-7KM-4-9K15-3JkK7K"
            Case 277
                s = "4-3J7J19-8>J7-3-6-2-!-6J8IY5I5J8-Y-3-9-2-6Jt3-fJ5J2-3"
            Case 278
                s = "-gJeI5-8JMK4K,K24-96K3F7K98-gK]K1K.J6-3ITJ21-"
            Case 279
                s = "4K6-9JVH14-6K7-3J4-16J5K2J9K8Jh-3J8-4K7-.HMJ5-7K9"
            Case 280
                ' Puzzle 280 starts the copy of the 140 to 160 run. This literal equals Case
                ' 140's, and each label below it equals the label 140 lower, down to 300. Editing
                ' a line in either run changes only that one puzzle number.
                s = "K6J8J7-6-9-1-#HdK15-NK4F3KO-TK15H)-9-7-1-3J3J9K"
            Case 281
                s = "-yJPI9-6J18K4KqKj-13K9F7K18-MKiK8K16J5-9I97JZ-"
            Case 282
                s = "-zJUI1-8JhK4K{KO-XK8F7Kt-=K24K5KUJ2-1I=J17-"
            Case 283
                s = "c-8JX[-2-jI2K9K[HR-9K5-4K7-)H13K1K8I13-8-h24J7-,"
            Case 284
                s = "Kg-4-6-3-t9-4J2HX7K4-1-#-8K2K9-j-9-6K196H1J4-<9-3-7-5-98K"
            Case 285
                s = "-Z1-9K8K9k3I7-4F4J2VDg6J9F5-2Iw23K2K9-u5-"
            Case 286
                s = "I5-21-6-fH2I8-7J9-1K2-4K6-7K8-5K4-3J8-5I3HU-9-,-7I"
            Case 287
                s = "JpJh-6-4-3F8K7-YN-8I2J9I7-Sp-9K3F8-5-7-=J16J"
            Case 288
                s = "6-5J1Je-7LJ1-3-6-4-(-4J2Ix3I7J9-r-6-8-7-3J1P-uJ9J4-7"
            Case 289
                s = "1-9J3Jr-<9J3-6-9-7-}-8J5I1TI8J7-Y-9-5-1-2J7c-]J8J1-6"
            Case 290
                ' Case 290 holds the same text as Case 150. Together with 140/280 and 160/300, it
                ' shows the run lines up label by label, not just in part.
                s = "-5KZJ18K5-4-7KUKLKrK1-WJ2-8J79-5K12K19KqK4-5-1K}J97K1-"
            Case 291
                s = "-1K.JpK9-3-7KyKYK96K8-24J6-3Jz-1KiKxKuK5-4-8KoJ21K5-"
            Case 292
                s = "-SJwI5-6J<K1KvKw-kK8F3KV-PK24K5KQJ4-1I19JZ-"
            Case 293
                s = "2-1J9J[-b3J5-3-9-7-U-4J2I1#I4J6-97-1-9-4-6Ju7-15J3J4-2"
            Case 294
                s = "K8KjJ1->K8-5-PK6-19J3-21K4-5-8-7Kt-1J{-3Kt-8-5KY-2JaK1K"
            Case 295
                s = "2-5J9-3-1-9-2-4-9K7-8K6KW-gA-$-tK7K4-3K1-8-2-7-6-6-2J3-9"
            Case 296
                s = "13J2K9IY-3-NvJ1J7-1-5-fK4-6K)-8-2-1J5J7u3-6-iI8K2Jg"
            Case 297
                s = "7-1J2Jh-w4J9-2-6-5-U-8J2Ic9I1J3-<-4-7-5-3J8q-jJ9J7-2"
            Case 298
                s = "-UJeI1-8J}K3KtK,-<K5F4K18-qKUK1K98J4-2I}Jj-"
            Case 299
                s = "Ks-9-7-7-#3-1J9HW5K9-8-d-2K5K6-*-6-1K5VH1J9-1t-2-1-7-jK"
            Case 300
                ' Case 300 is the highest label, and its literal equals Case 160's. A call such as
                ' GetMask0(301) matches no branch and returns Nothing. Adding puzzle 301 needs a
                ' new Case here, and the range given in the summary above has to change with it.
                s = "1-t-m-9K23-)J3J4K24J5-WK6H9Ki-1J>K8J7Jc-{K7-15-24-8"
        End Select

        ' Assigning to the function name sets the return value, and End Function then returns it.
        ' For 1 to 300 this is one of the literals above; otherwise it is the Nothing that s held
        ' from its declaration.
        GetMask0 = s
    End Function

End Class
