''' <summary>
''' Holds one unit's dimensions and options in private fields that a constructor fills through a
''' setup routine, then derives cost, list price, adders and weight from those fields. Every Calc
''' function reads the shared fields instead of taking arguments, so the matching setup must run
''' before any pricing call.
''' </summary>
Public Class Pricing


	'Set All of the private Variables
	Private dhpSuppQty As Integer
	''' <summary>
	''' Set to exactly "DHP" or "HRM" from input objects. Most formulas branch on this string, so
	''' any other value from a DataRow falls into the non-DHP paths.
	''' </summary>
	Private modelName As String
	Private modelStyleID As Integer
	Private productTypeID As Integer
	''' <summary>
	''' Face height. For HRM style 26 it is supply plus exhaust height, and it is divided by
	''' stackingSections wherever a per-section figure is needed.
	''' </summary>
	Private SHPPreCool As Decimal ' Break Down of HP
	''' <summary>
	''' Face length. For HRM styles other than 26 it is supply plus exhaust length.
	''' </summary>
	Private SLPPreCool As Decimal ' Break Down of LP
	''' <summary>
	''' Supply face height, kept separately for the header box cost; only setupHRMVariable sets it,
	''' and only for styles other than 26.
	''' </summary>
	Private ALVIRIOAdder As Decimal
	''' <summary>
	''' Exhaust face height used by the mixing box cost; set under the same condition as ALVIRIOAdder.
	''' </summary>
	Private OtherAdder As Decimal
	Private dhpReheatHP As Decimal 'Break down of Reheat
	Private coilRows As Integer 'Rows
	Private tubeDiam As String 'Tube Diameter
	''' <summary>
	''' Fin code from FinCases. Codes 15, 16 and 20 come from "Aluminum", 17, 18 and 19 from any
	''' other name, and 0 from an unlisted sheet metal index.
	''' </summary>
	Private finMatrl As Integer 'Fin Material
	Private fpi As Integer 'Fins per inch
	''' <summary>
	''' Depth used by the sheet metal areas. NoOfSegments gives 12 for HRM and a row-based figure
	''' for DHP; a DataRow supplies HPDepth directly.
	''' </summary>
	Private segments As Decimal
	Private refrigerantID As Integer 'Refrigerant
	''' <summary>
	''' For DHP input this is the valve total from calcALVIRIOBox; HRM input sets it to 0.
	''' </summary>
	Private noValves As Integer
	Private coatingID As Integer
	Private controllerID As Integer 'Type of Controller box
	Private drainPan As Boolean
	Private ductFlange As Boolean
	Private foamFilled As Boolean
	''' <summary>
	''' Set only by the DataRow constructor that takes a discount price. Together with the
	''' "ACSelect" code, it makes the stainless steel adder scale by quantity.
	''' </summary>
	Dim specialSelect As Boolean = False
	Private controlBoxModelID As Integer
	Private headersWeight As Decimal
	''' <summary>
	''' When non-zero, CalcTotalAdders uses this as the list price for percentage adders instead of
	''' computing the coil cost.
	''' </summary>
	Private finDiscountPrice As Decimal
	Private leadAllowance As Long
	Private stackingSections As Integer
	Private upperUnderFrame As Integer
	Private sheetmetalIndex As Integer
	Private modelCategory As String
	Private perAC2 As Decimal ' Price for each AC2
	Private sqftPrice As Decimal
	Private totalWeightLb As Decimal
	Private Damper As Boolean
	Private FLR As Decimal
	''' <summary>
	''' Multiplies the coil cost of DHP style 21 units.
	''' </summary>
	Private style21Factor As Decimal = 1.075D
	Dim t_coatingCostRate As Single
	Dim t_antiMicrobial As Single
	''' <summary>
	''' "Price9999" yields the list price times multiplier, and "ACSelect" also fills the coating,
	''' area, adder and weight results. Any other code makes PricingDHP return 0 and skips both
	''' result blocks.
	''' </summary>
	Private pricingCode As String = String.Empty

	Dim pricingDHPResults As clsDHPResults
	Dim pricingHRM As clsHRMResults

	''' <summary>
	''' Multiplies the coil cost of DHP units with product type 70. The three HRM style factors
	''' below are 1, so their branches leave the cost as it is.
	''' </summary>
	Private productType70Factor As Decimal = 1.05D
	''' <summary>
	''' Applied to TotalPrice only under "Price9999". It must be greater than 0, or the calculation
	''' stops and returns a diagnostic instead.
	''' </summary>
	Private multiplier As Decimal = 1
	Private hrm25Factor As Decimal = 1
	Private hrm26Factor As Decimal = 1
	Private hrm68Factor As Decimal = 1

	''' <summary>
	''' Material, labor and overhead rates read by CoilPriceFinal; the two s_material rates also
	''' price the box adders.
	''' </summary>
	Dim finCostRate As Decimal = 1.53104D
	Dim tubeCostRate As Decimal = 4.02671D
	Dim s_material_CU As Decimal = 1.45724D
	Dim s_material_ST As Decimal = 4.01033D
	Dim supportCostRate As Decimal = 7.64278D
	Dim headerCostRate As Decimal = 25.84503D
	Dim hairpinCostRate As Decimal = 0.555D
	Dim endPlateCostRate As Decimal = 3.51D
	Dim laborRate As Decimal = 21
	Dim overheadRate As Decimal = 44.34D
	Dim wt As Decimal = 0.00593486D
	Dim fc As Decimal = 9
	Dim rate As Decimal = 0.0343875D

	'Calculated Values
	Dim boxAlvirio As Boolean
	Dim boxOther As Boolean
	Private hrmRows As Integer = 0
	Private coils As Integer = 0
	Private coilArrangementID As Integer = 0
	''' <summary>
	''' The sheet metal gauge's weight per square foot, which the sheet metal weight and the header
	''' and mixing boxes share.
	''' </summary>
	Private ReadOnly Property gaugeFactor As Decimal
		Get
			Dim weightPerSqFt As Decimal
			' Weight per square foot comes from the sheet metal index. Unlisted indexes such as 60
			' leave it at 0, which makes the sheet metal weight 0.
			Select Case sheetmetalIndex
				Case 45
					weightPerSqFt = 1.656D
				Case 49
					weightPerSqFt = 2.156D
				Case 50
					weightPerSqFt = 2.656D
				Case 54
					weightPerSqFt = 3.281D
				Case 55
					weightPerSqFt = 4.531D
				Case 59
					weightPerSqFt = 2.7D
				Case 67
					weightPerSqFt = 3.281D
			End Select
			Return weightPerSqFt
		End Get
	End Property

	''' <summary>
	''' Diagnostics from the multiplier checks. Nothing in this class clears the list, so entries
	''' from earlier calls stay in it.
	''' </summary>
	Dim _debug As List(Of Diag) = New List(Of Diag)
	Private debugCom As String()
	Private alvirioOffset As Boolean
	Private otherOffset As Boolean

	Public Sub New()

	End Sub


	Public Sub New(ByVal dhpinputs As clsDHPInputs, ByVal dhpresults As clsDHPResults)


		' Order matters here. calcALVIRIOBox writes the valve count into dhpresults.Valves, and
		' setupDHPVariable then copies that value into noValves.
		Me.calcALVIRIOBox(dhpinputs, dhpresults)
		setupDHPVariable(dhpinputs, dhpresults)
		' The caller's results object is kept, and CalculateDHPPricing fills and returns this same
		' instance.
		pricingDHPResults = dhpresults
	End Sub


	Public Sub New(ByVal hrminputs As clsHRMInputs, ByVal hrmresults As clsHRMResults)


		setupHRMVariable(hrminputs, hrmresults)
		' CalculateHRMPricing fills and returns this same results instance.
		pricingHRM = hrmresults
	End Sub


	' For Price Management
	Public Sub New(ByVal dr As DataRow)

		setupVariable(dr)
		' Rows loaded from a DataRow always price under "ACSelect".
		pricingCode = "ACSelect"
	End Sub

	' For Price Management
	Public Sub New(ByVal dr As DataRow, ByVal discountPrice As Decimal)

		finDiscountPrice = discountPrice
		pricingCode = "ACSelect"
		setupVariable(dr)
		' specialSelect is set only after setupVariable has loaded the row.
		specialSelect = True
	End Sub


	'Sets up the variables for the class if being instantiated from LP
	Private Sub setupVariable(ByVal dr As DataRow)


		' Columns are converted by implicit assignment. A failed read or conversion jumps to the
		' empty Catch, so fields assigned before the failing column keep their values and the
		' later ones keep their defaults.
		Try
			finMatrl = FinCases(dr("Fins").ToString(), dr("SheetmetalIndex"))

			modelStyleID = dr("ModelStyleID")
			modelName = dr("ModelName")
			noValves = dr("NoofValves")

			'Parsing of the array 
			If modelName = "HRM" Then
				If modelStyleID = 26 Then
					SLPPreCool = dr("FLP")
					SHPPreCool = dr("FHP") + dr("FHR")
				Else
					SHPPreCool = dr("FHP")
					SLPPreCool = dr("FLP") + dr("FLR")

				End If

				FLR = dr("FLP")
			Else
				SHPPreCool = dr("FHP")
				SLPPreCool = dr("FLP")
			End If

			dhpSuppQty = dr("Quantity")
			coatingID = dr("CoatingID")

			dhpReheatHP = dr("SpanPreCoolRH")

			coilRows = dr("rowsp")

			tubeDiam = dr("TubesID")
			fpi = dr("Densityp")
			segments = dr("HPDepth")
			refrigerantID = dr("RefrigerantID")
			controllerID = dr("ControlBoxID")

			drainPan = dr("DrainPan")
			ductFlange = dr("DuctFlange")
			foamFilled = dr("FoamFilled")
			controlBoxModelID = dr("ControlBoxModelID")
			headersWeight = dr("HeadersWeight")
			stackingSections = dr("StackingSections")
			upperUnderFrame = dr("UpUnderFrame")
			sheetmetalIndex = dr("SheetMetalIndex")
			Damper = dr("Damper")
			productTypeID = dr("ProductLine")


		Catch ex As Exception


		End Try

	End Sub

	Private Sub setupDHPVariable(ByVal dhpinputs As clsDHPInputs, ByRef dhpresults As clsDHPResults)


		' The fin code depends on both the material name and the sheet metal index.
		finMatrl = FinCases(dhpinputs.FinMatrl, dhpinputs.SheetMetal)
		modelStyleID = dhpinputs.ModelStyleID
		productTypeID = dhpinputs.ProductType
		modelName = "DHP"
		' Reads the Valves value that calcALVIRIOBox has just stored.
		noValves = dhpresults.Valves
		SHPPreCool = dhpinputs.FH
		SLPPreCool = dhpinputs.FL
		dhpSuppQty = dhpinputs.Quantity
		coatingID = dhpinputs.Coating
		dhpReheatHP = dhpinputs.SpanPreCoolReheat
		coilRows = dhpinputs.Rows
		tubeDiam = dhpinputs.Tube
		fpi = dhpinputs.FPI
		' Format rounds to two decimals and the string converts back to Decimal, so 7 rows on a
		' non-23 style give 1.08 × 7 = 7.56.
		segments = Format(NoOfSegments(dhpinputs.Rows, "DHP", dhpinputs.ModelStyleID), "0.##")
		refrigerantID = dhpinputs.Refrigerant
		controllerID = dhpinputs.ControlID
		' Options that DHP input does not carry get fixed values. The under-frame value 2 is used
		' only in the style 23 sheet metal area.
		drainPan = False
		ductFlange = False
		foamFilled = False
		controlBoxModelID = 0
		headersWeight = 0
		stackingSections = dhpinputs.StackingSections
		upperUnderFrame = 2
		sheetmetalIndex = dhpinputs.SheetMetal
		Damper = False
		pricingCode = dhpinputs.PricingCode
		multiplier = dhpinputs.Multiplier
		boxAlvirio = dhpinputs.HPTMC
		boxOther = dhpinputs.OtherMC
		coils = dhpinputs.Coils

	End Sub

	Private Sub setupHRMVariable(ByVal hrminputs As clsHRMInputs, ByRef hrmresults As clsHRMResults)

		' Style 26 stacks supply and exhaust heights. Other styles join the supply and exhaust
		' lengths and keep the two heights separately for the box adders.
		If hrminputs.ModelStyleID = 26 Then
			SLPPreCool = hrminputs.FLSupply
			SHPPreCool = hrminputs.FHSupply + hrminputs.FHExhaust
		Else
			SHPPreCool = hrminputs.FHSupply
			SLPPreCool = hrminputs.FLSupply + hrminputs.FLExhaust
			ALVIRIOAdder = hrminputs.FHSupply
			OtherAdder = hrminputs.FHExhaust
		End If
		finMatrl = FinCases(hrminputs.FinMatrl, hrminputs.SheetMetal)
		modelStyleID = hrminputs.ModelStyleID
		modelName = "HRM"
		noValves = 0
		' FLR holds the supply length only. The header box, the mixing box and the non-box damper
		' cost read it.
		FLR = hrminputs.FLSupply
		dhpSuppQty = hrminputs.Quantity
		coatingID = hrminputs.Coating
		dhpReheatHP = hrminputs.SpanPreCoolReheat
		coilRows = hrminputs.Rows
		tubeDiam = hrminputs.Tube
		fpi = hrminputs.FPI
		segments = Format(NoOfSegments(hrminputs.Rows, "HRM", hrminputs.ModelStyleID), "0.##")
		refrigerantID = hrminputs.Refrigerant
		' Controller 5 prices valves at 0 in CalcValvesPrice.
		controllerID = 5
		drainPan = False
		ductFlange = False
		foamFilled = hrminputs.FoamFilled
		controlBoxModelID = 0
		headersWeight = 0
		stackingSections = hrminputs.StackingSections
		upperUnderFrame = 2
		sheetmetalIndex = hrminputs.SheetMetal
		Damper = hrminputs.ByPassDamper
		pricingCode = hrminputs.PricingCode
		multiplier = hrminputs.Multiplier
		boxAlvirio = hrminputs.HPTMC
		boxOther = hrminputs.OtherMC
		coils = hrminputs.Coils

		'Add in HRM Arrangment
		coilArrangementID = hrminputs.Arrangement
		alvirioOffset = hrminputs.ALVIRIOOffset
		otherOffset = hrminputs.OtherOffset

	End Sub


	''' <summary>
	''' Calculates Price for DHP
	''' </summary>
	''' <returns>Returns clsDHPResults Object</returns>
	Public Function CalculateDHPPricing() As clsDHPResults

		' Under "Price9999", TotalPrice is cost plus adders from CalcListDHPPrice, then scaled by
		' multiplier if the check passes. If the check fails, the diagnostics are attached and the
		' results return with TotalPrice unscaled. Under "ACSelect", TotalPrice stays unscaled and
		' the block below fills the breakdown.
		If pricingCode = "Price9999" Or pricingCode = "ACSelect" Then
			pricingDHPResults.TotalPrice = CalcListDHPPrice()
			If pricingCode = "Price9999" Then
				CheckMultiplier()
				If _debug.Count > 0 Then
					pricingDHPResults._debug = _debug
					' The diagnostics are flattened to their error strings for the results object.
					debugCom = _debug.Select(Function(x) x.Errors.ToString()).ToArray
					pricingDHPResults.debugCom = debugCom
					Return pricingDHPResults
				Else
					pricingDHPResults.TotalPrice = pricingDHPResults.TotalPrice * multiplier


				End If
			End If
		End If



		' Each of these recomputes from the fields. The coil cost and the adders are evaluated
		' again rather than reused from TotalPrice.
		If pricingCode = "ACSelect" Then
			pricingDHPResults.CoatingAdder = CalcAntiMicrobialPaint()
			pricingDHPResults.CoatingCost = CalcCoatingPrice()
			pricingDHPResults.ModelPrice = CalcListModelPrice()
			pricingDHPResults.TotalListPrice = CalcCostDHPPrice()
			pricingDHPResults.TotalAdders = CalcTotalAdders()
			pricingDHPResults.PricePerSqFt = CalcCostPerSqft()
			' TotalWeight(False) applies the row-based factor for DHP and the 1.03 factor
			' otherwise.
			pricingDHPResults.TotalWeight = TotalWeight(False)

		End If

		Return pricingDHPResults
	End Function

	Private Sub CheckHRMMultiplier()

		' Zero and negative multipliers add one diagnostic per call; CheckMultiplier below behaves
		' the same way.
		If Not multiplier > 0 Then
			Dim diag As New Diag
			diag.Errors = "Multiplier must be greater than 0"
			_debug.Add(diag)
		End If


	End Sub

	Private Sub CheckMultiplier()

		If Not multiplier > 0 Then
			Dim diag As New Diag
			diag.Errors = "Multiplier must be greater than 0"
			_debug.Add(diag)
		End If


	End Sub

	''' <summary>
	''' Calculates Price for HRM
	''' </summary>
	''' <returns>Returns clsHRMResults Object</returns>
	Public Function CalculateHRMPricing() As clsHRMResults

		' Same flow as CalculateDHPPricing, using the results object stored by the HRM
		' constructor.
		If pricingCode = "Price9999" Or pricingCode = "ACSelect" Then
			pricingHRM.TotalPrice = CalcListDHPPrice()
			If pricingCode = "Price9999" Then
				CheckHRMMultiplier()
				If _debug.Count > 0 Then
					pricingHRM._debug = _debug
					debugCom = _debug.Select(Function(x) x.Errors.ToString()).ToArray
					pricingHRM.debugCom = debugCom
					Return pricingHRM
				Else
					pricingHRM.TotalPrice = pricingHRM.TotalPrice * multiplier
				End If
			End If
		End If


		If pricingCode = "ACSelect" Then
			pricingHRM.CoatingAdder = CalcAntiMicrobialPaint()
			pricingHRM.CoatingCost = CalcCoatingPrice()
			pricingHRM.ModelPrice = CalcListModelPrice()
			pricingHRM.TotalListPrice = CalcCostDHPPrice()
			pricingHRM.TotalAdders = CalcTotalAdders()
			pricingHRM.PricePerSqFt = CalcCostPerSqft()
			pricingHRM.TotalWeight = TotalWeight(False)
		End If

		Return pricingHRM

	End Function

	''' <summary>
	''' Calculates the ALVIRIO Breaker Boxes
	''' </summary>
	''' <param name="dhpinputs">clsDHPInputs object needed to calculate the ALVIRIO breaker box</param>
	''' <param name="dhpResults">clsDHPResults object. Specifically needed for number of rows and the number of valves. Currently, no C++ calc has these 2 values </param>
	Private Sub calcALVIRIOBox(ByVal dhpinputs As clsDHPInputs, ByRef dhpResults As clsDHPResults)
		' Counts valves per stacked section from each section's face height, rounds each section
		' up to whole control stages, and multiplies the per-stage amps. SplitHeight must run
		' first because it fills the section face heights read below.
		Dim modelDrawingCalcs As New ModDrawingCalcs(dhpinputs)

		Dim lowerHeight As Integer
		Dim middleHeight As Integer
		Dim upperHeight As Integer
		Dim totalHeight As Integer

		lowerHeight = 0
		middleHeight = 0
		upperHeight = 0
		totalHeight = 0


		Dim totalStages As Integer
		totalStages = 0
		'Break down the height by stacking sections
		modelDrawingCalcs.SplitHeight(dhpResults)



		' Stacking counts other than 1, 2 or 3 leave every height at 0, so there are no valves and
		' no amps.
		Select Case dhpinputs.StackingSections
			Case 1
				'Calculates the number of ALVIRIO boxes 
				lowerHeight = CalcNumValves(dhpinputs.FH, dhpinputs.FL, dhpinputs.Rows)
			Case 2
				lowerHeight = CalcNumValves(dhpResults.LowerSectionFaceHeight, dhpinputs.FL, dhpinputs.Rows)
				upperHeight = CalcNumValves(dhpResults.UpperSectionFaceHeight, dhpinputs.FL, dhpinputs.Rows)
			Case 3
				lowerHeight = CalcNumValves(dhpResults.LowerSectionFaceHeight, dhpinputs.FL, dhpinputs.Rows)
				middleHeight = CalcNumValves(dhpResults.MiddleSectionFaceHeight, dhpinputs.FL, dhpinputs.Rows)
				upperHeight = CalcNumValves(dhpResults.UpperSectionFaceHeight, dhpinputs.FL, dhpinputs.Rows)

		End Select

		totalHeight = lowerHeight + middleHeight + upperHeight


		' Calculates the total alvirio boxes that are needed
		totalStages = Math.Ceiling(lowerHeight / dhpinputs.ControlStages) + Math.Ceiling(middleHeight / dhpinputs.ControlStages) + Math.Ceiling(upperHeight / dhpinputs.ControlStages)


		' Calculates the amp to get the correct breaker box
		dhpResults.MaxinRushAmps = CalcAlvirioAmps(dhpinputs.ControlID, True) * totalStages
		dhpResults.MaxHoldingAmps = CalcAlvirioAmps(dhpinputs.ControlID, False) * totalStages

		' The total goes both into the results and into noValves. The CalcNumValves Single results
		' were rounded into the Integer heights above.
		dhpResults.Valves = totalHeight
		Me.noValves = totalHeight

	End Sub




	''' <summary>
	''' Returns the per-stage inrush or holding amps for controllers 7 and 8. The outer Case rushAmp
	''' matches True, and any other controller leaves the default 0.
	''' </summary>
	Private Function CalcAlvirioAmps(ByVal alvirioType As Integer, ByVal inrush As Boolean) As Single
		Dim rushAmp As Boolean = True
		Select Case inrush
			Case False
				Select Case alvirioType
					Case 7
						CalcAlvirioAmps = 1.4
					Case 8
						CalcAlvirioAmps = 0.26
				End Select

			Case rushAmp
				Select Case alvirioType
					Case 7
						CalcAlvirioAmps = 3.1
					Case 8
						CalcAlvirioAmps = 0.6
				End Select
		End Select

	End Function

	''' <summary>
	''' Divides the height by 1.25, takes one leading group of 12, 6 or 7, then groups of 4 when Fl
	''' is below 80, then pairs, and multiplies by the rows taken two at a time. Example: height 30,
	''' Fl 60 and 4 rows give 24; the first 12 yield 4 valves and the other 12 yield 3 by fours, so
	''' 7 × 2 = 14.
	''' </summary>
	Private Function CalcNumValves(ByVal height As Single, ByVal Fl As Single, ByVal numOfRows As Integer) As Single
		Dim totalValves As Integer = 0
		Dim totalQualify As Single


		totalQualify = height / 1.25

		'Calculate if there is a special 3" Pipes conjoined together
		If totalQualify Mod 2 = 0 And totalQualify >= 12 Then
			totalValves = totalValves + 4
			totalQualify = totalQualify - 12
		ElseIf totalQualify Mod 2 = 0 And totalQualify >= 6 Then
			totalValves = totalValves + 2
			totalQualify = totalQualify - 6
		ElseIf totalQualify Mod 2 <> 0 And totalQualify >= 7 Then
			totalValves = totalValves + 2
			totalQualify = totalQualify - 7
		End If

		'Calculates if any 1.5 inch fit together
		If Fl < 80 And totalQualify > 0 Then

			totalValves = totalValves + Int(totalQualify / 4)
			totalQualify = totalQualify - Int(totalQualify / 4) * 4
		End If

		' A single leftover after pairing adds no valve.
		If totalQualify > 0 Then
			totalValves = totalValves + Int(totalQualify / 2)
			totalQualify = totalQualify - Int(totalQualify / 2) * 2
		End If

		' Rows are paired: 1 or 2 rows multiply by 1, and 3 or 4 rows multiply by 2.
		CalcNumValves = (totalValves * Math.Ceiling(numOfRows / 2))

	End Function


	''' <summary>
	''' DHP style 23 uses a fixed table for 1 to 6 rows and Int(1.08 × rows + 2) otherwise, so 7
	''' rows give Int(9.56) = 9 and 0 rows give 2. Other DHP styles give 1.08 × rows unrounded, and
	''' every other model gives 12.
	''' </summary>
	Private Function NoOfSegments(ByVal numRow As Integer, ByVal modelName As String, ByVal modelStyleID As Integer) As Decimal

		NoOfSegments = 0

		If modelName = "DHP" Then
			If modelStyleID = 23 Then
				Select Case numRow

					Case 1
						NoOfSegments = 2.25
					Case 2
						NoOfSegments = 3.25
					Case 3
						NoOfSegments = 4.25
					Case 4
						NoOfSegments = 5.5
					Case 5
						NoOfSegments = 6.75
					Case 6
						NoOfSegments = 8
				End Select

				If NoOfSegments = 0 Then
					NoOfSegments = Int(1.08D * numRow + 2)
				End If
			Else
				NoOfSegments = 1.08D * numRow

			End If

		Else
			NoOfSegments = 12
		End If

	End Function
	''' <summary>
	''' Only the exact string "Aluminum" picks the first code of each pair. Sheet metal indexes
	''' other than those listed return 0, which CalcFinWeight weighs at the heavier factor.
	''' </summary>
	Private Function FinCases(ByVal finMaterial As String, ByVal sheetMetal As Integer) As Integer
		Select Case sheetMetal

			Case 45, 49, 50, 54, 55
				FinCases = IIf(finMaterial = "Aluminum", 15, 17)
			Case 59, 67
				FinCases = IIf(finMaterial = "Aluminum", 16, 18)
			Case 60
				FinCases = IIf(finMaterial = "Aluminum", 20, 19)
		End Select

	End Function

	''' <summary>
	''' Calculates the total weight of the unit
	''' </summary>
	''' <param name="ACSelect"></param>
	Private Function TotalWeight(ByVal ACSelect As Boolean) As Decimal
		' Sums the tube, sheet metal, fin and refrigerant weights and multiplies by quantity. The
		' True branch and the last branch divide the fin weight by 1.18, cancelling the 1.18
		' inside CalcFinWeight. The DHP branch multiplies by 1 + 0.06 × rows, so 4 rows give 1.24.
		Select Case ACSelect
			Case True
				Return ((CalcTubeWeight() + CalcSheetMetalWeight() + (CalcFinWeight() / 1.18D) + CalcRefrigerantWeight()) * dhpSuppQty)
			Case Else
				' AndAlso binds tighter than Or, so the test reads as DHP, or HRM with style 44.
				If modelName = "DHP" Or modelName = "HRM" AndAlso modelStyleID = 44 Then
					Return ((CalcTubeWeight() + CalcSheetMetalWeight() + CalcFinWeight() + CalcRefrigerantWeight()) * (1 + CDec(coilRows * 2) * 0.03D)) * dhpSuppQty
				Else
					Return ((CalcTubeWeight() + CalcFinWeight() / 1.18D + CalcSheetMetalWeight() + CalcRefrigerantWeight()) * 1.03D) * dhpSuppQty
				End If
		End Select
	End Function

	''' <summary>
	''' Calculates the face area of one section
	''' </summary>
	''' <returns>Area in SqFt</returns>
	Private Function PerFinPrice() As Decimal


		' The same precedence rule applies: DHP, or HRM with style 44 or 29. The following
		' functions repeat this split.
		If modelName = "DHP" Or modelName = "HRM" AndAlso (modelStyleID = 44 Or modelStyleID = 29) Then
			If modelName = "DHP" Or modelStyleID = 29 Then
				' Example: height 48 in 2 sections with length 72 gives 24 × 72 / 144 = 12.
				PerFinPrice = SHPPreCool / stackingSections * SLPPreCool / 144
			Else
				PerFinPrice = SHPPreCool / stackingSections * SLPPreCool / 2 / 144
			End If
		Else
			PerFinPrice = SHPPreCool / stackingSections * (SLPPreCool + dhpReheatHP) / 144

			' The other styles add the reheat value to the length and are floored at 200/144,
			' written out as a decimal literal.
			If PerFinPrice < 200 / 144 Then
				PerFinPrice = 1.3888888888888888888888888889D
			End If

		End If

	End Function

	''' <summary>
	''' Calculates the cost of the coil
	''' </summary>
	''' <returns>Total Price</returns>
	Private Function CalcCostDHPPrice() As Decimal
		Dim rowCoil As Integer
		Dim adder As Integer
		'Calculate SLP Adder
		rowCoil = 1
		adder = 0

		If modelName = "DHP" Or modelName = "HRM" AndAlso (modelStyleID = 44 Or modelStyleID = 29) Then


			' Example: 1042 per square foot on a 12 sq ft section, 1 unit and 2 sections gives
			' 1042 × 12 × 1 × 2 = 25008.
			CalcCostDHPPrice = CalcCostPerSqft() * PerFinPrice() * dhpSuppQty * stackingSections

		ElseIf modelStyleID = 44 Or modelStyleID = 29 Then

			CalcCostDHPPrice = CoilPriceFinal() * dhpSuppQty * stackingSections

		Else
			' Rows scale the cost relative to 6, so 4 rows give 1 + (4 − 6) / 8 = 0.75. With a 2
			' sq ft section and 6 rows, (2 × 52.2 + 200) × 0.9 × 8.193451954 × 1.05 ≈ 2357 per
			' unit and section.
			CalcCostDHPPrice = CDec((PerFinPrice() * 8.7 * 6 + 200) * 0.9 * (1 + (coilRows - 6) / 8) * 8.193451954 * dhpSuppQty * 1.05) * stackingSections

		End If

		CalcCostDHPPrice = CalcCostDHPPrice * (rowCoil + adder * SLPPreCool)

		' The factors stack, so a DHP style 21 unit with product type 70 is multiplied by 1.075 ×
		' 1.05.
		If modelName = "DHP" AndAlso modelStyleID = 21 Then
			CalcCostDHPPrice = CalcCostDHPPrice * style21Factor
		End If

		If modelName = "DHP" AndAlso productTypeID = 70 Then
			CalcCostDHPPrice = CalcCostDHPPrice * productType70Factor
		End If

		If modelName = "HRM" AndAlso modelStyleID = 25 Then
			CalcCostDHPPrice = CalcCostDHPPrice * hrm25Factor
		End If

		If modelName = "HRM" AndAlso modelStyleID = 26 Then
			CalcCostDHPPrice = CalcCostDHPPrice * hrm26Factor
		End If

		If modelName = "HRM" AndAlso (modelStyleID = 69 Or modelStyleID = 68) Then
			CalcCostDHPPrice = CalcCostDHPPrice * hrm68Factor
		End If

	End Function

	''' <summary>
	''' Calculates Price for the Fin Coil
	''' </summary>
	''' <returns>Price per SqFt</returns>
	Private Function CalcCostPerSqft() As Decimal

		' DHP and HRM 29 look up the tier from one section's area and the full length, and HRM 44
		' uses half the length. Other models divide the coil cost back by the total area and the
		' quantity, and return 0 when the quantity is 0.
		If modelName = "DHP" Or modelName = "HRM" AndAlso (modelStyleID = 44 Or modelStyleID = 29) Then
			If modelName = "DHP" Or modelStyleID = 29 Then
				CalcCostPerSqft = PricingDHP(PerFinPrice(), SLPPreCool, coilRows)
			Else
				CalcCostPerSqft = PricingDHP(PerFinPrice(), SLPPreCool / 2, coilRows)
			End If
		Else

			If dhpSuppQty <> 0 Then
				CalcCostPerSqft = (CalcCostDHPPrice() / (PerFinPrice() * stackingSections)) / dhpSuppQty
			End If

		End If

		' Style 29 is raised by 30% after either path.
		If modelStyleID = 29 Then
			CalcCostPerSqft = CalcCostPerSqft * 1.3D
		End If

	End Function

	''' <summary>
	''' Calculates the model face area
	''' </summary>
	Private Function CalcListModelPrice() As Decimal

		' Covers the whole face, not one section, and has no minimum. For example, 48 × 72 / 144 =
		' 24 square feet.
		If modelName = "DHP" Or modelName = "HRM" AndAlso (modelStyleID = 44 Or modelStyleID = 29) Then
			If modelName = "DHP" Or modelStyleID = 29 Then
				Return SHPPreCool * SLPPreCool / 144
			Else
				Return SHPPreCool * SLPPreCool / 2 / 144
			End If
		Else
			Return SHPPreCool * (SLPPreCool + dhpReheatHP) / 144
		End If

	End Function

	''' <summary>
	''' Calculates the list price
	''' </summary>
	Private Function CalcListDHPPrice() As Decimal
		Dim costPrice As Decimal

		' Styles 28 and 44 turn cost plus adders into a list price by dividing by 0.52. For style
		' 44 only arrangements 72, 73, 76 and 79 do so, and 72 takes 0.92 of the result; any other
		' arrangement leaves the default 0. A cost of 5200 gives 10000, or 9200 for arrangement
		' 72.
		If modelStyleID = 44 Or modelStyleID = 28 Then
			costPrice = CalcCostDHPPrice() + CalcTotalAdders()
			If modelStyleID = 28 Then
				CalcListDHPPrice = costPrice / 0.52F * 1.0F
			Else
				Select Case coilArrangementID
					Case 73, 76, 79
						CalcListDHPPrice = costPrice / 0.52F * 1.0F
					Case 72
						CalcListDHPPrice = costPrice / 0.52F * 0.92
				End Select
			End If
		Else
			' Other styles return cost plus adders unchanged.
			CalcListDHPPrice = CalcCostDHPPrice() + CalcTotalAdders()
		End If

	End Function

	Private Function TubeWallThickness() As Decimal
		' Only the two listed diameter strings have a wall value; any other tubeDiam returns -1,
		' which CalcRefrigerantWeight uses directly.
		Select Case tubeDiam
			Case "1/2"
				Return 0.014D
			Case "5/8"
				Return 0.025D
			Case Else
				Return -1
		End Select
	End Function

	''' <summary>
	''' Calculates the price of the HRM coil
	''' </summary>
	''' <returns>Material and labour cost</returns>
	Private Function CoilPriceFinal()

		Dim endPlates As Decimal
		Dim totalRows As Integer
		Dim tubeWeight As Decimal
		Dim stackHeight As Integer
		Dim finWeight As Decimal
		Dim hairpinQty As Decimal
		Dim supportQty As Decimal
		Dim materialCost As Decimal
		Dim laborCost As Decimal
		Dim casingArea As Decimal
		Dim headerWeight As Decimal

		' Prices fin, tube, casing, support, header, hairpin and end-plate quantities at their
		' rate fields, adds labor and overhead that grow with length, and multiplies everything by
		' rows × sections.
		endPlates = 4
		totalRows = 0

		totalRows = coilRows * stackingSections

		' The height is split evenly and rounded up, so height 100 over 3 sections gives 34.
		' Section counts above 5 leave it at 0.
		If stackingSections = 1 Then
			stackHeight = SHPPreCool
		ElseIf stackingSections = 2 Then
			stackHeight = Math.Ceiling(SHPPreCool / 2)
		ElseIf stackingSections = 3 Then
			stackHeight = Math.Ceiling(SHPPreCool / 3)
		ElseIf stackingSections = 4 Then
			stackHeight = Math.Ceiling(SHPPreCool / 4)
		ElseIf stackingSections = 5 Then
			stackHeight = Math.Ceiling(SHPPreCool / 5)
		End If

		finWeight = stackHeight * SLPPreCool * fpi * wt * coilRows / 8
		tubeWeight = SLPPreCool / 1.25 * coilRows * (stackHeight + 1.781) * 1.015 * 0.008792 * 1.05
		casingArea = (CDbl(SLPPreCool + 4) * 52 + stackHeight * 42.5) * 1.5 / 144
		headerWeight = (SLPPreCool / 1.25 * 6 / fc + 6) * rate
		hairpinQty = SLPPreCool / 1.25 * 2
		endPlates = 4
		supportQty = (SLPPreCool + 15.5) / 12

		' Above 10 the quantity jumps to 20 before doubling. Length 60 gives 75.5 / 12 ≈ 6.29,
		' doubled to 12.58, while length 120 gives 11.29, then 20, then 40.
		If supportQty > 10 Then
			supportQty = 20
		End If

		supportQty = supportQty * 2

		materialCost = (finWeight * finCostRate + tubeWeight * tubeCostRate + casingArea * s_material_CU + supportQty * supportCostRate + headerWeight * headerCostRate + hairpinQty * hairpinCostRate + endPlates * endPlateCostRate) * totalRows
		' For length 60, labor is (4.75 + 6.6) × 65.34 ≈ 741.61 per row.
		laborCost = (4.75 + 0.11 * SLPPreCool) * (laborRate + overheadRate) * totalRows

		Return materialCost + laborCost
	End Function

	''' <summary>
	''' Looks up a price per square foot in a 5 × 6 table. The table row is the area tier from
	''' sqftBreaks and the column is rows − 1; lengths of 80 or more use priceAbove80. Areas below 5
	''' divide the minimum total by the area. The price is then kept at or above minPrices(rows − 1)
	''' / area. Other pricing codes return 0.
	''' </summary>
	Public Function PricingDHP(ByVal sqrft As Decimal, ByVal fl As Decimal, ByVal rows As Integer) As Decimal
		Dim origRows As Integer
		Dim minPrice As Decimal
		Dim index As Integer = 0

		origRows = 0
		minPrice = 0

		Dim price As Decimal
		Dim sqftBreaks As Integer() = {5, 20, 35, 50, 100, 20000}
		Dim priceBelow80 As Integer() = {537, 695, 869, 1042, 1216, 1390,
										 507, 677, 847, 1016, 1184, 1354,
										 475, 634, 793, 952, 1110, 1268,
										 443, 592, 739, 887, 1036, 1184,
										 430, 570, 712, 854, 998, 1140}
		Dim priceAbove80 As Integer() = {537, 695, 869, 1042, 1216, 1390,
										 547, 729, 912, 1094, 1276, 1458,
										 509, 678, 848, 1018, 1187, 1356,
										 476, 634, 793, 952, 1110, 1268,
										 463, 604, 755, 906, 1057, 1208}
		Dim minPrices As Integer() = {2685, 3475, 4345, 5210, 6081, 6950}

		If pricingCode = "ACSelect" Or pricingCode = "Price9999" Then
			' Rows above 6 are priced as 2 rows and scaled at the end. After this remap, rows must
			' lie between 1 and 6 for the array indexes to exist.
			If rows > 6 Then
				origRows = rows
				rows = 2
			End If

			' The loop stops at the first break above the area. An area of 12 stops at index 1 (12
			' < 20), so a length of 72 with 4 rows gives priceBelow80(3) = 1042.
			For index = 0 To 5
				If sqrft < sqftBreaks(index) Then
					Exit For
				End If
			Next

			If index = 0 Then
				If sqrft <> 0 Then
					' Example: an area of 4 with 2 rows gives 3475 / 4 = 868.75, which also equals
					' the minimum.
					price = minPrices(rows - 1) / sqrft
				Else
					price = 0
				End If
			Else
				If index <> 6 Then
					If fl < 80 Then
						price = priceBelow80((index - 1) * 6 + rows - 1)
					Else
						price = priceAbove80((index - 1) * 6 + rows - 1)
					End If
				Else
					If fl < 80 Then
						price = priceBelow80((index - 2) * 6 + rows - 1)
					Else
						price = priceAbove80((index - 2) * 6 + rows - 1)
					End If
				End If
			End If

			If sqrft <> 0 Then
				minPrice = minPrices(rows - 1) / sqrft
			Else
				minPrice = 0
			End If

			' In the 12 sq ft example, the minimum 5210 / 12 ≈ 434 does not apply.
			If price < minPrice Then
				price = minPrice
			End If

			If origRows > 6 Then
				' For example, 8 rows take the 2-row price × ((8 − 2) × 0.25 + 1) = 2.5.
				price = price * CDec((origRows - 2) * 0.25 + 1)
			End If
		End If

		PricingDHP = price
	End Function

	''' <summary>
	''' Calculates the weight of the tubes and bends
	''' </summary>
	Private Function CalcTubeWeight() As Decimal
		Dim bendWeight As Decimal
		Dim tubeWeight As Decimal
		Dim weightPerFt As Decimal
		Dim bendWeightPerFt As Decimal

		' Weight per foot depends only on whether tubeDiam is "1/2". DHP adds a run from the
		' reheat value that is halved up to length 80 and full beyond, where the bend term also
		' doubles. Other models use one straight run. The tube count is height / 1.25 × rows.
		If tubeDiam = "1/2" Then
			weightPerFt = 0.112D
			bendWeightPerFt = 0.182D
		Else
			weightPerFt = 0.251D
			bendWeightPerFt = 0.251D
		End If

		If modelName = "DHP" Then
			If Not SLPPreCool > 80 Then
				tubeWeight = ((SLPPreCool + 0.625) * 2 * weightPerFt + (dhpReheatHP + 6) * bendWeightPerFt / 2) * SHPPreCool / 1.25 * coilRows / 12
				bendWeight = SHPPreCool / 1.25 * coilRows / 2 * 0.45 / 16
			Else
				tubeWeight = ((SLPPreCool + 0.625) * 2 * weightPerFt + (dhpReheatHP + 6) * 0.182) * SHPPreCool / 1.25 * coilRows / 12
				bendWeight = SHPPreCool / 1.25 * coilRows / 2 * 0.45 / 16 * 2
			End If
		Else
			tubeWeight = (SLPPreCool + dhpReheatHP + 0.625) * weightPerFt * SHPPreCool / 1.25 * coilRows / 12
			bendWeight = SHPPreCool / 1.25 * coilRows / 2 * 0.45 / 16 * 2
		End If

		Return tubeWeight + bendWeight
	End Function

	''' <summary>
	''' Calculates the weight of the fins
	''' </summary>
	Private Function CalcFinWeight() As Decimal
		Dim finWeight As Decimal

		' The lighter factor applies to fin codes 15, 16 and 20, and 5/8 tubes take 1.2 times the
		' factor. Example: DHP, height 48, length 72, 1 section, 4 rows, 10 fpi, code 15 and a 1/2
		' tube give 24 × 4 × 1.0708 × 10/12 × 2 × 1.18 ≈ 202.2.
		If finMatrl = 15 Or finMatrl = 16 Or finMatrl = 20 Then
			finWeight = 1.0708093D
		Else
			finWeight = 2.8409559D
		End If

		If tubeDiam = "5/8" Then
			finWeight = finWeight * 1.2D
		End If

		If modelName = "DHP" Then
			Return SHPPreCool * (SLPPreCool / stackingSections) / 144 * coilRows * finWeight * fpi / 12 * 2 * 1.18
		Else
			Return SHPPreCool * (SLPPreCool / stackingSections) / 144 * coilRows * finWeight * fpi / 12 * 1.18
		End If
	End Function

	''' <summary>
	''' Chooses the factor by material name instead of the unit's fin code. CalcCopperAdder calls it
	''' with "Copper" and "Aluminum" to price the difference between them.
	''' </summary>
	Private Function CalcFinWeight(ByVal finMaterial As String) As Decimal
		Dim finWeight As Decimal

		If finMaterial = "Aluminum" Then
			finWeight = 1.0708093D
		Else
			finWeight = 2.8409559D
		End If

		If tubeDiam = "5/8" Then
			finWeight = finWeight * 1.2D
		End If

		If modelName = "DHP" Then
			Return SHPPreCool * (SLPPreCool / stackingSections) / 144 * coilRows * finWeight * fpi / 12 * 2 * 1.18
		Else
			Return SHPPreCool * (SLPPreCool / stackingSections) / 144 * coilRows * finWeight * fpi / 12 * 1.18
		End If
	End Function

	''' <summary>
	''' Calculates the weight of the sheet metal
	''' </summary>
	Private Function CalcSheetMetalWeight() As Decimal
		Dim flangeWidth As Decimal
		Dim weightPerSqFt As Decimal

		weightPerSqFt = gaugeFactor

		' The flange widens with rows. For example, 4 rows below length 80 give 1.5 + 1.5 + 0.25 =
		' 3.25.
		If SLPPreCool < 80 Then
			flangeWidth = 1.5 + (coilRows - 1) * 0.5 + Int(coilRows / 3) * 0.25
		Else
			flangeWidth = 1.5 + (coilRows - 1) * 1 + Int(coilRows / 3) * 0.5
		End If

		' DHP uses the detailed casing area and other models use the box area. Both are per
		' section and are multiplied by the section count.
		If modelName = "DHP" Then
			Return CalcSheetMetalArea(flangeWidth) * weightPerSqFt * stackingSections
		Else
			Return CalcHRMSheetMetalArea() * weightPerSqFt * stackingSections
		End If
	End Function

	Private Function CalcSheetMetalArea(ByVal flangeWidth As Decimal) As Decimal
		Dim depth As Decimal
		Dim casingArea As Decimal
		Dim extraArea As Decimal
		Dim topArea As Decimal
		Dim sideArea As Decimal
		Dim partitionArea As Decimal
		Dim flangeArea As Decimal
		Dim baseArea As Decimal

		' The fixed depth table applies only to DHP when segments is at least 10 and rows are 1 to
		' 6; otherwise the depth is segments itself.
		If segments >= 10 AndAlso modelName = "DHP" Then
			Select Case coilRows
				Case 1
					depth = 2.25D
				Case 2
					depth = 3.25D
				Case 3
					depth = 4.25D
				Case 4
					depth = 5.5D
				Case 5
					depth = 6.75D
				Case 6
					depth = 8
				Case Else
					depth = segments
			End Select
		Else
			depth = segments
		End If

		casingArea = 4 * (depth + 2) * (SHPPreCool / stackingSections) / 144
		casingArea = casingArea + 4 * (SLPPreCool + 2) * (depth + 2) / 144

		extraArea = 0

		' Style 23 adds top, side, partition, flange and base panels to the casing. The total then
		' carries a 15% allowance.
		If modelStyleID = 23 Then
			topArea = SHPPreCool / stackingSections + upperUnderFrame * 2 - 0.25
			topArea = topArea * CDec((depth - 0 - 0.02 + 3.375) * 2)
			sideArea = (SHPPreCool / stackingSections + upperUnderFrame * 2 - 0.25) * (dhpReheatHP + 0 + 0.038 + 4)
			partitionArea = (SHPPreCool / stackingSections + upperUnderFrame * 2 - 0.25) * (dhpReheatHP + 0 + 2 * (depth - 0 - 0.2) + 0.02 + 2 * (flangeWidth - 0.125))
			flangeArea = flangeWidth * (dhpReheatHP + depth * 2) * 2
			baseArea = CDec((SLPPreCool - 0 + 1.75 + 2 + flangeWidth + 2.5) * (1.0825 * coilRows + ((upperUnderFrame * 2 - 0.25) / 2 - 0.03125))) * 4
			extraArea = (topArea + sideArea + partitionArea + flangeArea + baseArea) / 144
		End If

		Return (casingArea + extraArea) * 1.15D
	End Function

	Private Function CalcHRMSheetMetalArea() As Decimal
		' Uses four panels around the section height, two wider end panels and two panels along
		' the length, with segments as the depth. Segments 12, height 48 in one section and length
		' 72 give (2856 + 1760 + 2448) / 144 ≈ 49.06.
		Return ((segments + 2) * (SHPPreCool / stackingSections + 3) * 4 + (segments + 4) * (SHPPreCool / stackingSections + 3 + 4) * 2 + (segments + 3.0D + 2) * SLPPreCool * 2) / 144
	End Function

	''' <summary>
	''' Calculates the weight of the refrigerant charge
	''' </summary>
	Private Function CalcRefrigerantWeight() As Decimal
		Dim tubeOD As Decimal
		Dim tubeLength As Decimal
		Dim innerArea As Decimal
		Dim volume As Decimal

		If tubeDiam = "1/2" Then
			tubeOD = 0.5D
		Else
			tubeOD = 0.625D
		End If

		If modelName = "DHP" Then
			' IIf evaluates both expressions and picks the first at lengths up to 80. That branch
			' halves the reheat run, as CalcTubeWeight does.
			tubeLength = IIf(SLPPreCool <= 80, SHPPreCool / 1.25 * ((SLPPreCool + 2.5885) * 2 + (dhpReheatHP + 6) / 2) / 12 * coilRows, SHPPreCool / 1.25 * ((SLPPreCool + 2.5885) * 2 + (dhpReheatHP + 6)) / 12 * coilRows)
		Else
			tubeLength = SHPPreCool / 1.25 * SLPPreCool / 12 * coilRows
		End If

		' Takes the outside diameter minus two walls. For a 1/2 tube, (0.5 − 0.028) / 2 = 0.236,
		' and squared × π / 144 gives ≈ 0.001215.
		innerArea = ((tubeOD - 2 * TubeWallThickness()) / 2) ^ 2 * 3.1415926 / 144
		volume = tubeLength * innerArea

		' Refrigerant 33 takes 90% of the charge computed for other refrigerants.
		If refrigerantID = 33 Then
			Return volume * 75.27 * 0.5 * 0.9
		Else
			Return volume * 75.27 * 0.5
		End If
	End Function

	''' <summary>
	''' Calculates the coating price
	''' </summary>
	Private Function CalcCoatingPrice() As Decimal
		Dim coatingArea As Decimal

		' Each style adds its own allowances to height and length. Unlisted styles give area 0,
		' which still costs the minimum and the fixed base in CalcCoatingCost.
		Select Case modelStyleID
			Case 21, 22
				coatingArea = 2 * (SHPPreCool + 4) * (SLPPreCool + 2) / 144
			Case 23
				coatingArea = 2 * (SHPPreCool + 2 * stackingSections) * (SLPPreCool + 7.75D) / 144
			Case 24, 25, 26, 68, 69
				coatingArea = (SHPPreCool + 3 * stackingSections) * (SLPPreCool + 4 + dhpReheatHP) / 144 + 3
			Case 28, 41, 44
				coatingArea = (SHPPreCool + 9) * (SLPPreCool + 4) / 144
			Case 29
				coatingArea = (SHPPreCool + 8) * (SLPPreCool + 14) / 144 * 2
			Case Else
				coatingArea = 0
		End Select

		' Coating 1 costs 0, coatings 2 and 3 are priced by area, and any other id returns -1.
		Select Case coatingID
			Case 1
				CalcCoatingPrice = 0
			Case 2
				CalcCoatingPrice = CalcCoatingCost(coatingArea)
			Case 3
				CalcCoatingPrice = CalcCoatingCost(coatingArea)
			Case Else
				CalcCoatingPrice = -1
		End Select
	End Function

	Private Function CalcAntiMicrobialPaint() As Decimal
		' Returns exactly CalcCoatingPrice, so CoatingAdder and CoatingCost in the results always
		' match.
		Return CalcCoatingPrice()
	End Function

	Private Function CalcCoatingCost(ByVal area As Object) As Decimal
		Dim coatCost As Decimal
		Dim minCost1 As Decimal
		Dim minPrices1 As Decimal() = {100, 100, 100, 100, 150, 150, 250, 250, 250, 250}
		Dim baseCost As Decimal
		Dim minCost2 As Decimal
		Dim minPrices2 As Decimal() = {175, 175, 175, 175, 175, 220, 220, 220, 220, 220}
		Dim coatingRate As Single
		Dim adjustedCost As Decimal

		' The final cost is (coating cost / 0.7 + this base) / 0.525. Coating 2 with 4 rows, 10
		' fpi and area 20 gives a rate ≈ 21.053, a cost ≈ 421.06, and (601.51 + 428.8) / 0.525 ≈
		' 1962.5.
		baseCost = 10.62 * area + 216.4
		minCost1 = 100
		minCost2 = 150

		' Styles 44 and 28 use flat minimums, and half the cost for coil types 82 and 83.
		If modelStyleID = 44 Or modelStyleID = 28 Then
			Select Case coatingID
				Case 1
					CalcCoatingCost = 0
				Case 2
					coatingRate = 0.000002 * (coilRows * fpi) ^ 3 + 0.0005 * (coilRows * fpi) ^ 2 + 0.1938 * (coilRows * fpi) + 12.373
					coatCost = Math.Max(coatingRate * area, minCost1)
					If coils = 82 Or coils = 83 Then
						adjustedCost = 0.5 * coatCost
					Else
						adjustedCost = coatCost
					End If
					CalcCoatingCost = (adjustedCost / 0.7 + baseCost) / 0.525
				Case 3
					coatingRate = 1.6233 * coilRows + 15.521
					coatCost = Math.Max(coatingRate * area, minCost2)
					If coils = 82 Or coils = 83 Then
						adjustedCost = 0.5 * coatCost
					Else
						adjustedCost = coatCost
					End If
					CalcCoatingCost = (adjustedCost / 0.7 + baseCost) / 0.525
			End Select
		Else
			Select Case coatingID
				Case 1
					CalcCoatingCost = 0
				Case 2
					coatingRate = 0.000002 * (coilRows * fpi) ^ 3 + 0.0005 * (coilRows * fpi) ^ 2 + 0.1938 * (coilRows * fpi) + 12.373
					' The minimums are indexed by coilRows − 1, so rows must lie between 1 and 10
					' here.
					coatCost = Math.Max(coatingRate * area, minPrices1(coilRows - 1))
					CalcCoatingCost = (coatCost / 0.7 + baseCost) / 0.525
				Case 3
					coatingRate = 1.6233 * coilRows + 15.521
					coatCost = Math.Max(coatingRate * area, minPrices2(coilRows - 1))
					CalcCoatingCost = (coatCost / 0.7 + baseCost) / 0.525
			End Select
		End If

	End Function

	''' <summary>
	''' Calculates the drainpan adder.
	''' </summary>
	Private Function DrainPanAdder() As Decimal
		If drainPan = True Then
			' Only styles 25, 26, 68 and 69 add a pan, and the result already includes quantity.
			' Style 25 runs along the length and the others along the height: height 48 with
			' quantity 1 gives 52 × 18 = 936.
			If modelStyleID = 25 Then
				DrainPanAdder = ((SLPPreCool + 4) * 18) * dhpSuppQty
			ElseIf modelStyleID = 26 Then
				DrainPanAdder = ((SHPPreCool + 4) * 18) * dhpSuppQty
			ElseIf modelStyleID = 68 Then
				DrainPanAdder = ((SHPPreCool + 4) * 18) * dhpSuppQty
			ElseIf modelStyleID = 69 Then
				DrainPanAdder = ((SHPPreCool + 4) * 18) * dhpSuppQty
			Else
				DrainPanAdder = 0
			End If
		Else
			DrainPanAdder = 0
		End If
	End Function

	''' <summary>
	''' Calculates the duct flange adder.
	''' </summary>
	Private Function DuctFlangeAdder() As Decimal
		If ductFlange Then
			' Length 72 and height 48 give (76 + 51) × 4 = 508 per unit.
			Return ((SLPPreCool + 4) + (SHPPreCool + 3)) * 2 * 2
		Else
			Return 0
		End If
	End Function

	' This Function will calculate all the base adders for the Product
	Public Function CalcTotalAdders() As Decimal
		' Sums copper, stainless, valve, drain pan, flange, damper, coating, reheat, foam, header
		' and box adders. The list price is the discount price when one was given, otherwise a
		' fresh CalcCostDHPPrice, so the coil cost is recomputed here as well as in
		' CalcListDHPPrice.
		Dim listPrice As Decimal
		'Depending if the values are populated use the list price from the front end 
		'or use the calc listprice from the dataRow
		If finDiscountPrice <> 0 Then
			listPrice = finDiscountPrice
		Else
			listPrice = CalcCostDHPPrice()
		End If

		' Standard Adders
		' Adds in the Copper.
		If finMatrl = 17 Or finMatrl = 18 Or finMatrl = 19 Then
			' This is the first assignment. When it is skipped, the implicit return value starts
			' at 0.
			CalcTotalAdders = CalcCopperAdder() * stackingSections * dhpSuppQty
		End If

		' Only the discount price path is multiplied by quantity, because the computed list price
		' already contains dhpSuppQty.
		If specialSelect AndAlso pricingCode = "ACSelect" Then
			CalcTotalAdders = CalcTotalAdders + CalcStainlessSteelAdder(listPrice) * dhpSuppQty
		Else
			CalcTotalAdders = CalcTotalAdders + CalcStainlessSteelAdder(listPrice)
		End If

		CalcTotalAdders = CalcTotalAdders + CalcValvesPrice() * dhpSuppQty

		' Add drainpan adder
		CalcTotalAdders = CalcTotalAdders + DrainPanAdder()

		CalcTotalAdders = CalcTotalAdders + DuctFlangeAdder() * dhpSuppQty


		' The damper applies to any HRM with the damper option or arrangement 72.
		If modelName = "HRM" AndAlso (Damper OrElse coilArrangementID = 72) Then
			CalcTotalAdders = CalcTotalAdders + CalcALVIRIODamper() * dhpSuppQty
		End If

		' Any coating id other than 1 adds the coating price. An unknown id adds −1 per unit, from
		' CalcCoatingPrice.
		If coatingID <> 1 Then
			CalcTotalAdders = CalcTotalAdders + CalcAntiMicrobialPaint() * dhpSuppQty
		End If


		If dhpReheatHP > 40 Then
			' Each unit of reheat above 40 adds 0.25% of the list price. Reheat 50 on a list of
			' 10000 adds 10 × 10000 × 0.0025 = 250.
			CalcTotalAdders = CalcTotalAdders + ((dhpReheatHP - 40) * listPrice * 0.0025D)
		End If

		If foamFilled = True Then
			CalcTotalAdders = CalcTotalAdders + CalcFoamAdder() * dhpSuppQty
		End If

		If modelStyleID = 28 Or modelStyleID = 44 Then
			' Headers apply only when the ALVIRIO box flag is set; CalcHeaders checks the flag again.
			If boxAlvirio Then
				CalcTotalAdders = CalcTotalAdders + CalcHeaders() * dhpSuppQty
			End If

			' The offset flags pick a box by arrangement: otherOffset with 76 adds the mixing box,
			' sized on the exhaust height, and alvirioOffset with 73 adds the header box, sized on
			' the supply height.
			If otherOffset AndAlso coilArrangementID = 76 Then
				CalcTotalAdders = CalcTotalAdders + CalcMixBox(pricingHRM) * dhpSuppQty
			End If

			If alvirioOffset AndAlso coilArrangementID = 73 Then
				CalcTotalAdders = CalcTotalAdders + CalcHDRBox(pricingHRM) * dhpSuppQty
			End If

		End If

	End Function


	''' <summary>
	''' Calculates the cost of the Mixing / Diverting Box
	''' </summary>
	Private Function CalcMixBoxAdder() As Decimal

		Dim numStrt2 As Integer
		Dim StackHght As Single = 0
		Dim Mix_Box_Wt_sq_ft As Single
		Dim Mix_Box_Wt As Single
		Dim Mix_Box_Wt_S As Single
		Dim Num_Strt As Integer = 0

		numStrt2 = 0
		Mix_Box_Wt = 0
		Mix_Box_Wt_sq_ft = 0
		Mix_Box_Wt_S = 0


		' The height is split evenly across 1 to 5 sections and rounded up.
		If stackingSections = 1 Then
			StackHght = SHPPreCool
		ElseIf stackingSections = 2 Then
			StackHght = Math.Ceiling(SHPPreCool / 2)
		ElseIf stackingSections = 3 Then
			StackHght = Math.Ceiling(SHPPreCool / 3)
		ElseIf stackingSections = 4 Then
			StackHght = Math.Ceiling(SHPPreCool / 4)
		ElseIf stackingSections = 5 Then
			StackHght = Math.Ceiling(SHPPreCool / 5)
		End If

		'Calculate the # of Straightners
		Num_Strt = Math.Ceiling((SLPPreCool + 4) / 24) + 1
		numStrt2 = Math.Ceiling((SLPPreCool + 4) / 30)

		'Calculate the Mixing / Diverting Box Weight
		Mix_Box_Wt_S = gaugeFactor / StackHght
		' Sums the top, the two sides, the straighteners and the diagonals, each scaled by
		' gaugeFactor squared. The /144 below gives the per-square-foot weight.
		Mix_Box_Wt = SLPPreCool * StackHght * Mix_Box_Wt_S * gaugeFactor ^ 2 + 2 * (SLPPreCool * (coilRows * 6 / 2 + 3)) * gaugeFactor ^ 2 + Num_Strt * (StackHght * Mix_Box_Wt_S * (coilRows * 6 / 2 + 2.5)) * gaugeFactor ^ 2 + numStrt2 * ((((SLPPreCool / numStrt2) ^ 2 + (StackHght * Mix_Box_Wt_S) ^ 2) ^ 0.5 * 2)) * gaugeFactor ^ 2

		'Calculate the Mixing / Diverting Weight per Sq Ft
		Mix_Box_Wt_sq_ft = (Mix_Box_Wt / 144)

		' Sheet metal 50 or 54 uses s_material_CU, and 59 or 67 uses s_material_CU plus
		' s_material_ST. Other indexes return 0.
		If sheetmetalIndex = 50 OrElse sheetmetalIndex = 54 Then
			CalcMixBoxAdder = s_material_CU * Mix_Box_Wt_sq_ft
		ElseIf sheetmetalIndex = 67 OrElse sheetmetalIndex = 59 Then
			CalcMixBoxAdder = (s_material_CU + s_material_ST) * Mix_Box_Wt_sq_ft
		End If

	End Function

	''' <summary>
	''' Calculates the cost of the HRM Header Adder
	''' </summary>
	''' <returns>Cost of HRM Header in Decimal</returns>
	''' <remarks></remarks>
	Private Function CalcHeaders() As Decimal

		Dim stackHeight As Single = 0
		Dim headerCost As Decimal

		If stackingSections = 1 Then
			stackHeight = SHPPreCool
		ElseIf stackingSections = 2 Then
			stackHeight = Math.Ceiling(SHPPreCool / 2)
		ElseIf stackingSections = 3 Then
			stackHeight = Math.Ceiling(SHPPreCool / 3)
		ElseIf stackingSections = 4 Then
			stackHeight = Math.Ceiling(SHPPreCool / 4)
		ElseIf stackingSections = 5 Then
			stackHeight = Math.Ceiling(SHPPreCool / 5)
		End If

		' Header cost grows with length and section area and takes a 1.318 surcharge from a
		' section height of 50.75 up. Length 60 and section height 40 give 151.27 + 246.3 + 316.8
		' = 714.37.
		If stackHeight < 50.75 Then
			headerCost = 151.27 + 4.105 * SLPPreCool + 0.132 * (stackHeight * SLPPreCool)
		Else
			headerCost = (151.27 + 4.105 * SLPPreCool + 0.132 * (stackHeight * SLPPreCool)) * 1.318
		End If

		' Style 44 doubles the cost per section, so the 714.37 example with 2 sections gives
		' 2857.48. Without boxAlvirio the result is 0.
		If modelStyleID = 44 And boxAlvirio Then
			CalcHeaders = headerCost * stackingSections * 2
		ElseIf modelStyleID = 28 And boxAlvirio Then
			CalcHeaders = headerCost * stackingSections
		Else
			CalcHeaders = 0
		End If

	End Function

	''' <summary>
	''' Calculates the Copper Adder
	''' </summary>
	''' <returns>Returns the copper </returns>
	Private Function CalcCopperAdder() As Decimal
		' Prices the fin weight as copper minus as aluminum, each at its own rate, then divides by
		' 0.5 and 0.525. CalcTotalAdders multiplies the result by sections and quantity.
		Return (CalcFinWeight("Copper") * 4.9143D - CalcFinWeight("Aluminum") * 1.5148D) / 0.5 / 0.525
	End Function

	Public Function CalculateALVIRIOCopperAdder() As Decimal
		' This and the other public wrappers return the adder only under "ACSelect" and 0
		' otherwise.
		If pricingCode = "ACSelect" Then
			Return CalcCopperAdder()
		Else
			Return 0
		End If
	End Function

	Private Function CalcALVIRIODamper() As Decimal
		Dim actuatorCost As Decimal
		Dim numActuators As Integer
		Dim areaRatio As Decimal
		Dim damperCost As Decimal
		Dim stackHeight As Single = 0
		numActuators = 0
		Dim laborCost As Decimal
		Dim frameCost As Decimal
		Dim numMotors As Integer = 0

		' Styles 44 and 28 use bands on length and on one fifth of the section height, plus one or
		' two actuators sized by that area. Values outside the bands leave the damper part at 0.
		If modelStyleID = 44 Or modelStyleID = 28 Then
			If stackingSections = 1 Then
				stackHeight = SHPPreCool
			ElseIf stackingSections = 2 Then
				stackHeight = Math.Ceiling(SHPPreCool / 2)
			ElseIf stackingSections = 3 Then
				stackHeight = Math.Ceiling(SHPPreCool / 3)
			ElseIf stackingSections = 4 Then
				stackHeight = Math.Ceiling(SHPPreCool / 4)
			ElseIf stackingSections = 5 Then
				stackHeight = Math.Ceiling(SHPPreCool / 5)
			End If

			If 6 <= SLPPreCool AndAlso SLPPreCool <= 48 Then
				If 6 <= stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 12 Then
					' Length 60 and section height 50 give 10, so 2.2376 × 60 + 324.51 ≈ 458.77.
					' The area 60 × 10 / 144 ≈ 4.17 is below 4.5, so the actuator is 126 + 22, for
					' a total ≈ 606.77.
					damperCost = 2.2686 * SLPPreCool + 132.23
				ElseIf 12 < stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 16 Then
					damperCost = 2.3307 * SLPPreCool + 164.34
				ElseIf 16 < stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 20 Then
					damperCost = 3.0971 * SLPPreCool + 197.15
				End If
			ElseIf 48 < SLPPreCool AndAlso SLPPreCool <= 96 Then
				If 6 <= stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 12 Then
					damperCost = 2.2376 * SLPPreCool + 324.51
				ElseIf 12 < stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 16 Then
					damperCost = 2.382 * SLPPreCool + 391.69
				ElseIf 16 < stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 20 Then
					damperCost = 3.043 * SLPPreCool + 481.17
				End If
			ElseIf 96 < SLPPreCool AndAlso SLPPreCool <= 144 Then
				If 6 <= stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 12 Then
					damperCost = 1.9036 * SLPPreCool + 537.41
				ElseIf 12 < stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 16 Then
					damperCost = 2.1027 * SLPPreCool + 632.06
				ElseIf 16 < stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 20 Then
					damperCost = 3.5185 * SLPPreCool + 664.22
				End If
			ElseIf 144 < SLPPreCool AndAlso SLPPreCool <= 155 Then
				If 6 <= stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 12 Then
					damperCost = 1019
				ElseIf 12 < stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 16 Then
					damperCost = 1164
				ElseIf 16 < stackHeight * 0.2 AndAlso stackHeight * 0.2 <= 20 Then
					damperCost = 1423
				End If
			End If

			If 6 <= SLPPreCool AndAlso SLPPreCool <= 96 Then
				numActuators = 1
				If SLPPreCool * stackHeight * 0.2 / 144 < 4.5 Then
					actuatorCost = 126
				Else
					actuatorCost = 189
				End If
				numMotors = 1
				actuatorCost = actuatorCost + 22
			ElseIf 96 < SLPPreCool AndAlso SLPPreCool <= 155 Then
				numActuators = 2
				If SLPPreCool * stackHeight * 0.2 / 144 < 4.5 Then
					actuatorCost = 252
				Else
					actuatorCost = 378
				End If
				numMotors = 2
				actuatorCost = actuatorCost + 44
			End If

			Return damperCost + actuatorCost
		Else
			' Other styles use a third of height × FLR. Height 48 and FLR 36 give 4, so one
			' section costs (284 + 79.6 + 136) / 0.5 / 0.525 ≈ 1903.24.
			areaRatio = SHPPreCool * FLR / 3 / 144
			damperCost = 16 * areaRatio + 220
			frameCost = 136 * stackingSections
			laborCost = 2.4 * areaRatio + 70
			Return (damperCost + laborCost + frameCost) / 0.5 / 0.525
		End If

	End Function

	Public Function CalculateALVIRIODamper() As Decimal
		If pricingCode = "ACSelect" Then
			Return CalcALVIRIODamper()
		Else
			Return 0
		End If
	End Function


	''' <summary>
	''' Calculates the foam adder.
	''' </summary>
	Private Function CalcFoamAdder() As Decimal

		Dim foamCost As Decimal
		Dim foamLabor As Decimal
		' The material cost grows with height × reheat and the labor with both, marked up by
		' /0.4/0.525. Height 48 and reheat 10 give ≈ 71.01 + 74 × 2.3 = 241.21, which is ≈ 1148.6.
		foamCost = SHPPreCool * dhpReheatHP * 7.2 * 0.0002156 * 95.3
		foamLabor = 74 * (1 + 0.05 * dhpReheatHP + (SHPPreCool / 60))

		CalcFoamAdder = (foamCost + foamLabor) / 0.4 / 0.525

	End Function

	Public Function CalculateALVIRIOFoamAdder() As Decimal
		If pricingCode = "ACSelect" Then
			Return CalcFoamAdder()
		Else
			Return 0
		End If
	End Function

	' Calculates the Stainless Steel finMatrl 
	Private Function CalcStainlessSteelAdder(ByVal listPrice As Decimal) As Decimal
		' Codes 16 and 18 add 7% (14% for style 23). Code 19 adds 20%, 40% for style 23 and 14%
		' for styles 25, 26, 68 and 69. Unlisted styles and other codes add 0.
		Select Case finMatrl
			Case 16, 18
				Select Case modelStyleID
					Case 21
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 22
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 23
						CalcStainlessSteelAdder = listPrice * 0.14D
					Case 24
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 25
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 26
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 27
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 28
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 43
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 44
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 29
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 68
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case 69
						CalcStainlessSteelAdder = listPrice * 0.07D
					Case Else
						CalcStainlessSteelAdder = 0
				End Select
			Case 19
				Select Case modelStyleID
					Case 21
						CalcStainlessSteelAdder = listPrice * 0.2D
					Case 22
						CalcStainlessSteelAdder = listPrice * 0.2D
					Case 23
						CalcStainlessSteelAdder = listPrice * 0.4D
					Case 24
						CalcStainlessSteelAdder = listPrice * 0.2D
					Case 25
						CalcStainlessSteelAdder = listPrice * 0.14D
					Case 26
						CalcStainlessSteelAdder = listPrice * 0.14D
					Case 27
						CalcStainlessSteelAdder = listPrice * 0.2D
					Case 28
						CalcStainlessSteelAdder = listPrice * 0.2D
					Case 43
						CalcStainlessSteelAdder = listPrice * 0.2D
					Case 44
						CalcStainlessSteelAdder = listPrice * 0.2D
					Case 29
						CalcStainlessSteelAdder = listPrice * 0.2D
					Case 68
						CalcStainlessSteelAdder = listPrice * 0.14D
					Case 69
						CalcStainlessSteelAdder = listPrice * 0.14D
					Case Else
						CalcStainlessSteelAdder = 0
				End Select
			Case Else
				CalcStainlessSteelAdder = 0
		End Select

	End Function

	Public Function ALVIRIOStainlessSteelAdder(ByVal listPrice As Decimal) As Decimal
		If pricingCode = "ACSelect" Then
			Return CalcStainlessSteelAdder(listPrice)
		Else
			Return 0
		End If
	End Function

	Public Function ValvesPriceALVIRIO() As Decimal
		If pricingCode = "ACSelect" Then
			Return CalcValvesPrice()
		Else
			Return 0
		End If
	End Function

	''' <summary>
	''' Calculates the Valves / Breaker Boxes Adder
	''' </summary>
	''' <returns>Price in Decimal</returns>
	Private Function CalcValvesPrice() As Decimal

		Select Case controllerID
			Case 10, 61
				' Controllers 10 and 61 charge per valve, per pair, and per group of six; a group
				' counts once the count reaches 1.2 past a multiple of six. 14 valves give 11200 +
				' 2100 + Int(3.13) × 1800 = 18700. Controllers 6, 7 and 8 charge per valve only.
				CalcValvesPrice = (noValves * 800) + Int(noValves / 2) * 300 + Int(noValves / 6 + 0.8) * 1800
			Case 5 ' Uses supply brought to job. Sales person to add on quotation. 
				CalcValvesPrice = 0
			Case 6 ' Varies with type and load
				CalcValvesPrice = noValves * 180
			Case 7 ' Varies with type and load
				CalcValvesPrice = noValves * 340
			Case 8 ' Varies with type and load
				CalcValvesPrice = noValves * 420
			Case 9 ' Uses supply brought to job. Sales person to add on quotation.
				CalcValvesPrice = 0
			Case 11
				CalcValvesPrice = 0
			Case Else
				CalcValvesPrice = 0
		End Select
	End Function


	''' <summary>
	''' Calculates the cost of the HRM Header Box Adder
	''' </summary>
	''' <param name="hrmResults">clsHRMResults of the HRM unit</param>
	''' <returns>Cost of the HRM Header Box</returns>
	Private Function CalcHDRBox(ByVal hrmResults As clsHRMResults) As Single

		Dim diagLength As Single
		Dim numDiagonals As Integer
		Dim topWeight As Single = 0
		Dim weightSqFt As Single
		Dim boxCost As Single
		Dim strtWeight As Single
		Dim numStrt As Integer
		Dim sideWeight As Single = 0

		strtWeight = 0
		numStrt = 0
		diagLength = 0
		numDiagonals = 0
		Dim boxWeight As Single = 0
		weightSqFt = 0

		' Uses FLR as the length and ALVIRIOAdder, the supply height, per section. The result is
		' scaled by gaugeFactor and priced at the s_material rates by sheet metal index, with 0
		' for other indexes.
		topWeight = FLR * (ALVIRIOAdder * stackingSections) * gaugeFactor
		sideWeight = FLR * (coilRows * 6 / 2 + 3)
		numStrt = Math.Ceiling((FLR + 4) / 24) + 1
		strtWeight = ALVIRIOAdder / stackingSections * gaugeFactor * (coilRows * 6 / 2 + 2.5)
		numDiagonals = Math.Ceiling((FLR + 4) / 30)
		diagLength = ((FLR / numDiagonals) ^ 2 + (ALVIRIOAdder / stackingSections * gaugeFactor) ^ 2) ^ 0.5 * 2

		boxWeight = topWeight + sideWeight * 2 + strtWeight * numStrt + numDiagonals * diagLength
		weightSqFt = boxWeight / 144

		If sheetmetalIndex = 50 OrElse sheetmetalIndex = 54 Then
			boxCost = s_material_CU * weightSqFt
		ElseIf sheetmetalIndex = 67 OrElse sheetmetalIndex = 59 Then
			boxCost = (s_material_CU + s_material_ST) * weightSqFt
		End If

		Return boxCost
	End Function

	''' <summary>
	''' Calculates the cost of the HRM Mixing Box
	''' </summary>
	''' <param name="hrmResults">clsHRMResults of the HRM unit</param>
	''' <returns>Cost of the HRM Mix Box</returns>
	Private Function CalcMixBox(ByVal hrmResults As clsHRMResults) As Single

		Dim diagLength As Single
		Dim numDiagonals As Integer
		Dim topWeight As Single = 0
		Dim weightSqFt As Single
		Dim boxCost As Single
		Dim strtWeight As Single
		Dim numStrt As Integer
		Dim sideWeight As Single = 0

		strtWeight = 0
		numStrt = 0
		diagLength = 0
		numDiagonals = 0
		Dim boxWeight As Single = 0
		weightSqFt = 0

		' Same weight and rate model as CalcHDRBox, but with OtherAdder, the exhaust height.
		topWeight = FLR * (OtherAdder * stackingSections) * gaugeFactor
		sideWeight = FLR * (coilRows * 6 / 2 + 3)
		numStrt = Math.Ceiling((FLR + 4) / 24) + 1
		strtWeight = OtherAdder / stackingSections * gaugeFactor * (coilRows * 6 / 2 + 2.5)
		numDiagonals = Math.Ceiling((FLR + 4) / 30)
		diagLength = ((FLR / numDiagonals) ^ 2 + (OtherAdder / stackingSections * gaugeFactor) ^ 2) ^ 0.5 * 2

		boxWeight = topWeight + sideWeight * 2 + strtWeight * numStrt + numDiagonals * diagLength
		weightSqFt = boxWeight / 144

		If sheetmetalIndex = 50 OrElse sheetmetalIndex = 54 Then
			boxCost = s_material_CU * weightSqFt
		ElseIf sheetmetalIndex = 67 OrElse sheetmetalIndex = 59 Then
			boxCost = (s_material_CU + s_material_ST) * weightSqFt
		End If

		Return boxCost
	End Function

End Class
