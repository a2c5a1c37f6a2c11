Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the stored, encoded string for puzzle number i. Valid numbers are 1 to 300. Any
    ''' other value, including 0 and negative numbers, matches no Case, and the result is Nothing.
    ''' The function declares no return type, so it returns Object. Callers that want a String must
    ''' convert the result. Under Option Strict On, a Function without an As clause will not
    ''' compile.
    ''' </summary>
    Private Function GetBase0(ByVal i As Integer)
        ' X starts as Nothing and is only assigned inside a matching Case. An out-of-range i
        ' therefore leaves it Nothing, and Return hands that back. Check the result for Nothing
        ' before reading its length or characters.
        Dim X As String
        ' The numbers accepted are exactly the set of Case labels, 1 to 300, each appearing once.
        ' VB runs only the first Case that matches, so a repeated label would hide the later entry
        ' without any error. To add a puzzle, add a new Case with the next number.
        Select Case i
            ' Case 1 is the lowest label, so a caller that counts puzzles from zero must add one
            ' before calling. The parameter is an Integer, so under Option Strict Off a Double
            ' argument is converted with banker's rounding before the Select runs: 2.5 becomes 2
            ' and 3.5 becomes 4. A value outside the Integer range throws OverflowException at the
            ' call and does not reach the Nothing path.
            Case 1
                ' The strings are used exactly as written. Any character except a double quote can
                ' appear literally in a VB string. A double quote inside the text would have to be
                ' written as two. The entries are not all the same length (compare Case 13 with
                ' Case 44), so nothing here fixes a length.
                X = "v2D8zT7C9W6OaN6D99F8L6S3LrH<evV5IB9kK[Ld]3E7u3CP5"
            ' VB Cases never fall through. Once a Case assigns X, control leaves the Select, so no
            ' Exit statement is needed between entries and X is assigned at most once per call.
            ' Select evaluates i once and compares it with each label using =, so the written
            ' order of the labels affects only how easy they are to read.
            Case 2
                X = "Af<5U9)jVA7iAv8e3KHt5d9U5A8kF8JfP)VbEdLG,3D]4M7"
            Case 3
                X = "4A<6nT)fRF-RDev5ES[JK8l96Gt}BjC8lMX6TC97ON9U8C5"
            Case 4
                X = "Pt*DST96A[G7J5ftKv8iGnAVrUCl8P!T7MGl$E!MA8fV5"
            Case 5
                X = "T6C9N8H<Jk44OkyH8XsCNKH<sVsJf8H8KD7Ut4W2H55B-uZ"
            Case 6
                X = "8f2B7kLV8vYF6fmJxG6bXUn2C<9*T7ELRF8v44F6XOk98jJF"
            Case 7
                X = "G7P6T4bJ7E9)Xb[A2D8S9t>fL$B98E7Km2EflX7TAesc<3A9"
            Case 8
                X = "7u3CP5SmP7EPD>S88UfL7CnB<pA>m4X98dsATA!U[t3OHj"
            Case 9
                ' .NET strings are immutable, so a caller holding the returned text cannot alter
                ' this entry. Any change to a puzzle means editing the literal here.
                X = "e,FM5UC5O9.Nu!B(V96CM!AT<FLe6X7WMHjKv.WHD8S7M"
            Case 10
                X = "6ZDX<T]7MYF98cTPDU[K7ShG9uMf7B5nF*MS6RHm7O>T4H"
            Case 11
                X = "B8Ml9djH)J96NS8Dl9RC)O6b-3CB9)lO4E7JnvmBKyN5fE8"
            Case 12
                X = "X8kzAF4O9sTMCW9-4V5A8u6BK97l5O96B4OzDU96D,Ne4Xt(I"
            Case 13
                X = "n4Bu7J2D<96c[K9THk8KB7N8UDf4B-5O6CM5V98>n8KB8X4F6L"
            Case 14
                X = "RE7e9n8sAS7b7W9ELC7J98t9OciG6X5AzB5c[PK9B>mt8PjB"
            Case 15
                X = ".Je96EBnOzf8>BL8X6F5ZNnS6GCuL7XU4L9G-8C>LTNGS96"
            Case 16
                X = "kPV8YF8c5P3S9OD>flAU)J(fF<B9rL8kC97R2ClU]9V6OD4"
            Case 17
                X = "G>SnP6T2Gd4L98yE7GLX6cZH[TT9d6OA3Fvb8neAtW>S5A9"
            Case 18
                X = "5EK9W7V8D6PfK<TE]T7K6FbUGPEK9[iJ98Ctk8-TCK5EN9W"
            ' Cases 19, 20 and 21 hold exactly the same text as Cases 10, 11 and 12, so those
            ' numbers return identical strings. Editing one copy does not change the other.
            Case 19
                X = "6ZDX<T]7MYF98cTPDU[K7ShG9uMf7B5nF*MS6RHm7O>T4H"
            Case 20
                X = "B8Ml9djH)J96NS8Dl9RC)O6b-3CB9)lO4E7JnvmBKyN5fE8"
            Case 21
                X = "X8kzAF4O9sTMCW9-4V5A8u6BK97l5O96B4OzDU96D,Ne4Xt(I"
            Case 22
                X = "D9MVe3K<9sG>bB9NW6K9D96GTN4KnF8U6FS(PeT}E7n2F6e3"
            Case 23
                X = "8fB5NtA6f(UT<PYE8TdPf7MB(5J]7E4ObBv-7CM5WTv<4A"
            Case 24
                X = "*Xt5IA7bXu6nGJzPbE<V8qP4D3D7eP6cA9mV9Wt4DL7O3Ef"
            Case 25
                X = "9<MB5c4LW97B5Ff6O-mA4U8JvdDE4T<9LFe3M9Ov.CSXA6m7"
            Case 26
                X = "dkP8BJD<6fu,C.OlCJ96EP8TzXdkA[OaH6nBM5e.c]7J1"
            Case 27
                X = "lW6K9H4LF6W)H4VL7PuiCT8dAv6CJ9m7O5X4F6f7AuiBtm9Z"
            Case 28
                ' The "#" and "=" inside the quotes are ordinary text. Outside quotes, "#" would
                ' start a date literal. A line break typed inside the quotes would either fail to
                ' compile or, where multi-line literals are allowed, become part of the text. To
                ' split a long entry, join two literals with &, which yields the same string.
                X = "rJl9GFWf5Mm9ArVX8NEb4DvV#M7m4HVK9uTGU4DN9=F3Or"
            Case 29
                X = "pB=e-[Eb3LaN8vFC6X8LJul9C8n4A7qFL)S9cnJF8X8zAk"
            Case 30
                X = "-A8rTk4X7A88RClv3NsG9fGd3L66b8P3Fd9iM+DVu9ZOvCl3"
            Case 31
                X = "L6H8dS9AV8k8Vk4PB6e7HL97jJE8A)n7S7HS6mL8VA6frP8iF"
            Case 32
                X = "#H7rTV5C]MfsJG7C)TN9MV9G5dneMB5F8rXM8JnzHS2Fk8"
            Case 33
                X = "e9tJD5MB[f7B9bO6B7m6f2M4XD<]jNEXm2C6VtG5XKSNv8g"
            Case 34
                X = "nKF8UWbM-1F6W!L7H6TO4K3H)l8sNaHb]qFMN(H4X3F4Lu"
            Case 35
                X = "98jEyNB8Pk4KsV]C9A<T66VC5O=O9qC7EJ5f<(d9MBV9uCL"
            Case 36
                X = "GN6T!c5G9VPVL4GuH3L6dzWEL=M9d8BTC9NutbW}A98tCT"
            Case 37
                ' Letter case is part of each entry. VB keeps a literal character for character,
                ' so changing "L" to "l" or "O" to "0" gives a different string, even where the
                ' two look alike on screen.
                X = "]dE5RDO9Ud7qLfGt8S2D9J9kF8b4H8yM9E4L8y3Lt8fC[B9M5"
            ' Case 38 holds exactly the same text as Case 35, so both numbers return the same
            ' string.
            Case 38
                X = "98jEyNB8Pk4KsV]C9A<T66VC5O=O9qC7EJ5f<(d9MBV9uCL"
            Case 39
                X = "XGL6d5M7S98FevAiO.E4X6CW9lPTK<EdXuAmpDV!D9dJu"
            Case 40
                X = "l96W4AWCL7v6KF9T88DX7Kt9Lc$CUOH.L[Bvft8jA3CX6L["
            Case 41
                X = "8jPBt-GUjMJd5H8J>m9C5c9FO3G,Ktn6l8K3CGkVPV2C98k"
            Case 42
                X = "9NbU8DS)H7OE-LaCT]7MuiN4HN9CuT.PCU8U8N5H4fEWL7"
            Case 43
                X = "5NC6X8*VPkH6B(Nd)f2B5TcF8P2H5W6df8MF5UT[fAFP5S)"
            Case 44
                X = "9teDJAfT<6mUN!ERC98lfFmUO.MSHS=EN[k]2BZGVc="
            Case 45
                X = "nC<3M$PEb7>b3OHLu4H7X$L7E4C7v3OiPEle4D<9qM<3Kn1"
            Case 46
                X = "OcHV5XsdGN5G3Kv*VM9gEJ9mdl9G4J66O97TC4VLE9]Dc[J"
            Case 47
                X = "3A5f8td96ODWsVHKH8cT7NKHkW6iO7fHc$NDOFkS=V9CO6"
            Case 48
                X = "-8JDcJC6n8>b98xBU4A[nFMn8Sm9zU2GkV4HKFnJu9J8Ed5"
            Case 49
                ' The leading "}" needs no escaping. Braces are special only inside interpolated
                ' strings, which begin with $", and every entry here is a plain quoted literal.
                ' Putting a $ before the opening quote would make VB read the braces as holes, and
                ' this text would then be rejected or changed.
                X = "}Fc8T5d3OH6U8nFZN9uTC8TF4M96C=J<buF9JG3M9b7-KTu1"
            Case 50
                X = "HiK[uNsCX6S8-hFpC8X55BPte9e7T6AWvFL4L9c3G7dD8Pq"
            Case 51
                X = "E.X*KL[qH8XAd6l8PbBsaMH8-EW.KNC98sU5dBP8X8sKw"
            Case 52
                X = "4NmvQDt9SO8X4At5OEfT-.J8EcaD7O9U]7bAnO6F4VC3L]6"
            Case 53
                X = "5OyHcFU!L]cL8F33FkK]uKH7Tfm7UALBc]7>f(RGXA7k4"
            Case 54
                X = "TO7C96t!T8A*HMVlGsPS4M-T8D,C8M7B7mcPMiH7e9*M7D3"
            Case 55
                X = "m9MdB7aD8v2EJ9<jJmfE>C7LW9]7qCL=C$NrOlv3B7vA5e"
            Case 56
                X = "3L9[Ec8AjV9d,EmLud3PHSENm7An*UH<LrWcyHLLUf8F"
            Case 57
                X = "4AT97u7UeAnm9M7SH6bB[Jm-KENGc9T]5FcJrXLG7A>Wn4"
            Case 58
                X = "VjM8H9uDS7K2H<kV8bvRAU8F9b5HSN8u5MSH7H7OkSrV9Am"
            Case 59
                X = "9NiE*GU!N55c8N3HLC]>V6aD9OX8>K5E3PmC<-C6iKDNW96"
            Case 60
                X = "6f(F3OTN6fFA!WsWt9hCH>KT8L4B]7sJ4Fu996B8Ldd8k9A3"
            Case 61
                X = "9DWtKO7b9EUaA<nTcG97OvyKDxD9cWaP6D[H8N5S6luaP1"
            Case 62
                X = "7U9DK(Ae6X<9aNkAuHd5X7D6S8JbN)He>XA5D9zOU6J(Hz"
            Case 63
                X = "uFP5S=S6F8KNm3H6Ne9kB8U2Fb9HkSN8S8DPtkP<SFHSuL"
            Case 64
                X = "3A9t5e9cO5B7m7aHMBeP>m7iEf2M9leB.E,O44JD8t9v8zJg"
            Case 65
                X = "A<5c9Ue7X5AT9MF8fsAWd$C.M9Nc98TCBm-Mn6S2F8<PE4T"
            Case 66
                X = "!A[T6L6B97e7W6jPDt]KBA4Vk]]SElM]7aAjAk]VVn2Gr"
            Case 67
                X = "epH5V9F5SO6Jl)H4FXmcM9aN(G5K6B-xG9Ub5etPBU9ClO"
            Case 68
                X = "KE8T97sV9K8F98DaM98J4FsFsO9S5S9t8A8t4HLSHJk<3L8>C9"
            Case 69
                X = "9SFkO>P8b3D8A6Vf4L-G6W-3MDcBb]7Jc5HO7D<4J96P)V4D"
            Case 70
                X = "eMH7iB98lMclJeH5MX8C-7Dc3OS8FM=MS8n7FD96S8O9d2DU"
            Case 71
                X = "4L[H6W6Bf5N-TpC]8tKTB5fGN6FM5W9cXelAK8H>T5FJ6e9"
            Case 72
                X = "7iKH8u4Nv5QE9m3Nc2C<X5fiA8tV]k4A2F8T6f9S6ND8m6HdJ"
            Case 73
                ' Paste entries only through tools that neither trim nor wrap text. A dropped or
                ' added character still compiles, because nothing in this function checks the
                ' content of a literal. The change would only show up in whatever later reads the
                ' string.
                X = "l}Be6GU5f7MK9[TB4D9tO)lZH3P<3Eb4RF8k97k3P8C9Gc5J7"
            Case 74
                X = "97D4O6Ue9yDJhE]dk98V2C2F6jW98S2Htl=WCMA6flWeVMn1"
            Case 75
                X = "FS]5Mc,L[DOEzXSH>L8vLe3F<5JE9eFsXZJt!Gn5eA7q"
            Case 76
                X = "4Fv5J8sJ8C97W97K6D5JF]cF4M9(XubV2F9mAUe4HUl2JsdG9"
            Case 77
                X = "FL*U98Tv2C-c3F(KuN9iF9CT6OL3E]7bF8aP6WfM7D6P.C$"
            Case 78
                X = "-u2Bb5e7U2HJH5c8-lS8EMKH<5WBMl!F9mSMUKHl8ek7PQ"
            Case 79
                X = "7E8S5P8bvJ7AX7Du4XL7CulfuBM8CJ9l4NDu,D3O97c9uSxD"
            Case 80
                X = "PtG4TS8nMF5FS6O9b9G7UO7EJ=c3PjF8G5c97J9J[Dc7rJm{"
            Case 81
                X = "bE<X2J7nG6fuaNDGfJ6l7J8sC9ntCOWxC=US5Ov7EHTzO"
            Case 82
                X = "!M5B8yFf)L8kyKHf8NT6FqCm9L2Gv7aBn)Nc-5KB8OaF9k"
            Case 83
                X = "9B7ek2L6XF*d8LqH7vG5K3GKX6l5St2H8#H6S.X.C8M6b8N9Q"
            Case 84
                X = "97jRE8Ac9(Vu3DzP8t3L!B4NH8k5H8rN3P6mVC7WKE=bH>W2"
            Case 85
                X = "X6m2F4FnaM8*N6B9lXDc#2Ct(Xk$PzE5G9zJeRE9l9N4T8E"
            Case 86
                X = "lrXA]G6L4VJdGnt4A9u5WiF4M9vL8VC4LU-+E9*J.W-5EZ"
            ' GetBase0 reads only its parameter i and its local X, with no fields or shared data.
            ' Calls from several threads therefore do not interfere, and repeated calls with one
            ' number return the same text each time.
            Case 87
                X = "P4W7sGtDKX3D9c7OB9le6N5O6H4S)PTF9O6DVb7SOH6rFXO5"
            Case 88
                X = "G5VM9c!D[JJ-rGmM4DV97nJrG4B]7L6kNf$H7E8T4JehHt"
            Case 89
                X = "e3E7nM.P3G4HKmUyPte5DFW!M8c5A7X>eL9B=FUK8J]4E."
            Case 90
                X = "A4T8v7Vk!GOvA7jSk8B7PP[saFBK98kjP7Bu98DUNcVePD"
            Case 91
                X = ".EK98XKGV6k8X.A4H7k8aObyM9B6KH8ll8KqH2EX.e4X(A>"
            Case 92
                X = "l8vaIHJ7mcS6GP7k2Gf.V]5U4A4T2Fv8LduB996S2D8<F9iM4"
            Case 93
                X = ")TC97NAU=e=e7M3D8>J4HXCmM7K6H7W5A]c.SX<5A6t5JG!"
            Case 94
                X = "XF6mK(K9FU>aO5H9ElS8K8hEX7NWf6gA)S97kV9hC(fG7M3"
            Case 95
                X = "3D]Ncd9TuA8M4F=VjAU9]8FrJ5MX(dD98KBtBM-mcd5WA9"
            Case 96
                X = "6PS<D8dkB}B5P[cPu5S7BC7M9ml]CMX$FkKbMXG7>C8LX"
            Case 97
                X = "9DK8t3NvBm4S)l2HHSM7m5K8-UGtBn4K5F9OUqL*H7<9UCL"
            Case 98
                X = "ES-8Lf7O5EWhES-Jk9dG7E$L9f8bFJ66e}BllBc98JP7m6Y"
            Case 99
                X = "98F6KTVLfG66jWF}K8FTvHSkN8k7P8SGT6N9C7P8CsSE9T8N"
            ' Removing a Case leaves a gap, and that number then returns Nothing. Renumbering the
            ' later Cases to close the gap shifts every later number onto a different text.
            ' Appending a new number changes the set without moving any existing entry.
            Case 100
                X = "!OF6TBk9N8e>jX2FCM8T9PS5G>k8V!Au-LCS5FUP$PGbt"
            Case 101
                X = "H4M5V)O7X4D7iC8M!Xm7pG7qAnZDvd8X6OiC7jH7u3J[ZHk"
            Case 102
                X = "9t(SAmS2E-ZFv5W7CmP6W9qCL7TM9<YC9N6W5J5C8-6t]TA4"
            Case 103
                X = "7sGKX9e6TNB2C97k88S}ElnuyC22F5c98S-M$DsVH8KGJ5d96"
            Case 104
                X = "7kPBeG4U7P5J98b7ESNG6nv7bW2GD6P4Vl]REfqFb8K2D8vy"
            Case 105
                X = "9[sK3C5OBt9Bt!L8xB]ke9jM3F6aFm9JC9u7LM=dGT<JHc"
            Case 106
                X = "9Jc8lF5BP8c8clA,G-4JsiN8vCv4Bl8J<2C6n2DvzWc98iA7"
            Case 107
                X = "7jB6P)O-4B5B98L6d[n6CJMS8-5H4B5N8qF5f)K8pBl9nM<3C"
            Case 108
                X = "MiHe7aG7M9n<6jRGFKXk3PkG7c5d98BL9K8tB<6B5K9CXNk8"
            Case 109
                X = "<f5RETA7uf96KGV5d5WM9EB5f<OPE.SB>K9mnu3CNK8-5E3"
            Case 110
                X = "c98LFW5J7E!VHrOk98b7RFbBOvAU98bxC<=U5V2E9e9)jVA"
            Case 111
                X = "kfyA8<3LE9ZH8clUT4H<O4N6iHHyObvM5V*C5E8PVV8H4M5"
            Case 112
                X = "B9jN8tk]3KC8N6Bn#B-kfsO4B7VcD]Le9N6Bv7B*L2Bbv<"
            Case 113
                X = "3L9F8c]4LqF7E8S5P9lA8c3E8S9N5KU.H8uL9FS4X<M5D7C6X#"
            Case 114
                X = "*B7nMt9GLS5JftG,O5Ct7GM4T9btXOAt5eH3XkF8ZGfJt5"
            Case 115
                X = "T8MC97fFmJ66Nf3GhB[cn9bBtO<vLSGS6Hl2F9jO6T6J8-C"
            Case 116
                X = "G6nSN-3K(EjNEX]6ehF3L7qGf$C-MiPEl*4D9[qM<3K9g"
            Case 117
                X = "A5d6W99zWD6M8X5K7Ck8XA<XA>b2F6b9WnN6eB7u5BP4SA9[k"
            Case 118
                X = "5U9eFNCqL]9OFjU6lZG,XD8tK*J97sA8VC9sE98iK7d5M,G"
            Case 119
                X = "5O9B7cFUbP8veN5BJD98c-kN4WC[UHL8f7kBNpB9(aDeM-"
            Case 120
                X = "8.MS9BKD9[v6C[TKE9.J8yOE9bm9S2E7H.KuUeyDPLU9[C"
            Case 121
                X = "97ASu55M]F4SWt5HJ97GsK6b7J8HGKnUxCU-m(XAdtv5eJ1"
            Case 122
                X = "U7e9DK=FJu#B6nd<pBn4Dd9)J,M5e7AH8c7T6e5V2HlX2C)"
            Case 123
                X = "XM8l4D7v4B#C8NXkJG97k4c=A8V<5U4A96Fb8PXiA6d88K7X6D"
            Case 124
                X = "K[D9UEXe7Ll9MWC8DV9rMVb2G99KG6T77k8SPB9DNc8eM9Dy"
            Case 125
                X = "DJu-4S-LuHuF4TLH8cJ77SLGv8M7X4DNE9TeujF9JfT#F6"
            Case 126
                X = "ULeF9]l3E4KF6Pm3LS9uFG4V5P6t98A4T9UDdOhH[UdeMXg"
            Case 127
                X = "6TfOF97c8A5WA.XrL9U4F8E<LS9S]F6Lm6N9aC9DU<NJC8n6"
            Case 128
                X = "[kaHJv#FjCL97U]U<KD7ODfU5C9UO7f7Um2A5SGt9uA-5a"
            Case 129
                X = "8k3Ad9-C8kJaM-8DMm9FSS97MD8F(SPsK9tWE[DX4PBK8k7"
            Case 130
                X = "v8SLwAk<!V4T9A8vte3A5aA6l98mPFUZE8Xb7TdM8H8-DcR"
            Case 131
                X = "e.XEJ96Ael5A<6f3Jcm97G-KDUE5X7OcO9B7bzG6iP=S7MG"
            Case 132
                X = "fW6FL(PdqF6A5W!V4A9msHe6N3O6V5C9A)S9l6T-*A9d5AU8"
            Case 133
                X = "enUA-7RC)hE8.fV3M]5C8nC7qM4B5N]E7n3K$K7u=D98ZB>"
            Case 134
                X = "$ENndbB98M96L*B7AWbt9t,Ae5md9qAf8LFqT-uKAEdXm"
            Case 135
                X = "3H<sZO5SE-6dn2B[J8sfCkA9<W9CyLvuLyCFPS8s5S6G9N"
            Case 136
                X = "7D4UO9SPGtk].J4G,AdkdD6W}Lu9zB9Nu5BbrVHOB8K9k7"
            Case 137
                X = "6K7HWlGsSPXjOtAXmF6ec97LBlBrP8c3H<hG7Jnc=OcB7"
            Case 138
                X = "Hb3Ot[XE5ZL6d]B7G6aL9rNnB]T#EzZB8l96k7P4WB]EzL"
            Case 139
                X = "9>BOjS]l2EA5e6V9>De,K]RFsiNvC88BvbNvxDe3Le7U{"
            ' Case 140 opens the block whose text is repeated under Cases 280 to 300. An edit made
            ' only here leaves Case 280 returning the old text.
            Case 140
                X = "3E4N8nlc]3A8PBkd,D4Nuen>AV6OBn4D7X4O6P8>CT6aL]w"
            Case 141
                X = "t3D8P4LfU8wG9K7kVsfB8POU5C7SG7MniN8fE4E5P7W]>B4L"
            Case 142
                X = "Fb9Ju9qF8K55OSt9F5O6XC8X4D6N4E7Pm3KHl8Uu7JCnXk*F2"
            Case 143
                X = "cm7AX8-JjEBKvl[C98qL9J5Cu7mtJ!BlHO6c9Be7hK)lH3"
            Case 144
                X = "]5B4MyE-Km4N8sB97XbE8M8BNnb4P)VHuKVDDc<9JNTH8c"
            Case 145
                X = "S2F9k8G9kS7M7jOHW9c5AV7J]cD5EJ-*cB8lP9m7AS6J-c8g"
            Case 146
                X = "9W.ZEtf2GT2DU]zU98D4NZEVn88lK9U1G6nN4VZGUnnS>G2"
            Case 147
                X = "<96JChE7bX*TH8M7rA-8iTO6H7e9.SpHKW.EE8bNXlXEe2"
            Case 148
                X = "6L9eF3S8FL9vFT6K8(S6FPftJ8gFL]Ub6eF,N3A9c(O96T4F"
            Case 149
                X = "F9L4U8k4V]A$MHlf2Gc.VcB5O9WnNrE9T8CN2FcW=b8-2B6"
            Case 150
                X = "6lCP$GJnc-4U[LA6d9DWiAu7f-(SAuH4MV5dmBvJM97mC"
            Case 151
                X = "4B[k9MLfB8-[UKDXtmA4LE4X<7eA=UFLU8f5S9[MGv2C7i"
            Case 152
                X = "6SP[D}D>S8<iCM9f7Bk8O5MfF3EV8PjKvl$B<ZD9sH)SN"
            Case 153
                X = "JFu9b9[KiEsaHN8U8f7hD-GMSCLU]<D9K>SM8yD9-U5C#"
            Case 154
                X = "6WA5fzH>T8L7P8c3H8kV2CKD98V6UzA8nH3Lte7k*HJ8KV9E5"
            Case 155
                X = "NkC98WE,Ld9S7m2EcW.HLNC96WH$M.dncW2B8A97ck4L8B-"
            Case 156
                X = "Bc5O-m9zAUNv8SD3N8HkfDdqO6e3LH7b2H7uV6DW!O,Mdg"
            Case 157
                X = "<BjP6sP7C8S,O6D7UmF9K8Nc,D9C5Jt8Kt9mQF8qLf5XC[p"
            Case 158
                X = "B6N9e5b7E]J9O5SE>fT<AmX2EzNGcT9UdDP88DfNU-M8TY"
            Case 159
                X = "B6m9NdmJ4H6P4E.WkHOS-NbW6G4U7HLVm4MHe,E.MA-5e3"
            ' Case 160 closes the repeated block; its twin is Case 300.
            Case 160
                X = "CtL8XlJ9)C9WEd5KHL7W6M7eT9G5XEK>L*HyWc-Al9D3Ku"
            Case 161
                X = "Kk98F3E7iK]W9FcLtGPTbWc7PHK3D7ub3OvF]N4DU7E=WZ"
            Case 162
                X = "n3Ct#K<9k3G6BNnaHN8cjL6XF8t(C9JGfqL-3N5Gc7keJH"
            Case 163
                X = "f6F$L3G6L7flPS6G8lK3H66S7Hm2A98kdV8D6PS9bW7MA6S9Gl"
            Case 164
                X = "8K7vBn3C8k7Lt2Bf8vm3N4C$D-MFM9e5Vk9O3CK8VDv3H5cO7"
            Case 165
                X = "c7G9J5OCT9tT96N8Cn4UF8MA8zT9[T}Ctb2Bv8AvelXW7k4I"
            Case 166
                X = "u4Al,3A9[c5l9SpG9maM7A6D<S!V6H(OM.HS7bP3G6HW6bN"
            Case 167
                X = "XNmEe6A!V5l4UHO4U9D<2GkNfVPeTE6d8XLAiFuf9GjMV"
            Case 168
                X = "OT9dEb7qHOE9O7Sm7K5U9E9mAd33C9>mL4BP8t7UC8L99O7sB4"
            Case 169
                X = "BMb-88vxBblfWpBGd9kPbEOV6NmSHbG96NV,L4G6OqF9j"
            Case 170
                X = "SFO96nNc5B8u5HVKNX5Gcf6O7T1D8S6P7k9[KB7C5XuO3MCl9"
            Case 171
                X = "9Ak8zT>K3H8S]F5M>e9JD]5B6N4AS7k]OBnc>X7K(CluHR"
            Case 172
                X = "M[HT4BjM<99dT#ET9OEd8AtfTtb9W2D9G6K7S)B7nNJ9bE8"
            Case 173
                X = "98qLzFD]4UJZFu=MCVm=XOEzd)n2BHTu4N6K7B9m8l9ZB6"
            Case 174
                X = "6n*V2BZFk]F]6LS8S7kHL9pGdRF4X8sc5XxG<T2Hc}E*T7"
            Case 175
                X = "5dP3E)Gdn3P3M8ClTeP7E<=EK3MBd]jMB8l9Fn6J8e9V5cI"
            Case 176
                X = "4M9VmBD*M9-[sCJtbGJ9nCJ8>J8-6CmaE97hDJ7fu7vOiC"
            Case 177
                X = "Tf)NGP7DUd6AS9m9A6l*S(AU97tS98A55eU97AH<4LUJ6lC]"
            Case 178
                X = "BM7enn8RCtd6m9RBFf6mM]L3F4LdGvW4H6NT7J8b9E9sB7K8"
            Case 179
                X = "uKX.BdD8v2D96N4W5S9)A7N$D96fEN4WlJ]DcfD6O7W6l4RH"
            Case 180
                X = ",NDe6dGU9L8k9ZFU(H4JyF5Ov4P4U<5DPtBeC8LVv>S]5A"
            Case 181
                X = "7eAU9k5K]FX3F6mKc-W5AW9LFcAk7fWlaEO98BnKtPudT1"
            Case 182
                X = "4E,Ol3NGn6b9)dRA5e,FtXMDeuDzPW6Sn7A!NG6TFiMe9"
            Case 183
                X = "A!Wt5k-A4W*V6hH9C6Nm3O6T9zB7m4H6NhG4X6v8l3A4aA9ul"
            Case 184
                X = "}FUb8Ub]2F[jA96SmvV2AH8d6T6VAm9d8v5B4L,N4G6CJul9"
            Case 185
                X = "4X5N8E<H6aLsOB9d]5JEzMS<n1Fc=J8St]DLGSNv9ND6e3"
            Case 186
                X = "vbRG7N5E8Xe3F9cLT>f2G!O7DqG6LVf5B9)dKv3N(FO4D9U"
            Case 187
                X = "6DP8dS8U7nA7PSD)jFXM8XOE.e>b2B9D]6aNJ4G7vnt5J8Y"
            Case 188
                X = "3E*N=l8B!M!M.B8>jBO9H4M8T<J9lrAlXuCuDK97SX<Dp"
            Case 189
                X = "t5CX#GXMbzP8lUB6ZH8.n7c8AWAVkfJF8b9vciNG7mvAS"
            Case 190
                X = "6e7DX2PGUlbyK9E[nc3OG6b2FX3A98>bG7TfM4TvOF9MF8b3"
            Case 191
                X = "d3LG9sHt8S2O6S9.BK]sF)DN4X9l4BM[W9rAkZGnyHl3M*"
            Case 192
                X = "7Tu2He96Bdh2Cl9W6E7P(a3PbuF5e3F6PtO4HTbHqN]8VLc1"
            Case 193
                X = "3Ob7E97n6GaK6AXl8lX8AcHJc8l8clJ9AV)fDu5HVK9C7Lu3"
            Case 194
                X = "9iMC<8K9.EV6G4X5L[XMC2HseVS6G7P5dLEW96W7P5YHjW7M"
            Case 195
                X = "G4Lt,UO97bHlCU8OXpDzdnWA6pC7mXP[CU55EWPdzTv2G"
            Case 196
                X = "-6eAiOkyC!B=Ot6d8HiOP7T6CTAc9<l4A8X6E8XzL,L6d+"
            Case 197
                X = "5ZE98V8>L3C9HS<sMm3K97BF]rL9K5FW6Jn4Fuc9<hB<E3L!"
            Case 198
                X = "bG3M9<X6F4L6Nf5B[aGv5L9$K7EENn*XEl3O4NneUB*MD-"
            Case 199
                X = "t9BL8e2C7nUTe96FPDW4M7c7L,GOV6CnzLGv3BvN8bn8rVI"
            Case 200
                X = "8bAU97PUlC8E<fJnU7C(N5J8rHeA9l6UOiH7bHd$MVf6L+"
            Case 201
                X = "AW-5c7fTpG)jA7XX[sZC7AW96k5P4B8-Um4F22Cv<5T[AU!"
            ' No file, resource or network read happens here, so the lookup cannot fail for I/O
            ' reasons; its only failure mode is a Nothing result. VB's Len function returns 0 for
            ' Nothing, so Len(GetBase0(0)) reports 0 and raises no error. Test with Is Nothing
            ' where a missing entry must be told apart from a real one.
            Case 202
                X = "fk3A8>FePT3O7ncFcA8n3JD9tem9S7A6D4MW-97WCsO6P7iC"
            Case 203
                X = "yMC9mb]7M3EHmVKkCVO9P7E8SmaP5EyL7f8EFeMnX)TCx"
            Case 204
                X = "cG-5JP8TEd.U4PG8f7ETJN9(EcDJe-mrJ-HRE7e5Fb98J6"
            Case 205
                X = "5S)A-9<KkQAt9S8kHeJlSkF9O<JnEe6DS-Kl9M8BP3F(c"
            Case 206
                X = "2HesVd3P5E8)iF9KzP5U8H5EeNUWFK=AeX7kX7kG4L8tK3H"
            Case 207
                X = "5V6P8YCtm3PP8Bb>6COl9VPS6D8Wn7ArbG97qO7K6XD96TAe7"
            Case 208
                X = "mM7XYFrPmSX8DtP2F5eU7jWpHU8HN5eaM7HkD9e3NP7iCu"
            Case 209
                X = "bN9W6E[C5XP3E8NbnSuA<EN=SNb3H8tvTZG3L8Ed9C]N6i"
            Case 210
                X = "C(V9pL-8rBXrA8lt9T4ODC6OV98J-Dc4TE97O>OaHn8A7kS"
            Case 211
                X = "5FUPeM98zTC8X5FMt8K3Hn3LE8zDd98MW4EN5X3Le96F-6B5e2"
            Case 212
                X = "6V4OHjP5F8UD8U9N4P6Gla3C97Lu<k4XAjG9qN9yLc8G6N3Cn"
            Case 213
                X = "[cD9J96A4T8yL9<cEG7PT4fJ5G7t5W6ZHOrVH55fGtRB7nMe"
            Case 214
                X = "k,G4NRC>m9e.P3EDv$NdSsO9A98C>T97mSEOA>n4UaPFm"
            Case 215
                X = "6N$C9m=K6FSB7nM8L6H<SC8UNn7XmcAVCL9)kPGS-8c7TI"
            Case 216
                X = "4J7mE9D-6eJ]6JFbJe9.E98kBdM7CL9WS2G96l5GV6PdvjJ+"
            Case 217
                X = ">DKW9L4X8Fu9VEjLZE97W9FeULW6L7fCPtmBFm3P6cW!Al"
            Case 218
                X = "5PSFu<HM4T4U<nA96L<C3S5E98N8FJb96D8vJ7c7eBL9PSlu1"
            Case 219
                X = "F6m3P4b8N9E3P3Eb8yAv8dkf7D3Om7aPE7S9M(G2Bl6f96m4FR"
            Case 220
                X = "6D9d8J9OUClzWLE9J9Dt*F4O=U8kd3PD[vaAUNG9bfD3M<"
            Case 221
                X = "Al9U8etb2HXS8E7hK9EmVmvVZFBK8k9b8RH>VE]Kk9L7aG"
            Case 222
                X = "8L6B9d7aPkGHteLSmU7H22Fm!UU9ZF(iH7O6c#D4V997eU5I"
            Case 223
                X = "]Cl3MkW2F9dKU9mHkJ4F8e7Hk3JAt8b96f<RDBn4OtN(E9a"
            Case 224
                X = "PTEe7bFWM98tPb3F4P6iGBud=P(RE7bOd3H6t4D98J3HuNb"
            Case 225
                X = "4M8FT9H*T7M5VP6G4M4GX.WFnrNn6K$GbUA9-Al8cU7X4LG"
            Case 226
                X = "8XsNCtjH3OZGVk97e9JsBAke9-k<CRP7S6G5k4H8N3G3Nnc"
            Case 227
                X = "8Af>TX7DrO5c3O9FG3M9l4Ld$E97v5CWKO6T-E7H4O5XT[Ac"
            Case 228
                X = "3A[b96l6J9*C98E5J7ub}FVTrHO}B8>jC97mU2M-Bem5SM7H"
            Case 229
                X = "}Fu5SU8n4FK7hBu9-M8C5WjV9MEBbN98Bvb8N5f8N3EO7Bvb"
            Case 230
                X = "6L98S7H7UCOmC.Jv5fA>W7Wk9A4EJen7e6PlBP7aGkTG7vZ"
            Case 231
                X = "P4WFs5W7pHd6Df3O4P8F5UV6P5eGD6SN9u7bXADXO6d9ZFui"
            Case 232
                X = "4BO7vm-E5JcLf3G7SFn8MP)SlFk8AS9EfO.X3L7rGm7SHp"
            Case 233
                X = "8B9c.N9eL6BL6VH*ULHd]7jWA6C8>J9jPu7iE[D3K9iA9et"
            Case 234
                X = "O5S9>B9cFOl6A8nS5W96KF6ZFT9]Fb$MFWK6n4MnG7Wn7UC2"
            Case 235
                X = "9C)V5OT2FvdM=eBG9d5JsdqP8BpG9dk9V2Deb8X6A7NDeU9"
            Case 236
                X = "3N8nE4EjN]S98UAlrN8n3F3A9c(m96BdPkFJeNfW5E8B5c7P"
            Case 237
                X = "7P5CU8eXpF5DuVfLufV2BZFun97Am6Sv4RD8xFun4WT7f2E"
            Case 238
                X = "L9ES<cFO=W7S=A6B6Ld]zM]iH(VE4JG9dM55N8EXc9b3OF"
            Case 239
                X = "Kv5B8.G>SP9VK8E5V5G9Ku9CM.UKVm9F6LC9WG9qLzbW9>A"
            Case 240
                X = "3P5G7c4F96L8T8rVPAbVvGHW5cN7uA9Tf5F8S6MSPG7m7MbB9"
            Case 241
                X = "7mHU4MX8K7D4Ak-8X6Ae5VNn3CuWc.PD9VE8K8cT2F9A7e9T6"
            Case 242
                X = "OkXzE-KB(Bb[vLMFeXXGsNed9J5Ec$A9l9B7k4O.K98E3"
            Case 243
                X = "JF5c]7cO,D9m3E7K8vFT4LFrPW3Kn8F6FK6m9S8n3AtvWNb1"
            Case 244
                X = "9mCVM4J>mHtA98jWFb6XL!RE<UO-bF8sA9SK96VG5Bn*M7"
            Case 245
                X = "b-2E8WH4UN5MW7n4D98>aA6K3Gn7VAn)dcn2B]#CVkBk8zP"
            Case 246
                X = "H6TzOT4P8E7N8rH5Wt4BP5jXM<H2G.S6u9BLz4D<9qN3L6eH"
            Case 247
                X = "3LdG96t9T#C8C96L7S8A9tT9t8TCL3NCu9L3C-uC6m,N-)Jb1"
            ' GetBase0 is Private, so only code in frmSuDoku, including any other Partial part of
            ' it, can call it. A second method with the same name and parameter list in another
            ' part would clash with this one.
            Case 248
                X = ">f8L3H8D7S6LJrH<B5Pt8e4NDX6v<SA5d6T#H2Hc<iT8A96d"
            Case 249
                X = "7fB5M(G4MX7MW9.CfN8EiVD6Ofu5S9F2B6Nf8m5fB7M9N6m4Q"
            Case 250
                X = "bEOV99O7TCtqC9L8t5OC,W9btACJ9<s5U[f2A9bBu<F96LS"
            Case 251
                X = "4WD6P7HJduklO!BKt9W5D7G6PSW=C>PC6LV8>jWA98J97Dc"
            Case 252
                X = "}C6W.jWFPtunJYFvW5KJdkG98nAcV4DW9>M[KHiXM7jG"
            Case 253
                X = "-(aA6UA[n4b2E98V9S[As5F4M9$O6Xl4EP7CT8CnWtO7U5KH"
            Case 254
                X = "B9L8>c#C7nVjX6OAE9Td8V8cHLfmxBv6F*TON5B6fjUP8F"
            Case 255
                X = "X6ObFK7sB9(GV9M4GjV9M7J9ubHrAl8S3G9M7kn7B*O7LcB9"
            Case 256
                X = "GnyK6N9Eb8SUL8F9(KX>HF8MT4UbF]NeXEL6J7b9GnE8KV"
            Case 257
                X = "97S5GMjEO9yM8-S5GNSkHHm6NS4UF9mM5PVC8W=CM77CO6X5"
            Case 258
                X = "fDtWJ8-Ab6kJ*H7rVO9DL8vF4VH4T6O9SLu7GMF=SFmaM9"
            Case 259
                X = "5W97MC9t*BhCM5V988Bf5N6dpG5XL9U<4F9b)AULB9e7WFK9s"
            Case 260
                X = "Pc(VGsB-KVC9O6lHL8rUm!RF4J7Em=V8KH6G6V9bP4L6FW"
            Case 261
                X = "9E8NT4VkfGOK3D9>K8ntQB7Obvk9F3K8-KW6DuX5CNbF6O,"
            Case 262
                X = "W.CM9En8Jd9K7UG5l3A8fu4En7RP6dW5C5O9E7UXK.G7GUnK"
            Case 263
                X = "T8C97M9t3LC8Ac[Xm=NES4E9iO7NW6bH7f5A)T8CU97M3N98b1"
            Case 264
                X = "BOtb9enJ6F7v5C8J3NeD9vGT6NcjN9B8KF98U5nU4N8G>BnZ"
            Case 265
                X = "DPt8S6aG5P-<4JsAE7neW97S6A55S2G7vRE9b<e9lJE>m3HZ"
            Case 266
                X = "n*MFVRG9cjET<}M=GS7SH7L8u7kS}EJ8b7H=d6AWG7PUj"
            Case 267
                X = "4G5NU=PEVe6V98ZD9)NDSTEe9NN4X5Gt6W5K{HjU[O4NH6i"
            Case 268
                X = "7BncOkN8C9S98U2D>NC5W9=eVMB8EP7bJjG9>F9LuS8c97TA"
            Case 269
                X = "3F]jMM5VeH8fMFTeUPD7t2DX8f5C[M3AfUl(WzM9F9sGS2"
            Case 270
                X = "X5C8tO2F6T!c7nOB5U98dIGcNT9N9TC8t4RD9u9Gd6Jk5OXC7"
            Case 271
                X = "#ET-4c9xDW5V9eAv>WKDW5HcxCL7v8Vm4BM9PetTEBL98d"
            Case 272
                X = "v2B8lb<fJE3Ck7O97L98CqCt5XO98UK.A6Bb]<V2H6bb98>B2"
            Case 273
                X = "DtS98K7O96iB]DNc9N6b3G5C3Ov>W9F4L]5cAyKD7Wv7qO9D4"
            Case 274
                X = "W=dpExB9mb4E8NXE-iK8f8NqDLWC9t7KX8DvE4L[WT>C}"
            Case 275
                X = "cG7T9P8hCUyNn6G4P6SlGl3GMfC]tLUA4W97mnxCU7S6n8I"
            Case 276
                X = "E98lSLaAv[7OS=Etb9GJ98KqF5TA<c98F,MjftDJ8Jk8d{"
            Case 277
                X = "c3A97m2Hm>Sl8S6A9!E7T8J8KD9>6lP8S1Bf5Ot8MyC9l9m6ZB"
            Case 278
                X = ".B96eP4TO>AuzD9TAd96WW4EPlt98TAe9pCV5A7sWf4T98xE"
            Case 279
                X = "eEX.J-8L6CM5dB9]dE3O5iN8f6GE=KVH8K6lVjX8A66J5F8f"
            ' Cases 280 through 300 repeat Cases 140 through 160 one for one: 280 matches 140, 290
            ' matches 150, and 300 matches 160. Each pair returns identical strings, and an edit
            ' to one copy must be repeated in the other if both should stay the same.
            Case 280
                ' The repeats marked in this Select are three at 19 to 21, one at 38 and
                ' twenty-one at 280 to 300. Counting them, the 300 numbers give at most 275
                ' different strings. Two different numbers therefore do not guarantee two
                ' different texts; for example, 145 and 285 return the same string.
                X = "3E4N8nlc]3A8PBkd,D4Nuen>AV6OBn4D7X4O6P8>CT6aL]w"
            Case 281
                X = "t3D8P4LfU8wG9K7kVsfB8POU5C7SG7MniN8fE4E5P7W]>B4L"
            Case 282
                X = "Fb9Ju9qF8K55OSt9F5O6XC8X4D6N4E7Pm3KHl8Uu7JCnXk*F2"
            Case 283
                X = "cm7AX8-JjEBKvl[C98qL9J5Cu7mtJ!BlHO6c9Be7hK)lH3"
            Case 284
                X = "]5B4MyE-Km4N8sB97XbE8M8BNnb4P)VHuKVDDc<9JNTH8c"
            Case 285
                X = "S2F9k8G9kS7M7jOHW9c5AV7J]cD5EJ-*cB8lP9m7AS6J-c8g"
            Case 286
                X = "9W.ZEtf2GT2DU]zU98D4NZEVn88lK9U1G6nN4VZGUnnS>G2"
            Case 287
                X = "<96JChE7bX*TH8M7rA-8iTO6H7e9.SpHKW.EE8bNXlXEe2"
            Case 288
                X = "6L9eF3S8FL9vFT6K8(S6FPftJ8gFL]Ub6eF,N3A9c(O96T4F"
            Case 289
                X = "F9L4U8k4V]A$MHlf2Gc.VcB5O9WnNrE9T8CN2FcW=b8-2B6"
            Case 290
                X = "6lCP$GJnc-4U[LA6d9DWiAu7f-(SAuH4MV5dmBvJM97mC"
            Case 291
                X = "4B[k9MLfB8-[UKDXtmA4LE4X<7eA=UFLU8f5S9[MGv2C7i"
            Case 292
                X = "6SP[D}D>S8<iCM9f7Bk8O5MfF3EV8PjKvl$B<ZD9sH)SN"
            Case 293
                X = "JFu9b9[KiEsaHN8U8f7hD-GMSCLU]<D9K>SM8yD9-U5C#"
            Case 294
                X = "6WA5fzH>T8L7P8c3H8kV2CKD98V6UzA8nH3Lte7k*HJ8KV9E5"
            Case 295
                X = "NkC98WE,Ld9S7m2EcW.HLNC96WH$M.dncW2B8A97ck4L8B-"
            Case 296
                X = "Bc5O-m9zAUNv8SD3N8HkfDdqO6e3LH7b2H7uV6DW!O,Mdg"
            Case 297
                X = "<BjP6sP7C8S,O6D7UmF9K8Nc,D9C5Jt8Kt9mQF8qLf5XC[p"
            Case 298
                X = "B6N9e5b7E]J9O5SE>fT<AmX2EzNGcT9UdDP88DfNU-M8TY"
            Case 299
                X = "B6m9NdmJ4H6P4E.WkHOS-NbW6G4U7HLVm4MHe,E.MA-5e3"
            ' Case 300 is the highest label. System.Random.Next(1, 301) picks from 1 to 300
            ' because its upper bound is exclusive. Next(1, 300) would never select this entry,
            ' and Next(0, 300) could return 0, which matches no Case.
            Case 300
                X = "CtL8XlJ9)C9WEd5KHL7W6M7eT9G5XEK>L*HyWc-Al9D3Ku"
        End Select
        ' No Case Else exists, so out-of-range input raises no error. The only signal is a Nothing
        ' return value.
        Return X
    End Function

End Class
