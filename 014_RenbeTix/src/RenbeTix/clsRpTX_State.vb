' Maps a two-letter state code to the list of report identifiers that state needs, building one
' array in three passes. The first pass lays down FormA and FormS. The second appends FormR1
' unless the code is in an exclusion list. The third grows the array with that state's own forms.
' Each pass depends on how many slots the earlier passes left, so the fixed indexes in the third
' pass assume the first two ran as written.
Option Strict Off
Option Explicit On

Namespace RenbeTix
''' <summary>
''' Holds no state; its one shared function is called without an instance.
''' </summary>
Public Class clsRpTX_State

	''' <summary>
	''' Entries come back in a fixed order: FormA, FormS, then FormR1 where it applies, then the
	''' state's forms. For example "CA" yields six entries: FormA, FormS, FormR1, Form106, Form110
	''' and Form112. A code that matches no state-specific case still gets FormA, FormS and FormR1.
	''' "AE" and "AP" return Nothing, so callers must check for Nothing before using the array.
	''' </summary>
	Friend Shared Function GetReportIdentifiers(ByVal strCode As String) As Support.cEnum.RpIdentifier()

		'RETURN THE MINIMUM NUMBER OF SCHEDULES REQUIRED BY THIS STATE
		'AND THE ACTUAL RPIDENTIFIER NUMBERS THEY MAP TO

        Dim arrIds() As Support.cEnum.RpIdentifier = Nothing

		Select Case strCode

			' This branch is empty on purpose, so the array stays Nothing for these two codes.
			Case "AE", "AP"

			Case Else	'AE and AP do not include the base A form

				ReDim arrIds(1)
                arrIds(0) = Support.cEnum.RpIdentifier.FormA
                arrIds(1) = Support.cEnum.RpIdentifier.FormS

		End Select

		Select Case strCode

			' Codes listed here stop at two entries (indexes 0 and 1), so their state-specific
			' forms below start at index 2 instead of 3. AE and AP are listed too, which keeps
			' their array at Nothing.
			Case "AE", "AK", "AP", "FL", "NV", "NH", "SD", "TN", "TX", "WA", "WY"

			Case Else

				' Preserve keeps FormA and FormS in slots 0 and 1 while it adds slot 2.
				ReDim Preserve arrIds(2)
                arrIds(2) = Support.cEnum.RpIdentifier.FormR1

		End Select

		'STATE-SPECIFIC FORMS

		Select Case strCode

			' AK skipped FormR1 above, so its own form takes slot 2 and the array ends with three
			' entries.
			Case "AK"
				ReDim Preserve arrIds(2)
                arrIds(2) = Support.cEnum.RpIdentifier.FormR0
			' This is the usual shape: FormR1 already sits at index 2, so one extra form goes to
			' index 3, for a length of four.
			Case "AL"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormF9
			Case "AR"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.Form08
			Case "AZ"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.Form161
			' An upper bound of 5 gives six slots, and this state's three forms fill indexes 3
			' through 5.
			Case "CA"
				ReDim Preserve arrIds(5)
                arrIds(3) = Support.cEnum.RpIdentifier.Form106
                arrIds(4) = Support.cEnum.RpIdentifier.Form110
                arrIds(5) = Support.cEnum.RpIdentifier.Form112
			Case "CO"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormCO106
			Case "CT"
				ReDim Preserve arrIds(4)
                arrIds(3) = Support.cEnum.RpIdentifier.FormCT106
                arrIds(4) = Support.cEnum.RpIdentifier.Form108
			Case "DC"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FP3
			Case "DE"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormVS
			' Like AK, the codes FL, NH, NV, SD, TN and TX have no FormR1, so each puts its single
			' form at index 2 and ends with three entries.
			Case "FL"
				ReDim Preserve arrIds(2)
                arrIds(2) = Support.cEnum.RpIdentifier.Form100294
			Case "GA"
				ReDim Preserve arrIds(4)
                arrIds(3) = Support.cEnum.RpIdentifier.FormGA3
                arrIds(4) = Support.cEnum.RpIdentifier.FormGA4
			Case "HI"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormN6
			Case "IA"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.Form38
			Case "ID"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormLD5
			Case "IL"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormIL2
			Case "IN"
				ReDim Preserve arrIds(4)
                arrIds(3) = Support.cEnum.RpIdentifier.Form102
                arrIds(4) = Support.cEnum.RpIdentifier.Form103
			Case "KS"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormKSK60
			Case "KY"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.Form740
			Case "LA"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormL1
			Case "MA"
				ReDim Preserve arrIds(5)
                arrIds(3) = Support.cEnum.RpIdentifier.FormM1
                arrIds(4) = Support.cEnum.RpIdentifier.FormM1AP
                arrIds(5) = Support.cEnum.RpIdentifier.Form63
			Case "MD"
				ReDim Preserve arrIds(4)
                arrIds(3) = Support.cEnum.RpIdentifier.FormW6
                arrIds(4) = Support.cEnum.RpIdentifier.Form502
			Case "ME"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormW9ME
			Case "MI"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.MI5141
			Case "MN"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.MNPTE501
			Case "MS"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.MS83110
			Case "MO"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.FormMO1QW1
			Case "MT"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.Form901
			Case "NC"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.NCBD403CP012
			Case "ND"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.NDDOT4729
			Case "NE"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.NETC25
			Case "NH"
				ReDim Preserve arrIds(2)
                arrIds(2) = Support.cEnum.RpIdentifier.NHDRA12005WWW
			Case "NJ"
				ReDim Preserve arrIds(4)
                arrIds(3) = Support.cEnum.RpIdentifier.NJWRTPA
                arrIds(4) = Support.cEnum.RpIdentifier.NJWRBA
			Case "NM"
                ' NM gets its extra form only when the registry TechSupport setting is on.
                ' Otherwise it keeps just FormA, FormS and FormR1.
                If Reports.AppState.RegistrySettings.TechSupport Then
                    ReDim Preserve arrIds(3)
                    arrIds(3) = Support.cEnum.RpIdentifier.NMRPD41072
                End If
			Case "NY"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.NYDTF3022MW
			Case "NV"
				ReDim Preserve arrIds(2)
                arrIds(2) = Support.cEnum.RpIdentifier.NVNDWWW
			Case "OH"
				ReDim Preserve arrIds(4)
                arrIds(3) = Support.cEnum.RpIdentifier.OHIT4708
                arrIds(4) = Support.cEnum.RpIdentifier.OHIT4708ES
			Case "OK"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.OKTAXFORM512
			Case "OR"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.ORFORM150102
			Case "PA"
				ReDim Preserve arrIds(5)
                arrIds(3) = Support.cEnum.RpIdentifier.PAREV1878
                arrIds(4) = Support.cEnum.RpIdentifier.PAREV1878APA
                arrIds(5) = Support.cEnum.RpIdentifier.PAREV1878CP
			Case "RI"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.RIW3
			Case "SC"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.SCWH1301
			Case "SD"
				ReDim Preserve arrIds(2)
                arrIds(2) = Support.cEnum.RpIdentifier.SDREV1066
			Case "TN"
				ReDim Preserve arrIds(2)
                arrIds(2) = Support.cEnum.RpIdentifier.TNSTDCER
			Case "TX"
				ReDim Preserve arrIds(2)
                arrIds(2) = Support.cEnum.RpIdentifier.TXAP201
			Case "UT"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.UTTCBCOV
			Case "VA"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.VA814
			Case "VT"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.VTSD500
			' WA is in the FormR1 exclusion list, so it arrives with two entries and fills both
			' slot 2 and slot 3, ending with four.
			Case "WA"
				ReDim Preserve arrIds(3)
                arrIds(2) = Support.cEnum.RpIdentifier.WAREV111127
                arrIds(3) = Support.cEnum.RpIdentifier.WARevFE0001999WA
			Case "WV"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.WVRBPR3922004
			Case "WI"
				ReDim Preserve arrIds(3)
                arrIds(3) = Support.cEnum.RpIdentifier.WIC22REV691

		End Select

		' Assigning to the function name sets the return value. The array is returned as built, or
		' as Nothing for AE and AP.
		GetReportIdentifiers = arrIds

	End Function

End Class
End Namespace
