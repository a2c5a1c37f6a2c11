#Region "Imports"

Imports System
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports SuDoku.hssWinForms
Imports SuDoku.hss

#End Region

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " CODE FOR MASKS "

    ''' <summary>
    ''' Looks up the encoded starting grid for puzzle number i and hands it back unchanged, as a
    ''' String boxed in Object. Valid numbers run from 1 to 300 with no gaps, and each number is
    ''' used once. The function does no parsing and keeps no state, so the same i always yields the
    ''' same literal.
    ''' </summary>
    Private Function GetMask3(ByVal i As Integer) As Object

        ' s gets no starting value, so Visual Basic sets it to Nothing. When i matches no Case,
        ' Nothing is what the caller receives rather than an empty string or an error.
        Dim s As String

        ' Select Case compares i with each constant in turn and takes the first match. Every
        ' number from 1 to 300 appears exactly once, so reordering the cases would not change any
        ' result. There is no Case Else, so any other number falls straight through to the Return.
        Select Case i
            ' Each literal is returned exactly as written, so every character counts, including
            ' '-' and the punctuation marks, and editing one changes the grid that gets loaded.
            ' The trailing text on each case line is only a source label and never reaches the
            ' game. The literals differ in length: the one for case 59 is much shorter than the
            ' one for case 289. Code that reads them must not assume a fixed length.
            Case 1 'Master of Puzzles - February 2007  04
                s = "u-4I2I6J4J7-2H7-5-8-1-3-2-9-5-2-5-7-4H9-8J7J2I5I7-q"
            Case 2 'Good Housekeeping - July 2007 - Evil Sudoku  06
                s = "o-4K3H5JY5K6J8F16I9zI#F5J9Kf7J2H6K5-X"
            Case 3 'Evil Sudoku - February 2009 - Puzzles For Pleasure  09
                s = "J1yKM3LF4E96J5K2K5K8K7J,E5F5P11K9pJ"
            Case 4 'Evil Sudoku - August 2007 - Evil Sudoku  07
                s = "sAJ1J1Z-3Gv-3-v3-7Y-3-#G4-9gJ7AJP"
            Case 5 'Evil Sudoku - August 2009 - Evil Sudoku  06
                s = "J2E8K1,J7JcK8K6-1P-w-)-Y2-5K7KwJ2J8XK5E7J"
            Case 6 'Puzzles For Pleasure - December 2007 - Evil Sudoku  07
                s = "-6-5I7GjK9KN-1J8J2-6J2-9J2-7J4J2-zK5K13G7I1-3-"
            Case 7 'Evil Sudoku - July 2009 - Evil Sudoku  06
                s = "J4W-6K9H1-3J5I4I2J8-9J7-1E9I9J4-5H9K7-8aJ"
            Case 8 'New Sudoku - November 2011  08
                s = "J8K2H1J4-<4J1I1-4J3J9-3J2J5-6I5J7R-4J5H3K8J"
            Case 9 'Puzzles For Pleasure - April 2006 - Evil Sudoku  04
                s = "BU-=KsH1Q2K4KmI7I]K1K6P4HTKq-#B"
            Case 10 'Evil Sudoku - August 2009 - Evil Sudoku  09
                s = "J2J8GQ9H4-h-6KnJ2-15Jy-2J18K4-Z-8Hn4G8J2J"
            Case 11 'Puzzles For Pleasure - May 2007 - Evil Sudoku  05
                s = "J3KrI9-2I17HL-1-P7J9-7-5-8J2c-5-98HZI1-8ISK6J"
            Case 12 'New Sudoku - December 2011  06
                s = "J7KZ-5J6I6-4-3-9H9-3K7-uJ19-4K6-8H2-8-5-1I9J3-(K1J"
            Case 13 'Evil Sudoku - December 2006 - Evil Sudoku  08
                s = "K3-1H5IaKP7K6-1J3-+K8F7K16-9J3-4Km2K15I7H2-5K"
            Case 14 'Evil Sudoku - December 2008 - Evil Sudoku  07
                s = "J5-4J7J9J5OH19=-3-7-24D$-4-1->RHm1J2J3J1-3J"
            Case 15 'Evil Sudoku - April 2006 - Evil Sudoku  07
                s = "K5c3I2-5J8I9IYH3L7F6P3H(I6I4J8-6I7n1K"
            Case 16 'Evil Sudoku - May 2007 - Evil Sudoku  06
                s = "4-2-6-wKq-{K4K1K4I7K2AH1K6I3K9K8Kj-tKU-7-2-8"
            Case 17 'Evil Sudoku - November 2006 - Evil Sudoku  07
                s = "JhG3K9D9bj-1-6-2-#HU-3-2-7-!X2D8K7GaJ"
            Case 18 'Evil Sudoku - January 2008 - Evil Sudoku  04
                s = "-#-3K7-U-4-5IzD2K5-1J7-9J4-6K3DoI9-1-Z-5K8-79-"
            Case 19 'New Sudoku - June 2011  06
                s = "b7I6IOJ7-6I9K1K$K9JX-lJ7K21K4K8I4-9J18I4I1)"
            Case 20 'Number Magic - April 2007 - Puzzles For Pleasure April 2007  04
                s = "5-8-6K7I14J3-23K7Il#F4-6F9W1I7Kk-9JWI6K5-7-9"
            Case 21 'Evil Sudoku - December 2006 - Evil Sudoku  06
                s = "7-8J4-5-3K9F2K6K2-1-79HY2VHc-1-9K7K8F3K6-6-5J9-8"
            Case 22 'New Sudoku - November 2011  06
                s = "I1I7K8-4-1-1-2K.K2-8-7-6I9J8I6-5-3-9KSK9-5-4-9-5K6I6I"
            Case 23 'Puzzles For Pleasure - January 2008 - Evil Sudoku  06
                s = "Jr-5K7-2K3-8J1I7I4KsKNJ+K*K5I9I3J4-5K2-7K8-UJ"
            Case 24 'New Sudoku - January 2012  05
                s = "-9J5H5-3KY-1-7-b6K2E4-9-6-1E2K7e-1-5-16K7-8H6J3-"
            Case 25 'Evil Sudoku - June 2009 - Evil Sudoku  08
                s = "I9b-77-4D<jG6-yJ2J9J$-2G12eD3-44-9lI"
            Case 26 'Evil Sudoku - August 2009 - Evil Sudoku  05
                s = "E3-2J3-98Id5J3-6K7Jp-5-98J4K8-2J5YIX-2J6-4E"
            Case 27 'Puzzles For Pleasure - May 2007 - Evil Sudoku  05
                s = "-3J9J4J1F2-5KUY-yOJ8J4JLc-7{9K8-1F2J4J6J5-"
            Case 28 'New Sudoku - December 2011  04
                s = "E5-3J7-MI1fJ9-7K2Jk-4-18J4K9-5J196I[-4J3-4E"
            Case 29 'Evil Sudoku - April 2006 - Evil Sudoku  07
                s = "K.-*JkJQH7I4J9J6KU-fK1J3J8I4HxJ19J[-16K"
            Case 30 'Puzzles For Pleasure - April 2007 - Evil Sudoku  06
                s = "1-LK7-4-6K9K2K.J6K2I1F8F6F3J14K9K3K8-5-4Kp-7"
            Case 31 'Evil Sudoku - December 2006 - Evil Sudoku  04
                s = "QI>-7IvGjG5-2H8-4J1-4X-1-m,I+-6IiG18J"
            Case 32 'Puzzles For Pleasure - December 2006 - Evil Sudoku  05
                s = "K9KlJ4-1K8K1J8Z-6K1K3K#FWK5K1K4-p3J1K7K9-5J*K3K"
            Case 33 'New Sudoku - November 2011  04
                s = "K2K1KUG9-g-8J6H4K5O2H16XK1H6J5-]-8G77K9K6K"
            Case 34 'New Sudoku - November 2011  06
                s = "KLK19-6G5K3-vK7-3-12K6K2F8K7K$-5-7KP-8K1G2-PKjK"
            Case 35 'Evil Sudoku - July 2009 - Evil Sudoku  05
                s = "7J9-4-1H4K5J6G$-d-6-vHj-5-16-23G6J5K2H1-4-8J7"
            Case 36 'Puzzles For Pleasure - June 2006  04
                s = "J*K2K8F3K2-5-<4-8-6J1K6J3K1J8-5-t2-5-9K4F5K9K16J"
            Case 37 'Puzzles For Pleasure - June 2007 - Evil Sudoku  07
                s = "IUI+I7dI8H.-3-o5F]6-4-LH9I6rI#I)I"
            Case 38 'Evil Sudoku - January 2007 - Evil Sudoku  07
                s = "-1M-f8I1-7I7H6J5-1-6H8-2H8-5-3J8H7I4-1It9-g4-"
            Case 39 'Evil Sudoku - April 2006 - Evil Sudoku  07
                s = "XH7dI9K1IgJ{HqK5-6-8I3J1HuI2K9I+4HP"
            Case 40 'Number Magic - April 2007 - Puzzles For Pleasure  04
                s = "8PG7J8E6W-P-7oHsJ!HX6-h-e5E2J8G1M"
            Case 41 'New Sudoku - March 2010  05
                s = "-6DyK1J1n2-4-3-9I6JZ-7-=J8I7-5-4-1#3J1KND8-"
            Case 42 'New Sudoku - November 2011  06
                s = "-1-5-8I2QI6G9-8-o-5J3-4H5-7J3-#-4-7G6IN8I7-5-9-"
            Case 43 'New Sudoku - October 2011  06
                s = "23-+JlK2E5J3J7J19K9K3K6KoJ3J5J8E1KuJz-h"
            Case 44 'Evil Sudoku - August 2006 - Evil Sudoku  04
                s = "H1TH4-+J9UE1-f3D8R-5EU1Jd-8HM7H"
            Case 45 'Puzzles For Pleasure - July 2007 - Puzzles For Pleasure July 2007  06
                s = "-5JPK9K1-4J3-2H6K4H9]1JULH7K7H5-1J8-1K4KsJ8-"
            Case 46 'Evil Sudoku - August 2006 - Evil Sudoku  06
                s = "4G1-5K4-O7I6KbJ,-5AJ8-ZJ=K6I6L-9K3-3G5"
            Case 47 'New Sudoku - November 2011  06
                s = "-R-tCT-n4F1<K6I{4I4K5RF6f-UC12-t-"
            Case 48 'New Sudoku - May 2010  06
                s = "UH}-4-7-9-6AY-OK79HcK]-tA2-6-3-5-18H24"
            Case 49 'Puzzles For Pleasure - September 2007 - Puzzles For Pleasure September 2007  06
                s = "9K3EnK21K2I>-2K1-6K8F2K6-3K9-16I4KdKmE1K3"
            Case 50 'Evil Sudoku - November 2006 - Evil Sudoku  05
                s = "4J7K3-8K5-dJM1Hk4K8AJ9K1rHW1J*-5K9-3K8J5"
            Case 51 'New Sudoku - January 2012  06
                s = "K6K3NG6-3I8I5-$J7-9K>-+K2-1J(-7I1I3-5Gf7K5K"
            Case 52 'New Sudoku - December 2011  04
                s = "12J9-VeD5K#K5It-8D2-{I6K(K1Db=-6J#"
            Case 53 'Puzzles For Pleasure - July 2007 - Evil Sudoku  06
                s = "-1F5JYK7-9-OG6Kn8-,H12-g8K6Gm-6-7KRJ1F2-"
            Case 54 'Evil Sudoku - December 2006 - Evil Sudoku  07
                s = "4J5-2F4HR1KkHl2Jw-vJ5dHlK]6H5F9-3J1"
            Case 55 'Puzzles For Pleasure - December 2007 - Evil Sudoku  05
                s = "-TJxJd-=KuH19J4RF8Fg6JhHdK96-18JqJ19-"
            Case 56 'New Sudoku - November 2011  06
                s = "Kq-5-7J2-7J6-9I2K2I]J6H2J}I5K3I5-4J3-8J5-9-zK"
            Case 57 'Evil Sudoku - November 2006 - Evil Sudoku  06
                s = "tEZH5K3-9H19K4I2-9-8-7I2K$H6-1K4H.E*"
            Case 58 'Puzzles For Pleasure - October 2007 - Puzzles For Pleasure October 2007  04
                s = "A-5K7J9K6TJf8KUK1J2KWKt9J1pK4J5K1A-"
            Case 59 'Puzzles For Pleasure - June 2006  03
                s = "-9dHxH*E3I{IX-4-NIUI8EQHpHY3-"
            Case 60 'New Sudoku - June 2011  06
                s = "-9K3K1-qHLK5J8K7K3-8K6D2K4-9K3K1J7KlHr-4K8K9-"
            Case 61 'New Sudoku - November 2011  06
                s = "H6J2-8K7Ff5-qG9Jb-23J7GN-9RF9K8-7J4H"
            Case 62 'Evil Sudoku - July 2008 - Evil Sudoku  06
                s = "3-2J6-*J8J1J4-5H1-2-3J3K7K9J7-5-4H7-8J7J4Ju-6J1-3"
            Case 63 'Evil Sudoku - July 2007 - Evil Sudoku  05
                s = "7F9-5H4Jp-$I(->J6K1K9Jn-dIc-WJ7H5-8F6"
            Case 64 'Evil Sudoku - October 2010  05
                s = "KM-3I6-5K[E96I9-3-2D4-7-3IWE{K7-4I2-]K"
            Case 65 'New Sudoku - November 2011  07
                s = "J4J7K7J6-3J5K9-1IX-8K8J1J2K1-dI1-9K4J2-1J6K5J8J"
            Case 66 'Evil Sudoku - June 2006 - Evil Sudoku  03
                s = "DiK7K]K18-kJ16J(I1-4I#J,J]-rK14K3KsD"
            Case 67 'New Sudoku - March 2011  05
                s = "-7-9JoK5-8GVK4K7K5I4-4H5-3I1K9K8KLG9-6KPJ7-4-"
            Case 68 'New Sudoku - July 2011  06
                s = "I4-98-8I7H7-1K2-9K1J5KyJYK1J6K9-9K8-1H3I4-W-2I"
            Case 69 'Puzzles For Pleasure - October 2007 - Puzzles For Pleasure October 2007  05
                s = "-7H1JlK3K4GLJNJ8K3J5K5JrJ]G7K2K!J6H5-"
            Case 70 'Evil Sudoku - July 2007 - Evil Sudoku  07
                s = "8-2K3K4K6-4Bn1K8-9I9H7I6-2KV2B3-4K3K1K2-7"
            Case 71 'Puzzles For Pleasure - March 2007 - Puzzles For Pleasure March 2007  06
                s = "I8I6K1K9K4K96-5K9KsK8J8J3J1K79K2K1-OK9K5K7K4I1I"
            Case 72 'Evil Sudoku - June 2006 - Evil Sudoku  06
                s = "8-qF5MK9K9F7J4-9H8-5H3-7J2F4K6K9wF23-8"
            Case 73 'Evil Sudoku - December 2008 - Evil Sudoku  07
                s = "-8-vJ7K1K8J7I2-8-qI9K5-8J2-6K2Ie-5-7I9J4K3K9JM-5-"
            Case 74 'New Sudoku - January 2012  06
                s = "J9R1I3J5I9J6-7KgK]K9H4K14K$K4-8J2I1J9I2V1J"
            Case 75 'Evil Sudoku - July 2008 - Evil Sudoku  06
                s = "5-7aH2-8H8H9K2K9Jo-oJn-fJ6K8K6H2H8-4H218-7"
            Case 76 'New Sudoku - February 2012  06
                s = "-1I9J4-o-8K9-$B.-c-5-8-,-TBU-5K1-p-4J6I1-"
            Case 77 'Number Magic - April 2007 - Puzzles For Pleasure April 2007  06
                s = "H>-k-+HNJ9H6I4-1,J7O-2I5H7JnHq-d-19H"
            Case 78 'Puzzles For Pleasure - December 2006 - Evil Sudoku  07
                s = "K23I8I7-LIo2-9-$H7H6H5H)-6-7QI19-5I7I96K"
            Case 79 'New Sudoku - January 2012  06
                s = "-7U-9ZC5-9J8-6KZ-17J5H4J[-cK6-7J9-8C#4-6i-"
            Case 80 'Evil Sudoku - December 2008 - Evil Sudoku  07
                s = "3K1-9Ek1Hc-8-7Jm-9J4J5J1-vJ8-4-kHQ9E7-2K1"
            Case 81 'Evil Sudoku - February 2006 - Evil Sudoku  06
                s = "8-3K2-5J9-3GsJ2-7-24J3J1J4J8J16-2-6JTG9-7J9-7K2-3"
            Case 82 'Evil Sudoku - January 2008 - Evil Sudoku  04
                s = "3IxKp-YG7I6-1Hu-96Hy-(H2-5I3Gi-YKZI8"
            Case 83 'New Sudoku - October 2011  04
                s = "J7uK4Kg-3H7J3-223J6J1F6J8JX7-2J4H6-NK8K9lJ"
            Case 84 'Puzzles For Pleasure - May 2007 - Evil Sudoku  06
                s = "I9I6-1FS-8-9-wK8J4-8K4-9K3-2J1Kp-7-3-gF2-9I7I"
            Case 85 'Evil Sudoku - June 2006 - Evil Sudoku  07
                s = "3-4H6-7Jh4K2K8J9-6K1G24-oG9K8-7J3K5Ke5J6-9H8-7"
            Case 86 'Puzzles For Pleasure - April 2007 - Evil Sudoku  06
                s = "KrH3Ij-tJ2J8KOK9-3I9I4-8K.K9J6J<-gI9HcK"
            Case 87 'Puzzles For Pleasure - August 2006 - Evil Sudoku  07
                s = "K6I]9E2K18KbK98I6J6-1J5IXKsKSK7EQ9I8K"
            Case 88 'New Sudoku - October 2011  04
                s = "-1J7K3K3J7-4I9-6H16-9JU-4-hJ5-$H4-3I3-2J4K8K6J5-"
            Case 89 'New Sudoku - March 2011  04
                s = "G1K9F4W4-1-9I9SJ1KO-97K6J215I1-9-d[F6K8G"
            Case 90 'Evil Sudoku - January 2008 - Evil Sudoku  07
                s = "I7F4KvK2K8-YJ4K6K12-17-X-aK8K5JV-4K6K#K1F9I"
            Case 91 'Puzzles For Pleasure - August 2006 - Evil Sudoku  06
                s = "G12I8XJ6G97-z-pI1P-8tI15-!-<G4Jw5IoG"
            Case 92 'New Sudoku - January 2012  04
                s = "-LB.K3K18K2-9H21m3Hv6hH7-1KWK6KVB*-"
            Case 93 'Puzzles For Pleasure - May 2006 - Evil Sudoku  07
                s = "K9G18J6I5-8XJ23J5KdK3-1KLK4J98J7}-8I6JwG4K"
            Case 94 'Evil Sudoku - January 2007 - Evil Sudoku  07
                s = "D8-2K1->J7m3-4K4H9JU7J1H8K2-9+5JV-4K2-8D"
            Case 95 'Evil Sudoku - May 2006 - Evil Sudoku  04
                s = "F1IQ-4-9K6K2V8-6H9TK1-3KZ3H5-dWK6K6-8-TI1F"
            Case 96 'Puzzles For Pleasure - June 2006  04
                s = "J9J1F7IV4Jg7-f-5JU5-197J2-<-Y8JS6I5F2J7J"
            Case 97 'New Sudoku - November 2011  06
                s = "C3K8-2-7JpKnK3-.-4K2a-8lK7-Y-6KmKUJ6-7-5K3C"
            Case 98 'Puzzles For Pleasure - December 2006 - Evil Sudoku  02
                s = "KxE1K6ZIm7-3-15G4-N-13-5G18-6-b8I798K6EOK"
            Case 99 'Evil Sudoku - May 2006 - Evil Sudoku  03
                s = "H3-lvIS-5I2F3Jv4-7-1-R3J6F3I1-TIrc-9H"
            Case 100 'New Sudoku - November 2011  08
                s = "Iy-n-8I4I2I7-2-8-9KT4FL6K3-9-7-2I1I6I9-*-sI"
            Case 101 'Evil Sudoku - December 2006 - Evil Sudoku  08
                s = "9F2-2K7K4Jz-)Iq-mJ4K1K6JU-{I(-NJ3K6K9-5F6"
            Case 102 'New Sudoku - November 2011  05
                s = "-Qb-6H7-2J5-8H3H1-uK5J3KO-9H9H1-6J2-7H3-f(-"
            Case 103 'Evil Sudoku - July 2011  08
                s = "H!-8K9-4K6-3K7J12K5H3J2-8J1H5K]J4K6-7K3-1K4-uH"
            Case 104 'Puzzles For Pleasure - March 2007 - Puzzles For Pleasure March 2007  05
                s = "J[9K6J3G6H1.J4-8-1-2H3-8-7-2Jf8H6G8J7Kg4J"
            Case 105 'Evil Sudoku - April 2006 - Evil Sudoku  07
                s = "K3J1I*HnF8-5H7H2-jJ6K3K7J6J3K4-8-9-6-5K,-7-"
            Case 106 'Puzzles For Pleasure - April 2007 - Evil Sudoku  08
                s = "4-w-(-9K9J3J2H4J$-fK7F6KZ-97J4H9J6J2K3-O-o-4"
            Case 107 'New Sudoku - November 2011  05
                s = "J=JoHL3K5I4ISJ1-9-6-7-8-4J}I2I4Kl3H88JqJ"
            Case 108 'New Sudoku - May 2011  06
                s = "-9K3J7K79-8K1J7YI5I1K24HqK8I9I8jJ4K6-RK5J2K3-"
            Case 109 'New Sudoku - October 2011  05
                s = "7J8-6K1I<-3J2K7IU-14-5D2-v-aI5K2J3-zI9K8-7J6"
            Case 110 'Evil Sudoku - December 2007 - Evil Sudoku  08
                s = "-7H4Ke1-U5-3-5J8-7J8LF1FU7J2-9J3-1-1X-8MK6H9-"
            Case 111 'Puzzles For Pleasure - May 2007 - Puzzles For Pleasure May 2007  04
                s = "-5J8J2K=-16-9-6I4K18-9F7-4F3-<K6I2-4-{-ZK7J3J5-"
            Case 112 'Evil Sudoku - August 2006 - Evil Sudoku  04
                s = "K1J4H5-8JUHOK24-uKvHwKl-MKhHdJ2-5H6J3K"
            Case 113 'Evil Sudoku - September 2006 - Evil Sudoku  07
                s = "-g-6I9I8K7zI6K5-OF9J4Fq-5K7IQ6K9I8I1-l-"
            Case 114 'Puzzles For Pleasure - December 2006 - Evil Sudoku  06
                s = "5-y-]-6K6J2J9H8JR-16K7F2K15-SJ1H4J8J3K2-f-<-1"
            Case 115 'New Sudoku - January 2012  06
                s = "K3Ie-19-yJ8K9H9-r-8I3H6I5-13-7H4K2JR-d-RI5K"
            Case 116 'Puzzles For Pleasure - May 2006 - Evil Sudoku  06
                s = "J9K2K16H3J8K3-1KwPK8-9F6-3Ke=K2-3K7J1HbK9K7J"
            Case 117 'Evil Sudoku - June 2006 - Evil Sudoku  03
                s = "-1,-N4C<HMK12-uJ6K5K7Jl-16KSHvCl4-#3-"
            Case 118 'Puzzles For Pleasure - June 2007 - Evil Sudoku  05
                s = "I6-.-6-iH7I5-3J2-8K9-1K7-4K2-8K2-1J7-1I8H24-3-P-4I"
            Case 119 'New Sudoku - November 2011  09
                s = "3-2-6F1J4K8K4-5K4-16-OJ2H7Jt-f-2K3-7K6K1J9F5-3-1"
            Case 120 'New Sudoku - November 2011  08
                s = "C4-1-8-7K9[-6S-2K8-9K7Kq-24K8K4-7K5-1P-c5K8-6-1-2C"
            Case 121 'New Sudoku - January 2012  07
                s = "2J3J8-5JP6K1-)H3I1K7-1J6-5K2I7Ha-5K7cJ2-1J5J9"
            Case 122 'Evil Sudoku - July 2007 - Evil Sudoku  07
                s = "6K7-4H2J4H9K8-1K7Ko9-5J7J8-Q5K7K3-8K1H9J2H3-9K4"
            Case 123 'Evil Sudoku - June 2009 - Evil Sudoku  07
                s = "4K7J19-2K6IgJ3-6-8-1-cAJn-7-1-4-1JkI5K3-TJ9K8"
            Case 124 'Evil Sudoku - August 2006 - Evil Sudoku  06
                s = "-3-2-1K6I6-3-8I5-17K8H=J4-5JNH3K19-3I3-8-4I7K6-2-8-"
            Case 125 'New Sudoku - November 2011  07
                s = "J8-4I8H1-5-7J3-8KQP4K8F9K6l+K6-1J2-5-3H6I9-5J"
            Case 126 'Evil Sudoku - October 2006 - Evil Sudoku  03
                s = "-jQK)K3Gu-9K2J3K5-4A-2-6K7J6K8-{G6K14K79h-"
            Case 127 'Evil Sudoku - August 2011  06
                s = "K6i-4-!-NI8-9F1-8K4H9J5H2K1-3F4-2I<-19-1-p3K"
            Case 128 'Puzzles For Pleasure - June 2007 - Puzzles For Pleasure June 2007  05
                s = "K6-3K2F8Kb9OJW-19K7G7G5K12-$Ju1zK8F1K2-5K"
            Case 129 'Evil Sudoku - July 2009 - Evil Sudoku  06
                s = "K9K8K55J7G6Jf-7KQJeK7-2K!JvK1-TJ2G2JpK6K9K"
            Case 130 'Puzzles For Pleasure - January 2008 - Puzzles For Pleasure January 2008  05
                s = "-5H4J4-8-1KRH97KwS6A-X6OK>H*K1-5-2J3H5-"
            Case 131 'Evil Sudoku - May 2007 - Evil Sudoku  05
                s = "-4H7-8J2J12K4-1K6K[-LG4GT-96K9K3-8KkJ5J9-3H1-"
            Case 132 'Puzzles For Pleasure - July 2007 - Puzzles For Pleasure July 2007  05
                s = "K2Iz4-5KpI3-4F(-4K5K6-9K1K9-17F3-1IbK7-+9I5K"
            Case 133 'Evil Sudoku - July 2006 - Evil Sudoku  07
                s = "4-8J2-6-3-8-5-9-9F8Kq-zJ4H7Jz-LK7F1-2-9-1-3-5-1J9-7"
            Case 134 'New Sudoku - October 2011  06
                s = "6K2HZK3G5J*K8-7-9KsK4-1K97K3-6-1KkJ3G7KgH2K8"
            Case 135 'New Sudoku - November 2011  06
                s = "K5I3-rHmKOK19-3J14-8H6H8-23J6-<KiK=H21-6I7K"
            Case 136 'New Sudoku - November 2011  08
                s = "5K4-7K9K8K3F1K3-16K7J4Ky-cK4J8KL-2K9F6K2K8K5-2K6"
            Case 137 'Evil Sudoku - December 2006 - Evil Sudoku  07
                s = "-5-4KQ-8J7-2-iJ8H14K6-5H1H2-8K17H3J17-5-9J2-vK8-3-"
            Case 138 'Evil Sudoku - April 2006 - Evil Sudoku  03
                s = "G}-3-5ZFXJ1-16IS8F7dIM-7JSFu4-9-24G"
            Case 139 'New Sudoku - November 2011  06
                s = "6-]J3J1K6K5K9KzG9-pB}-4GmK1K3K1K7J6JX-8"
            Case 140 'Puzzles For Pleasure - April 2006 - Evil Sudoku  06
                s = "-3-YH9-5J+K<K9E5R2J4J6V6E1KrKuJ4-7H=-2-"
            Case 141 'Evil Sudoku - June 2008 - Evil Sudoku  05
                s = "1K7-9K4K8K4F2K1-eK6J1Ks-$K5J3Ku-2K9F2K8K7K6-1K5"
            Case 142 'Puzzles For Pleasure - October 2006 - Evil Sudoku  06
                s = "2K7-8K6-1-4-6-3J3J2I(-23K1F4K<-96I6J9J4-1-5-6-9K2-7K5"
            Case 143 'Puzzles For Pleasure - June 2007 - Puzzles For Pleasure June 2007  06
                s = "-9K7K4I6-3-2H5KQ8I7QK2-3-4-5KV1I6TK1H8-4-9I4K2K6-"
            Case 144 'Evil Sudoku - July 2006 - Evil Sudoku  04
                s = "-9-7bG1I7-6G96GW-1$-6j-RGoG9-5I8GL3-8-"
            Case 145 'Evil Sudoku - April 2006 - Evil Sudoku  05
                s = "9J2-)K7-a-5F5ILJ4-88F11-9JqI2F2-16-7Kq-9J4"
            Case 146 'Evil Sudoku - December 2008 - Evil Sudoku  06
                s = "J5K8KOH6J1K9-4KNfK3-1F8-6KQPK7-2K9J3HLK2K7J"
            Case 147 'Evil Sudoku - July 2007 - Evil Sudoku  07
                s = "K1-6K5F1Kdm1J{-qK4G5G2K17-WJ4TNK7F2K7-8K"
            Case 148 'Evil Sudoku - August 2009 - Evil Sudoku  04
                s = "JiK1u3K96K2C2J1-8KyJ=K1-9J7C7KSKOSK19J"
            Case 149 'Evil Sudoku - October 2007 - Evil Sudoku  07
                s = "-6-2F9-5J7K2-W19J4H2-W-2-{-5H8Jle-3K8J1-2F6-4-"
            Case 150 'Evil Sudoku - October 2006 - Evil Sudoku  04
                s = "K1K9K4J+F3K<KrJ[H9HRJ16K23K4FLJ7K1K5K"
            Case 151 'Evil Sudoku - December 2011  05
                s = "-k-e1J1J5K8J19G4J21I2-3IxJ6G[J1K3J9J]5-Z-"
            Case 152 'Evil Sudoku - October 2006 - Evil Sudoku  07
                s = "5F4-1-e6-3K3H8J,-bJ5H4J79-OJ7H9K9-k7-2-1F6"
            Case 153 'Number Magic - April 2007 - Puzzles For Pleasure  07
                s = "K(KX-3H6-5-1K2J7-5JZH6-9HwJ8-7J8K3-5-9H8-+KSK"
            Case 154 'Puzzles For Pleasure - December 2007 - Evil Sudoku  06
                s = "-5K7J3K!-2K7Jk8I6I9KnHZK1I5I8dJ3K2-oK8J5K2-"
            Case 155 'Puzzles For Pleasure - March 2006 - Evil Sudoku  07
                s = "-8-5F3-8J2K7-p19J6H7-X-5-Y-1H8J7c9-2K2J4-3F1-4-"
            Case 156 'Evil Sudoku - July 2006 - Evil Sudoku  06
                s = "K5-1K8Ky-5I4-9K6IMH4-8-1-5-6-1HTI9K7-2I2-!K4K6-8K"
            Case 157 'Evil Sudoku - October 2006 - Evil Sudoku  07
                s = "2J3J5-4J197K3-]H1I5K4-8J3-7K6I9H<-6K8QJ5-1J4J9"
            Case 158 'Evil Sudoku - May 2008 - Evil Sudoku  07
                s = "qK2-4-9K9H88I9-7JP-5J7J3J1J7-16J9-5I44H8K2-6-8KT"
            Case 159 'New Sudoku - March 2011  07
                s = "4K5H16K2G8J,K8-3-2K,K9-1K)K7-4-2KYJ5G7K13H6K2"
            Case 160 'Evil Sudoku - September 2006 - Evil Sudoku  05
                s = "J7J*MJ1J7J5KU-7K3-4K8F5K6-7K2-bK9J1J6J5U9J8J"
            Case 161 'Evil Sudoku - August 2009 - Evil Sudoku  05
                s = "4J3K6I2K9K3-9KmI8Hb->-+-QH7IXK2-8K6K7I1K5J6"
            Case 162 'Evil Sudoku - August 2006 - Evil Sudoku  04
                s = "UK5-7-1K4HvI7-4J{-2J2J6J9J9-QJ1-7I55H4K7-6-4KO"
            Case 163 'Puzzles For Pleasure - July 2006 - Evil Sudoku  04
                s = "5G1-6K3-!F4-<M7K1H5J3H9KzP5-8FN-5K6-8G4"
            Case 164 'Puzzles For Pleasure - November 2007 - Evil Sudoku  07
                s = "H8J4-9-2K.K5YI7-8H6-1H8-2H3-4I{6KTK6-8-1J7H"
            Case 165 'Evil Sudoku - November 2008 - Evil Sudoku  06
                s = "J6-2H7J2K23-5-7-16-9H4-4-8J5-9-6H8-98-4-1-pK3J7H3-9J"
            Case 166 'New Sudoku - January 2011  06
                s = "-*J3HRJ>I7K4Kt-2-3K1K5K4K9-4-#K9K2IpJwH8Jg-"
            Case 167 'Evil Sudoku - May 2006 - Evil Sudoku  06
                s = "J6JW-7-3J5J3K16K4J>IPJ*IfJ3KPK5J8J2-6-QJ7J"
            Case 168 'New Sudoku - March 2011  06
                s = "C9-1-4-6-g8J4PKf218A-1WkKM5J<3-3-8-7-1C"
            Case 169 'Puzzles For Pleasure - December 2006 - Evil Sudoku  06
                s = "-<-9-4K2F15-1-3I1-lK6J6H2J9K(-3I8-3-rF9K3-7-*-"
            Case 170 'New Sudoku - March 2011  06
                s = "1J6i-9sH7H12-8K9I2H9-7H3I5K6-17H8H2b-9ZJ3"
            Case 171 'Puzzles For Pleasure - June 2006  03
                s = "-4-7KmI!K6-1D<1-3K5-6H1-9K8-6aD3-2KsIVK9-4-"
            Case 172 'Evil Sudoku - June 2007 - Evil Sudoku  05
                s = "PK18K3J4K5-1I6H3-9J2J7J8J2J7-5H3I8-1K6J9K#Kd"
            Case 173 'Puzzles For Pleasure - November 2007 - Evil Sudoku  06
                s = "J9-j-7i-4I2H8Im1J>D21J9$I6H4I7-9)-=-4J"
            Case 174 'Evil Sudoku - December 2006 - Evil Sudoku  05
                s = "J3J<-2-9J5J3KgK9JaI14JyI>J1K15K8J6J7-4-PJ8J"
            Case 175 'New Sudoku - January 2010  06
                s = "<-5-1-S-5-9-3-8-6F9J7-9I9H1I2-5J9F8-6-3-7-4-a-6-2-="
            Case 176 'Evil Sudoku - November 2006 - Evil Sudoku  05
                s = "2GlU-8-5K=J3H7J4J1-5J2-6J1J3H6J24K3-9-+79G3"
            Case 177 'Evil Sudoku - April 2008 - Evil Sudoku  06
                s = "K6-15HnK7H3J(KLK1-8-1H9-4-9K13KtJ2H4KUHs-9K"
            Case 178 'Puzzles For Pleasure - March 2007 - Puzzles For Pleasure March 2007  05
                s = "H5-7-)J!J1-8K5J7KR-6-1F2-9-.K8J2K3-4J}J18-4-6H"
            Case 179 'New Sudoku - January 2012  07
                s = "-7J9J4K17-R-8-2I6KX-8F2-1F4-97K5I8-7-o-TK4J9J5-"
            Case 180 'Evil Sudoku - September 2006 - Evil Sudoku  07
                s = "I7-21-4-wH9I4-5J5-9K6-8K5-1K9-1K2-3J6-9I2H>-3-98-1I"
            Case 181 'Puzzles For Pleasure - October 2007 - Puzzles For Pleasure October 2007  06
                s = "-3K2-8G9K16I7b-L2J9-4H5H9-6J7j-t1IWK6G2-8K6-"
            Case 182 'New Sudoku - January 2012  09
                s = "4-7-8-3-6A3K5OJ.J17K1-6K}J98J8YK7A3-6-1-9-2"
            Case 183 'Evil Sudoku - December 2006 - Evil Sudoku  05
                s = "-5-2K]I$K6-3Dc9-5K1-7H2-8K6-7jD6-9KeISK1-8-"
            Case 184 'Evil Sudoku - August 2006 - Evil Sudoku  02
                s = "5H#-1Jl-9K8C1-RJu9-5SJh-4C3K9-zJ6-hH4"
            Case 185 'Evil Sudoku - October 2006 - Evil Sudoku  04
                s = "Ka-6I8Iy-96J21K3-21J6H4H1JW-5K19Jx-97I8I7-bK"
            Case 186 'Puzzles For Pleasure - May 2007 - Evil Sudoku  06
                s = "5I8J6J7-e-4-7K2J{8J6K2F1K4J3LJ8K5-9-b-6J8J3I7"
            Case 187 'Evil Sudoku - July 2006 - Evil Sudoku  07
                s = "-5-1K9K3K5I2K2->K4K8-qK5D6Kf-3K5K$-1K9I2K7K1K7-8-"
            Case 188 'New Sudoku - January 2012  06
                s = "4-5-oK7-7-4I8-8-3J6-3G8JL-VJ4G9-1J5-9-5I7-2-9K13-8K"
            Case 189 'Evil Sudoku - June 2006 - Evil Sudoku  05
                s = "4J1-sK1-23-7F6I*J9-79Fl-3J#I8F1-24-9KO-6J4"
            Case 190 'Puzzles For Pleasure - May 2006 - Evil Sudoku  07
                s = "7I5-6IWK1K4-7I2-p-3I8K1-2K3I6-P-4I8-7K7K{I1-5I4"
            Case 191 'New Sudoku - March 2011  09
                s = "1K3-6K4-7-4-8-2J2J6Is-aK7F5Kn-NI1J9J8-6-7-5-3K2-1K6"
            Case 192 'Evil Sudoku - December 2008 - Evil Sudoku  06
                s = "K5Ix-e-lJ3K6H5-12-9I9H6I7-#-9H1K8JV-n-bI1K"
            Case 193 'New Sudoku - March 2011  10
                s = "-7-2-4-3-3K8-5K9-6K3K7J8J2K23H17K6J9J8K4K5-1K9-3K4-4-5-1-9-"
            Case 194 'New Sudoku - March 2011  08
                s = "-3-9-8-1-2F8K,-.J1-d5-9K9H4K4-1v-8J<-14K6F9-2-5-6-7-"
            Case 195 'New Sudoku - March 2011  09
                s = "-1-9K5K8K3I7K3-16K2K2-79K1D5Kr-2K3K>-8K9I2K4K5K3-7-"
            Case 196 'Evil Sudoku - April 2006 - Evil Sudoku  07
                s = "K2K6K5JOF7K16K.J23H4H16J98K$K4FLJ7K9K4K"
            Case 197 'Puzzles For Pleasure - June 2007 - Evil Sudoku  06
                s = "7-$J4J9K2K6K3K97G3-98BV-1GrK1K5K6K2J9Jj-3"
            Case 198 'Evil Sudoku - December 2010  09
                s = "1-(-7J2I[J6J9-5K7K4J6-2H7-9J5K8K1-6J3JRI1J3-14-9"
            Case 199 'Evil Sudoku - September 2008 - Evil Sudoku  07
                s = "4J5J196H<J4-7I4K1KUK2J5KWK4K9I1-4J12Hv8J9J7"
            Case 200 'Evil Sudoku - February 2006 - Evil Sudoku  07
                s = "K6J5J9-8-5-4-gH$K}-WK4F6Kz-}KMHV-4-9-6-2J1J4K"
            Case 201 'Evil Sudoku - July 2009 - Evil Sudoku  05
                s = "9K7H15K9G7J]K3-6-8KeK1-5K24K3-9-6K#J5G5K16H7K3"
            Case 202 'Evil Sudoku - September 2006 - Evil Sudoku  07
                s = "3KzJ8-6IzK4KqK2H9K4K7J3K8K3H6KZK1K=I2-1J=K6"
            Case 203 ' New Sudoku - January 2012  05
                s = "K9-13H24K1H6JVK17K9-8-5H6-3-8K14K#J5H6KNH96-8K"
            Case 204 ' New Sudoku - December 2011  02
                s = "I4-8wK9H3-1J2-6I5K2Kr-8-1-TK2K4I3-4J8-9H7K8g-6I"
            Case 205 'Puzzles For Pleasure - March 2006 - Evil Sudoku  07
                s = "4K6-1K3K1K5F2K6-=K4J8KW->K2J5Kd-7K1F4K1K6K3-9K2"
            Case 206 'Evil Sudoku - April 2006 - Evil Sudoku  07
                s = "-4JP8J6IbI4-6-7J.J8-3H7-4JvJ3-9-1I21I3Jm3J1-"
            Case 207 'Evil Sudoku - May 2006 - Evil Sudoku  05
                s = "K6I[9-1KZI2-8FT-1K3K9-2K4K7-cF3-7ISK6-1hI9K"
            Case 208 'Evil Sudoku - January 2008 - Evil Sudoku  05
                s = "1K3J96-8K4IlJ6-4-7-8-19AJi-6-2-5-6J[I8K2-#J4K3"
            Case 209 'New Sudoku - December 2009  06
                s = "D]-7-h-4K4-3-17HPJ1-6J5-9J18Hp-7-9K7-j-3-#D"
            Case 210 'Puzzles For Pleasure - December 2011  04
                s = "1HWKmK4H4K(K6J8K7K}J13K3K9J8KVK2H6K(KsH1"
            Case 211 'Evil Sudoku - August 2006 - Evil Sudoku  03
                s = "8F6-sJXIk1HdT1KRHeK1OcH9NIaJw-2F5"
            Case 212 'Evil Sudoku - April 2006 - Evil Sudoku  04
                s = "6KPK8K13K8I2K7G8-SvH5H9c8-7G1K7I7K(K5KqK2"
            Case 213 'Evil Sudoku - June 2006 - Evil Sudoku  06
                s = "-T-8J1-9I5K7-4-15H18K7H2-4H2KWH>-1-5K7I6-8J2-X-"
            Case 214 'New Sudoku - January 2011  04
                s = "5KoJ7-2IQK1KRK4H7K6K5J9K4K1H7KXK4K#I9-9J<K3"
            Case 215 'Evil Sudoku - April 2006 - Evil Sudoku  07
                s = "-9-4F7-3J1K8-79SJ9H5-+-6-79-7H1J7e5-2K3J2-6F1-5-"
            Case 216 'Evil Sudoku - December 2006 - Evil Sudoku  06
                s = "J8J23-5-9J1J3KPK9JkIrJTI13J7K(K4J9J8-7-RJ1J"
            Case 217 'Evil Sudoku - April 2006 - Evil Sudoku  06
                s = "5K4-2K9K8K1F3K2-SK2J8K79-kK1J8Kd-9K6F7K9K8K2-3K4"
            Case 218 'New Sudoku - March 2011  06
                s = "K6-zHTK2H1J*KOK6-3-1H9-7-5K!K,J5H1KNHu-9K"
            Case 219 'Evil Sudoku - June 2006 - Evil Sudoku  05
                s = "o-9-8-VI5H9H8J}-rK2F1K<-aJ4H6H9IT-7-1-Z"
            Case 220 'Evil Sudoku - October 2008 - Evil Sudoku  04
                s = "T-8-7-2-4-6-9K5H6K7I6-OA-.-8I1K2H4K5-2-3-2-1-6-97"
            Case 221 'Evil Sudoku - April 2008 - Evil Sudoku  05
                s = "-4-5-7-8J6J5J5-2-3-9KWJw-7F4-!J)K2-3-9-5J3J1J1-8-4-2-"
            Case 222 'Evil Sudoku - December 2006 - Evil Sudoku  04
                s = "-qI8-4I3-7-2K9-jJ1K7-6-8D5-7-2K1Jk-8K1-3-4I7-9I(-"
            Case 223 'Evil Sudoku - May 2006 - Evil Sudoku  03
                s = "KmH3-8F4K5Kw1Ik2J2-8-7Jn2IU9K4K5F3-7H19K"
            Case 224 'Evil Sudoku - July 2009 - Evil Sudoku  06
                s = "J3J{-4-2J5J3KhK5J18I[JUIdJ5KlK8J1J6-7->J9J"
            Case 225 'Evil Sudoku - December 2007 - Evil Sudoku  07
                s = "K7I16-Y-TJ2K1H4-97-8I5H7I9-Z-8H6K1J#-f-13I6K"
            Case 226 'Evil Sudoku - December 2007 - Evil Sudoku  05
                s = "6K7JT-7K9IRJ8-4-2-7-oAJm-4-7-6-4JxI1K8-iJ9K4"
            Case 227 'Evil Sudoku - June 2006 - Evil Sudoku  07
                s = "-6-4-9-8-1F6Kw-qJ2-6V-9K1H6K3-n1-7Jt-24K4F9-7-9-8-5-"
            Case 228 'New Sudoku - March 2011  06
                s = "K8K7K16J8G3Je-9KrJWK3-9KzJOK9-hJ9G1JYK2K5K"
            Case 229 'New Sudoku - July 2010  07
                s = "J=J14H8xK3I5I18J6-1-6-4-9-3JPI4I5K9[HRJtJ"
            Case 230
                s = "1-9-8F7J8K8K5-4K2->-+J3H7Ji-M-9K1-3K5K4J9F6-7-4"
            Case 231
                s = "-.I1-9I6-5-8K1-24J2K7-3-1D3-4-6K9J)-3K5-5-2I6-3I*-"
            Case 232
                s = "1-lJ3J4K5K8K8KVG9-ZB]-6GSK9K9K2K1J7Js-2"
            Case 233
                s = "K5IR-21-fJ3K8H4-(-3I1H4I2-d-9H8K5Jt-Z-<I6K"
            Case 234 'Evil Sudoku - May 2006 - Evil Sudoku  04
                s = "K16K7J4K3-PK9GSI6-3H5H8-9I12G1KT-7K2J9K(K"
            Case 235 'Evil Sudoku - November 2007 - Evil Sudoku  05
                s = "-y-h4J6J8K1JdG9J*I9-7IbJ6G19J5K6J2JZ3-96-"
            Case 236 'Evil Sudoku - June 2009 - Evil Sudoku  05
                s = "-8cH7J5J6I4J!-8K5-7-XH15-1-3K4-21J3I6J2J8H6P-"
            Case 237 'Puzzles For Pleasure - August 2006 - Evil Sudoku  08
                s = "-xJaI7-8J96K1KhK=-18K6F3K14-PKjK9K[J8-3I96JQ-"
            Case 238 'Evil Sudoku - April 2008 - Evil Sudoku  06
                s = "-4H8-9J1JLK9-6K1K.-12G2GU-=K8K3-7K44J9J5-3H6-"
            Case 239 'Puzzles For Pleasure - November 2006 - Evil Sudoku  04
                s = "FmK8K9J9-<-3J)K7-3-5J5-2J5-1-8KzJ2-<-6J1K4KpF"
            Case 240 'New Sudoku - March 2011  06
                s = "-UJ9HeJVI9K5Kc-8-5K8K7K6K5-3-12K4K9IuJrH2J17-"
            Case 241 'New Sudoku - March 2011  06
                s = "2KvK3K19K7I8K3G8-7c5H1HUh-9G4K2I8KYK4KiK8"
            Case 242 'New Sudoku - November 2011  06
                s = "7I5-4IUK8K8-9I2-a-7I9K6-4K3I9-+-3I6-2K1KhI5-4I7"
            Case 243 'Evil Sudoku - November 2007 - Evil Sudoku  06
                s = "J5-8KW5-2K1J9-6B9-114HT6-7B1-2J8K2-7ZK3-7J"
            Case 244 'New Sudoku - January 2012  06
                s = "-tJ4HNJiI9K1K[-5-4K1K4K2K7-8-PK9K3I77J)H6J21-"
            Case 245 'New Sudoku - April 2010  06
                s = "2-8K5-7HzK+J2-6I2I5Js-23J5I8I9-3JtK{H1-2K9-4"
            Case 246 'New Sudoku - November 2011  06
                s = "1-2-4F8J1K4K3-2K2-]-iJ6H9J97-W-1K5-8K6K8J7F5-7-2"
            Case 247 'Evil Sudoku - September 2006 - Evil Sudoku  06
                s = "J9F2-5-7I,J214-1K9K88FvK7K4-Q5JuI4-7-5F3J"
            Case 248 'Evil Sudoku - November 2008 - Evil Sudoku  07
                s = "-9-8-7-1J7J6J2-3-6-4K*Jh-5F9-19J$K6-5-2-7J1J3J5-4-9-8-"
            Case 249 'Evil Sudoku - June 2009 - Evil Sudoku  07
                s = "K2IU7-5K19I9-2F24-7K2K3-8K4K6-.F1-6IXK2-<1I3K"
            Case 250 'Evil Sudoku - March 2008 - Evil Sudoku  06
                s = "I1-9J6J3-g8J9G3K8-1rFM1-9K7G8JT2-7J8J8-4I"
            Case 251 'Evil Sudoku - March 2008 - Evil Sudoku  08
                s = "9J8K5-12-3I8K4K7J(K6H3H1H7KRJ9K2K4I6-{-9K4J6"
            Case 252 'Puzzles For Pleasure - November 2006 - Evil Sudoku  05
                s = "J*J79H2TK6I8I15J6-3-7-6-5-6J#I9I3K215H!JwJ"
            Case 253 'Evil Sudoku - February 2007 - Evil Sudoku  07
                s = "9F2J8IwW-2-6K8K4-1-3K5H4K6-2-5K9K3-9-b12I4J7F3"
            Case 254 'New Sudoku - October 2011  06
                s = "3J6J1-6J3OK5-NH4I6K2-9J1-5K8I7H)-4K1SJ9-4J9J2"
            Case 255 'New Sudoku - January 2012  08
                s = "9K7-6K3CZJwK6-9-7-4K7K3K2K3-2-5-9K{J(C8K4-1K6"
            Case 256 'New Sudoku - May 2011  07
                s = "8-4-9F3J1K3K6-9K2-{-sJ6H4Jm-d-6K3-4K7K5J8F3-1-2"
            Case 257 'Evil Sudoku - June 2008 - Evil Sudoku  06
                s = "4K9J2I4K7J9J2-3-7J6K8J8-5-2J2K9J4-8-1J4J6K3I1J6K5"
            Case 258 'New Sudoku - November 2011  06
                s = "-4K7J9K]-2K6J5QI8I5KfHqK2I1IZ3J3K7-hK5J9K3-"
            Case 259 'Evil Sudoku - November 2007 - Evil Sudoku  07
                s = "2J6J5-7J8pK4-13H2I9K6-1J8-7K7I3H17-5K1hJ9-8J9J4"
            Case 260 'Puzzles For Pleasure - June 2006  04
                s = "5-9-7J3J5K1I7K2-6J6I8J)-!J9I7J3-1K2I4K7J9J8-5-4"
            Case 261 'Puzzles For Pleasure - April 2007 - Puzzles For Pleasure April 2007  05
                s = "I4-w2K2H9-1J8-5I4K6Kr-3-1-.K5K6I6-7J9-8H2KX4-5I"
            Case 262 'Evil Sudoku - September 2006 - Evil Sudoku  04
                s = "-1-6-23J7K15H2I8J4K7K33FnK5K2J5I4H*K5JX-1-6-"
            Case 263 'Puzzles For Pleasure - August 2006 - Evil Sudoku  06
                s = "4I3J9J5-24-5-1K7J8>J3K1F4K9Jg6J6K4-7-$-1J5J2I8"
            Case 264 'Evil Sudoku - January 2008 - Evil Sudoku  06
                s = "-Q4-k7CsHXKv-yJ2K4K8Jm-QK>H{C9U-N4-"
            Case 265 'Evil Sudoku - October 2006 - Evil Sudoku  06
                s = "-8-2-5-7JP-bK5F4K1-9-6K4F9K8-6-2K7F5Ki-97J2-5-1-3-"
            Case 266 'Evil Sudoku - April 2008 - Evil Sudoku  04
                s = "Kk4-3I8H14K3KhKR-(AJ13->K>K9KXH4I3-o9K"
            Case 267 'Evil Sudoku - January 2008 - Evil Sudoku  06
                s = "7G3-2K7-)F9-7cZK5H1J3H1Km2Z-9Fk-3K8-9G1"
            Case 268 'Evil Sudoku - July 2009 - Evil Sudoku  06
                s = "6F9J4-6IN8-1UK5K7K3-3F6-9K4K2KW5-9tI2-8J1F2"
            Case 269 'Evil Sudoku - November 2008 - Evil Sudoku  07
                s = "-2J9+J8IxI6-4-3J]J7-1H3-2JSJ3-2-4I15I3J8cJ5-"
            Case 270 'Puzzles For Pleasure - April 2007 - Evil Sudoku  06
                s = "I2-9oK3H7-1J9-4I7K8KR-6-5-79K8K1I5-4J1-8H4K2c-3I"
            Case 271 'Puzzles For Pleasure - January 2008 - Puzzles For Pleasure January 2008  06
                s = "-uI4-Y-mDU-1Gg6-3H2-9MG2-{Du-79-8Ib-"
            Case 272 'Evil Sudoku - May 2007 - Evil Sudoku  06
                s = "mHxKeK5K2K7-1J7J1-$H6H}-8J1J4-5K6K7K24K!H17"
            Case 273 'Puzzles For Pleasure - March 2007 - Evil Sudoku  06
                s = "-8H5KX1-p4-5-4J9-1J9WF2F6YJ1-3J5-2-c5-N9K5H6-"
            Case 274 'Evil Sudoku - September 2006 - Evil Sudoku  04
                s = "-7K3K8J18-.K2FW-4J3-5J1-5J1-2J9-rF9Kl-98J3K1K6-"
            Case 275 'New Sudoku - January 2011  04
                s = "He-3Q-MJ7-9F2-1K]K8F2KwK3-5F3-6J#-Y5-23H"
            Case 276 'Evil Sudoku - July 2008 - Evil Sudoku  06
                s = "KT1-7-{-fI3-6F9-5K4H6J8H6K3-4F8-2I{-y-7-214K"
            Case 277 'Evil Sudoku - November 2007 - Evil Sudoku  07
                s = "3J5K2I8K3K1-6K97I9HM-Y-(-.H8IzK9-6K5K1I8K2J4"
            Case 278 'Puzzles For Pleasure - November 2007 - Evil Sudoku  06
                s = "-9-4KT-5J6-4-12J5HMK5-4H3H4-6K[H2J79-8-7J4-pK9-8-"
            Case 279 'Evil Sudoku - December 2008 - Evil Sudoku  07
                s = "J1-6H1J8K$-5-7-f-7H8-1-9J7-3-6H9-r-3-8-NK3J5H2-9J"
            Case 280 'New Sudoku - December 2011  08
                s = "-9-5-2-4-2K7-6K9-3K8K6J9J1KoHyK8J2J2K9K3-7K4-1K5-5-3-8-2-"
            Case 281 'New Sudoku - November 2011  07
                s = "H6KY5K7-2H2-8K7Jc-3K7-6J1-5K3-=J8K6-2H2-5Kf5K3H"
            Case 282 'Evil Sudoku - April 2006 - Evil Sudoku  06
                s = "-1-5J8J6-2J9-4F98K6J7K3-5-6K6J3K{F1-4J9-5J2J7-6-"
            Case 283 'Evil Sudoku - August 2006 - Evil Sudoku  04
                s = "Je3J9K5-6K7K5J8K7-8J4-5-1H6-2-6J9-1K2J1K6K8-9K2JV2J"
            Case 284 'New Sudoku - November 2011  05
                s = "4K17K5KVK2I1K4G2-k17H3Hfx-8G1K8I8KaK6K97K5"
            Case 285 'Evil Sudoku - November 2007 - Evil Sudoku  08
                s = "-3-4-8-1J8J9J7-5-1-2K)JP-3F6-jJ13K1-8-5-6J5J7J2-6-7-5-"
            Case 286 'Puzzles For Pleasure - October 2006 - Evil Sudoku  05
                s = "J8-3Km4-6K2J7-4B7-2XHg2-8B9-2J5K1-796K7-4J"
            Case 287 'Evil Sudoku - November 2008 - Evil Sudoku  06
                s = "8K6Jz-2K4IlJ9-2-9-1-UAJ19-5-3-9-7JcI8K5-yJ2K1"
            Case 288 'Evil Sudoku - January 2008 - Evil Sudoku  04
                s = "-6gJ4D8-2fF6-5K2-2-1J7-3-3K2-1FP7-7D9J8q-"
            Case 289 'New Sudoku - March 2011  09
                s = "-2-3-4-9-7K9-2K3-3K8K6J3J2K!H15K1J3J8K2K3-1K6-3K7-7-8-5-4-"
            Case 290 'New Sudoku - October 2011  06
                s = "J1-Z-6I3H1K2J5K]6-3K7F9K9-x1K8J5K2H8I3-z-6J"
            Case 291 'Evil Sudoku - June 2007 - Evil Sudoku  06
                s = "J8-96-7m-7I3H1IT4J21DzJ2WI6H6I7-9Z-19-3J"
            Case 292 ' New Sudoku - October 2011  05
                s = "-2-5K1K4K2I7K7-!K3K3-15K4D9Kt-8K2K$-6K5I6K8K6K9-7-"
            Case 293 'Evil Sudoku - May 2007 - Evil Sudoku  04
                s = "2K6H6-1-.K2-d3B98-1-4J7-3-=BU1-3Kz-8-9H2K5"
            Case 294 'New Sudoku - November 2011  07
                s = "5K4J6I5K2J9J8-1-3J6K8J4-7-9J8K4J7-6-9J2J9K1I2J3K1"
            Case 295 'Puzzles For Pleasure - July 2007 - Evil Sudoku  06
                s = "6I18H79-1J5K6-2K9KO6AJS5K1K9-2K7J3-lH79I4"
            Case 296 'Evil Sudoku - October 2006 - Evil Sudoku  06
                s = "1-5K3-4H19KlJ5-3I8I9JM-15J3I8I7-6JOK12H2-7K9-6"
            Case 297 'Evil Sudoku - February 2008 - Evil Sudoku  07
                s = "-1]K5J2K7-1J7-8-4G3J5-6K1-8K3-4J2G4-5-6J2-8K3J4K179-"
            Case 298 'New Sudoku - June 2011  08
                s = "K4JR-qH7I3-oI6K!-1J5-4J7-mK2I>-5I2HV-uJ9K"
            Case 299 'Puzzles For Pleasure - November 2007 - Evil Sudoku  07
                s = "8K6-9J21Hr-5K7-3J3-!J2K9J8K5JQ-4J5-1K9-uHQJ4-3K5"
            ' 300 is the highest number handled here. A new puzzle needs the next unused number,
            ' 301. Any code that picks a puzzle number within a range must have its upper bound
            ' raised, or the new entry can never be chosen.
            Case 300 'New Sudoku - June 2011  06
                s = "6-2J8-3-4-3-6-5-9K5-8K6K17-PA-X-15K7K2-3K1-2-6-4-3-3-4J6-5"
        End Select

        ' The declared type is Object, so a caller gets either a String or Nothing and must
        ' convert it. Under Option Strict On that takes an explicit CStr or DirectCast. A caller
        ' should test for Nothing before parsing, because 0, negative numbers and numbers above
        ' 300 all end up here with s still unset.
        Return s
    End Function

#End Region

End Class
