' Computes annual income tax and a surcharge on it from taxable income, choosing year-specific
' piecewise tariff formulas by assessment year. EstModul handles 2001 onward and EstModul_vor2001
' the years before. For any assessment kind other than 1, both routines halve the incomes, apply
' the tariff, and multiply the truncated tax back by that kind (the splitting scheme). Extra
' income that only affects the rate is added for the tariff, and the resulting average rate is
' then applied to the ordinary income alone. EUROUmrechnung scales amounts by the fixed euro
' factor around DM-based calculations, and Tarifbegrenz caps the tax on a business-income share
' for older years; results reach the caller through the ByRef tax and surcharge arguments.
Option Strict Off
Option Explicit On
Module EstModul1
	''' <summary>
	''' Fills Einkommsteuer and Solizuschlag in stages: tariff on the rounded base, progression,
	''' 2007 top-rate adjustments, splitting multiplier, trade-tax reduction, then the capped
	''' surcharge. Veranlagungsart is both the branch selector (1 versus anything else) and the
	''' final multiplier. An exception ends the calculation silently, leaving the ByRef outputs at
	''' whatever they held at that point.
	''' </summary>
	Public Sub EstModul(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Euro As Integer, ByVal Einkommen As Single, ByVal Progeinkommen As Single, ByVal Veranlagungsart As Integer, ByVal Veranlagungsjahr As Integer, ByRef Einkommsteuer As Single, ByRef Solizuschlag As Single, ByVal Gewko As Single, ByVal Gewmeßbetrag As Single, ByVal SelbstArbeitLuF As Single, ByVal SonstigeEinkünfte As Single, ByVal Gewerbesteuer As Single)
		'----------------------------------------------------------------
		'Estberechnung, Gewerberäg.ab VZ01, Splitting, Progression
		'Steuertarif.1999,2000,2001,2002,2003,2004,2005,2006,2007
		'ab 1990 Rundung StE in DM
		'----------------------------------------------------------------
		Const ESTARG As Integer = 1
		' Declared As Object, so all arithmetic on these is late-bound at runtime; Option Strict
		' Off lets them mix freely with the Single parameters.
		Dim FESTARG, EINKO, EINKOP, GESTARG, KESTARG, ALESTARG, GEWDABZ As Object
		Dim Tarifsteuer, Einh, V, Durchschnittssatz, SteuerÜbrigeEinkünfte, SteuerGewinneinkünfte, SolizuschlagHöchstbetrag, Entlastungsbetrag, Gewerbesteuerermäßigung As Object
		Const Kennziff As Integer = 1
		Dim SolizuschlagProzent As Object

		Try
			' V must be numeric before the progression step: when FESTARG is 0 the division there
			' is skipped, and EINKO * V then yields 0.
			V = 0

			' The 2001 tariff constants are applied to DM amounts, so euro input is first scaled
			' up by the fixed factor and converted back at the end. Einkommen and the other income
			' values are ByVal, so only local copies change; the tax and surcharge are ByRef and
			' return to the caller in euros.
			If Veranlagungsjahr = 2001 And Euro = 1 Then 'Verababeitung sfr bis 2001 ab 2002 nur Euro
				EUROUmrechnung(Kennziff, Einkommen, Progeinkommen, Einkommsteuer, Solizuschlag, Gewko, Gewmeßbetrag, SelbstArbeitLuF, SonstigeEinkünfte, Gewerbesteuer)
			End If

			GESTARG = Gewmeßbetrag
			' Val(Str(x)) passes each Single through its short invariant text form into a Double,
			' so a Single 0.1 becomes exactly Double 0.1 instead of 0.100000001490116. KESTARG is
			' the profit income used by the 2007 adjustments below.
			KESTARG = Val(Str(Gewko)) + Val(Str(SelbstArbeitLuF))
			ALESTARG = Val(Str(SonstigeEinkünfte))

			' Single assessment uses the full amounts; any other kind halves them. Example: 60000
			' income plus 4000 progression income gives FESTARG 32000, EINKO 30000 and EINKOP
			' 2000.
			If Veranlagungsart = ESTARG Then
				FESTARG = Val(Str(Einkommen)) + Val(Str(Progeinkommen))
				EINKO = Val(Str(Einkommen))
				EINKOP = Val(Str(Progeinkommen))
			Else
				FESTARG = (Val(Str(Einkommen)) + Val(Str(Progeinkommen))) / 2
				EINKO = Val(Str(Einkommen)) / 2
				EINKOP = Val(Str(Progeinkommen)) / 2
			End If

			If Veranlagungsjahr = 2001 Then
				' 2001 rounds down to a multiple of 54 and adds 27, the band midpoint: 40000 gives
				' Fix(740.74) = 740, then 39960 + 27 = 39987. 2002/2003 use 36-wide bands with
				' midpoint 18, so 30000 becomes 30006. All later years only truncate to whole
				' units, which is why the later year branches can use adjacent whole-number limits
				' such as 250730 and 250731 without a gap.
				FESTARG = 27 + (54 * Fix(FESTARG / 54))
				EINKO = 27 + (54 * Fix(EINKO / 54))
				EINKOP = 27 + (54 * Fix(EINKOP / 54))
			ElseIf Veranlagungsjahr = 2002 Or Veranlagungsjahr = 2003 Then
				FESTARG = 18 + (36 * Fix(FESTARG / 36))
				EINKO = 18 + (36 * Fix(EINKO / 36))
				EINKOP = 18 + (36 * Fix(EINKOP / 36))
			Else
				FESTARG = Fix(FESTARG)
				EINKO = Fix(EINKO)
				EINKOP = Fix(EINKOP)
			End If

			' Each year block has a zero zone, one or two quadratic zones in Einh (the distance
			' past the zone start, in units of 10000) and linear top zones. Any year below 2001
			' matches no branch and leaves Einkommsteuer as it was.
			If Veranlagungsjahr = 2001 Then
				If FESTARG <= 14093 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
					Einkommsteuer = 0
				ElseIf FESTARG > 14093 And FESTARG <= 18089 Then
					Einh = (FESTARG - 14040) / 10000 '21-35
					Einkommsteuer = (387.89 * Einh + 1990) * Einh
				ElseIf FESTARG > 18089 And FESTARG <= 107567 Then
					Einh = (FESTARG - 18036) / 10000 '36-48.5
					Einkommsteuer = (142.49 * Einh + 2300) * Einh + 857
				ElseIf FESTARG > 107567 Then
					' Above the last quadratic zone the tax rises linearly at 48.5 percent of the
					' whole base.
					Einkommsteuer = 0.485 * FESTARG - 19299   'nicht mehr linear progressiv--Tarifminderung
				End If

			ElseIf Veranlagungsjahr = 2002 Or Veranlagungsjahr = 2003 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 7235 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 7235 And FESTARG <= 9251 Then 'FESTARG >= 7235
					Einh = (FESTARG - 7200) / 10000 '19.9%-23.4%
					Einkommsteuer = (768.85 * Einh + 1990) * Einh
				ElseIf FESTARG > 9251 And FESTARG <= 55007 Then 'FESTARG >= 9216
					Einh = (FESTARG - 9216) / 10000 '23.4-38.7
					Einkommsteuer = (278.65 * Einh + 2300) * Einh + 432
				ElseIf FESTARG > 55007 Then
					Einkommsteuer = 0.485 * FESTARG - 9872
				End If

			ElseIf Veranlagungsjahr = 2004 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 7664 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 7664 And FESTARG <= 12739 Then 'FESTARG >= 7200
					Einh = (FESTARG - 7664) / 10000 '15,35%-24.85%
					Einkommsteuer = (793.1 * Einh + 1600) * Einh
				ElseIf FESTARG > 12739 And FESTARG <= 52151 Then
					Einh = (FESTARG - 12739) / 10000 '24.85-40
					Einkommsteuer = (265.78 * Einh + 2405) * Einh + 1016
				ElseIf FESTARG > 52151 Then
					Einkommsteuer = 0.45 * FESTARG - 8845
				End If

			ElseIf Veranlagungsjahr = 2005 Or Veranlagungsjahr = 2006 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 7664 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 7664 And FESTARG <= 12739 Then 'FESTARG >= 7664
					Einh = (FESTARG - 7664) / 10000 '15,35%-24.85%
					Einkommsteuer = (883.74 * Einh + 1500) * Einh
				ElseIf FESTARG > 12739 And FESTARG <= 52151 Then
					Einh = (FESTARG - 12739) / 10000 '24.85-40
					Einkommsteuer = (228.74 * Einh + 2397) * Einh + 989
				ElseIf FESTARG > 52151 Then
					Einkommsteuer = 0.42 * FESTARG - 7914
				End If

			ElseIf Veranlagungsjahr = 2007 Or Veranlagungsjahr = 2008 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 7664 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 7664 And FESTARG <= 12739 Then 'FESTARG >= 7664
					Einh = (FESTARG - 7664) / 10000 '15,35%-24.85%
					Einkommsteuer = (883.74 * Einh + 1500) * Einh
				ElseIf FESTARG > 12739 And FESTARG <= 52151 Then
					Einh = (FESTARG - 12739) / 10000 '24.85-40
					Einkommsteuer = (228.74 * Einh + 2397) * Einh + 989
				ElseIf FESTARG > 52151 And FESTARG < 250001 Then
					Einkommsteuer = 0.42 * FESTARG - 7914
				ElseIf FESTARG >= 250000 Then
					Einkommsteuer = 0.45 * FESTARG - 15414
				End If

			ElseIf Veranlagungsjahr = 2009 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 7834 Then 'Steuerjahr Einkommen
					Einkommsteuer = 0
				ElseIf FESTARG > 7834 And FESTARG <= 13139 Then 'FESTARG >= 7664
					Einh = (FESTARG - 7834) / 10000 '14%-_23.69%
					Einkommsteuer = (939.68 * Einh + 1400) * Einh
				ElseIf FESTARG > 13139 And FESTARG <= 52551 Then
					Einh = (FESTARG - 13139) / 10000 '23.69_-42%
					Einkommsteuer = (228.74 * Einh + 2397) * Einh + 1007
				ElseIf FESTARG > 52551 And FESTARG <= 250400 Then
					Einkommsteuer = 0.42 * FESTARG - 8064
				ElseIf FESTARG > 250400 Then
					Einkommsteuer = 0.45 * FESTARG - 15576
				End If

			ElseIf Veranlagungsjahr >= 2010 And Veranlagungsjahr < 2013 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 8004 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 8004 And FESTARG <= 13469 Then 'FESTARG >= 7834
					Einh = (FESTARG - 8004) / 10000 '13,3%-_23.73%
					Einkommsteuer = (912.17 * Einh + 1400) * Einh
				ElseIf FESTARG > 13469 And FESTARG <= 52881 Then
					Einh = (FESTARG - 13469) / 10000 '23,97%-42%
					Einkommsteuer = (228.74 * Einh + 2397) * Einh + 1038
				ElseIf FESTARG > 52881 And FESTARG <= 250730 Then
					Einkommsteuer = 0.42 * FESTARG - 8172
				ElseIf FESTARG >= 250731 Then
					Einkommsteuer = 0.45 * FESTARG - 15694
				End If

			ElseIf Veranlagungsjahr = 2013 Then
				If FESTARG <= 8130 Then    '008130
					Einkommsteuer = 0 'StJahr < 15.130 Euro
				ElseIf FESTARG > 8130 And FESTARG <= 13469 Then
					Einh = (FESTARG - 8130) / 10000 '14%-_23.9%
					Einkommsteuer = (933.7 * Einh + 1400) * Einh
				ElseIf FESTARG > 13469 And FESTARG <= 52881 Then
					Einh = (FESTARG - 13469) / 10000
					Einkommsteuer = (228.74 * Einh + 2397) * Einh + 1014
				ElseIf FESTARG > 52881 And FESTARG <= 250730 Then
					Einkommsteuer = 0.42 * FESTARG - 8196
				ElseIf FESTARG >= 250731 Then
					Einkommsteuer = 0.45 * FESTARG - 15718
				End If
			ElseIf Veranlagungsjahr = 2014 Then
				If FESTARG <= 8354 Then    '008354
					Einkommsteuer = 0 'StJahr < 16.354 Euro
				ElseIf FESTARG > 8354 And FESTARG <= 13469 Then
					Einh = (FESTARG - 8354) / 10000 '14%-_23.9%
					Einkommsteuer = (974.58 * Einh + 1400) * Einh
				ElseIf FESTARG > 13469 And FESTARG <= 52881 Then
					Einh = (FESTARG - 13469) / 10000
					Einkommsteuer = (228.74 * Einh + 2397) * Einh + 971
				ElseIf FESTARG > 52881 And FESTARG <= 250730 Then
					Einkommsteuer = 0.42 * FESTARG - 8239
				ElseIf FESTARG >= 250731 Then
					Einkommsteuer = 0.45 * FESTARG - 15761
				End If
			ElseIf Veranlagungsjahr = 2015 Then
				If FESTARG <= 8472 Then    '008130
					Einkommsteuer = 0 'StJahr < 16.354 Euro
				ElseIf FESTARG > 8472 And FESTARG <= 13469 Then
					Einh = (FESTARG - 8472) / 10000 '14%-_23.9%
					Einkommsteuer = (997.6 * Einh + 1400) * Einh
				ElseIf FESTARG > 13469 And FESTARG <= 52881 Then
					Einh = (FESTARG - 13469) / 10000
					Einkommsteuer = (228.74 * Einh + 2397) * Einh + 948.68
				ElseIf FESTARG > 52881 And FESTARG <= 250730 Then
					Einkommsteuer = 0.42 * FESTARG - 8261.29
				ElseIf FESTARG >= 250731 Then
					Einkommsteuer = 0.45 * FESTARG - 15783.19
				End If

			ElseIf Veranlagungsjahr >= 2016 Then
				If FESTARG <= 8652 Then    '008130
					Einkommsteuer = 0 'StJahr < 16.354 Euro
				ElseIf FESTARG > 8652 And FESTARG <= 13669 Then
					Einh = (FESTARG - 8652) / 10000 '14%-_23.9%
					Einkommsteuer = (993.62 * Einh + 1400) * Einh
				ElseIf FESTARG > 13669 And FESTARG <= 53665 Then
					Einh = (FESTARG - 13669) / 10000
					Einkommsteuer = (225.4 * Einh + 2397) * Einh + 952.48
				ElseIf FESTARG > 53665 And FESTARG <= 254446 Then
					Einkommsteuer = 0.42 * FESTARG - 8394.14
				ElseIf FESTARG >= 254447 Then
					Einkommsteuer = 0.45 * FESTARG - 16027.52
				End If

			End If

			' A nonzero progression income of either sign counts as True here. The tariff tax on
			' the combined base is truncated and turned into an average rate, which is applied to
			' ordinary income only. Example: tax 5468 on FESTARG 30000 gives V of about 0.18227;
			' with EINKO 28000 the tax becomes about 5103.47.
			If Val(Str(Progeinkommen)) Then
				Einkommsteuer = Fix(Einkommsteuer)
				If FESTARG <> 0 Then
					V = Einkommsteuer / FESTARG
				End If
				Einkommsteuer = EINKO * V
			End If

			'	Dreiviertel-GewErmäß vom gesamten Einkommen abziehen ab 2008 entfallen

			If Veranlagungsjahr = 2007 And EINKOP <> 0 And FESTARG > 250000 And KESTARG > 0 Then
				Tarifsteuer = 0.42 * FESTARG - 7914
				Durchschnittssatz = Tarifsteuer / FESTARG
				SteuerGewinneinkünfte = Durchschnittssatz * KESTARG / Veranlagungsart
				Tarifsteuer = 0.45 * FESTARG - 15414
				Durchschnittssatz = Tarifsteuer / FESTARG
				SteuerÜbrigeEinkünfte = Durchschnittssatz * (EINKO - KESTARG / Veranlagungsart)
				Einkommsteuer = SteuerGewinneinkünfte + SteuerÜbrigeEinkünfte
			End If

			' Without progression income, the relief is 3 percent of EINKO above 250000, weighted
			' by the profit share of KESTARG + ALESTARG; when ALESTARG is not positive, the weight
			' is 1. Example: EINKO 300000, KESTARG 200000, ALESTARG 50000, single: 1500 * 200000 /
			' 250000 = 1200.
			If Veranlagungsjahr = 2007 And EINKOP = 0 And FESTARG > 250000 And KESTARG > 0 Then
				If ALESTARG > 0 Then
					Entlastungsbetrag = ((KESTARG / Veranlagungsart) * ((EINKO - 250000) * 0.03)) / ((KESTARG + ALESTARG) / Veranlagungsart)
				Else
					Entlastungsbetrag = ((KESTARG / Veranlagungsart) * ((EINKO - 250000) * 0.03)) / (KESTARG / Veranlagungsart)
				End If
				' Any fractional relief is rounded up to the next whole unit, so 1200.4 becomes
				' 1201.
				If Entlastungsbetrag <> Fix(Entlastungsbetrag) Then
					Entlastungsbetrag = Fix(Entlastungsbetrag + 1)
				End If
				Einkommsteuer = Einkommsteuer - Entlastungsbetrag
			End If

			' Truncation comes before the multiplier, so a joint assessment's tax is always an
			' even whole amount.
			Einkommsteuer = Fix(Einkommsteuer)
			Einkommsteuer = Einkommsteuer * Veranlagungsart

			GEWDABZ = 0
			' The reduction is 1.8 times the assessed amount for 2001 to 2007 and 3.8 times
			' otherwise, so 1000 yields 1800 or 3800.
			If Veranlagungsjahr >= 2001 And Veranlagungsjahr < 2008 Then 'Gew.-steuer-hebesatz 425% auf  bis 2008 GewEinko 1,8 (350 Prozent)
				Gewerbesteuerermäßigung = Val(Str(GESTARG)) * 1.8
			Else
				Gewerbesteuerermäßigung = Val(Str(GESTARG)) * 3.8
			End If
			' With no tax or no business income there is no reduction. Otherwise, the cap is the
			' business share of the full tax: tax 10000, Gewko 40000, Einkommen 50000 gives 8000,
			' and Gewko at or above Einkommen gives the whole tax. Both figures are unhalved, so
			' the ratio stays consistent with the doubled tax.
			If Einkommsteuer <= 0 Or Val(Str(Gewko)) <= 0 Then
				Gewerbesteuerermäßigung = 0
			Else
				If Val(Str(Gewko)) >= Val(Str(Einkommen)) Then
					GEWDABZ = Einkommsteuer
				Else
					GEWDABZ = Einkommsteuer * Val(Str(Gewko)) / Val(Str(Einkommen))
				End If
			End If
			If Gewerbesteuerermäßigung > GEWDABZ Then
				Gewerbesteuerermäßigung = GEWDABZ
			End If

			' From 2008 the reduction is also limited to the trade tax actually passed in.
			If Veranlagungsjahr >= 2008 Then
				If Gewerbesteuerermäßigung > Val(Str(Gewerbesteuer)) Then
					Gewerbesteuerermäßigung = Val(Str(Gewerbesteuer))
				End If 'gezahlte Gewerbesteuer (Vorauszahlungen oder/und Festsetzung) ab 2008
			End If

			Einkommsteuer = Einkommsteuer - Gewerbesteuerermäßigung

			SolizuschlagProzent = 0.055
			Solizuschlag = Einkommsteuer * SolizuschlagProzent

			' Below the exemption limit the surcharge is 0; above it, the surcharge cannot exceed
			' 20 percent of the excess. Example: single, tax 1200 from 2002: 5.5 percent is 66,
			' the cap is 0.2 * 228 = 45.6, so the surcharge is 45.6.
			Select Case Veranlagungsart 'Freibetrag= 1944y / 972z
				Case ESTARG
					If Veranlagungsjahr >= 2002 Then
						If Einkommsteuer < 972 Then
							Solizuschlag = 0
						End If
						SolizuschlagHöchstbetrag = 0.2 * (Einkommsteuer - 972)
					Else
						' 2001 is computed in DM, so its limit is in DM too.
						If Einkommsteuer < 1836 Then
							Solizuschlag = 0
						End If
						SolizuschlagHöchstbetrag = 0.2 * (Einkommsteuer - 1836)
					End If
				Case Else
					If Veranlagungsjahr >= 2002 Then
						If Einkommsteuer < 1944 Then
							Solizuschlag = 0
						End If
						SolizuschlagHöchstbetrag = 0.2 * (Einkommsteuer - 1944)
					Else
						If Einkommsteuer < 3672 Then
							Solizuschlag = 0
						End If
						SolizuschlagHöchstbetrag = 0.2 * (Einkommsteuer - 3672)
					End If
			End Select

			' A negative cap only arises below the limit, where the surcharge is already 0;
			' clamping keeps the final comparison from turning it negative.
			If SolizuschlagHöchstbetrag < 0 Then SolizuschlagHöchstbetrag = 0

			If Solizuschlag > SolizuschlagHöchstbetrag Then
				Solizuschlag = SolizuschlagHöchstbetrag
			End If

			' Kennziff 0 divides by the factor, returning the ByRef tax and surcharge to euros.
			If Veranlagungsjahr = 2001 And Euro = 1 Then
				EUROUmrechnung(0, Einkommen, Progeinkommen, Einkommsteuer, Solizuschlag, Gewko, Gewmeßbetrag, SelbstArbeitLuF, SonstigeEinkünfte, Gewerbesteuer)
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Computes the tariff tax on the whole income, then again on the business income alone, lets
	''' Tarifbegrenz cap the latter, and subtracts the capped difference from the full tax. The
	''' surcharge then follows with the pre-1998 or later rates and limits. Errors are silently
	''' swallowed, as in EstModul.
	''' </summary>
	Public Sub EstModul_vor2001(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Euro As Integer, ByVal Einkommen As Single, ByVal Progeinkommen As Single, ByVal Veranlagungsart As Integer, ByVal Veranlagungsjahr As Integer, ByRef Einkommsteuer As Single, ByRef Solizuschlag As Single, ByVal Gewko As Single, ByVal Gewmeßbetrag As Single)
		'------------------------------------------------------------------------------------
		'Estberechnung, Splitting, Progression
		'Steuertarif 1990,1994,1998(1992z),1999,2000,2001
		'ab 1990 Rundung StE in DM
		'verarbeitet nur Jahr vor 2001
		'------------------------------------------------------------------------------------
		Const ESTARG As Integer = 1
		Dim FESTARG, EINKO, EINKOP, GEWDABZ, GEWDABZG, GEWBEGRENZT As Object
		Dim Einh, V, SolizuschlagHöchstbetrag As Object
		Const Kennziff As Integer = 1
		Dim SolizuschlagProzent As Object

		Try
			' Unlike EstModul, this converts whenever Euro is 1, whatever the year; zeros fill the
			' four slots this routine does not use.
			If Euro = 1 Then 'Verababeitung sfr bis 2001 ab 2002 nur Euro
				EUROUmrechnung(Kennziff, Einkommen, Progeinkommen, Einkommsteuer, Solizuschlag, Gewko, 0, 0, 0, 0)
			End If

			If Veranlagungsart = ESTARG Then
				FESTARG = Val(Str(Einkommen)) + Val(Str(Progeinkommen))
				EINKO = Val(Str(Einkommen))
				EINKOP = Val(Str(Progeinkommen))
			Else
				FESTARG = (Val(Str(Einkommen)) + Val(Str(Progeinkommen))) / 2
				EINKO = Val(Str(Einkommen)) / 2
				EINKOP = Val(Str(Progeinkommen)) / 2
			End If

			' Years other than 2001 keep the lower edge of the 54-wide band: 40000 becomes 39960
			' here, against 39987 for 2001.
			If Veranlagungsjahr <> 2001 Then
				FESTARG = 54 * Fix(FESTARG / 54)
				EINKO = 54 * Fix(EINKO / 54)
				EINKOP = 54 * Fix(EINKOP / 54)
			ElseIf Veranlagungsjahr = 2001 Then
				FESTARG = 27 + (54 * Fix(FESTARG / 54))
				EINKO = 27 + (54 * Fix(EINKO / 54))
				EINKOP = 27 + (54 * Fix(EINKOP / 54))
			End If

			' Each year uses its own tariff constants.
			If Veranlagungsjahr < 1996 And Veranlagungsjahr >= 1990 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 5616 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 5616 And FESTARG <= 8153 Then
					Einkommsteuer = (FESTARG * 0.19) - 1067
				ElseIf FESTARG > 8153 And FESTARG <= 120041 Then
					Einh = (FESTARG - 8100) / 10000
					Einkommsteuer = (151.94 * Einh + 1900) * Einh + 472 '19-49%
				ElseIf FESTARG > 120041 Then
					Einkommsteuer = 0.53 * FESTARG - 22842
				End If

			ElseIf Veranlagungsjahr = 1996 Or Veranlagungsjahr = 1997 Then
				If FESTARG <= 12095 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 12095 And FESTARG <= 55727 Then
					Einh = (FESTARG - 12042) / 10000
					Einkommsteuer = (86.63 * Einh + 2590) * Einh
				ElseIf FESTARG > 55727 And FESTARG <= 120041 Then
					Einh = (FESTARG - 55674) / 10000
					Einkommsteuer = (151.91 * Einh + 3346) * Einh + 12949
				ElseIf FESTARG > 120041 Then
					Einkommsteuer = 0.53 * FESTARG - 22842
				End If

			ElseIf Veranlagungsjahr = 1998 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 12365 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 12365 And FESTARG <= 58643 Then
					Einh = (FESTARG - 12312) / 10000
					Einkommsteuer = (91.19 * Einh + 2590) * Einh
				ElseIf FESTARG > 58643 And FESTARG <= 120041 Then
					Einh = (FESTARG - 58590) / 10000
					Einkommsteuer = (151.96 * Einh + 3434) * Einh + 13938
				ElseIf FESTARG > 120041 Then
					Einkommsteuer = (0.53 * FESTARG) - 22842
				End If

			ElseIf Veranlagungsjahr = 1999 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 13067 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 13067 And FESTARG <= 17063 Then 'FESTARG >= 1230
					Einh = (FESTARG - 13014) / 10000
					Einkommsteuer = (350.35 * Einh + 2390) * Einh 'Einh=30-35,9%
				ElseIf FESTARG > 17063 And FESTARG <= 66365 Then
					Einh = (FESTARG - 17010) / 10000 'Einh=35,9-48,5%
					Einkommsteuer = (101.31 * Einh + 2670) * Einh + 1011
				ElseIf FESTARG > 66365 And FESTARG <= 120041 Then
					Einh = (FESTARG - 66312) / 10000 'Einh=48,5-53%
					Einkommsteuer = (151.93 * Einh + 3669) * Einh + 16637
				ElseIf FESTARG > 120041 Then
					Einkommsteuer = (0.53 * FESTARG) - 22886
				End If

			ElseIf Veranlagungsjahr = 2000 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 13499 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 13499 And FESTARG <= 17495 Then 'FESTARG >= 1230
					Einh = (FESTARG - 13446) / 10000
					Einkommsteuer = (262.76 * Einh + 2290) * Einh
				ElseIf FESTARG > 17495 And FESTARG <= 114695 Then
					Einh = (FESTARG - 17442) / 10000
					Einkommsteuer = (133.74 * Einh + 2500) * Einh + 957
				ElseIf FESTARG > 114695 Then
					Einkommsteuer = (0.51 * FESTARG) - 20575
				End If

			ElseIf Veranlagungsjahr = 2001 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 14093 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 14093 And FESTARG <= 18089 Then
					Einh = (FESTARG - 14040) / 10000 '21-35
					Einkommsteuer = (387.89 * Einh + 1990) * Einh
				ElseIf FESTARG > 18089 And FESTARG <= 107567 Then
					Einh = (FESTARG - 18036) / 10000 '36-48.5
					Einkommsteuer = (142.49 * Einh + 2300) * Einh + 857
				ElseIf FESTARG > 107567 Then
					Einkommsteuer = 0.485 * FESTARG - 19299   'nicht mehr linear progressiv--Tarifminderung
				End If

			End If

			If Val(Str(Progeinkommen)) Then
				Einkommsteuer = Fix(Einkommsteuer)
				If FESTARG <> 0 Then V = Einkommsteuer / FESTARG
				Einkommsteuer = EINKO * V
			End If

			Einkommsteuer = Fix(Einkommsteuer)
			Einkommsteuer = Einkommsteuer * Veranlagungsart 'Steuer-Mindestbetrag=1876z / 938y --im Modul Soli-Vers.-zuschl enthalten
			' GEWDABZG keeps the full-income tax, because Einkommsteuer is reused below for the
			' business-only tariff.
			GEWDABZG = Einkommsteuer

			' Business income is capped at the total income, halved for non-single assessments and
			' rounded down to a multiple of 54 without a midpoint. For 2001 it is zeroed, so the
			' second tariff gives 0 and Tarifbegrenz is skipped.
			If Val(Str(Gewko)) > Val(Str(Einkommen)) Then Gewko = Einkommen
			If Veranlagungsart = ESTARG Then
				FESTARG = Gewko
			Else
				FESTARG = Gewko / 2
			End If
			FESTARG = 54 * Fix(FESTARG / 54)
			If Veranlagungsjahr = 2001 Then
				FESTARG = 0
				Gewko = 0
			End If

			' This chain repeats the tariff on the business-only base; unlike the first chain, its
			' first branch has no lower year bound.
			If Veranlagungsjahr < 1996 Then
				If FESTARG <= 5616 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 5616 And FESTARG <= 8153 Then
					Einkommsteuer = (FESTARG * 0.19) - 1067 '19%
				ElseIf FESTARG > 8153 And FESTARG <= 120041 Then
					Einh = (FESTARG - 8100) / 10000
					Einkommsteuer = (151.94 * Einh + 1900) * Einh + 472 '19,3-49%
				ElseIf FESTARG > 120041 Then
					Einkommsteuer = 0.53 * FESTARG - 22842
				End If

			ElseIf Veranlagungsjahr = 1996 Or Veranlagungsjahr = 1997 Then
				If FESTARG <= 12095 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 12095 And FESTARG <= 55727 Then
					Einh = (FESTARG - 12042) / 10000
					Einkommsteuer = (86.63 * Einh + 2590) * Einh '19,1-44,3%
				ElseIf FESTARG > 55727 And FESTARG <= 120041 Then
					Einh = (FESTARG - 55674) / 10000
					Einkommsteuer = (151.91 * Einh + 3346) * Einh + 12949 '31,4-48,5%
				ElseIf FESTARG > 120041 Then
					Einkommsteuer = 0.53 * FESTARG - 22842
				End If

			ElseIf Veranlagungsjahr = 1998 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 12365 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 12365 And FESTARG <= 58643 Then
					Einh = (FESTARG - 12312) / 10000
					Einkommsteuer = (91.19 * Einh + 2590) * Einh 'Einh=25,9-42%
				ElseIf FESTARG > 58643 And FESTARG <= 120041 Then
					Einh = (FESTARG - 58590) / 10000
					Einkommsteuer = (151.96 * Einh + 3434) * Einh + 13938 'Einh=42-53%
				ElseIf FESTARG > 120041 Then
					Einkommsteuer = (0.53 * FESTARG) - 22842
				End If

			ElseIf Veranlagungsjahr = 1999 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 13067 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 13067 And FESTARG <= 17063 Then 'FESTARG >= 1230
					Einh = (FESTARG - 13014) / 10000
					Einkommsteuer = (350.35 * Einh + 2390) * Einh 'Einh=30-35,9%
				ElseIf FESTARG > 17063 And FESTARG <= 66365 Then
					Einh = (FESTARG - 17010) / 10000 'Einh=35,9-48,5%
					Einkommsteuer = (101.31 * Einh + 2670) * Einh + 1011
				ElseIf FESTARG > 66365 And FESTARG <= 120041 Then
					Einh = (FESTARG - 66312) / 10000 'Einh=48,5-53%
					Einkommsteuer = (151.93 * Einh + 3669) * Einh + 16637
				ElseIf FESTARG > 120041 Then
					Einkommsteuer = (0.53 * FESTARG) - 22886
				End If

			ElseIf Veranlagungsjahr = 2000 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 13499 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 13499 And FESTARG <= 17495 Then 'FESTARG >= 1230
					Einh = (FESTARG - 13446) / 10000
					Einkommsteuer = (262.76 * Einh + 2290) * Einh
				ElseIf FESTARG > 17495 And FESTARG <= 114695 Then
					Einh = (FESTARG - 17442) / 10000
					Einkommsteuer = (133.74 * Einh + 2500) * Einh + 957
				ElseIf FESTARG > 114695 Then
					Einkommsteuer = (0.51 * FESTARG) - 20575
				End If

			ElseIf Veranlagungsjahr = 2001 Then 'EStGrundtarif (Prozentsatz-_lineare_ EStProgression)
				If FESTARG <= 14093 Then
					Einkommsteuer = 0
				ElseIf FESTARG > 14093 And FESTARG <= 18089 Then
					Einh = (FESTARG - 14040) / 10000 '21-35
					Einkommsteuer = (387.89 * Einh + 1990) * Einh
				ElseIf FESTARG > 18089 And FESTARG <= 107567 Then
					Einh = (FESTARG - 18036) / 10000 '36-48.5
					Einkommsteuer = (142.49 * Einh + 2300) * Einh + 857
				ElseIf FESTARG > 107567 Then
					Einkommsteuer = 0.485 * FESTARG - 19299   'nicht mehr linear progressiv--Tarifminderung
				End If

			End If

			Einkommsteuer = Fix(Einkommsteuer)
			Einkommsteuer = Einkommsteuer * Veranlagungsart 'Steuer-Mindestbetrag=1876z / 938y --im Modul Soli-Vers.-zuschl enthalten
			' GEWDABZ first holds the business-only tax T. If Tarifbegrenz lowers it to B, the
			' full tax drops by T - B; otherwise B equals T and nothing changes. Example, 1999
			' single: T about 40708 and B about 39654.1 turn a full tax of 50000 into about
			' 48946.1.
			GEWDABZ = Einkommsteuer

			If Gewko > 0 Then Tarifbegrenz(Gewko, Einkommen, Veranlagungsart, Veranlagungsjahr, Einkommsteuer)
			GEWBEGRENZT = Einkommsteuer
			GEWDABZ = GEWDABZ - GEWBEGRENZT
			Einkommsteuer = GEWDABZG - GEWDABZ 'begrenzte Gewerbekostenabzug ablesen

			' The rate is 5.5 percent from 1998 and 7.5 percent for 1995 to 1997; for 1994 and
			' earlier it is 0, so the surcharge stays 0 whatever the limits below give.
			If Veranlagungsjahr >= 1998 Then 'Progressionsvorbehalt hier nicht berüksichtigt
				SolizuschlagProzent = 0.055       'Soliz.1998
			ElseIf Veranlagungsjahr < 1998 And Veranlagungsjahr > 1994 Then
				SolizuschlagProzent = 0.075       'Soliz.90-97
			Else
				SolizuschlagProzent = 0
			End If
			Solizuschlag = Einkommsteuer * SolizuschlagProzent

			' The limits are 1322 single / 2644 otherwise before 1998 and 1836 / 3672 from 1998,
			' each followed by the same 20 percent excess cap.
			Select Case Veranlagungsart 'Freibetrag= 1944y / 972z
				Case ESTARG
					If Veranlagungsjahr < 1998 Then
						If Einkommsteuer < 1322 Then
							Solizuschlag = 0
						End If
						SolizuschlagHöchstbetrag = 0.2 * (Einkommsteuer - 1322)
					Else
						If Einkommsteuer < 1836 Then
							Solizuschlag = 0
						End If
						SolizuschlagHöchstbetrag = 0.2 * (Einkommsteuer - 1836)
					End If
				Case Else
					If Veranlagungsjahr < 1998 Then
						If Einkommsteuer < 2644 Then
							Solizuschlag = 0
						End If
						SolizuschlagHöchstbetrag = 0.2 * (Einkommsteuer - 2644)
					Else
						If Einkommsteuer < 3672 Then
							Solizuschlag = 0
						End If
						SolizuschlagHöchstbetrag = 0.2 * (Einkommsteuer - 3672)
					End If
			End Select

			If SolizuschlagHöchstbetrag < 0 Then SolizuschlagHöchstbetrag = 0

			If Solizuschlag > SolizuschlagHöchstbetrag Then
				Solizuschlag = SolizuschlagHöchstbetrag
			End If

			If Euro = 1 Then EUROUmrechnung(0, Einkommen, Progeinkommen, Einkommsteuer, Solizuschlag, Gewko, 0, 0, 0, 0)

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Kennziff 1 multiplies all nine values by the factor, 0 divides them, and any other value
	''' changes nothing; 10000 becomes 19558.3 and back again. Callers pass Single variables to
	''' these ByRef Double parameters, so VB passes them through temporaries and copies the results
	''' back.
	''' </summary>
	Public Sub EUROUmrechnung(ByVal Kennziff As Integer, ByRef wert1 As Double, ByRef Wert2 As Double, ByRef Wert3 As Double, ByRef Wert4 As Double, ByRef Wert5 As Double, ByRef Wert6 As Double, ByRef Wert7 As Double, ByRef Wert8 As Double, ByRef Wert9 As Double)

		'inhalt    : Umrechnung Euro in DM bzw. DM in EURO
		Const Umrechnungsfaktor As Double = 1.95583 'Euro zu DM Umrechnung

		Const Euro_zu_Mark As Integer = 1
		Const Mark_zu_Euro As Integer = 0

		Try

			If Kennziff = Euro_zu_Mark Then
				wert1 = wert1 * Umrechnungsfaktor
				Wert2 = Wert2 * Umrechnungsfaktor
				Wert3 = Wert3 * Umrechnungsfaktor
				Wert4 = Wert4 * Umrechnungsfaktor
				Wert5 = Wert5 * Umrechnungsfaktor
				Wert6 = Wert6 * Umrechnungsfaktor
				Wert7 = Wert7 * Umrechnungsfaktor
				Wert8 = Wert8 * Umrechnungsfaktor
				Wert9 = Wert9 * Umrechnungsfaktor
			ElseIf Kennziff = Mark_zu_Euro Then
				wert1 = wert1 / Umrechnungsfaktor
				Wert2 = Wert2 / Umrechnungsfaktor
				Wert3 = Wert3 / Umrechnungsfaktor
				Wert4 = Wert4 / Umrechnungsfaktor
				Wert5 = Wert5 / Umrechnungsfaktor
				Wert6 = Wert6 / Umrechnungsfaktor
				Wert7 = Wert7 / Umrechnungsfaktor
				Wert8 = Wert8 / Umrechnungsfaktor
				Wert9 = Wert9 / Umrechnungsfaktor
			End If

		Catch ex As Exception
			' Unlike the calculation routines, an error here is shown to the user with its
			' message.
			MsgBox("Fehler: " & ex.Message)
		End Try
	End Sub
	''' <summary>
	''' Above a year-specific threshold, this replaces the tax with a fixed amount plus a linear
	''' rate on the excess over a base. Otherwise, and for years outside 1994 to 2002, it leaves
	''' Einkommsteuer as passed in. Each threshold is the base plus one 54 band, for example 93690 +
	''' 54 = 93744.
	''' </summary>
	Sub Tarifbegrenz(ByVal GewEinko As Double, ByVal Einkommen As Double, ByVal Veranlagungsart As Integer, ByVal Veranlagungsjahr As Integer, ByRef Einkommsteuer As Double)
		'------------------------------------------------------------------
		'Tarifbegrenz = Steuersatz + 1,9% mal gew.Einko, 80% d Einko, ESTmal2
		Dim VERGLWERT As Object
		If Val(Str(GewEinko)) > Val(Str(Einkommen)) Then
			VERGLWERT = Einkommen
		Else
			VERGLWERT = GewEinko
		End If
		' Only a kind of exactly 2 halves the value, while every result below is multiplied by the
		' kind.
		If Veranlagungsart = 2 Then VERGLWERT = VERGLWERT / 2
		VERGLWERT = 54 * Fix(VERGLWERT / 54)

		If Veranlagungsjahr < 1996 And Veranlagungsjahr >= 1994 Then
			If VERGLWERT >= 100278 Then
				' Example: VERGLWERT 108000 gives 30870 + 7776 * 0.47 = 34524.72, doubled for a
				' joint assessment; the result is not truncated here.
				Einkommsteuer = 30870 + (VERGLWERT - 100224) * 0.47
				Einkommsteuer = Einkommsteuer * Veranlagungsart
			End If

		ElseIf Veranlagungsjahr = 1996 Or Veranlagungsjahr = 1997 Then
			If VERGLWERT >= 100278 Then   '30870 + 100224 weil Grenzeinkommen hier aufgerundet
				Einkommsteuer = 30870 + (VERGLWERT - 100224) * 0.47
				Einkommsteuer = Einkommsteuer * Veranlagungsart
			End If

		ElseIf Veranlagungsjahr = 1998 Then
			If VERGLWERT >= 100278 Then
				Einkommsteuer = 30869 + (VERGLWERT - 100224) * 0.47
				Einkommsteuer = Einkommsteuer * Veranlagungsart
			End If

		ElseIf Veranlagungsjahr = 1999 Then
			If VERGLWERT >= 93744 Then
				Einkommsteuer = 27820 + (VERGLWERT - 93690) * 0.45
				Einkommsteuer = Einkommsteuer * Veranlagungsart
			End If

		ElseIf Veranlagungsjahr = 2000 Or Veranlagungsjahr = 2001 Then
			If VERGLWERT >= 84834 Then
				Einkommsteuer = 23855 + (VERGLWERT - 84780) * 0.43
				Einkommsteuer = Einkommsteuer * Veranlagungsart
			End If
		ElseIf Veranlagungsjahr = 2002 Then
			' 2002 is the last year with a cap; EstModul never calls this routine.
			If VERGLWERT >= 88290 Then
				Einkommsteuer = 24024 + (VERGLWERT - 88236) * 0.43
				Einkommsteuer = Einkommsteuer * Veranlagungsart
			End If
		End If
	End Sub
End Module
