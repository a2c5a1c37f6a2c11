Partial Public Class frmSuDoku
#Region "frmSuDoku.vb"
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the stored puzzle string for puzzle number i, counted from 1 to 300. The function
    ''' has no As clause, so its return type is Object and it compiles only with Option Strict Off.
    ''' Callers get either a String held in an Object or Nothing, and need a conversion such as CStr
    ''' before treating the result as text.
    ''' </summary>
    Private Function GetBase3(ByVal i As Integer)
        ' b3 is never given a starting value, so it holds Nothing until a Case assigns it. That
        ' default is what the function returns when i matches no Case.
        Dim b3 As String

        ' Only the exact whole numbers 1 to 300 match a Case. Zero, negative numbers and anything
        ' above 300 fall through with no Case Else, so the function returns Nothing rather than
        ' raising an error. The stored strings differ in length (entry 29 is several characters
        ' shorter than entry 18), so callers must not assume a fixed length.
        Select Case i
            ' Select Case evaluates i once and then tests the Case values in the order they are
            ' written, stopping at the first one that matches. Each number from 1 to 300 appears
            ' exactly once, so any value in that range runs exactly one assignment and then
            ' continues at the line after End Select. For example, GetBase3(1) takes the branch
            ' just below, skips the other 299 branches and returns the entry it assigned.
            Case 1
                ' Puzzle numbering starts at 1, not 0. A zero-based index passed straight through
                ' would shift every lookup by one and return Nothing for the last puzzle's index.
                b3 = "uC9T7J7L6H*b9<JE9tTe2GS2H6l2D[rXAvW7bzULH8n8C7M3"
            Case 2
                ' Traced for i = 2: Case 1 fails, Case 2 matches, and this string becomes the
                ' return value. It has 49 characters. The surrounding quotes only mark where the
                ' literal begins and ends and are not part of the value.
                b3 = "6H4OV5J8n7rDdqH8K=O3E7UH7bO<2D6fW5Vv2C97aA8kAub7X"
            Case 3
                b3 = "9mFU4M3L9dG7COvTW9pCl4MT7G9lGf3MPVGket4TP1Cn6Oy"
            ' Entry 4 has 45 characters, four fewer than entry 2. Code that reads the result by
            ' character position therefore has to use the length of the entry it actually
            ' received. A length measured from another puzzle number cannot be assumed to fit this
            ' one.
            Case 4
                b3 = "sGXN44J>m9H[CMTNbE98TvWzA3GPdk*P5Bt-kJC8B6d(P"
            Case 5
                b3 = "f3MG7k7OjHT8FXK6S]7sA9lA)SA6jV]7DfJu8X6D4NM4W-g"
            Case 6
                b3 = "UD9eN8xBsffmN6B9W4DN6C6N9W5L7U8fEP7aD(B98N6d8c5HR"
            Case 7
                b3 = "AzW9sn[M4BS6D9OzD97OU8Xkd2F6J8Dfu3P5F4LcFX]7G4Uh"
            Case 8
                ' Entries are written exactly as they are stored. Changing, adding or removing any
                ' character here changes the puzzle that number loads, because nothing in this
                ' function checks or rebuilds the string.
                b3 = "3H8rL>hH7S8<bRE9nAc[S7v8T2AW.E9e6jH7RCyL98vJt*D"
            Case 9
                b3 = "<9BjM4B6Pm7sN8fBA-cT8UmxHe9bB>P4At8Tl6X8KAWbE-"
            ' The comparison is numeric equality on the Integer i, not a text match. So 10 matches
            ' only this Case and never Case 1 or Case 100, even though their digits overlap.
            Case 10
                b3 = "lAveSO7iHv6W4DN6Sn<A8D6K7XPyGsd4P(U1D!UN8W6FPb"
            Case 11
                b3 = "9OTEdbvxB$Fuf5L4GP>U9VDOd8K6TH8v5VZA.C8X6B4Pu."
            Case 12
                b3 = "8B7n4M5PEdWte3PDLH4WtU8N5H4f>GTP3K)l1C6n7OV(REf"
            Case 13
                b3 = "uTC-2D-6KW4P<U5D4J<E9]6LBdyEfO5V4HmM2D8U97fu4N5B"
            ' Entry 14 ends with a closing brace. Inside a Visual Basic string literal, braces,
            ' brackets, parentheses and symbols such as <, >, $, #, !, * and = are ordinary
            ' characters with no escape meaning, so each is stored exactly as typed. A double
            ' quote is the only character that would need special handling, and it would have to
            ' be written twice.
            Case 14
                b3 = "vTCO77CP8U5OlU4H=Bt8Kdv8L3G3K5H7qN6fD8E98LzTeFU}"
            Case 15
                b3 = "8.c3PCPlE8U3H8NjEe9yL7m3K9EPUDd(FKuX9ZB8k7WtnC2"
            Case 16
                b3 = "bO6VH7qPD8f8F5aMtfOB5A)Tf7XjF8pK7Wv5GHjM7TUF9K8"
            Case 17
                b3 = "96bOV1DS-u2N8UHb5fBuN8N9jB6qA[n4XNDc*E]N5V8k4RH"
            Case 18
                b3 = "m2B6d9U9d5A8Fe9Jk-3K8kGD7vJ44M5B98-e3N6D6V=GZLE8d,"
            Case 19
                b3 = "b7H3M8XA)b<6N5fBAeVvk8XbxD-pGS7GkJf9U4Gl2K5V9G6"
            Case 20
                b3 = "5GUP7d96C5OSJ9[sBl#C96G9dqLrL9WFJdHk]7kWCO6A5dX"
            Case 21
                b3 = "7O3Ef5B6ne7LfO>BMG-TfjAV8u7SsA9X>mKC8P3Dt6DzPW"
            Case 22
                b3 = "9S5A7u>m9ZBGMVn4L8V9rBHKuld6D$P6JeH7md9LB6nF6S#"
            Case 23
                b3 = "8X6dhFhHS)cG5P7XBd8sLNU98CuZD7XHlKU8S6mA97N]UC5"
            Case 24
                b3 = "f7E5OU(J9zAB<bv}Bmdte9M3D5U4F9OVe9EhEL7W9en6ZB7"
            Case 25
                b3 = "3GvbN7jBO96Pt8jBCmvyM7J5He98SNE5iAet98N9ET4c9l3O1"
            ' Entry 26 begins with an exclamation mark, as entries 33 and 201 do. Leading and
            ' trailing punctuation is part of the stored value. Trimming or reformatting these
            ' literals would therefore change the string returned for those numbers.
            Case 26
                b3 = "!D8M7TNES98uXd5A8XpFb>J5f+Dd9$MNjE8XX8N5E44E8XL7"
            Case 27
                b3 = "5U<9CK8JEl9F9Km6U4HyOl98DKU3Lc8-H5e3EN)TN9C2Fv4T8"
            Case 28
                b3 = "9dJuDBm9zMuLC9yX8.A6dkS2G}Cu9T7hH6Ve8-4LqCqF8n2"
            Case 29
                b3 = "X.GcOk4P3F2CV6m9e5H7JtJufgE9JleqH4O.lOqHfe.EJ"
            Case 30
                b3 = "BLu-4c8HyL97iK6GK9.GqT6O9dGFrX5MJ8.C9-C3L)mfEJ7"
            Case 31
                b3 = "3C8P>lhBv8ev7jA3F6mKXn)aNA4X7Em9Tc<AuA=SzN3Gn6"
            Case 32
                b3 = "u,L7C7ZHuTBl*P6lH4UOPcGlW6TxC9b6J-8BF8vbPObBt"
            Case 33
                b3 = "!M5G7UW4NH55F]3M4F6S]5OKl,EXhE7eMFTe9e9ELV.X8cI"
            Case 34
                b3 = "zL$H6v8zAiBk9OzWAl6fLfU7G9t4G3LdqPmDB[f6OPEjV"
            Case 35
                b3 = "7MX5eBG7Kvnb6GV2OTdE9vG3Njb7E9J8[Kk9B5XNGcEf8TN"
            Case 36
                b3 = "k<4HJO9tSD3CPk<b8UN9H>D4W2BP8.cxDX)c4VOD9]jEJ7"
            Case 37
                b3 = "LdUG9WAntd96C8TKNmX6DBv7K]u4A5V8T9K7E6fVGLFOsf3"
            Case 38
                b3 = "5A6S98<96A7bS7T98MFb3H6OqG4N9nO7k3CG4MT-L9dGUU-(C2"
            Case 39
                b3 = "XGMldk4XOGK.HU9A5e>S.EW9M$P7C55XuKFM-CT8C8VkP"
            Case 40
                b3 = "8PjBt7U98LCbF6W9Pd6DO3U5N]YGKXthC8k7Xv3A7b8l8X4A6"
            ' The Cases are listed in ascending order, which only makes them easier to read.
            ' Because no two values overlap, Select Case would pick the same branch for every
            ' number whatever order the Cases were in.
            Case 41
                b3 = "U9bGN4NW6HmD9NcV9Wb6A6ZFXmD8M9Vb7cGJ998D3NcJt9b+"
            Case 42
                b3 = "9E5eJ<JH.claM9GMGnd3S8NEn-kS#Cl9$EMX4A<5GNsX4"
            Case 43
                b3 = "J98EdlbPU+GsdJ,Nc5H8f8BLtkF]3KsfO7B97J5Gc8Btfh"
            Case 44
                b3 = "<f2BkMTd8H5HU[KtmAfS9EyOm3KntHmJ6C7S7GnpAt9bW"
            Case 45
                b3 = "b8>PB9tBeL3A9(d6taOD9]ClULJ6H7e<9K6iAT[E!C6n3O7"
            Case 46
                b3 = "4M7m3H5BfO7v<6Bb2O9Vk4Ed}DWTGrP<=BtK>LfG3B4O-s"
            Case 47
                b3 = "$Lt!C>PGTD!W7MnF8J6cJ9Cm77esRH2DV6f8U<fDP*Aky"
            Case 48
                b3 = "U<DfO4NXkHDM4V)jFOX-BmK6J]c7Dl6ZH8SPu3D7GT9>K"
            Case 49
                b3 = "9FUO5c8b97RDRGf7qL8H6d]C>iNcJ5H8E97Je5dUm2HL]4Fq"
            Case 50
                b3 = "b98>JGB5K-tMB9b8kaG9xPEdm3W-hEcbPWFF8ciP,N8Eb"
            Case 51
                b3 = "9Eb3N88.P6aBK8Fv5e3Alvn>eA3MB-(dm96B4M3L8fFC9yL)"
            Case 52
                b3 = "A6b98VeV6L9F9iGMbC9U7O8tKnBJ9G7b66e5JF9VO9Eb=EzW2"
            Case 53
                b3 = "8Cl9JsJrG97v7O3C5N6Bn8fWc.AbG9MyCNmU9<,MbB6nC7O"
            Case 54
                b3 = "c8TxHAnrW7-RGbvE8b7JW7AvbLd,E8lC]qM3L7G9efqLw"
            Case 55
                b3 = "9TC[M2C7vmU8yL4HF6aPmbP[UB9(ENb2G9Ud7fsG3OqN4H5"
            Case 56
                b3 = "8c3LF,A8-5c-5E4O3J>m9Ckd9BOG9KV6n7S8M5C2DU]>m9F4R"
            Case 57
                b3 = "t5CJ9]4N8UDGU=K<HVb6JM9mdF5ZE8Xn8c7AS3GP7kM7iH*"
            Case 58
                b3 = "6T-GKA8Tc-7f8MTD7f#Bv6DaO7W2E-b8EN5f3LSH7uf>W5A"
            Case 59
                b3 = "Hd8UL7J5E98bu4P7Be7PBk6X8bNA5Bt8f8cBL9yD9<cP7MjB8"
            Case 60
                b3 = "]4JkF6V]CLAl6eX7HT8K6b3Av<O6d9DX6D4V8L<9AU4SM[n1"
            Case 61
                b3 = "9bJtGM8D-aB<f5MWNCvk9b8J7D7E9S8Nn3OE44J96Gl8Ed5J9"
            Case 62
                b3 = "TPF6ed9OsQE*T7PnGKU7Jc7G9k[T!A9B7uLdLCX8ucn2F3"
            Case 63
                b3 = "<JbE9T9F6K8C6P8VnG5V6Kc<An3Jn6d8D9cJ8FtS8H5O2Fn4U"
            Case 64
                b3 = "97M8TCEbP[W5S7A966G-4TLXEK8zN8TE9WncxA9Bl6e7c2G9T"
            Case 65
                b3 = "uK3D-F9m6J44TN96Gk7XO4G4UD-2PGdTtE9JeiODft=duA3"
            Case 66
                b3 = "8t3HjLSt2G9PGbtVEPW5fiGdMeLt,BO9k4FC97WMk.ZB98"
            Case 67
                b3 = "[fTMELGf7XB7Mel8LvB4C9NWkTu4FPc$An.Vf)APElS8"
            Case 68
                b3 = "LE4X8<vL7SBd9G5M9#Fc5U7T9KG5C8UN9ft(BNLUG!B*P7s"
            Case 69
                b3 = "N6bWH9D7OSrWHtLC9NkW6J98D7b[U4PG9bRE7.MHe3UGd9h"
            Case 70
                b3 = "(P6VC9>jBOaFO6nEW-5ZP8T4Fsd6A]VLev3EHJ7e5W4H5M7"
            Case 71
                b3 = "D9<4MU#Bnd4V96LG9KsV8D<KB9qE8-bN4DO6X8sX7A4PSE8."
            ' Because the function is Private, only code inside frmSuDoku can call it, including
            ' code in the class's other partial files. No other type can request a puzzle string
            ' through this function directly.
            Case 72
                b3 = "8>T}C4TMG97PF8b6V#CXk6f8LyDB9>e2A.W6fU8f7An5cAV8"
            Case 73
                b3 = "ek,A7RD<vdvCL8UVOfD5e9FJ6HJ6leLd3Gv8Eb9VP7WMb1"
            Case 74
                b3 = "k-RG4CV8sPO!D6V3LC<9u96LV4FCv8TK<k}BqGK97n5J7Cu"
            Case 75
                b3 = "5F4XO66P[jB8SEP.L]dUF6A8T!fTE7OWt!D2FJm6f9bpGV"
            Case 76
                b3 = "6F8L9SjUH8N9OS7k1G!U.K6L<HVTPC)P4GU7m5F6JfVv5ZG"
            Case 77
                b3 = "3H4NukeD3P7Nk]aD)NHaHT6dO4NX(E)dRD9=OEVd3Hb8p"
            Case 78
                b3 = "97JbE8rH<L3WkA-eU5K9wH<6TZL4H7W6k8yCP4HLuV7Je96D"
            Case 79
                b3 = "[UH4L4M8.HTHSO>U4LF].HuS2P[SsEd5J9G9TG7M4GK9sV"
            Case 80
                b3 = "W6F9L4d98L6BA5Sv[>SmHO9ZBlsAv7S8K7kGXqH8dL9myKo"
            Case 81
                b3 = "8aFPk5P6S8FF6m,K.KuB9qHNen*TExM<4T9BDPtef[DM3"
            Case 82
                b3 = "S8vxD6P4D8V5FWKvFTPufpC8lS8lUHO5H7aMPu5V4FSMHm"
            Case 83
                b3 = "RFu9jf5AWtu7fiAJ9l6C8C8J9l6luCJ9>J8C9n5U4N8GC9l6J"
            Case 84
                b3 = "<J=cE9AdW55SGvND9)V4O7rPDSJ.G96M-S5GSkGN99GlMS"
            Case 85
                b3 = "WfN5EF9U5K)LGdXk<BfO9KkFS3F9M8lEJ]jK8l9UH5U4GN"
            Case 86
                b3 = "A6e97TW97D4M.aMH8lO4H6UBnOzf)V5A!AuT<sF3K9J-5c+"
            Case 87
                b3 = "4ETN]98lcJAVG96b3P[jE[c9B5L6CJ9<6mJ4H7zPGk3HTt8K"
            Case 88
                b3 = "6Hb7OTJ8E-4e7XMDK8EnVBtf5O-5O3Cv6b3G7J5P<cG7EKT9"
            Case 89
                b3 = "5M9*B-FLWrWcF=O-SkIDOvzU4V2D]JD96d8-jW2Ec8FJ="
            Case 90
                b3 = "f6FO5VG4TvLJu!F(fMVA6F5X*V98C5MB.eM998J6Fb6bP7B8"
            Case 91
                b3 = "fT>A8A<XckmZB9-zUL8DA9etWUD-4N8k9RCK97D8UUA8dn"
            Case 92
                b3 = "A5Xc<f)NiB>GnK9d)RD$D7KvsKHWxC9W7kmVcHNvLGa"
            Case 93
                b3 = "t}C8TGT>K9bOXE7J]6lC-4WE5LE4NX8SF9L8uLrX7HtD*J"
            Case 94
                b3 = ".UK98G4P3D7vE7m3K6SGNnn8U7C2A.f8qM98D4VV5fpGeA7U="
            Case 95
                b3 = "W9tbA.JGc9Cv5J<)bNHT97E3O4JC]7kdW9EL6O7T!HDKuV"
            Case 96
                b3 = ">f8hBm,A>ZB7c]5F8fTM4UhH<=M<SG97Bc5JbM9G7pGl4X"
            Case 97
                b3 = "L9C7WrUm}F7G6Jb9EX7m4PKU8lG7jAvT8FU9Kv7L4B8SO9Fs"
            Case 98
                b3 = "E7Jb988iF96ZK96m7B9D)SNeN9BsVrLG96Km-3F9$ELb3H4O>"
            Case 99
                b3 = "8Cv3L7vLFS8lS8MHD8J9dvc.G3JN8rHl]S6hATF]rcHL<3"
            ' None of these branches reads or writes a field of the form; each one only assigns
            ' the local b3. The function therefore shares no state with other members, so the
            ' order of calls does not matter. The same number returns an equal string on every
            ' call.
            Case 100
                b3 = "6C8yL9W-LcH5KEV8N8HcTfTt8AkAW9d7LS9G6Bt8L9efsFJ"
            Case 101
                b3 = "9*D6VM2H7TeTzO6HH6SmN8b2F9qNU]D4c8nN3F3O6C=5H7SO6"
            Case 102
                b3 = "yCm6Pc9yL8DOHtaXb7Au6D8KX7O-6SD!J(Fuk2F9SFUf8h"
            Case 103
                b3 = ".EP4WO9SFsUd8nA6bH<J9VL)YA8cT9<9TCN6lPUG44E[Jn"
            Case 104
                b3 = "DO-S6d9UD8JubPFnVc#EKGlX8F9Jsf8AVc5Kk98FVU5CP8"
            Case 105
                b3 = "KX>G5E*L7Xn<3E4ODS9M-U7A8jdMmXF]EbJ3Km-EsA9S<"
            Case 106
                b3 = "4VA8k9G96bVML9V*AuVfD-T8CM5CM97W*F5M9Xk4BO7VO96D4"
            Case 107
                b3 = "J]jF6C9<6LVsJGfu7Sn2B9MFm4bG9Jt9MF*TlSP6G8CkV}"
            Case 108
                b3 = "H4Jk8yN9ujG6l4BP=S)F2KD9<6U<3Afl3O5fE4Ht3L8m6A97S"
            Case 109
                b3 = "7RG96jE=d8Jm4MV9G9U2C.bFW9pNv5aG6b]2ByN4Em99GV5K6"
            Case 110
                b3 = "F6mP4XeFU5JLveFf<LB6qKHl8mBt4PL97cWFB9mMerJF="
            Case 111
                b3 = "DSu9xNfiE])A7SlGvjJqN8b9DfJF)Um-2C]D4MV4N3E8n"
            Case 112
                b3 = "(BNc9K9k[BU-4DOyKE]k9eiN1Gl9MS5O6XCzBNn8v>G4T2"
            Case 113
                b3 = "LBt]fU5eA77eA9sT6OS7HW9.CpF4P6WjNun3ED9yK8]SAl6"
            Case 114
                b3 = "5d3O9E8U7HL4HKk<S$NE9l6m!BP2D6S<3HuLdt8CiPLfV8o"
            Case 115
                b3 = "7qDPe4H[UL(Pc7B97rWL1B5P<rK8kB97n7u4BM8BLd,K7Hm6"
            Case 116
                b3 = "Sn6A<E7eLXP8lUClA96eX8dTA66RC]l8MTd9FB6P8bb98FU2"
            Case 117
                b3 = "5HUNe4M8-3D<TC9M97Ac(W6fiF2Jl8E!S8A7k9HMTe>lf8J1"
            Case 118
                b3 = "JCu7n6bV9OF9#D6ScL8B97DV9e6P8>JC5l4BvO8E=Ky3P8d5E"
            Case 119
                b3 = "SLtH]sA[aG-4TMdE9OT8P3DtbU<fALW7Cv6G4XL7-4L6W1"
            Case 120
                b3 = "xD4W966aH8lL9[MSA5evB7F6TK]8X4FMiA97cm98k3FKc7OnB"
            Case 121
                b3 = "KtX5GT*A9t9F8sJ44T9>GN8BKvk9L8C7WPCVklc9$IE3L<f"
            Case 122
                b3 = "uVC=PA)jV.fJ)GN4UH5n6FJeaD9[MU8KD-C96lO3N5W96C"
            Case 123
                b3 = "etL3H9JcG.5F98S6O7Acn3PiFucSn8xFeBPkE98jJ7TM-C8"
            Case 124
                b3 = "9VODcjHt3O)JjF9e6AV=HS7mpNm96aEH7WLaO5f6F.cA9$"
            ' b3 is an ordinary local, not a Static one, so it starts as Nothing on every call. A
            ' branch taken on an earlier call leaves nothing behind. An unmatched number still
            ' returns Nothing even immediately after a successful lookup.
            Case 125
                b3 = "A98S6lWcl9Ak7PBe7iA9euAS6l9f6l8AU7C$PnT7A8rK]6lQ"
            Case 126
                b3 = "LaF98t,O6Dc8HbJ<VDKvcl9WA9A8rV55M4W-B-hEeC8t=J"
            Case 127
                b3 = "7E5W4PbN9EW]SM7DB8sf7MPFT8bzO9E3W-DK6M5S<9H4G6Jl"
            Case 128
                b3 = "GrT9NJ>H8bb9O>B*H5NU9J8>bFsSA98XLuFb<H4UMC7Jm9"
            Case 129
                b3 = "A!Wt55e97qAV6LC98-JD)e6F4LXbWvxETH4O-8.JCpCu-i"
            Case 130
                b3 = "D6P7S]7b$EJO4En7m7BcPvO7jB4B96O7lsRH8e4FnJ6J96e7g"
            Case 131
                b3 = "SG6n7Ok9NSA97aGkc[AnTP6aG7FT]6K9CV8Mk#DdX7TPrG"
            Case 132
                b3 = "6AWnzen7pB9yCOkMG5S9.d6PWGX4F6L7kJ8C,KnFuH8>bR"
            Case 133
                b3 = "d8B9L6BO6l9f6lK3GLqFe9S9m6FOFfL6V,L8rEK97GTmE4XN"
            Case 134
                b3 = "6GKn7SN9WEnT6F8ZGdnJ6kS2F]-J8sC8kHaNK9[U5B7D6K98"
            Case 135
                b3 = "8DfMV6fVAmyOkH4XtCm2Abu97T[J!Ed8A5U9=Ud#A6H8Vb"
            Case 136
                b3 = "5B4N8v7e9qDM9OD4VE5N9W4O7Tc9CXGtL3M-De=EeNW7b3PE"
            Case 137
                b3 = "L7c,G]6VAbSD8Pt9C7M(T<9B4M6J8bF9eMVnFTHc#E9L[S"
            Case 138
                b3 = "C7mvJX5ZF)M8X7jHE.OS(MaH7dWHMl]Bc5L3Aud96K97iG"
            Case 139
                b3 = "6e9DJ7yCM]5L9WzE[T9EK4EyL]nMeVHL8zE3W4E97hE7LXe"
            Case 140
                b3 = "8T4HM7fLtW1E<3P5fCt(RL]4VEV6LGfhF)fU]3KFlaHkO"
            Case 141
                b3 = "BNnuc<3C=P5eM7BeXthAE5eX7n7BKu8Lf3F6UA7mf7fuAT"
            Case 142
                b3 = "LdWHtH4M5WuX5Adc(AV9Hk7WK3N8fsD>WfA8ZHl6X3Ate5"
            Case 143
                b3 = "PW7Eb5GrXNtf5O3GsPyC}B6dm4VG5P6TNEe9GrXlNf5OE3"
            Case 144
                b3 = "PFb)WiE!Nc<RD96fhFW7GX6jJLe-EGMzX55U9GNfzLU+"
            Case 145
                b3 = "=d2GqNrW5H3G96l4MLFS988V6fL1C9mMV-AjW6eJE9.kW97A4"
            Case 146
                b3 = "SsA8-O9Vb6F5E]SONf5B6HVMb8cm3A97t8LXC9SE[L5A9du3"
            Case 147
                b3 = ",FrL8M(XF4dmA6XHqNel8Sk9AjP8F6WHrTN6lP8SBKFm96"
            Case 148
                b3 = "PbV8E8VHsZD6O4X-LdE8S7UO=EG9iNb8F6KX7vS5A8SOH7s"
            Case 149
                b3 = "E5N9e3W9DcNdMWHl9e6D3MW7L9ChH4W7vleJ6Gc3FL}Bnte"
            ' i is declared As Integer, so a caller whose code allows implicit narrowing (Option
            ' Strict Off) and passes a Double or Decimal has it converted before the Select runs.
            ' That conversion uses banker's rounding. For example, 150.5 arrives here as 150,
            ' while 151.5 becomes 152 and takes the next Case.
            Case 150
                b3 = "uD-J4S<A9kL9St8HrJG.Fk9*J$KlE=J98cF4E7LX8-8ETZ"
            Case 151
                b3 = "9k7eB22F6T9ee3HNske-2B]A6TzVLCu96Pe7T1CiM]77W=CM"
            Case 152
                b3 = "mt9RC7AevT9SAk8<v3Cl2LE<S9S-5O6E.JC98f8k7A3AWf7k"
            Case 153
                b3 = "c(FXJ7Pe6D9D3M8dDWzM98K6nFU97BL8dcOn3DXcFOOF9Sk"
            Case 154
                b3 = "L4F9)U]aLFB7k8P4cVL98D9)BzN2H*TvA8d6TS5P6F88>TCP"
            Case 155
                b3 = "uLH7S9Be7kKlU2H88MBfl7XL*ECn7uJlc,OA6GbV9X8xEb"
            Case 156
                b3 = "MiFe9[SnpCHO6lTM8yH4W4H5M7H7rJm6m9S7AyDO9c!N6GT"
            Case 157
                b3 = "M!VGmbMH7V3G9k4JF98bMf8sJF5M7Bf]jV8ME$A97jFLc8X"
            Case 158
                b3 = "6VA8b=PV4E8*EnN3GPsS7>e3L9H5V4E8J9(E7Kd5PWE2Ee-T"
            Case 159
                b3 = "f.WM1ESP8lL)F9Sm4U2F9VP5Ee6H<aLzA9T8vM[jB8TCt}"
            Case 160
                b3 = "3D7vO4M4WD97<9b2B6lOU4H$HKtncFiOb7PWoA)d=U9TG7Z"
            Case 161
                b3 = "eFXkM.Of3BPEmdJ8lE9b9>eA3E4XN8l4XEL88k4N3H9A(S>"
            ' Each Case names a single value. A form such as Case 161 To 170, or a list such as
            ' Case 161, 162, would send several numbers to one assignment. All of those puzzle
            ' numbers would then return the same string, and the branches written below them for
            ' the same numbers could no longer be reached.
            Case 162
                b3 = "UO5d{F4J9mv8kFKWnFMSJC6m-6d9$DKB7O9s5OXrF-6jBO"
            Case 163
                b3 = "5e6N9BtB]4L3P5Ct8M7aD]f5N8UGB9kzP5epB7BNb]t)H3L4"
            Case 164
                b3 = "FPmcS]3MFkT4F9O7eB9LsBrN]Pu7iC8KnEVT7Me9H6F8TZ"
            Case 165
                b3 = "8CqP7kl9GJ4J=d8EXGL6dd8ETPkN!GX(dBpC3Lt9[MW9b1"
            Case 166
                b3 = "<bv3ID,Ku>JG-5bc-2B88AsVfXzGMn3Ab8>Mm7C9S<9U5A"
            Case 167
                b3 = "DcP7WN6W4D9]V5EK4WNvD7PBmckC98NU4PBm-[jJ6BD8tf2"
            Case 168
                b3 = "S6P8D7-2D4U(GtSPtf2GT(VcPH2B8kzMjH<SX8t5AG7iPc"
            Case 169
                b3 = "V8HKsPubyD4EVP8BlPue6bB9N7Pc(B9FO4T6eJkF9sX7GZ"
            Case 170
                b3 = "A<sS96mX4FPS7Amu96jAV2D9Vc[aOv5CpFW=WEn7Kl!O6B"
            Case 171
                b3 = "Kt3D].XeE2G9sJzd8HULUL7fG9D8M4VvC[LWKUl9DV2H8c"
            Case 172
                b3 = "PbGt3W6dL9FDU9eKW=FM6lKWHA9u7TbxBfu*F96Jn6WLC7"
            Case 173
                b3 = ")PT4F5VcH#H4N8kXmC3Nt4WMD}E7n8SWE9Nb4L3Fv8t9maI"
            Case 174
                b3 = "D,Kt[M98BjeU.HP<C3MkC(NXiNveB4D9uN)hF9aPzW5E"
            Case 175
                b3 = "<9hESLfqG>Bd(PAtf(T9<U4AS#D97vxD4U88sX7KC3E8N="
            Case 176
                b3 = "Oc9BlU<bA=HyO6cyLfGCn$NvOFrT$CtnKk3P<F9LG6a"
            Case 177
                b3 = "<pD4XJne7E!BtO5UL-C88F4UnKn#Btt3HO5b9d8UIA8sfy"
            Case 178
                b3 = "3KEm-8sV9ZHF8K5Ud]RE5DS8t}Pt5B8c8LB9d5XK>GzE98L3"
            Case 179
                b3 = "VkPeC96F$L8ATdv5X<6CMdPDWA8jX7v5S6OF>GTP4OfF6i"
            Case 180
                b3 = "m6V}C4NDvW,A8dkKl9W6G7T6CP6H4OVl6fTG2DOdv3X)A5d"
            Case 181
                b3 = "yDM]4K5X[E9uFb3LN8XrECL7W9]U4A.btB9OW9c2D7FP(c3"
            Case 182
                b3 = "4NmB9sWM9F4E9VbOvV5K8F*B6L}Df8>W4HN6T=M4WFVuD9Z"
            Case 183
                b3 = "bA7u9VP8SE5U8D9N4Kv8l3H7jB6O8B6N5fG7XKkvLe3F5S>H#"
            Case 184
                b3 = "5X4E8NAulfS8yPEnzE3L8M].SBDOc-rD98yO9V4LE.M3H*"
            Case 185
                b3 = "F4T6P8OjH7U96WxD4S2Gnt8n6dRFEPWbiHudK97hE8UO7S5H"
            Case 186
                b3 = "iK9[EvD7S8K8>A=XGJkzLVc]FrG,LVu2DfCntJ88PT4E7"
            Case 187
                b3 = "7jA]U3E5f[O9J7sCC8MV=J9<k4E.fBO5N8SE998UAb7cHlO3"
            Case 188
                b3 = "fm6AVtS5PGOB-k4T97CuO6L9VYC>OT97EO5fTW9dAvKBu."
            Case 189
                b3 = "4V9GsOEJlfPlcG3Gc5PV96J8zD.S9GM5f8yME7DKX$OE9l4"
            Case 190
                b3 = "<AbU=MW!F!VEm2EPS7m]7DMaTetPCX6OF5N5fGU6GlXK"
            Case 191
                b3 = "H$Mlc7SmA9jNHuWEl4XNPGS6jT96NGMGb9V98cVLBlPGc"
            Case 192
                b3 = "9sGSxK]l3E3F6K9(lAv*W9KT>ES7GL97PjEWG6VL!bW96A7"
            Case 193
                b3 = "8-M4B5RG.c9c5B9[L9$FK6Jc9(F7EbP8X8NcT1D-8UKrT2F98"
            Case 194
                b3 = "4T9O6FNE5fW8v3F5K3Gd5P6n6OV4FZE9Wnl$C6M8VZD9Ab9uy"
            Case 195
                b3 = "4E9N5W8PTcF.WE!M3L-e1H4J[sl8rA,SF6mP9tGJjO5f3F6"
            Case 196
                b3 = "BK9u.k7OBf9e7iEO7kHJaP8dsCEiP[O3Fb96vaL7G.Hu4J"
            Case 197
                b3 = "7OUDfD9zOUcT]xEDJ-*Ofk3F9V8CsJ7rOH5jE,N8]2F5c3"
            Case 198
                b3 = "C(Vv2L9E[aUzPD8[n4JE6K8B97n3FkO44AvmV-3Ob6D)VCP"
            Case 199
                b3 = "4V8npHsRC<2Gc-5Tf7A8UtP8TCWEb-N96B4O5Ab<U98iP6C7"
            ' Case values must stay unique. If a second Case 200 were added lower in the list,
            ' Select Case would still stop at this one first. The later branch would then never
            ' run for that number, and its string would be silently ignored.
            Case 200
                b3 = "8M7S5H-WDrLCvN$D9MWze2D7X66Ve9LAujHVSn>A]7BOc5"
            Case 201
                b3 = "!V8ELD8P6S7M.S]F3EO=e96Cl3KLV9E8uKBl9V9(KE5C9tO3"
            Case 202
                b3 = "TF4M98M=GzVe9qDLUF9OfFO4UmKTv7E8SN5Hfk3GNFO9jU"
            Case 203
                b3 = "l98BK6qKlG9GcP5VKFU9m9lK8UBunC7OJFk!f6WND7D96eJ"
            Case 204
                b3 = "M5S9[C-6G5J3G.KvHT>K)d#HTmPS6F7Uf5GPKGVk(AtX4"
            Case 205
                b3 = "4LuF9V6HTO4X[KkHlKqGCW9>LO6DXd8-5A4UiKuF96CV98h"
            Case 206
                b3 = "jU7P8F9u3Ab#Hb6VEN5S9]T4OF6e7E=JV}E(ZCm7U96mXdA"
            Case 207
                b3 = "4UA9m-8DzMV5M8SHK8T7H6UnA8zH<cTMHJ[b[S9k2DK>HW"
            Case 208
                b3 = "CJ7m9v)CNTlW96KFu2HT4J5c-GfDWtJnpC8>C<TP8N9jE3"
            Case 209
                b3 = "lArX8]VDMcK9WF5S.P8EG6S.PL9GrVcO7H5VDfU8PWsNY"
            Case 210
                b3 = "AvlWfm3K6FV4E(PrD8X7O9K>B55VPCueVDPtHrOiMmX7Y"
            Case 211
                b3 = "8AV9bt6m4J9CXkA[udTA,NHsenA8cyDvN8S!Um7AN*B9s"
            Case 212
                b3 = "6bPB[7B5eM98PVsCN8Bc=Bvl4Onc8N3B8KD9>cFP(Xl8qC2"
            Case 213
                b3 = "Jk8-YH8SL7t6fDJ8SGk7Pm9NcBt2HWj4J7vGnF5WcOkZB97"
            Case 214
                b3 = "jUHO>NmaH8HyMjB]l4MNmc,C96AT<>B9m4J8K6F9njN8E3"
            Case 215
                b3 = "vSAl8b>W9IA8l9S6J9C<smA6V9dc9(BP7ek2B3D7Ku9)J9Cl"
            Case 216
                b3 = "C9)lJLv7WC[SA96n3FkK[rO9TD#Bc9>Gn7aK9iOFqNrD]"
            Case 217
                b3 = "5BdOv9OsC7U7eXA5S6A7n8O-b6QD9W6K7-DrWK3NG9k8sPVC"
            Case 218
                b3 = "8MV4D9CT98M7l9A6W4fO5Ey3Gc7nNsJ!G9S7D8MuH4NTL7uXY"
            Case 219
                b3 = "6D9eJ<7MiH4f3A7m6B9N6b8ObXtDt8C3P!B8N6lMfmBT8>HZ"
            Case 220
                b3 = "TGd6Pd6PBm98JsF4Hc7OT8T9C7pM.W!FH4Jm66e7n2B5JG6f7"
            Case 221
                b3 = "S9k7OA7v8D4W5A4U9.WftA7pD]SHd3O6kN3Hb8eULF99D[aM"
            Case 222
                b3 = "9qC7mKmM3F9NH(c33HlcOrOH7TmyM9C7Lv8SGUbA97Hd3Ok"
            Case 223
                b3 = "7D8rJ,O9FkfcTOwB7fkOc2GV9mnNrBvVeDL8EPS7Nb3H)"
            Case 224
                b3 = "L6Wd9G4A97sXyE5K(S6G9NG-5J6cPd3G5fl2GU3A8cl97u5X4A"
            Case 225
                b3 = "W7fLE!ET8NM5G7S!P7uBkm2B97dB9jM8]Jc.D7u2C,Bb-u2"
            Case 226
                b3 = "u97KB5d5HWMREm7fK-6Bm8kS7PHBmKtE*T97N9ZEmT3O-6C"
            Case 227
                b3 = "MSnG7Cm7XM]7A6S55K6V]FHOb6UWnA7fk7A4WeJ6lHVHe6h"
            Case 228
                b3 = "K(VvEHeNTl3H6ePNrG5W6BnKzT7OE9TO7fE<vD3KH4MT<"
            Case 229
                b3 = "[v5K3Cn3E8xAS<6n-4GiM5A6S-8U[PCk4A9T8-[jAqJmt9C"
            Case 230
                b3 = "F9Ob6T6d,OB#D6f7P>eBjU9D[ODVMfpCV9m7e5P3E=W6FK"
            Case 231
                b3 = "Nm9cB!FUL88qDK-5Md9W1HyOk4Wb6F9NGrXLb9O7B6qPD8d"
            Case 232
                b3 = "El]JdSAk98P8rVDT<9CM6AVene9kJ7DJ4G9t9cL7GW7HU5Z"
            Case 233
                b3 = "8bE-3M2Bf8lX<hE4d8nRE2H<6jTU2C<9EfOVn5U7CO<KTv1"
            Case 234
                b3 = "RE9l8ceB7P5n7O4ES5NE8X9E(S7N8X4M5A7bv3G8TdHME,O5d"
            Case 235
                b3 = "8yDK96cJ98.H5C>J[HkW4MO9d3DSm2E-JtHmb97u4A3G4Jnt"
            Case 236
                b3 = "98cB5NyH5OcMleB!OEnyX7OcD5EX7e2DOX>c-ZBm*T>P1"
            Case 237
                b3 = "FMn4W4T7OvHu3C.NPiGcsf[A3WC6P.5aH6OxF*Tv]6NiC"
            Case 238
                b3 = "SA7k]97uCTLO9UdE97mAaDdJ]6OUf5F8DU-Kc2H[T7Xb2E8"
            Case 239
                b3 = "3E7K9mL)HzXd8iEO6K7B=d9iM8D3H)N4H5K<U<3EjP6KX(F"
            Case 240
                b3 = "JtD9enC8tJ7eJ96DAc98T7W9lK6ElSA]4D9N8U8yEb9P6OiF4"
            Case 241
                b3 = "Lc9GV3HO.cuzTH2A]7c5V9iEO44U5O97G6Ff3LlW6KH9ZDVu"
            Case 242
                b3 = "yGL6fP4U7mE8n4BxCT<PvO6C.TtPWCV9GrL4E.PW(KXE7"
            Case 243
                b3 = "ZD<vWkJ9C7-UCL8mN4XoC98M7T6VH5eP.eBM3G96LzM4T<H"
            Case 244
                b3 = "k7B8f2G9N4U5SMn[A9[sCUD!VOdWA9k9jRE[xC8sX8UnxC"
            Case 245
                b3 = "K8U5F99sF4J8B<P6bXM8Cl8>jJ9C5F9W6LP4W7E<fE5J6BL-*"
            Case 246
                b3 = "BLft8nu7KB8dB6L9N]DS6UCOn7b9>W2FLWH6c*P7BnBsd#"
            Case 247
                b3 = "7G96Jb6RDd]5fW7pC7EXL88J4D97v6lO4BD7PuSXe7DpOsaH7"
            Case 248
                b3 = "ful2B8VAc=A5Xteuf7T2DyOCv2H6b8VU(A97f4FuTN5KXG6"
            Case 249
                b3 = "GL9zU7saH8Jf8MF55WK9>A7Bun4f6FmJ9K7B6msX8ZF8FsJf"
            ' The numbers run without gaps from 1 to 300, so every whole number in that range
            ' finds a string. Removing one Case would open a gap in the numbering. That number
            ' would then fall through and return Nothing, exactly as an out-of-range value does.
            Case 250
                b3 = "JmF96dv4J(G4E9iN9iN*Ee7UD9MA=dWF6m9KTK7UG9X8CM."
            Case 251
                b3 = "96S#D7A7X5c8mcF9J8hEVf7X8K6DrD-$JE9mN4d8J6nA9l4B)"
            Case 252
                b3 = "RGbv-e6FJ5l6J9Gd#DXcBd9u5MneNB].KUADU8d9cX7DO"
            Case 253
                b3 = "97cBmLM8f3FB(Nve97cATTP<C6cAT8-uV9K5AHTdu7bGvJ"
            Case 254
                b3 = "XO6dgE-iOejNH6T4FX6ON96eBkW5Ad99LG6S77B4L]6e6X.A"
            Case 255
                b3 = "9D7Me3W7C9kM4O5VHM]FS5l96SA8B4Ok97-B6Oj4Ml]3G5S9A>"
            Case 256
                b3 = "[b9EJvJ8zDiC6P[K9FsW7u9iKBD8K-6AUb8-9l2GU4etXD2"
            Case 257
                b3 = "cHV5O$KD7vn7uK3FnM4GUeTA97AV9)jO5F9Sv>jWA3C8M9."
            Case 258
                b3 = "KU<D9D]4J7v>iC8N8Bv5KfhF)U3O5fF8F4Jv5U9<5KDKHtW"
            Case 259
                b3 = "OVv4DF9b)J5cBN]3Olf6E5HJ8df7uD3PS8FLtDK6X8)J=F4"
            Case 260
                b3 = "5HduJ6Jn8C<d3A9sbt2B]F)XbJ9Ob7E7TE4P8OflqH6A8Tz"
            Case 261
                b3 = "mv4VAaLF8v7HM8T4FS9kO6eRH7nL8>aA6F8b9WlB9K6XchG7"
            Case 262
                b3 = "4DuJ9<-3D6KqK-mDrP<B3NE]b98DSN6D[M4X-uaD2KX5Fu"
            Case 263
                b3 = "4O96V5HtD8KT3CNu98>jB}DJ9uzS9[LE2Du!VuVC9L-4J5E8"
            Case 264
                b3 = "$C9k7K-JuD6hF*XGvNTaNjH8vb8qA77uT4PAC<9kT9UA7e"
            Case 265
                b3 = "G4Jn>tP8bB5X7E8KLG9Udc7DJ]X8c7LF4UOHmDS9>PMlCW"
            Case 266
                b3 = "Hk4J<3On7rCt3G5PqN(HdC9M8Tm9Bd6O>b}B=A7S)KW6Hl"
            Case 267
                b3 = "7H4M8TLdW6H)THNc4J(H7mA97SvVEb8KO=FqFk4XOXu7Kg"
            Case 268
                b3 = "uiNC99Bb6OzN]B6mk97K3BZGl9t9E4TOJ(HtbzM]BE97S8h"
            Case 269
                b3 = "6Jd98D9eTE7L7AufST]6A<E5N9SP7BbuUPb<1D9<Jc<cBL9"
            Case 270
                b3 = "<iK96C9TEO>A8-5aE9zW5JKu5F9l8PES9lcJG$Hl4MK6B8-5"
            Case 271
                b3 = "7u}Bb4Bm6P7nK7U8GdXLEBkd9O9M8D7SN9DeqT4M8F9uFXb2"
            Case 272
                b3 = "m9S6F2FePk3MV5H8dk2C8X4G96VLXL[rG2C.X66VHKm9b6W2F"
            Case 273
                b3 = "OB9cl7XD6K8k4O-3EF9W4Lf[L3E3LrG-FSvmOc5A-X5OyE4"
            Case 274
                b3 = "l9aM8B4Gtn2Ov5F4W!NqD7qHjODJe97rNu3D96D7P8S9W5CM7"
            Case 275
                b3 = "7M9C8i3GM5f7fmyA6MDW97e5S9>A9dA6W5FcnJ)X<L4D8J4Fv"
            Case 276
                b3 = "8J5E7fFf8L6TvzRG9(Jc7CUH<L7A6mXc4B7n#L8c9B7X<2Ck"
            Case 277
                b3 = "X8.c2F4OEX5D6J97e8XkzA6KH(VlB4Ov2FeXkcn7A8X8ULF4"
            Case 278
                b3 = "vzAT8mXtZAC(VvAt8n4W-JbESk9G7K3DOv-mF6Jd6JfG5"
            Case 279
                b3 = "f7G6J5LC9W7uU5NC9lf3E#G9rNiUO.fEb3G9N9J>bG7GL9U4"
            Case 280
                b3 = "H6iNeOlc3H4VG9kL-M3GcA(fyS]FLu2E9jV>S2G9njV)I"
            Case 281
                b3 = "3N5E9*D]zJ6c9J(F9(cB7Nc8JHhB-5c8]E4N5URD<fl4W96I"
            Case 282
                b3 = "7H5aOsUA[fK]>Bn*MBlFWn6KsNS]B97ujAcB9L<8L4F9q"
            Case 283
                b3 = "E7e3L998bM3F3LH<c7W96CL4HJluLte,G7MjHU4WHlL9B7M*"
            Case 284
                b3 = "4OF9T66VmP4HDrVOWPkF4FrWnLfxG6V5RCu9PG6jV8rXxD"
            Case 285
                b3 = "iK9)FE8yPbd9kGJ<6D3P4XA8b>Lf>B]F8bUMb3P<GJ6Fb9"
            Case 286
                b3 = "9A[S6m4UDP7l6f2G3EfmyJ97Ku5AmB-c<Dv3K4LWE-6X7K5G"
            ' Traced for i = 287: the tests for 1 through 286 all fail, this Case matches, and the
            ' string below is assigned to b3. It is returned unchanged. The string ends with an
            ' opening brace, which is just another stored character.
            Case 287
                b3 = "8B6L97cP8dB5laH6O!DU<JkN*HO7HbqH[iK6cP8Bl7TcO{"
            Case 288
                b3 = "9sG3KyFMb988K97iEd6TGPOC9t5TX8NEceiP7F5UHe2HNe6T"
            Case 289
                b3 = "5MV4H[G96K5SXmF6OiH6NfdJ)DMClW9udP5QHk4WNVOD9c"
            Case 290
                b3 = "l3H4O6OsV!HC6O7TC]sVN5J4Gv6X8xDe6Fn4Jf5OUF3N4En8"
            Case 291
                b3 = "AeX6lm9>ZBU7hGf8Tdv2HAT8dtcHJ(f)DyMiO7H4NH4Tu"
            Case 292
                b3 = "3Ok7C9fA8Tt6lH4OW6XD7K7AS]k9btO3A7e3E=5X7M4GG6b9V2"
            Case 293
                b3 = "O96C5VqG.fLd3PE[Jbv+E4P8.W=B7Kv7L8UCTt4GP4G96J."
            Case 294
                b3 = "iKF8v*D96NU97J(CV5E9e22C[nU9)S2D7EX8dL7npBe4O.U{"
            Case 295
                b3 = "vL3Gd4W-2Dt5GrPXCOtTW5F9c2N6Sn+C96Jl88Jb>Hk-G3K"
            Case 296
                b3 = "EmyK9OSH>lfLqG5GSM9-7M8DS6Sn<2Bl9rGO96A5dS2FW9k"
            Case 297
                b3 = "3G9M5d4Ml3G997mC3MOB97scnC8NV4U5PGHzT)L6N]aGSMF="
            ' Under the same implicit conversion, a caller passing 0.5 gets 0 and receives
            ' Nothing. A caller passing 300.5 gets 300 and reaches the last Case, while 300.6
            ' rounds to 301 and falls through. A value beyond the Integer range raises an
            ' OverflowException during that conversion, before GetBase3 starts running.
            Case 298
                b3 = "(fF3MqC8L-97JkG4OtXb1HTK7u7b)A,3Fvm4LPC)Vc8NXD"
            Case 299
                b3 = "*UPDxFWn6fkFaOB]clKvL<BlO3Ef3L7Gf6ub9N3F9CqO5"
            ' Traced for i = 301: every Case, including this last one, fails, and no branch runs.
            ' b3 is therefore still Nothing when it is assigned to the function name, and the
            ' caller receives Nothing with no exception raised.
            Case 300
                ' 300 is the highest number with an entry. Adding a puzzle means adding a new Case
                ' with the next number, and any code that limits or picks puzzle numbers must be
                ' widened to match.
                b3 = "6hC<,C8X6L-V5OC6mF3PrN9ciGcX8D7N96LS8GL6C7X3C8-6L"
        End Select

        ' Assigning to the function name sets the return value. Execution then reaches End
        ' Function, so the value returned is whatever b3 holds at this point: one of the 300
        ' strings, or Nothing for an unmatched number.
        GetBase3 = b3

    End Function
#End Region

End Class
