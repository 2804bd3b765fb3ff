''' <summary>
''' Every member is one shared field for the whole process, reachable unqualified anywhere in the
''' DORVETO namespace. Values persist until something assigns them, and fields start at 0 or
''' Nothing.
''' </summary>
Module Variables
    Public NewOrExisting As Integer
    Public WasLaunchedOK As Integer
    Public SavedBefore As Integer
    ''' <summary>
    ''' A single As clause covers both names, so both are String and both start as Nothing. Inside
    ''' this namespace the unqualified name Directory finds this field before any imported type with
    ''' the same name, so code that wants System.IO.Directory must qualify it.
    ''' </summary>
    Public FileName, Directory As String
    ''' <summary>
    ''' One As clause applies to every name in the list, so all seven here are Integer. The same
    ''' holds for every multi-name declaration below.
    ''' </summary>
    Public SaveStart, SaveCurvature, SaveSkew, SaveSpan, SaveSpacing, SaveDeck, SaveDefine As Integer
    Public SaveSupports, SaveSplices, SaveStiffeners, SaveExtStiffeners, SaveDiaphragms, SaveExtDiaphragms, SaveXframes, SaveKframes, SaveExtKframes, SaveLateralT, SaveStruts As Integer
    Public SaveTempSupports, SaveDappedEnds As Integer
    Public SaveDeckPlacement As Integer
    Public SaveAdditionalKeyPoints As Integer
    Public SaveMesh, SaveDefinition As Integer
    Public SaveAssignation As Integer
    Public SaveElevation, SaveErection As Integer
    Public SaveStuds As Integer
    Public SaveTangency As Integer
    Public SaveParameters As Integer
    Public SavePointLoads As Integer
    Public SaveCombinations As Integer
    Public SaveWindLoad As Integer
    Public SaveSprings, SaveSpringsCombinations As Integer
    Public SaveAdditionalSupports As Integer
    Public SaveActivation As Integer
    Public SaveLargeDisplacement As Integer
    Public SaveActivateXframes, SaveActivateKframes, SaveActivateExtKframes As Integer
    Public SaveModalDynamicAnalysis As Integer
    Public SaveUniformLoads As Integer
    Public SaveThermalLoads As Integer
    ''' <summary>
    ''' These strings start as Nothing, so calling an instance member such as Length or Trim on them
    ''' before assignment throws a NullReferenceException.
    ''' </summary>
    Public ProjectName, Designer As String
    ''' <summary>
    ''' The flags from here on are Integer, not Boolean, so they can hold any whole number. What a
    ''' given value means depends on the code that tests it.
    ''' </summary>
    Public IsSkewed As Integer
    Public IsTapered As Integer
    Public HasMultipleGirders As Integer
    Public HasSupports As Integer
    Public HasSplices As Integer
    Public HasStiffeners As Integer
    Public HasDiaphragms As Integer
    Public HasXframes As Integer
    Public HasKframes As Integer
    Public HasLateralT As Integer
    Public HasStruts As Integer
    Public HasExtStiffeners As Integer
    Public HasExtDiaphragms As Integer
    Public HasExtKframes As Integer
    Public HasTempSupports As Integer
    Public HasDappedEnds As Integer
    Public HasAdditionalKeyPoints As Integer
    Public IsErectionAnalysis As Integer
    Public IsPlacementAnalysis As Integer
    Public IsBucklingAnalysis As Integer
    Public HasPointLoads As Integer
    Public HasWindLoad As Integer
    Public HasSprings As Integer
    Public HasAdditionalSupports As Integer
    Public IsLargeDisplacementAnalysis As Integer
    Public IsModalDynamicAnalysis As Integer
    Public HasUniformLoads As Integer
    Public HasThermalLoads As Integer
    Public IsCurved As Integer
    ''' <summary>
    ''' Radius starts at 0.0. Any Double division by it before assignment gives Infinity or NaN, not
    ''' an exception.
    ''' </summary>
    Public Radius As Double
    ''' <summary>
    ''' When two strings are compared with = under the default Option Compare Binary, case matters,
    ''' so "Left" and "left" differ.
    ''' </summary>
    Public CurvatureOrientation As String
    Public Skew As Double
    ''' <summary>
    ''' Ngirders starts at 0, so a loop such as For i = 1 To Ngirders runs zero times until it is
    ''' set.
    ''' </summary>
    Public Ngirders As Integer
    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until a ReDim or an assignment gives it
    ''' storage. Indexing it or reading its Length before that throws a NullReferenceException.
    ''' </summary>
    Public Lengths() As Double
    Public Y_Tangent_Girder() As Double
    Public Spacing() As Double
    Public DeckElevation As Double
    Public DT As Double
    Public LeftOverhangWidth As Double
    Public RightOverhangWidth As Double
    ''' <summary>
    ''' The rank of an array is fixed by its declaration. ReDim Preserve on a two-dimensional array
    ''' can resize only the last dimension, and changing an earlier one fails at run time.
    ''' </summary>
    Public StudsSpacing(,) As Double
    Public NStudsPerRow(,) As Integer
    Public StudDiameter(,) As Double
    Public E As Double
    Public Nu As Double
    Public GammaS As Double
    Public fc As Double
    Public NuC As Double
    Public GammaC As Double
    Public GravityAdvanced As Integer
    Public GravityOrientation As Integer
    Public Nsupports() As Integer
    Public Supports(,) As Double
    Public SupportsType(,) As Integer
    Public NtempSupports() As Integer
    Public TempSupports(,) As Double
    Public TempSupportsShoreOrHold(,) As Integer
    Public TempSupportsMag(,) As Double
    Public NdappedEnds() As Integer
    ''' <summary>
    ''' This array has three dimensions, so every index expression must supply three subscripts.
    ''' ReDim Preserve can again change only the rightmost bound.
    ''' </summary>
    Public DappedEnds(,,) As Double
    Public NdappedEndsAll As Integer
    Public Nsplices() As Integer
    Public Splices(,) As Double
    Public NsplicesAll As Integer
    Public Ndiaphragms() As Integer
    Public Diaphragms(,) As Double
    Public Diaphragms_Thickness(,) As Double
    Public NdiaphragmsAll As Integer
    Public NExtdiaphragms() As Integer
    Public ExtDiaphragms(,) As Double
    Public ExtDiaphragmsGirder(,,) As Double
    Public ExtDiaphragms_Thickness(,) As Double
    Public NExtdiaphragmsAll As Integer
    Public Nstruts() As Integer
    Public Struts(,) As Double
    Public NstrutsAll As Integer
    Public StrutsA As Double
    Public RunPlacementAnalysis As Integer
    Public Npours As Integer
    Public Pour(,,) As Double
    Public TimeOfPour() As Double
    Public NadditionalKeyPoints() As Integer
    Public AdditionalKeyPoints(,) As Double
    Public NadditionalKeyPointsAll As Integer
    Public Ncross_frames() As Integer
    Public Cross_frames(,) As Double
    Public TopChordA As Double
    Public BottomChordA, DiagonalChordA, TopChordASup, BottomChordASup, DiagonalChordASup As Double
    Public LeanOn_Girder(,) As Double
    Public ActivateXFGirder(,) As Double
    Public Nxframes() As Integer
    Public Xframes(,) As Double
    Public XframesType(,) As Integer
    Public NxframesAll As Integer
    Public XTopChordA, XBottomChordA, XDiagonalChordA, XTopChordASup, XBottomChordASup, XDiagonalChordASup As Double
    Public Nkframes() As Integer
    Public Kframes(,) As Double
    Public KframesType(,) As Integer
    Public NkframesAll As Integer
    Public KTopChordA, KBottomChordA, KDiagonalChordA, KTopChordASup, KBottomChordASup, KDiagonalChordASup As Double
    Public NExtKframes() As Integer
    Public ExtKframes(,) As Double
    Public ExtKframesType(,) As Integer
    Public NExtKframesAll As Integer
    Public ExtKframesGirder(,,) As Double
    Public ExtKTopChordA, ExtKBottomChordA, ExtKDiagonalChordA, ExtKTopChordASup, ExtKBottomChordASup, ExtKDiagonalChordASup As Double
    Public Nlateral_trusses() As Integer
    Public Lateral_trusses(,) As Double
    Public Lateral_trusses_Orientation(,) As Integer
    Public LateralTrussA As Double
    Public Nstiffeners() As Integer
    Public Stiffeners(,) As Double
    Public StiffenersSide(,) As Double
    Public StiffenersThickness(,) As Double
    Public StiffenersWidth(,) As Double
    Public NExtStiffeners() As Integer
    Public ExtStiffeners(,) As Double
    Public ExtStiffenersSide(,) As Double
    Public ExtStiffenersThickness(,) As Double
    Public ExtStiffenersWidth(,) As Double
    Public NExtStiffenersAll As Integer
    Public Nxsections As Integer
    Public TFW() As Double
    Public TFT() As Double
    Public WD() As Double
    Public WT() As Double
    Public BFW() As Double
    Public BFT() As Double
    Public TW() As Double
    Public WidthRatio() As Double
    Public NpointLoads() As Integer
    Public PointLoads(,,) As Double
    Public NuniformLoadsAll As Integer
    Public NuniformLoads() As Integer
    Public UniformLoads(,,) As Double
    Public UniformLoads_XS(,) As Integer
    Public UniformLoads_Mag(,) As Double
    Public NThermalLoads As Integer
    Public AlphaTH As Double
    Public DeltaT() As Double
    Public Nsprings() As Integer
    Public Springs(,,) As Double
    Public NspringsAll As Integer
    Public NaddSupports() As Integer
    Public AddSupports(,,) As Double
    Public NAddSupportsAll As Integer
    Public NWindLoads As Integer
    Public WindPressure() As Double
    Public WindGirder() As Integer
    Public WindDirection() As Double
    Public Coefficients(,) As Double
    Public ActivateLoad(,) As Integer
    Public SpringsCoefficients(,) As Double
    Public ActivateSpring(,) As Integer
    Public Nanalyses As Integer
    Public NdroppedInMembers As Integer
    Public NanalysesOld As Integer
    Public ResetActivationXF As Integer
    Public ResetActivationKF As Integer
    Public Starts(,,) As Double
    Public Ends(,,) As Double
    Public Ncriticalpoints() As Integer
    ''' <summary>
    ''' After a ReDim, every element of a String array starts as Nothing, not as a character value.
    ''' </summary>
    Public Criticalpoints(,) As String
    Public Ncritical_all As Integer
    Public NstiffenersAll As Integer
    Public Stiffeners_Y() As Double
    Public Stiffeners_GL() As Integer
    Public Stiffeners_LR() As Integer
    Public STT() As Double
    Public Stiffeners_Width() As Double
    Public ExtStiffeners_Y() As Double
    Public ExtStiffeners_GL() As Integer
    Public ExtStiffeners_LR() As Integer
    Public ExtSTT() As Double
    Public ExtStiffeners_Width() As Double
    Public Diaphragms_Y() As Double
    Public Diaphragms_GL() As Integer
    Public DTT() As Double
    ''' <summary>
    ''' This array is two-dimensional, while Diaphragms_Y above is one-dimensional. Code that
    ''' indexes them must use the rank each one was declared with, and ReDim cannot change that
    ''' rank.
    ''' </summary>
    Public ExtDiaphragms_Y(,) As Double
    Public ExtDiaphragms_GL() As Integer
    Public ExtDTT() As Double
    Public NsupportsAll As Integer
    Public Supports_Y() As Double
    Public Supports_GL() As Integer
    Public Supports_Type() As Integer
    Public NtempSupportsAll As Integer
    Public TempSupports_Y() As Double
    Public TempSupports_GL() As Integer
    Public TempSupportsActive(,) As Integer
    Public TempSupports_ShoreOrHold() As Integer
    Public TempSupports_Mag() As Double
    Public Xframes_Y() As Double
    Public Xframes_GL() As Integer
    Public Xframes_LeanOn() As Integer
    Public Xframes_Type() As Integer
    Public ActivateXF() As Integer
    Public Kframes_Y() As Double
    Public Kframes_GL() As Integer
    Public Kframes_Type() As Integer
    Public ActivateKF() As Integer
    ''' <summary>
    ''' Unlike Kframes_Y, which is one-dimensional, this array takes two subscripts.
    ''' </summary>
    Public ExtKframes_Y(,) As Double
    Public ExtKframes_GL() As Integer
    Public ExtKframes_Type() As Integer
    Public ActivateExtKF() As Integer
    Public ActivateExtKFGirder(,) As Integer
    Public NlateralTrussesAll As Integer
    Public Lateral_T_Y(,) As Double
    Public Lateral_T_GL() As Integer
    Public Lateral_T_Orientation() As Integer
    Public Struts_Y() As Double
    Public Struts_GL() As Integer
    Public NpointloadsAll As Integer
    Public PointLoads_GL() As Integer
    Public PointLoads_Y() As Double
    Public PointLoads_XS() As Integer
    Public PointLoads_MAG() As Double
    ''' <summary>
    ''' This direction array is Double, while Springs_DIR and AddSupports_DIR below are Integer.
    ''' Values copied between them lose any fractional part.
    ''' </summary>
    Public PointLoads_DIR() As Double
    Public UniformLoads_GL() As Integer
    Public UniformLoads_Y(,) As Double
    Public UniformLoads_XS_G() As Integer
    Public UniformLoads_GL_G() As Integer
    Public UniformLoads_Mag_G() As Double
    Public Springs_GL() As Integer
    Public Springs_Y() As Double
    Public Springs_XS() As Integer
    Public Springs_MAG() As Double
    ''' <summary>
    ''' An Integer element accepts only whole numbers. A Double assigned by implicit conversion is
    ''' rounded, with halves going to the even neighbour, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public Springs_DIR() As Integer
    Public AddSupports_GL() As Integer
    Public AddSupports_Y() As Double
    Public AddSupports_XS() As Integer
    Public AddSupports_DIR() As Integer
    ''' <summary>
    ''' The same rounding applies here. An assigned value of 45.5 is stored as 46, and 44.5 is
    ''' stored as 44.
    ''' </summary>
    Public AddSupports_ANG() As Integer
    Public NxframesBay() As Integer
    Public XframesBay(,,) As Double
    Public LeanOn_Bay(,) As Integer
    Public ActivateXFBay(,) As Integer
    Public XframeAdvanced As Integer
    Public XframeThickness As Double
    Public XframeEccentricity As Double
    Public XframeThicknessSup As Double
    Public XframeEccentricitySup As Double
    Public KframeAdvanced As Integer
    Public KframeThickness As Double
    Public KframeEccentricity As Double
    Public KframeThicknessSup As Double
    Public KframeEccentricitySup As Double
    Public ActivateKFGirder(,) As Integer
    Public NlateralTrusses() As Integer
    Public LateralTrusses(,,) As Double
    Public LateralTrussesOrientation(,) As Integer
    Public Mesh(,) As Double
    Public NWebElts As Integer
    Public NBFElts As Integer
    Public NExtDElts As Integer
    Public Segment_Xsection(,) As Integer
    Public Elevation(,,) As Double
    Public Beta(,) As Double ' Bending moments distribution parameter
    Public LambdaMin() As Double
    Public LambdaMax() As Double
    Public RunLambda() As Integer
    Public AdvancedInterval As Integer
    Public M0 As Integer
    Public LambdaMinDyn() As Double
    Public LambdaMaxDyn() As Double
    Public RunLambdaDyn() As Integer
    Public AdvancedIntervalDyn As Integer
    Public M0Dyn As Integer
    Public ConsistentOrLumped As String
    Public LD() As Integer
    Public NloadIncrements As Integer
    Public NmaxIterations As Integer
    Public Tolerance As Double
    Public Track_GL As Integer
    Public Track_Y As Double
    Public Track_DOF As Integer
    Public Track_XS As Integer
    ''' <summary>
    ''' Unlike the unsized arrays above, the fixed-size arrays from here on exist as soon as the
    ''' module is initialised. The number in parentheses is the upper bound, not the length, so
    ''' ortho has four Single elements at indices 0 to 3, all starting at 0.
    ''' </summary>
    Public ortho(3) As Single
    ''' <summary>
    ''' camera and target each hold three elements, indices 0 to 2.
    ''' </summary>
    Public camera(2) As Single
    Public target(2) As Single
    ''' <summary>
    ''' result and r are Double, while the neighbouring view arrays are Single. Assigning a Double
    ''' to a Single element keeps only about seven significant digits.
    ''' </summary>
    Public result(2) As Double
    Public r(2) As Double
    Public OrthoXF(3) As Single
    ''' <summary>
    ''' FirstCorner and SecondCorner each have two Integer elements, at indices 0 and 1.
    ''' </summary>
    Public FirstCorner(1) As Integer
    Public SecondCorner(1) As Integer
    Public perspectiveView As Integer
    ''' <summary>
    ''' fieldOfView starts at 0 until it is assigned.
    ''' </summary>
    Public fieldOfView As Single
    Public frontView As Integer
    Public topView As Integer
    Public bottomView As Integer
    Public leftView As Integer
    Public rightView As Integer
    Public leftIsometricView As Integer
    Public rightIsometricView As Integer
    Public rotateLeft As Single
    Public rotateUp As Single
    Public translateLeft As Single
    Public translateUp As Single
    Public polygonOffset As Single
    Public viewGeom As Integer
    Public viewLinearElasticSln As Integer
    Public viewMode As Integer
    Public viewModeDyn As Integer
    Public viewVonMises As Integer
    Public viewXFForces As Integer
    Public viewReactions As Integer
    Public viewNLSln As Integer
    Public viewSyy As Integer
    Public viewSxy As Integer
    Public viewSyz As Integer
    ''' <summary>
    ''' Scale starts at 0.0, so any product taken with it before assignment is zero.
    ''' </summary>
    Public Scale As Double
    Public scaleModeShape As Double
    Public scaleDeflectedShape As Double
    Public scaleModeShapeDyn As Double
    ''' <summary>
    ''' The result arrays from here on are Single. Storing Double values in them keeps about seven
    ''' significant digits, so 123456.789 is stored as about 123456.8.
    ''' </summary>
    Public Xmax() As Single
    Public XmaxDyn() As Single
    Public uv1max() As Single  'Maximum displacements at girders' top flanges
    Public uv2max() As Single  'Maximum displacements at girders' bottom flanges
    Public uv3max() As Single
    Public uvmax() As Single
    Public uv1min() As Single
    Public uv2min() As Single
    Public uv3min() As Single
    Public lambda(,) As Single ' Eigenvalues
    Public lambdaDyn(,) As Single ' Eigenvalues - modal analysis
    Public vmBottomMin() As Single ' Minimum von Mises stress - bottom flanges
    Public vmBottomMax() As Single ' Maximum von Mises stress - bottom flanges
    Public vmTopMin() As Single ' Minimum von Mises stress - top flanges
    Public vmTopMax() As Single ' Maximum von Mises stress - top flanges
    Public vmEnvelopeMin() As Single ' Minimum von Mises stress - envelope values
    Public vmEnvelopeMax() As Single ' Maximum von Mises stress - envelope values
    Public syyBottomMin() As Single ' Minimum normal stress Syy - bottom flanges
    Public syyBottomMax() As Single ' Maximum normal stress Syy - bottom flanges
    Public syyTopMin() As Single ' Minimum normal stress Syy - top flanges
    Public syyTopMax() As Single ' Maximum normal stress Syy - top flanges
    Public syyEnvelopeMin() As Single ' Minimum normal stress Syy - envelope values
    Public syyEnvelopeMax() As Single ' Maximum normal stress Syy - envelope values
    Public sxyBottomMin() As Single ' Minimum shear stress Sxy - bottom flanges
    Public sxyBottomMax() As Single ' Maximum shear stress Sxy - bottom flanges
    Public sxyTopMin() As Single ' Minimum shear stress Sxy - top flanges
    Public sxyTopMax() As Single ' Maximum shear stress Sxy - top flanges
    Public sxyEnvelopeMin() As Single ' Minimum shear stress Sxy - envelope values
    Public sxyEnvelopeMax() As Single ' Maximum shear stress Sxy - envelope values
    Public syzBottomMin() As Single ' Minimum stress Syz - bottom flanges
    Public syzBottomMax() As Single ' Maximum stress Syz - bottom flanges
    Public syzTopMin() As Single ' Minimum stress Syz - top flanges
    Public syzTopMax() As Single ' Maximum stress Syz - top flanges
    Public syzEnvelopeMin() As Single ' Minimum stress Syz - envelope values
    Public syzEnvelopeMax() As Single ' Maximum stress Syz - envelope values
    Public viewX As Integer
    Public viewY As Integer
    Public viewZ As Integer
    Public viewNorm As Integer
    Public viewVMBotFace As Integer
    Public viewVMTopFace As Integer
    Public viewVMEnvelope As Integer
    Public viewSyyBotFace As Integer
    Public viewSyyTopFace As Integer
    Public viewSyyEnvelope As Integer
    Public viewSxyBotFace As Integer
    Public viewSxyTopFace As Integer
    Public viewSxyEnvelope As Integer
    Public viewSyzBotFace As Integer
    Public viewSyzTopFace As Integer
    Public viewSyzEnvelope As Integer
    ''' <summary>
    ''' All fields start at 0, so analysis holds neither listed code until something assigns it.
    ''' Code that tests only for 1 or 2 sees neither branch at first.
    ''' </summary>
    Public analysis As Integer ' 1 - Eigenvalues, 2 - NL Analysis
    ''' <summary>
    ''' The field itself starts at 0, not at the 1 marked as the default. The 1 must be assigned
    ''' before the ON case applies.
    ''' </summary>
    Public displayAxes As Integer ' 1 - ON (Default), 2 - OFF
    ''' <summary>
    ''' The same applies here: 0 is the starting value, and it matches neither listed code.
    ''' </summary>
    Public displaySupports As Integer ' 1 - ON (Default), 2 - OFF
    ''' <summary>
    ''' This also starts at 0, which is outside the listed 1 and 2 codes.
    ''' </summary>
    Public displayPointLoads As Integer ' 1 - ON (Default), 2 - OFF
    Public hp As Single 'length for the support symbols (triangle height)
    Public sp As Single
    Public hpl As Single 'length for the load symbols (arrow height)
    Public spl As Single
    Public lpl As Single
    Public springL As Single 'length for the spring symbols
    Public blackBackground As Integer
    Public viewLabels As Integer
    Public viewRainbow As Integer
    ''' <summary>
    ''' This array is Nothing until it is sized, like every unsized array in this module.
    ''' </summary>
    Public nEigenvalues() As Integer 'number of eigenvalues (girder critical stresses and slenderness)
    Public mode As Integer
    Public nEigenvaluesDyn() As Integer 'number of eigenvalues (girder critical stresses and slenderness)
    Public modeDyn As Integer
    ''' <summary>
    ''' startsAll is Single, while Starts above is Double. Copying from Starts into startsAll
    ''' narrows each value.
    ''' </summary>
    Public startsAll(,,) As Single ' Location of the beginning of each element, eg., startsal(iter,element,x-direction where 0 = x-axis)
    Public endsAll(,,) As Single
    ''' <summary>
    ''' XFForces takes two subscripts and stores Single values.
    ''' </summary>
    Public XFForces(,) As Single ' Normal forces diagram
    ''' <summary>
    ''' After a ReDim, each element is Nothing until a string is assigned to it.
    ''' </summary>
    Public XFType() As String
    Public Nbraces As Integer
    Public XFFontSize As Integer
    Public Nreactions As Integer
    ''' <summary>
    ''' Reactions takes two subscripts of Single values and is Nothing until sized.
    ''' </summary>
    Public Reactions(,) As Single
    Public RFontSize As Integer
    Public RFontSpace As Single
    ''' <summary>
    ''' MaxVtoDisplay starts at 0.0 until it is assigned.
    ''' </summary>
    Public MaxVtoDisplay As Single
    Public loadIncr As Integer
    ''' <summary>
    ''' nLoadIncr is an unsized Integer array, so it is Nothing until a ReDim gives it storage.
    ''' </summary>
    Public nLoadIncr() As Integer
    Public ActivePan As Integer
    Public Click As Integer
    Public ActiveZoom As Integer
    Public ZoomToBox As Integer
    Public SecondClick As Integer
    ''' <summary>
    ''' CountClick is an Integer. If it is ever incremented past 2,147,483,647, Visual Basic's
    ''' default overflow checking throws an OverflowException rather than wrapping around.
    ''' </summary>
    Public CountClick As Integer
    Public ReadyForSecondClick As Integer
    ''' <summary>
    ''' Like the other interaction fields above, ActiveRotation starts at 0, and any value stays
    ''' until code assigns a new one.
    ''' </summary>
    Public ActiveRotation As Integer
End Module
