Imports System.Data.OleDb
Imports hssNET.Hss
Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region "Sub Initialize/3 Sections"

#Region "Section I: "

    ''' <summary>
    ''' Looks up the encoded entry for puzzle number i. Valid numbers run from 1 to 300; there is no
    ''' entry 0, so a zero-based index has to be shifted up by one before the call. Each call
    ''' returns the same literal for the same i, and the function keeps no state between calls. With
    ''' no As clause, the declared return type is Object, so callers get an Object holding a String
    ''' and must convert it themselves.
    ''' </summary>
    Private Function GetBase2(ByVal i As Integer)
        ' sb gets no starting value. When i matches no Case (0, negative, or above 300), sb stays
        ' Nothing and the function returns Nothing instead of raising an error. Callers should
        ' test for Nothing before they decode the entry.
        Dim sb As String
        ' Select Case runs only the first Case whose value matches i. A second Case with the same
        ' number would compile but would never be reached, so every number from 1 to 300 must
        ' appear exactly once. A new entry needs a new, unused Case number, and the range stated
        ' above should change with it.
        Select Case i
            ' The entries are not all the same length: entry 2 has 46 characters and entry 3 has
            ' 50. Nothing in this table gives each entry a fixed width, so code that reads an
            ' entry should go by the length of the string it gets back. Edit an entry's characters
            ' as one whole literal. In a Visual Basic string literal only a double quote needs
            ' escaping, by doubling it, and no entry here uses one. Every other character, such as
            ' brackets, braces, $, # and the comma, is stored exactly as written.
            Case 1
                ' The literal is returned exactly as written. GetBase2 does no decoding or
                ' checking of its own, so changing any character here changes what every caller
                ' receives for puzzle 1.
                sb = "3M97D*4GkN9V=S8pE7G5f3P8MBb.S7P8EL7H6S8ES(N98fJ7E5"
            Case 2
                ' Each Case body is a single assignment with no other effect, and every Case
                ' number is a distinct constant. The Case blocks could therefore be reordered in
                ' the source without changing any result.
                sb = "9K>iG8t,DKTA8dv7DvW4MeDPVJ98dD6FSOv5nJ>eC8sHN3"
            Case 3
                sb = "PeD7UU7fLG5GU-4OJ5fE7D9N6W4d6B8Pn4M5G7U8FJb97T98cI"
            Case 4
                sb = "6fAm7W3C97sL7J)H4enAU7-W6b2AE.S]Ab<9UT>f2G9uJFb"
            Case 5
                sb = "RG9sd9mSxEc7hHWB5N8vc8fTxF}E4W5l!B8pKt]DWBsK-"
            Case 6
                sb = "cFJ]55X8C6N<PkCXF4WLubMyH3MnC<N4WnoHU7L8cmC97R"
            Case 7
                sb = "zE9(J8LaH>U97LGc5e-3AB8kNf9xCWsOXC6ln7O6aCET7P8"
            Case 8
                sb = "Pl$C6GXc5N6dDOXlZHu33A)n7fuVZDZE97T[U5OfGnaFp"
            Case 9
                sb = "98kA4VSG9.MM7jX8EBd5P8bPuFV98RE5eXDdpF6O9S55K7U8H"
            Case 10
                sb = "iAc98<pF9bVfW5M1Gl9Jc97Su5A6KiF9#G9l6Sf>B8LTuKF9"
            Case 11
                sb = "XF8MbmqCN!N9kGW.E9aMSNnG2H*VkDK98U7>T2G9fe6V5I"
            Case 12
                sb = "]zRE5JkGd9rD9<J7iE4P]A[kSc$P7gAv8Tdm97c3AV4LH)"
            Case 13
                sb = "GlvKS7O3En6X5K7G5cV]2F,CL8u2Hk4V3CP<6nu4DV2L7u3H4"
            Case 14
                sb = "J4Hk8-[K6B5DuyK9kF]4J-MS5G*T2F96d8TP6EL9GVaHc<h"
            Case 15
                sb = ")NX5C=ZEW7FS8k9L3EO7fOvdDVfDWM6F]4J5X8lK6CLUH<"
            Case 16
                sb = "9GN5cTK8U97B>fDOvDeJ7e7U2H5JnF8c7fGUhDUK<9)Nn3C"
            Case 17
                sb = "3O9F5c97EbWLc3O97FSE98L2D8Sv7u9l2B4bV8pH]K5FqE7PSm"
            Case 18
                sb = ".c9OQBse7PO97BsaFL9c)LeB9-eVpDdXsGO}Bb>kGN9a"
            Case 19
                sb = "X6LG7eLf7E3Fc8X5PuBLdaFsO9.OfqEF5KX(f3G7MOX7rD"
            Case 20
                sb = "]A.UbdvW2A6W4F=A=Ue7t*A5XTf8>AaNvD[D3O9c9)D4N3"
            Case 21
                sb = "XeN6D6lB!O8A6jV9<T}EfbUF#A6d]iM97b$C<2Bn6iH)K7"
            Case 22
                sb = ",E7LeM5W4F9[b9BpA[v4T5dB]MvSL8FT}E<d8P4U5CE8lP3"
            Case 23
                sb = "V]cD2A98T7c5cxH$L>B]cBe9Nm9b7J6H6Jm4F4TH>O<A6bX"
            Case 24
                sb = "5H7S6OM8nB7dSOsHtC5X8O4XA>n5OtC3X6C8L7GyLfrLt98Q"
            Case 25
                sb = "2E9jW7l4G3PuX7MjF2E9jWbWF96Pu4RF5W7KEnrL-8BH5U[K"
            Case 26
                sb = "9)K7DT3MH8ddGT9M7OE4Xkf7iOBD9Ot4H4VLu8tnCRLS8tH"
            Case 27
                sb = "G6TK-Vk!GKPF(UvS8l2F5f2Bu2G7U9b5VM98C!OFsW6DaP7"
            Case 28
                sb = "G4J6n>Ld,G9yD8MbH*NUc7XG5O3N6n4Fk9KG3K(Bt9XE8zL"
            Case 29
                sb = "4U]hFN*E5X5HVKuTcP[H2FW6bu7jB}C3L-8u}Ed5V6n$A4"
            Case 30
                sb = "8MlHa3HK8ltb9qOA6B]b.V4A8vf[kBM#Bd=Fc9iO=WN6C"
            Case 31
                sb = ",GKtkdnWA8L>HaV2G5f6GfU5Nn6d2B8c3L9<AG6dT97n3GM4"
            Case 32
                sb = "tS98AhC7kW99mBMd7XrAm8c5N9QAn8V6b97UeAWA.f6cOHl3"
            Case 33
                sb = "5U2C]77O5XCv4E<5J3A<nrf7E3L88sfN3A*T>H6n*BxFXMe5"
            Case 34
                sb = "9C5VM[J6G=b)K97B8f7pB5M7DS]Bn8cNbB7u9J7O9Dcv*LV1"
            Case 35
                sb = "98.CJ6k3P7C#CW6l9BObv<-EK5Sk97WAvjWxF2EnW4S8xHs"
            Case 36
                sb = "8l3H4MHtKmS3Ok97BLt8HcCPVm9<C5UN]cATMDV8fjX8MF"
            Case 37
                sb = "9W6NjED8fNVZBn8sN98BrW6N4D9H4TuNMV9*Dd=A6W(C6V}"
            Case 38
                sb = "8FPb6TcWA-J9luYF*L9UvVG4LbPqG7W4D7vNL6f3G96G3Nj"
            Case 39
                sb = "mXd2EFc5O9UPB(dT<PEfekBx2EVfm8sfV2C3NDu9-A8rT"
            Case 40
                sb = "7S8D6PM]SlDHtJ*d5W}EuAl9aXK6Fm8c7JHnlCuRAT98c7"
            Case 41
                sb = "3D7c]K)XNDP7G5Uc4L3H<[CPsX5U<4IB4M7m97O9iC6k98CJ7"
            Case 42
                sb = "9rN$D.XC8M2GTtftDaP8Xl8K6G4M9DyB7cn8KM8XD7m9A>S"
            Case 43
                sb = "-4ATu6O5f3FTF)Pb4Ju9wBv7e5O-2D4U2D]7rXt4RG5eU5FP"
            Case 44
                sb = "A(U9dU9zAmdmP3E5BP<6f8>jAU4JGl9]C7MT7kGS}Jf6l+"
            Case 45
                sb = "f6GT7LW6N4H2F5fU8RG9tb7f2DuU(Vf2G5V6A!Ff5OU96KWD7"
            Case 46
                sb = "K6X7D88B4Lv7n<E4Jd9k$AGl3PcUP4F8lSL9)EmF4J9}E8Tz"
            Case 47
                sb = "N,EmbE8zXO4X5NEbM[B998AT6d6VfGL-5ASuE(fN33K7u9g"
            Case 48
                sb = "V5E9O4O6l4X1H4J8l6b98B>O3FM9b6N9b8B5GfMV!UlA8>J8Cn"
            Case 49
                sb = "KuBl9nUN4GG7naMV5O9Ee6N4HT9CT6O>m,N4CXF8sN2C6m,"
            Case 50
                sb = "e9JtDEV(f2N5C9u3SPuD>GlJfnyCM]2E5W7d5e2HU8Uf.I"
            Case 51
                sb = "5FWMfJ8f6lEf.GRDc<9JWvKD7-2B5c8#D6V9f6Wd2DdhHW6"
            Case 52
                sb = "mpC7XxG9Sk!U7m2E9JmC<F4PkSTE7P8L9<qCU8jHxFf3M("
            Case 53
                sb = "ul3AffT6O7A7C]5U8P3F6jDe9tJ7UL4H(e6J9F3A9<cntC5W2"
            Case 54
                sb = "tG5Jfb]VA6XKEl(F6f8RK6V]5H8T2CtAl8c9WrPVD7XE5O4"
            Case 55
                sb = "m3N4E97PE5W4EfWL-WxEbtK5XGbG9tJ3Em9dO97rL3Ab3F]6"
            Case 56
                sb = "9c[AiOSkF=FXMeUH8jNb[J9E-2E4WmX2Fk4Fkf$MK5W-1"
            Case 57
                sb = "O6l4HS5UH[PF8J6jVn8KE)N4DXC9UlO5KH8U77WLv4E9CVO5"
            Case 58
                sb = "e9L6V1DVfO6tJ8Hb7b96OB3El8fPOBbtPzB6mkeNB9$E9lK"
            Case 59
                sb = "C97uTL8K3E977U9LGfFWrL4LH<6W6T4P7A9e5VEt#C5XTE-K8"
            Case 60
                sb = "D4W9M7u7K5XBPE7en4N5WE[XE5K5E8K7XfkWF2M8lH4V3C9Mm"
            Case 61
                sb = "5P8aFuqF=ZFc5OXb8-pB3EOl9d9K3E8k8nC3NKBt9m9V5Oc1"
            Case 62
                sb = "98V5c2A7H8rT5cRF98X.e2ED4M9W>OB.f4DvW7Ovd2DV3OD9r"
            Case 63
                sb = "9SF5OsGM9zUNW4H5W6hC-L9zUGzE98T2HjU8NcOl,G7XAk4"
            Case 64
                sb = "6iH8dP4F3O6l8LcXGL3H6dXrND8Fc8nJ4HLV)J<6bHk]7AS"
            Case 65
                sb = "7f2GUkT9d2GA8Ulf8Al!UlcJ98HqGb7K8F9MiX<kA4L6aG97"
            Case 66
                sb = "97D8SM6S9A7mO5d6B9.M4G9Sv3OlGB-k4JdE9O55M8S9FH8L7U4"
            Case 67
                sb = "6FmXKndMGWJ4H6l9T6eNAeF5U9>B9Led9LGUWP6dDDuVf2"
            Case 68
                sb = "J4Fnu9>S8AmDM97aC[Jn6U9bA8.N9)aE9LV8CbWAt9<E!T2"
            Case 69
                sb = "[b3HMJu9bFnEN8S6Hd3O5W-5M4CLE8-3CN)T97mS9EP6RDd8"
            Case 70
                sb = "T2Fc]6Fn8KX8cRD.eM97QB97b8M7MWD!MXl4GfmEVO7CJ9s"
            Case 71
                sb = "H8>aL7THMe6K(X7Gc2F5XN96TG4THeM7kzP8B4Bmt9P8J7Ck"
            Case 72
                sb = "sP4B<d9J8kGBk7K99W7Eb2C<LvTMXeFX4DN8t6C8XLOk-B4"
            Case 73
                sb = "6O7X5CX5KGtzGkPStGnRL9tS+GS9M7mE5NS997JrD(S9G7M"
            Case 74
                sb = "zB9L)UmC9xP)laE-GiK8C9J6l5Jd6H8G.fMSkJ[H,N6Gb"
            Case 75
                sb = "3O6Hb77v8bB2C5VPudv5A8X8FJ6bLSu-GFnqKn2Be>6SO.H"
            Case 76
                sb = "c8VPD}D*U77iH6Oef7JD6FOsfUT!Gx2Fb96Wn6J8zB8cF5P"
            Case 77
                sb = "7u2B5ffl)B2ATf[sSt]2E-RCm8A=dqKGsX7W7fMD9kB7O4"
            Case 78
                sb = "9bAuVO-SkB6G7nK$KtD97CnU8L96OF4UP3Gd5D8zJ96dUn2G"
            Case 79
                sb = ".J9rGuSA7nHb<qOX6LFb4F$P6N6C9WjL$HtU-5e2HGM.a"
            Case 80
                sb = "7vTAe(NcX1Be9M7k,F(K4O5XE.FMeXNC8XkSvD<P8kN4B"
            Case 81
                sb = "96LdWG7XEK5jG3Pt6CX8.Jn7K6GO7sC,A5cW-f8N5BtUG=K"
            Case 82
                sb = "4On>B3Fev5Mn3Ad8Ku7B9mT6fxH7AT8cnNuBdrD3O9GXKk7"
            Case 83
                sb = "c2Bm9<7E9KT5X[c2Em9N3C3K5G9>H7cT8P)KF5VDW6K9KVnE8"
            Case 84
                sb = "Cl96WORCl9vt$K5A5aGt9vCN5WV)n2Ce6lHJ5J9*E77HMWb"
            Case 85
                sb = "8fTtA6FPb$L3F8c,OzE=HuTK7dn6O3F8MHTb6CJ9<9Sm7A6"
            Case 86
                sb = "t5K8HXaE.O#D9VcH8TM7d6f8B5J5K7uH4H6TO7OtC9T5V8Pc1"
            Case 87
                sb = "k8aA9-F5O6aKVvD8bA9W>WMl9Ct9Gb3NK8DU9Bv4N8m=VrI"
            Case 88
                sb = "MmVfC<9DM3B!Mm<96l3CJNEenjA98Vv5V4MG6CW97L<M5HS"
            Case 89
                sb = "9D<MS6O3C9ldT96OD6AVf8$KnFt9e6BLG>J5fLve7BS9Fmp"
            Case 90
                sb = "9Eb7OV4W2EnmP6S7AuSnFD4N98UX>G5K4THNu8P7UCk7D*X2"
            Case 91
                sb = "8Sv2D7N!DW6kG7S9NA=cWvV8AbeiM7HD6K]yS7k9#HOB7k4"
            Case 92
                sb = "8kVCPdG9JkJ9k4F[CL9)XO6VjDqC8-2HjJu7SN8vDu-DJ4"
            Case 93
                sb = "9uA7b3SHm7M7LrX8CA8Tv>lfAW8X>LCH4O6V5NTC8vm6V9C2"
            Case 94
                sb = "NfD8UTuzHP8E3L7cNn*B5eRFvHStL[sK9WCH<UL8RDvd"
            Case 95
                sb = "SHM[ml3CvM9L8zBA8d5U99>JDe5Sv8A77H8qL4cV5P8A(C97U"
            Case 96
                sb = "S9>LG5Fe3M96OnBd)PlaHS2G7kF5Su}P3Fc(eEL97Vk8XA4"
            Case 97
                sb = "6W4A9l7A]k4S9kVGJ-M*D(HzJ6K6TG-E7m,K98dJkDJCt98"
            Case 98
                sb = "2D<!Uc8AT97V9c5OD4J7vG,G4M7l8v5B4M9RG.eK5VE9D7veJ"
            Case 99
                sb = "sS8xHeAX6l97L6B8dX6OjDC-W6OMCl,M]zB5C7TvOXmAd6"
            Case 100
                sb = "zWAvmA6ndU=S7GJ<H6L4EbO7XL9dWEZH(U.VMHe98tS5I"
            Case 101
                sb = "4NT8HvU4A<55Gt9Jc5fV8A-A)b3O3CntUO9bwF=J6e8b>BP"
            Case 102
                sb = "ZE97mVm3Afv6S8lAVsfA88A>X5b9e2BtJ5F)fu-jJ1C9Ju."
            Case 103
                sb = "4GT9M-MdB(T<MfF9De6RMnVC8*UA7nBd8nMl9MeBu2HTz"
            Case 104
                sb = "vAd8T8VsC9KL8XE-cmNBFS9sOL[B9cWP7c5FCU5O9k9A8V4"
            Case 105
                sb = "9kJeFC8l6J9V2H(cfV2Em6Le9VGFUnKMG4V=5X6FeN8fhE3"
            Case 106
                sb = "RFbu98f6J.Fk8HaP#B7kb6S9#F4FkJ98P5W4F6F8Lv4US97GL"
            Case 107
                sb = ",N5cG7kA]S8CvTNtTZG9A98>bS8n3FpM7e5XB9At8b5e3HN6"
            Case 108
                sb = "8d2D96U3F98K5L!UG-8TKtF6n8BK4AU<n5MFS98V)f5AHe5NU"
            Case 109
                sb = "=J<c1E8LdXV4HuLftL3GiGfNuNqD9c4X#D7O=FrVDcX#"
            Case 110
                sb = "-3AmrDuaP7K8vyD97C8sJ3L97C8u6b3P7D8xC6XaNvD)HT[Z"
            Case 111
                sb = "4J7n)GF4U=Pk2GzU#HS7lT6ZG9Hb8yMS]6hFlBKv8M9[DS"
            Case 112
                sb = "OE-b3Vb8MH9kSA8.d9B)Ov7LB4AW6d9lWf6hC}D8V66DJ-e"
            Case 113
                sb = "SmM97H7D4UOM]F4T5Vv4GKPB8k7Gt5Jf-4WhE6iNG9eAc97i"
            Case 114
                sb = "9CulJt2HWbT*NHsPUC[<HjUKU[LHC5Jv<P.G6S)VfL1"
            Case 115
                sb = "N5c3G9!F8MT8UD9dKm3N96BP6D7e6F]4L3E4J8n7-T4GMmP7qC"
            Case 116
                sb = "G5KvV96T7A*K<XkF5M9eB8E7Jb9X4D[Mt*AX55PU7C8aH8kx"
            Case 117
                sb = "L97cWC6G5X7O7RH5cCk8NX7OX4E5X6FjO9Ac<5TV9O6Cub3A97"
            Case 118
                sb = "4UG9lNG5JvfLd6B8XOtbDdJGv)Hb7JOU5fFt,GK5Dd9J)"
            Case 119
                sb = "7bGqPM8XdDB9.K)fU<LE5P4G7WF5J96b7uXCJ2Ctn]8ZD6V"
            Case 120
                sb = "7T6H8K96eLBxGVfkv.aO1C3O7v5m2H6dSP.BuVHujOkaNH"
            Case 121
                sb = "8EJdnnO7ES4V9sGJOHsd>jO9BC97iM8OEfVn5aF8MtT8K{"
            Case 122
                sb = "M7eDXB4L9u-m7UCK9D<3M3LEf<<vJbD-rOBrWFPmAXlr"
            Case 123
                sb = "vJ4F(d3OnE(Ht3KG96iKyK7G6n7sf2B8KsX[DWF6fPF8Kk3"
            Case 124
                sb = "J7b6G9uB9zLb}Gt3Al8fUS8E9.P7sJ*G9Ub2F5C97Ju>O3D!"
            Case 125
                sb = "FrXO5W9NjEK5Gv7VC5Jv)W-4DL9MGS<J=FrbBt8P9t*LQ"
            Case 126
                sb = "2G6f7iShFu9t9(SA7k,GK}D*VuS7MH5e7XLoEK7nWn3E8K7"
            Case 127
                sb = "t9W2C5m4H>R2Bsd]4V2Hk8ELWf-md6RFc9L8BXm6A7e2F4Xk"
            Case 128
                sb = "3OnEd-mcRCENT98Nf6mBmSA7v96FWLef6lB2DyPe66RGf."
            Case 129
                sb = "6FaL98PeD>W5U-K1Fnu3K98N4UDS6hG-7XO4D6c8D-3L2B96e7"
            Case 130
                sb = "t$LC!T-EOA96el33CL<9tk98aA]2Bt5f6G7KTK7kX8D8SHM7"
            Case 131
                sb = "3A6ne-k[ZB[ZB6nP7iG6be7M9QEXelK(HyMqC8N9lPU5C8"
            Case 132
                sb = "4X.A8sOS6H7FuPS5W7fkA=E7KWM4GT--3Me5G4LF96UD9W7K"
            Case 133
                sb = "3LEe9zFm96J]6NT4Av.CWF8aPsjW9tAuaDN9yPeDv5ENW4"
            Case 134
                sb = "8-4E5JSm}F66A5V]d8X6AbD6KX[Pd8k3HNsaG5WF9cK6BO7n"
            Case 135
                sb = "O7E5fSv3O7gDVfuOL6F9S3E9jN8-4OTEiK7Gv9e5UA7tG9Jb"
            Case 136
                sb = "C5OX7tM5fWGXFrLfVmE2OES7nk-A8S6GX5K-5eN6BVK6D98"
            Case 137
                sb = "7MWfD4H6L[WTF9Mf6GdTJl9A6eK(U-DzM8B9uS9DNHN5S)"
            Case 138
                sb = "OF5fUX<EKkbJ9[HzATu8Ed5XL3Pu4Fb8v7AVPWEjET4N]"
            Case 139
                sb = "<T6CPH5aOtrN]iB2E5d98c98N3Dl]B6Z2FSn8ujH6NXUN8D4"
            Case 140
                sb = "v5NSG4JD]7uF9cT2L96F*VS]2E5E(S7PWN6D9f4BLu7l6e9J1"
            Case 141
                sb = "u2D4V9,E8.Kb7J98oHtObTOfUFzTE98O7n4AU2HUleUexH5"
            Case 142
                sb = "FPSm6XuDNb8cNB97BkK98b9V8pAufF5XLCWt$Fk!MdO,D"
            Case 143
                sb = "C6PW7nlu4JGJ7Dft9O4E5U8B5Nf4T9tGLv4O3FN4B9k$GlvK"
            Case 144
                sb = "8rF9LTyOvC2HTc<D*NXrV96GLvOTC77MnS8Hb6GyJ8F4Lv"
            Case 145
                sb = "V)P5C9rBmx2De7vT8B6fNvL7CW4V]2El5XGK6C6LV]8P7cT1"
            Case 146
                sb = "t3H5O4H4WMl8Lc-B=AeV6J6l9C[e6B5PW9.C6KA8U-5k-K8Q"
            Case 147
                sb = "6S5F98OHKUl5N98qCfl3O6A6G9byV8sAf7iA8fvcV5A8GKv7T"
            Case 148
                sb = "vBdm2JnudF8b2EX9c<RD(MC-3F3L98cU<=A44OBvl5HdJu"
            Case 149
                sb = "aLHt88-c3L1D6O7fU8-2DS9BseN5KV8E9UG9l4NbBP)P[c3D"
            Case 150
                ' Entries are independent of one another. Editing this literal affects only puzzle
                ' 150, and its length does not need to match any neighbouring entry.
                sb = "*Ht5J-3L8C6kK3G-2G-rT=aA7uV6m4P1G7rX5KTA9u>P[iC"
            Case 151
                sb = "S98pFlGTc9MhH7eW3FM9jMf8l3H.aAufsB8NG3N=c5N6e3H"
            Case 152
                sb = "5UO7C99F5SM8K]E7T8PrTwFeLX66iF9eJ8l9EKfB6Ol>Km9B"
            Case 153
                sb = "m!N6QA4U8n7U7D!Obv8B7PyKmE8AtXb7Wn2Ec9lCO3KGU7n"
            Case 154
                sb = "96Jb<GC6N9iVnGMbNHeUrT#H7H8>SLO6bB-4X[sA.AX6e"
            Case 155
                sb = "8EPjV9d$ELTM7f8E8BN5fn3C6N[K9m3E4W7vD2N=B8rE5eN,"
            Case 156
                sb = "C5U8P>V9hGe}F4TqC-kOm6ZFXN9uSDb#F96V6DX*PJ8cl1"
            Case 157
                sb = "An8zU)T4A97fyMD]7rT8ASNG9smE9NaJentFmEaP6HNT*"
            Case 158
                sb = "UmAf7f>T8IA[f5UOBl6fl4P6GUXeA7lA9uTeiFf6Pc5J7G"
            Case 159
                sb = "8l6S9A6ZHmy3H7Okb9A[S6O6b3H77S96Am97m4M3Cu3H7LAT>e9"
            Case 160
                sb = "(EzP3J4D9<tv8JD4F8kKXv5aGNSN9)D9EK5V8eXFkLNWvY"
            Case 161
                sb = "5fM$F[J9DcqC7m9JG7Mb9MbX<F9mC6J4NDXu=U#F4GvdJ5"
            Case 162
                sb = "mF9K6S9uBlJNkfG7C9LWu6S7An=J)C7N8D96SB96d8L6bJ8-1"
            Case 163
                sb = "3Cl9uL#CtXt,O4D9J6Cl88d9hE3DuV9Kcl$PA98cBlyA9mc"
            Case 164
                sb = "A]5Vct9ZBm4T8tPDtXOCPEel3W4Fn6NkO4B9*VH6L9A5Ue7"
            Case 165
                sb = "(CJ97rP<6iBtHmK5A8vzUW5dHP7aAu5H6J8b7zX5AuOk7aH"
            Case 166
                sb = "X6b7GOC6Jl9L<HSt8L3E9f4V6ODEn8dJpB98bzXF5M8l8KvQ"
            Case 167
                sb = "]MaD.d9G3MBsN]dPGrTTC-M8c8JlHNm6H4XB.c8M*XLw"
            Case 168
                sb = "5CPuyV98bE2Ot3C9l2C6T]9bA[U)Xl2Cb8V96IBM8flv.AS8"
            Case 169
                sb = "Lc]3F6F4T98J98A>jE9(N4VJ!GselqA9*J>nD7A9*U9U5CN8"
            Case 170
                sb = "9UN5C*FX)LmKE7X-kaOE2H[T4S8hH>Mdn8B8nBKtFW6b}"
            Case 171
                sb = "8-rT2BKmHtDtPW4O3Fkf9sJ4F*F9uJl4Bk]LWfNEvOFb3"
            Case 172
                sb = "D4U97OM7b8XB]ND6fOB6b77D9*JrU5NG9[M4XDjG9M7U9VD8Z"
            Case 173
                sb = "4E]Jlm97S6AJ>D]4S8E97LvLdB8FiOc99JdD8u6fiNF5A8va"
            Case 174
                sb = "]B7cLT4At9)Nn8aDU4F98PAuTd7eL,EFn3OrMWbF9e9>Ai"
            Case 175
                sb = "98CsJ7kV2GfN4W96gA9sS<b#FX66V9eAm4L9tB7D$PrX6Fb#"
            Case 176
                sb = "mA9Ud6J4Fn[fmpBb7qGP$NnE4Hu4J.V4En8Pu3K.AD9<4U"
            Case 177
                sb = "[cTHMBP7enL*EVJ(C7vc9V(ID-MS8WFvLbZGX7t96bOB"
            Case 178
                sb = "6lHW4KP<6T1B8Knt[bpB99A4Vm6kWH7K<nK6BSE<P5P6TC<"
            Case 179
                sb = "5B96Od6NeX5C98lEJVMmH4D97KU8)aHlP(C7J6KuT7HyA96e5"
            Case 180
                sb = "E9bOyW4H7k2L<6XC4AVk98-8pCT6T9*A<>K9TD4FUO99J5G7c"
            Case 181
                sb = "2C5V9un)K7BtW9D4Jd9)AmnFMSA6Sm-7Tc9OH8NBb6cAmX7"
            Case 182
                sb = "aA9<sL>G9S]6TdAmSMH-AlS8t6f8DJ3OCk-C9>JmtmXK1"
            Case 183
                sb = "6Ol3HfyG4MjD9M8VzB9L)mK6B-U97m4A]cD7JD7J96eJud9g"
            Case 184
                sb = "4XO7sEGXlKNjEW9kdPB8XDeNt8M3C=C<5X6PiEOd8M97bB"
            Case 185
                sb = "5GNUfM4D98V7X6eAnM3Dd8WzMn1Cn[MS7L9B)vG3N5e5V6fA"
            Case 186
                sb = "6H5S<O7kAfS3O-6DU7H8L4KBl8vn*MVH)K5B7Dd8XM7J96De"
            Case 187
                sb = "K.Hu3H5U[K8UzLH6Of3DyC8lPtnpCWeP.UH7AU8bk3Gfx"
            Case 188
                sb = "U5d9A]OsBddG3LvJ4H<kD6S8-N]5M4Bn3Oc7GF9sJc4NB9("
            Case 189
                sb = "(fyA66BmP7fN4E8iNu3C=nAdU8S)n2FBlKu9>J98jC]ElR"
            Case 190
                sb = "[E5XZPS8Dt6bN9GXkS8xFGkKXaPF6mm7B4PqK-uDE98LV4"
            Case 191
                sb = ">bAW=G9VMfJc(Fe97kB2J7G96bsA4V98*J7HkVu9jIHkK8y"
            Case 192
                sb = "vOTC77e2EX5iF9cO8yCLv96byO1Anu7S4H6N8iO7T!ET6eHx"
            Case 193
                sb = "u7P3C5Ck<P3J9Dc[hCv7WXeFkNuiKH(Vc}C7P8Bk9E3L8z"
            Case 194
                sb = "v7A8T4B(c7P4LX7GtfsAWOFSv5T6O!F8C96T7L6W7P4H7KD8q"
            Case 195
                sb = "EP[TflSAu8S5M9F4M8nF33HNb)l)BfM4V9m2F(BMfPCu7T"
            Case 196
                sb = "aG9kNv2FbW8lJ6H4O6bVH97UGK5ClPWqC9t(NPmC6TuSPw"
            Case 197
                sb = "5Adv8S8v3N5F9WDrPmpCVSF]M5M7T4H8A9k8VcTC<P8zPTE"
            Case 198
                sb = "9Ub8xC8N6HiFiPe6n3CM<M-$Cm4D>XM5ZF8X7H8TMaOvbF"
            Case 199
                sb = "7jHuJ9A[Ub8U4LH7E9L4V$L<!Ed8qHhOBdk9jX6N8E9.GJ4"
            Case 200
                sb = "3HL6d8KtW5Hm7C9U2E].KV9S#DrLUG97sO9d3H3DNue7cB9L"
            Case 201
                sb = "t2H5W44G6J7n5X<4A6Hm>aN6SA]mKT96FK-WkH)jAyTAt9e"
            Case 202
                sb = "8J9Dc77ne6AUCVO=W7LEfkG9d3P4N6TGFsXO4P5C8VrW6N9g"
            Case 203
                sb = "d2E8n3Wv5K7D9FSu2L8tBf7qK98DC9m3M-V4MD88CXlM6L8F9S"
            Case 204
                sb = "5B8zM9d8P6D3M,D[fjEJ[Btm!ON!UDXk[ZF8K3D96rDP7W"
            Case 205
                sb = "dv(A3LB7f8u,Asd7b]3M1A9c7T)WLC-ULG-bF6f$P8d3MD"
            Case 206
                sb = "S6n<2FLG4U9H$Mlc7SGP5LFv4We9LUF8A9T7c5StH8Pt8ZD3"
            Case 207
                sb = "Em9yK8JsdHd,Au5jN8v3B97ZGkuDXd2LfyE[EK8nXWE5K7"
            Case 208
                sb = "5dWHMBM-(fu5K3F]FciMKBl98Vm9M4Ak9GdVHc3O5e3L7E9"
            Case 209
                sb = "6mRF9dX6e5A2C9l8U98A>bT4OB9tU7f5A8A6m4V98yE9K5fl3M+"
            Case 210
                sb = "l9aA)Md8nB$E9K7lL96e3E,A[j4GT>P9)l3C2D7K6X8SOHk7"
            Case 211
                sb = "T7Mf8CEn8VO9NB6jKE]7T>SLH](VAcA]lcTXCuNte3LH"
            Case 212
                sb = "qN]5YG4Un7L-4AU8XmN6C2GvdTc7D3O99aN8Dtk!GJ#DUf7"
            Case 213
                sb = "8fL>B5F96W4JM8C-5N(cB9cV9DOHiOc77jB9Ov8E7J5c3K8nw"
            Case 214
                sb = ">n3K8G2C7v5XaGk7L7qHK8J8k4H7HeN5UsN9WCe7sBP3HK[s"
            Case 215
                sb = "vO3DdG5K7U9Vc9mA9E7iObeA9tVJc8Hm3D7fML-E4Wc9WNg"
            Case 216
                sb = "9UC7L8<A5XrbO96B7NbuXE9iC<JG97LcEzX8L*VL6H5PuCy"
            Case 217
                sb = "D<96KXeiM7A6S7H(l4M8B,MC97m8H.SMuBNn4aPD8t-k8aA"
            Case 218
                sb = "k8XCNV4Mn8AH8dsV4E8LX98TC>ML97WCf2D8VuU7PC5DzUP8"
            Case 219
                sb = "(NS96FBn6K8f6A(V3PrF(lf$A6E8L7f3K<6iH98B7M5cT4H8x"
            Case 220
                sb = "3M9D8dG4J>nn7u4REAdX8lb]2EXWkC7K-T#EL3Ct98)FP5S"
            Case 221
                sb = "H>iO4O6fDV5aN)H96F8jJ7S9M(GL3C-6b8E9VM-8RCiA5d9u"
            Case 222
                sb = "Mm9zBB7Kk]f8qAl8A.X6faEL<lv*RB5C7u9MP3G7b<bPB6"
            Case 223
                sb = "5G4J9t3K-uD9tGiKG96l4RNnSuE4RG7n$LfF6b6VA98-G6La"
            Case 224
                sb = "5S9[EPG6L4V6NSH(O5d6X1E9iNezWHL6fNm6BTA6e-8>HTK"
            Case 225
                sb = "rN=GT$AdvF96WbPDVOc7MeB9jW9kNB!M.GLGf6V8t5B9K"
            Case 226
                sb = "E9l8K3N$C9kTf6OF9D6Jd88M7bXF4W9D6M3KlG9fA8tTm7B96K"
            Case 227
                sb = "7PmrBc3HL[D8Vc9M8CN9TS-5GMPm6V4G7ZDU9iMfF]E7WL4"
            Case 228
                sb = "e9iN6AlrB]Bu9zL6C=W7NOEfiXlOCvyOsCkC-J8*JDv7"
            Case 229
                sb = "8S9F6L7H6LW4MjW7H9yCOk4Ol6H3D6W9K7rG9T7L[Mf3B9N5Cu"
            Case 230
                sb = "n7MaGJGnd66e7B5PA!U8leT7H6Nk9#C33A6e-msH7Jf7aLu1"
            Case 231
                sb = "t3GnZG!M7T4LX<6H5OS6FUFnOed6AnRG97Sk7U5eA9n4MB<"
            Case 232
                sb = "S8A7k9sPWd1H7b6J8NB]6bmc7PB96T4GN8D7rXNM]3D44X2D<6"
            Case 233
                sb = "sAX8d9<4E5JJd8nECW6Nn-5SAu)L97aB8>jHKPFU(5E9OV4"
            Case 234
                sb = "7X6Amc4Fm,OLS9F6EK9<iX<LcD*E3P7bv7BO9BOtbN(S6H"
            Case 235
                sb = "XrA<5Lf[Bt8D6X4Mf7O5B8FX5MbJrG97c5F,OB8L6d997OS6g"
            Case 236
                sb = "RF5e96enqA7t}GjT4U8P7G96dAT2F5Xuf5Jc7G7WH5c2EeNT9"
            Case 237
                sb = "6X2F8b8A5cX77jX)AP5d3E8C]6LyVu5HK4JG97kkFSO998>L4Q"
            Case 238
                sb = "]Ld6BjW6A97>B9L*B8tf5K-A5U8LvWdE8jB7P3FL98c9K<6B5"
            Case 239
                sb = "G5UP7fd5G6J3M-4D8l8ZB96c98V2D2B6ne7-4O6iGhCVvqH7mZ"
            Case 240
                sb = "7D6f$PW5AczM8Vn1F9b$MsN,GeaMFnX7G6K5M4VnGmHKt3"
            Case 241
                sb = "iN]EcFjX8P*A6V5M*VnC9G5NUVn6Ae8aPkF7P6C8iD6V*P"
            Case 242
                sb = "97sK3G$MF9jD4W9>KL8UF9X7KD)uF=K3M9F*T5BcO977e=UI"
            Case 243
                sb = "9dEiOLS]Fu6BN9b7WL6fC9t3GhAne>U-5BObA[cXWc9LF"
            Case 244
                sb = "zUOn1H6d5OTOB9c<X.MC4AWv7k7nC3O98btBJtKGnLG9Vc"
            Case 245
                sb = "u2HV5djM8H3HV5cO5F4XOqM8F5f9e6L3F8XlC6K6B8P.Nnc8Q"
            Case 246
                sb = "A!Tu7<XM4D6b[BPJF98kb96CNWd)iHO5Jt!BCm9Nvt2C8i"
            Case 247
                sb = "5N6f3G8cJH7iH8.c2NC96mX5aG6NuTNC9f[qL1En8NS7RDe96"
            Case 248
                sb = "Jk9C<8fl3EN6C8L9X8qCL.A9t8SVeL9ED[c3Pv3L8zCNB9u5"
            Case 249
                sb = "dUP5GnCW6NO6F5S96l9Ae33O.f6HC8qN5CL9<U8vSF5NTO6H4"
            Case 250
                sb = "$MF9b-se3AjAX[vKWtgE7f5O3Wl2CvbWpH>G97TKN9DcW"
            Case 251
                sb = "M8SF9nlu2B44B-kO<H6T4L9ZFW6qKm97Gf5U2FAu-b3V5Aev"
            Case 252
                sb = "Wf6Al7E3L9eL9<cQC(U7PtK9$D9T2Fe6hE7W9eqC9lK9<hE3"
            Case 253
                sb = "XFm6K8kS2F9K-E5W>WP4Dm9aAtAbt]SGPVk97M(SETFf#"
            Case 254
                sb = "F8n3Mc3K[D=fA6V8Pc7mB<qAf5THe6N9tJb8CD8vyOJ.Hc"
            Case 255
                sb = "9m>KB>DS9O3K98EllO,C6e6A.XB9bu7O97K5UEDV9O4KUG-5"
            Case 256
                sb = "SP6D<)Bl9Kn<4JoB5N98c4P6WD7<rDJ9N4HU8n5V8rA6G5K-3"
            Case 257
                sb = "b3MF9)F8n3KO9zU5FsAf$Bc98lPO5VC6lKE8X]B7KsSv8hF"
            Case 258
                sb = "tJ!G55G7MS9XeD7M9[E3L4MSl]C5A]tVc9W5AB9lKu8LrHV"
            Case 259
                sb = "H6b3N8<X2CkjO>H3L>C8Xc9Wl2G3F9L6aO5f6F9.E8SMCJ-("
            Case 260
                sb = "SDvN8k8A7S97P*UDe6JD97Jl98cHFse3M7X(A4D4VP8u9KE7i"
            Case 261
                sb = "V=Oc1DJc-88rH.J4O7XDsFM4W99U(AdzU8PDOH7kSvjB8x"
            Case 262
                sb = "Gt=KV5SMG9!J8El)A7T!N5C9U*Xk[A3C9l8M6N8C9Tn8qKw"
            Case 263
                sb = "7T6C]K2GXtn8thBc7S2HmDJ98c<flpBUf[hDGMVfP7C5W6"
            Case 264
                sb = "A8S>nt4D9J]5U8KF7EP4W5SLG97u9lqA4J9dm6D8HUzKt#D,"
            Case 265
                sb = "BM8flt8X5ZDfxBu8JbtH9C[MT7k9BO4eAXl6M5C<,X7k8C2"
            Case 266
                sb = "cAW7n8N5fUB9k7A*CXt5O.OBf6u!LB.E-OaJ4Gv7n<TcA"
            Case 267
                sb = "pC5V]9$F6bKlP8UAb96GV8U7KH5F9W5KsG6d9JUOHld9b3MG"
            Case 268
                sb = "FubX2PcBm7Wn7K6DX4O7E4NDuX)FXLcBOf7n5JtC[enEJ"
            Case 269
                sb = "C7sW}P3Gclk[PCVP8U5C3Df7M8uZD7X8>SHL,LudC5H7J)"
            Case 270
                sb = "4Bk9N8O7aH6k9lO4B!E5V8NuPb3DRG7v4VfA8kAu.S98nS6A7"
            Case 271
                sb = "REm9d7jJ9G6u9F4TL9*M7QE7mSPaPFk8N5UG9fE8bNW4V9MD"
            Case 272
                sb = "U5eA--4UO5A8FnSsNCU98*T9tA9EN(S4X8NE5D)S9NtPDe3"
            Case 273
                sb = "DvS7OPWl6C8zMDX98DJczT7E]N6K98TEGVPb5N6fG3S9G5N6"
            Case 274
                sb = "d9BM(EWjN9(PtCT2B-c8-6K8TB8bE9N2FuT9fbxGU6WflA"
            Case 275
                sb = "<C6iP3K-Gk9kWNC8sBfxK-mE3B96Ne5f8l6JE7RH5e5A*U97"
            Case 276
                sb = "4J6G7nt9jJ8G5F9UZKunF3B5c7P][JCsU8FnK7A98bUnaM8F"
            Case 277
                sb = "(aMH7AXlet96GaLlGfMSuyLH,MD7eW5cHxK9l8qEFPWj"
            Case 278
                sb = "3HjNukO7SH[c9B5P[c5JAbB-)qA]l4f[kA3DXO6d7M3C]5"
            Case 279
                sb = "dWE5PMBnd8n8K7EVK96WDBl8c9M]A5S-cl8JB5M9F8eFaPk"
            Case 280
                sb = "JmEf7c[P3DH7SkOt4H8iO5KqF99BL<cmHzMVMiH*S9uNg"
            Case 281
                sb = "2Hd(U7ciOH5WE97KFfMWk9OiC7WlC96KtW5PHiKE<#E97b3"
            Case 282
                sb = "Hb3M[UzGPmLt9B4e,NkFiGvZ2E=e7T4O9VEt8KBn,F6jO"
            Case 283
                sb = "CNuXlU5P4Gn$C>KF(UPLXcG<vNDS6KG-5X8CTN6Vk9OY"
            Case 284
                sb = "O>B9bsXK8FfGl6J3M-CmC5J[v9<c5BLHV6OdSGL9u6LfV1"
            Case 285
                sb = "Ae7n6U98BN5d5XrOH[rTAJD9<cchGX7lK8EX8f3MFiE7n4O"
            Case 286
                sb = "5GKXtN9G6Tc4V9m2B6bG-N8kPCX2CVmrV=MGHuzJm5J6C-"
            Case 287
                sb = "HL[rW6XKF5dkB9#Jt9mC9FS(M5eMFXuC5J977jB9M$P8>b1"
            Case 288
                sb = "7e6H3LsAV9*XK8k7GHkN4TNXeE4UF8nP6e5AVFXMb8OlaE9"
            Case 289
                sb = "ntOBZFXbu*UDP77SmHMuA-bXL4U8wDOtS9U9CN(d]5UA"
            Case 290
                sb = "MC8X.5f6F$N8X5K6HMB(d4D7v3OV8K5H66jRF]8VnpCHO7ci"
            Case 291
                sb = "3F4P6m8Pl6aD6eB9N7ZH5Wv8V6ZDD6J[fJn[Ec98SD7K7E5O,"
            Case 292
                sb = "U2C98l7nu3CO4AlX66G-KT97b3EOJm6f7D9yGM4evL7BAS>m9"
            Case 293
                sb = "cHL7W8LVc9B-GsZP(FUdkaOHBevNkdLH8TBv*N98NaD6"
            Case 294
                sb = "Nn8cB!BtmO6TA-dA(XcT6K9F8e9FqL6WfAlAdT8vn>O4Q"
            Case 295
                sb = "sdOHXG5aM7N3E9b8BP8>b5cJG-]7bqAUm9d2C2B7n8t]6A5S"
            Case 296
                sb = "U[PDb9K3E8zFk8X2GU5K-6jXxGN98C5U!A8V6mMFn4VT9c8I"
            Case 297
                sb = "KT>H]7GKkTuXFKftA8T<k4XABPm6d3PG7b66F4TO98jM9V1"
            Case 298
                sb = "Xb2E<Dv<KWNc3HnbBuN<AbU9MW97bE-WLCiNC98rG6n7R"
            Case 299
                sb = "V2Efm)b9yA5H3Od6G-4LqKmU-HU.A*bA]6V7J6D8fv8d3A5"
            ' Entry 300 is the highest number the table covers. Any larger i falls through to the
            ' Nothing result described above.
            Case 300
                ' This literal is handed back unchanged, like the others. The Return after End
                ' Select is the function's only exit.
                sb = "9T[MCO>C9TcBn[JH4Ok<7bUA=M-Be-8C3L66aOl{DPte3"
        End Select
        ' Only a String or Nothing can come back from here. Both leave as Object because of the
        ' missing return type.
        Return sb
    End Function

#End Region

#End Region

End Class
