<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeaturesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeometryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurvatureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SkewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpacingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefinitionToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeyPointsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StiffenersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InteriorDiaphragmsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KframesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InteriorXframesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LateralTrussesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrutsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExternalStiffenersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExternalDiaphragmsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExternalKframesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemporarySupportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DappedEndsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpringsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeckPlacementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdditionalSupportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtraKeyPointsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SegmentsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefinitionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssignationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElevationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErectionSequenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemporarySupportsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KframesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InteriorXframesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExternalKframesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpringsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointLoadsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UniformLoadsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemperatureLoadsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CombinationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlacementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StudsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModalDynamicAnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeDisplacementAnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplacementsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StressesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MomentDiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LateralTrussAndStrutForcesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeDisplacementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.FeaturesToolStripMenuItem1, Me.GeometryToolStripMenuItem, Me.MaterialToolStripMenuItem, Me.KeyPointsToolStripMenuItem, Me.MeshToolStripMenuItem, Me.ProfilesToolStripMenuItem, Me.ActivationToolStripMenuItem, Me.LoadsToolStripMenuItem, Me.PlacementToolStripMenuItem, Me.AnalysisToolStripMenuItem, Me.ViewerToolStripMenuItem, Me.ChartsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(819, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.CloseToolStripMenuItem.Text = "Quit"
        '
        'FeaturesToolStripMenuItem1
        '
        Me.FeaturesToolStripMenuItem1.Name = "FeaturesToolStripMenuItem1"
        Me.FeaturesToolStripMenuItem1.Size = New System.Drawing.Size(63, 20)
        Me.FeaturesToolStripMenuItem1.Text = "Features"
        '
        'GeometryToolStripMenuItem
        '
        Me.GeometryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurvatureToolStripMenuItem, Me.SkewToolStripMenuItem, Me.SpacingToolStripMenuItem, Me.SpanToolStripMenuItem, Me.DeckToolStripMenuItem})
        Me.GeometryToolStripMenuItem.Name = "GeometryToolStripMenuItem"
        Me.GeometryToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.GeometryToolStripMenuItem.Text = "Geometry"
        '
        'CurvatureToolStripMenuItem
        '
        Me.CurvatureToolStripMenuItem.Name = "CurvatureToolStripMenuItem"
        Me.CurvatureToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.CurvatureToolStripMenuItem.Text = "Curvature"
        '
        'SkewToolStripMenuItem
        '
        Me.SkewToolStripMenuItem.Name = "SkewToolStripMenuItem"
        Me.SkewToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SkewToolStripMenuItem.Text = "Skew"
        '
        'SpacingToolStripMenuItem
        '
        Me.SpacingToolStripMenuItem.Name = "SpacingToolStripMenuItem"
        Me.SpacingToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpacingToolStripMenuItem.Text = "Spacing"
        '
        'SpanToolStripMenuItem
        '
        Me.SpanToolStripMenuItem.Name = "SpanToolStripMenuItem"
        Me.SpanToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpanToolStripMenuItem.Text = "Span"
        '
        'DeckToolStripMenuItem
        '
        Me.DeckToolStripMenuItem.Name = "DeckToolStripMenuItem"
        Me.DeckToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.DeckToolStripMenuItem.Text = "Deck"
        '
        'MaterialToolStripMenuItem
        '
        Me.MaterialToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefinitionToolStripMenuItem1})
        Me.MaterialToolStripMenuItem.Name = "MaterialToolStripMenuItem"
        Me.MaterialToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.MaterialToolStripMenuItem.Text = "Material"
        '
        'DefinitionToolStripMenuItem1
        '
        Me.DefinitionToolStripMenuItem1.Name = "DefinitionToolStripMenuItem1"
        Me.DefinitionToolStripMenuItem1.Size = New System.Drawing.Size(127, 22)
        Me.DefinitionToolStripMenuItem1.Text = "Properties"
        '
        'KeyPointsToolStripMenuItem
        '
        Me.KeyPointsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupportsToolStripMenuItem, Me.SplicesToolStripMenuItem, Me.StiffenersToolStripMenuItem, Me.InteriorDiaphragmsToolStripMenuItem, Me.KframesToolStripMenuItem, Me.InteriorXframesToolStripMenuItem, Me.LateralTrussesToolStripMenuItem, Me.StrutsToolStripMenuItem, Me.ExternalStiffenersToolStripMenuItem, Me.ExternalDiaphragmsToolStripMenuItem, Me.ExternalKframesToolStripMenuItem, Me.TemporarySupportsToolStripMenuItem, Me.DappedEndsToolStripMenuItem, Me.SpringsToolStripMenuItem, Me.DeckPlacementToolStripMenuItem, Me.AdditionalSupportsToolStripMenuItem, Me.ExtraKeyPointsToolStripMenuItem, Me.SegmentsToolStripMenuItem1})
        Me.KeyPointsToolStripMenuItem.Name = "KeyPointsToolStripMenuItem"
        Me.KeyPointsToolStripMenuItem.Size = New System.Drawing.Size(107, 20)
        Me.KeyPointsToolStripMenuItem.Text = "Reference points"
        '
        'SupportsToolStripMenuItem
        '
        Me.SupportsToolStripMenuItem.Name = "SupportsToolStripMenuItem"
        Me.SupportsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SupportsToolStripMenuItem.Text = "Supports (Bridge)"
        '
        'SplicesToolStripMenuItem
        '
        Me.SplicesToolStripMenuItem.Name = "SplicesToolStripMenuItem"
        Me.SplicesToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SplicesToolStripMenuItem.Text = "Splices"
        '
        'StiffenersToolStripMenuItem
        '
        Me.StiffenersToolStripMenuItem.Name = "StiffenersToolStripMenuItem"
        Me.StiffenersToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.StiffenersToolStripMenuItem.Text = "Interior web stiffeners"
        '
        'InteriorDiaphragmsToolStripMenuItem
        '
        Me.InteriorDiaphragmsToolStripMenuItem.Name = "InteriorDiaphragmsToolStripMenuItem"
        Me.InteriorDiaphragmsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.InteriorDiaphragmsToolStripMenuItem.Text = "Interior diaphragms"
        '
        'KframesToolStripMenuItem
        '
        Me.KframesToolStripMenuItem.Name = "KframesToolStripMenuItem"
        Me.KframesToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.KframesToolStripMenuItem.Text = "Interior K-frames"
        '
        'InteriorXframesToolStripMenuItem
        '
        Me.InteriorXframesToolStripMenuItem.Name = "InteriorXframesToolStripMenuItem"
        Me.InteriorXframesToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.InteriorXframesToolStripMenuItem.Text = "Interior X-frames"
        '
        'LateralTrussesToolStripMenuItem
        '
        Me.LateralTrussesToolStripMenuItem.Name = "LateralTrussesToolStripMenuItem"
        Me.LateralTrussesToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.LateralTrussesToolStripMenuItem.Text = "Lateral trusses"
        '
        'StrutsToolStripMenuItem
        '
        Me.StrutsToolStripMenuItem.Name = "StrutsToolStripMenuItem"
        Me.StrutsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.StrutsToolStripMenuItem.Text = "Struts"
        '
        'ExternalStiffenersToolStripMenuItem
        '
        Me.ExternalStiffenersToolStripMenuItem.Name = "ExternalStiffenersToolStripMenuItem"
        Me.ExternalStiffenersToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ExternalStiffenersToolStripMenuItem.Text = "External web stiffeners"
        '
        'ExternalDiaphragmsToolStripMenuItem
        '
        Me.ExternalDiaphragmsToolStripMenuItem.Name = "ExternalDiaphragmsToolStripMenuItem"
        Me.ExternalDiaphragmsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ExternalDiaphragmsToolStripMenuItem.Text = "External diaphragms"
        '
        'ExternalKframesToolStripMenuItem
        '
        Me.ExternalKframesToolStripMenuItem.Name = "ExternalKframesToolStripMenuItem"
        Me.ExternalKframesToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ExternalKframesToolStripMenuItem.Text = "External K-frames"
        '
        'TemporarySupportsToolStripMenuItem
        '
        Me.TemporarySupportsToolStripMenuItem.Name = "TemporarySupportsToolStripMenuItem"
        Me.TemporarySupportsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.TemporarySupportsToolStripMenuItem.Text = "Temporary supports"
        '
        'DappedEndsToolStripMenuItem
        '
        Me.DappedEndsToolStripMenuItem.Name = "DappedEndsToolStripMenuItem"
        Me.DappedEndsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.DappedEndsToolStripMenuItem.Text = "Dapped ends"
        '
        'SpringsToolStripMenuItem
        '
        Me.SpringsToolStripMenuItem.Name = "SpringsToolStripMenuItem"
        Me.SpringsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SpringsToolStripMenuItem.Text = "Springs"
        '
        'DeckPlacementToolStripMenuItem
        '
        Me.DeckPlacementToolStripMenuItem.Name = "DeckPlacementToolStripMenuItem"
        Me.DeckPlacementToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.DeckPlacementToolStripMenuItem.Text = "Deck placement"
        '
        'AdditionalSupportsToolStripMenuItem
        '
        Me.AdditionalSupportsToolStripMenuItem.Name = "AdditionalSupportsToolStripMenuItem"
        Me.AdditionalSupportsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.AdditionalSupportsToolStripMenuItem.Text = "Special DOF fixities"
        '
        'ExtraKeyPointsToolStripMenuItem
        '
        Me.ExtraKeyPointsToolStripMenuItem.Name = "ExtraKeyPointsToolStripMenuItem"
        Me.ExtraKeyPointsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ExtraKeyPointsToolStripMenuItem.Text = "Additional reference points"
        '
        'SegmentsToolStripMenuItem1
        '
        Me.SegmentsToolStripMenuItem1.Name = "SegmentsToolStripMenuItem1"
        Me.SegmentsToolStripMenuItem1.Size = New System.Drawing.Size(217, 22)
        Me.SegmentsToolStripMenuItem1.Text = "Create segments"
        '
        'MeshToolStripMenuItem
        '
        Me.MeshToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateToolStripMenuItem})
        Me.MeshToolStripMenuItem.Name = "MeshToolStripMenuItem"
        Me.MeshToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.MeshToolStripMenuItem.Text = "Mesh"
        '
        'CreateToolStripMenuItem
        '
        Me.CreateToolStripMenuItem.Name = "CreateToolStripMenuItem"
        Me.CreateToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CreateToolStripMenuItem.Text = "Create"
        '
        'ProfilesToolStripMenuItem
        '
        Me.ProfilesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefinitionToolStripMenuItem, Me.AssignationToolStripMenuItem, Me.ElevationToolStripMenuItem})
        Me.ProfilesToolStripMenuItem.Name = "ProfilesToolStripMenuItem"
        Me.ProfilesToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.ProfilesToolStripMenuItem.Text = "Profiles"
        '
        'DefinitionToolStripMenuItem
        '
        Me.DefinitionToolStripMenuItem.Name = "DefinitionToolStripMenuItem"
        Me.DefinitionToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DefinitionToolStripMenuItem.Text = "Define"
        '
        'AssignationToolStripMenuItem
        '
        Me.AssignationToolStripMenuItem.Name = "AssignationToolStripMenuItem"
        Me.AssignationToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AssignationToolStripMenuItem.Text = "Assign"
        '
        'ElevationToolStripMenuItem
        '
        Me.ElevationToolStripMenuItem.Name = "ElevationToolStripMenuItem"
        Me.ElevationToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ElevationToolStripMenuItem.Text = "Elevation"
        '
        'ActivationToolStripMenuItem
        '
        Me.ActivationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ErectionSequenceToolStripMenuItem, Me.TemporarySupportsToolStripMenuItem1, Me.KframesToolStripMenuItem1, Me.InteriorXframesToolStripMenuItem1, Me.ExternalKframesToolStripMenuItem1, Me.SpringsToolStripMenuItem1})
        Me.ActivationToolStripMenuItem.Name = "ActivationToolStripMenuItem"
        Me.ActivationToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.ActivationToolStripMenuItem.Text = "Activation"
        '
        'ErectionSequenceToolStripMenuItem
        '
        Me.ErectionSequenceToolStripMenuItem.Name = "ErectionSequenceToolStripMenuItem"
        Me.ErectionSequenceToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ErectionSequenceToolStripMenuItem.Text = "Erection sequence"
        '
        'TemporarySupportsToolStripMenuItem1
        '
        Me.TemporarySupportsToolStripMenuItem1.Name = "TemporarySupportsToolStripMenuItem1"
        Me.TemporarySupportsToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.TemporarySupportsToolStripMenuItem1.Text = "Temporary supports"
        '
        'KframesToolStripMenuItem1
        '
        Me.KframesToolStripMenuItem1.Name = "KframesToolStripMenuItem1"
        Me.KframesToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.KframesToolStripMenuItem1.Text = "Interior K-frames"
        '
        'InteriorXframesToolStripMenuItem1
        '
        Me.InteriorXframesToolStripMenuItem1.Name = "InteriorXframesToolStripMenuItem1"
        Me.InteriorXframesToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.InteriorXframesToolStripMenuItem1.Text = "Interior X-frames"
        '
        'ExternalKframesToolStripMenuItem1
        '
        Me.ExternalKframesToolStripMenuItem1.Name = "ExternalKframesToolStripMenuItem1"
        Me.ExternalKframesToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.ExternalKframesToolStripMenuItem1.Text = "External K-frames"
        '
        'SpringsToolStripMenuItem1
        '
        Me.SpringsToolStripMenuItem1.Name = "SpringsToolStripMenuItem1"
        Me.SpringsToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.SpringsToolStripMenuItem1.Text = "Springs"
        '
        'LoadsToolStripMenuItem
        '
        Me.LoadsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PointLoadsToolStripMenuItem, Me.WindLoadToolStripMenuItem, Me.UniformLoadsToolStripMenuItem, Me.TemperatureLoadsToolStripMenuItem, Me.CombinationsToolStripMenuItem})
        Me.LoadsToolStripMenuItem.Name = "LoadsToolStripMenuItem"
        Me.LoadsToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.LoadsToolStripMenuItem.Text = "Loads"
        '
        'PointLoadsToolStripMenuItem
        '
        Me.PointLoadsToolStripMenuItem.Name = "PointLoadsToolStripMenuItem"
        Me.PointLoadsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PointLoadsToolStripMenuItem.Text = "Point loads"
        '
        'WindLoadToolStripMenuItem
        '
        Me.WindLoadToolStripMenuItem.Name = "WindLoadToolStripMenuItem"
        Me.WindLoadToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.WindLoadToolStripMenuItem.Text = "Wind loads"
        '
        'UniformLoadsToolStripMenuItem
        '
        Me.UniformLoadsToolStripMenuItem.Name = "UniformLoadsToolStripMenuItem"
        Me.UniformLoadsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UniformLoadsToolStripMenuItem.Text = "Uniform loads"
        '
        'TemperatureLoadsToolStripMenuItem
        '
        Me.TemperatureLoadsToolStripMenuItem.Name = "TemperatureLoadsToolStripMenuItem"
        Me.TemperatureLoadsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TemperatureLoadsToolStripMenuItem.Text = "Thermal loads"
        '
        'CombinationsToolStripMenuItem
        '
        Me.CombinationsToolStripMenuItem.Name = "CombinationsToolStripMenuItem"
        Me.CombinationsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CombinationsToolStripMenuItem.Text = "Combinations"
        '
        'PlacementToolStripMenuItem
        '
        Me.PlacementToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StudsToolStripMenuItem})
        Me.PlacementToolStripMenuItem.Name = "PlacementToolStripMenuItem"
        Me.PlacementToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.PlacementToolStripMenuItem.Text = "Placement"
        '
        'StudsToolStripMenuItem
        '
        Me.StudsToolStripMenuItem.Name = "StudsToolStripMenuItem"
        Me.StudsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.StudsToolStripMenuItem.Text = "Studs"
        '
        'AnalysisToolStripMenuItem
        '
        Me.AnalysisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParametersToolStripMenuItem, Me.ModalDynamicAnalysisToolStripMenuItem, Me.LargeDisplacementAnalysisToolStripMenuItem, Me.RunToolStripMenuItem})
        Me.AnalysisToolStripMenuItem.Name = "AnalysisToolStripMenuItem"
        Me.AnalysisToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.AnalysisToolStripMenuItem.Text = "Analysis"
        '
        'ParametersToolStripMenuItem
        '
        Me.ParametersToolStripMenuItem.Name = "ParametersToolStripMenuItem"
        Me.ParametersToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ParametersToolStripMenuItem.Text = "Buckling analysis"
        '
        'ModalDynamicAnalysisToolStripMenuItem
        '
        Me.ModalDynamicAnalysisToolStripMenuItem.Name = "ModalDynamicAnalysisToolStripMenuItem"
        Me.ModalDynamicAnalysisToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ModalDynamicAnalysisToolStripMenuItem.Text = "Modal dynamic analysis"
        '
        'LargeDisplacementAnalysisToolStripMenuItem
        '
        Me.LargeDisplacementAnalysisToolStripMenuItem.Name = "LargeDisplacementAnalysisToolStripMenuItem"
        Me.LargeDisplacementAnalysisToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.LargeDisplacementAnalysisToolStripMenuItem.Text = "Large displacement analysis"
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.RunToolStripMenuItem.Text = "Run"
        '
        'ViewerToolStripMenuItem
        '
        Me.ViewerToolStripMenuItem.Name = "ViewerToolStripMenuItem"
        Me.ViewerToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ViewerToolStripMenuItem.Text = "Viewer"
        '
        'ChartsToolStripMenuItem
        '
        Me.ChartsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplacementsToolStripMenuItem, Me.StressesToolStripMenuItem, Me.MomentDiagramToolStripMenuItem, Me.LateralTrussAndStrutForcesToolStripMenuItem, Me.LargeDisplacementToolStripMenuItem})
        Me.ChartsToolStripMenuItem.Name = "ChartsToolStripMenuItem"
        Me.ChartsToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.ChartsToolStripMenuItem.Text = "Charts"
        '
        'DisplacementsToolStripMenuItem
        '
        Me.DisplacementsToolStripMenuItem.Name = "DisplacementsToolStripMenuItem"
        Me.DisplacementsToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.DisplacementsToolStripMenuItem.Text = "Displacements"
        '
        'StressesToolStripMenuItem
        '
        Me.StressesToolStripMenuItem.Name = "StressesToolStripMenuItem"
        Me.StressesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.StressesToolStripMenuItem.Text = "Stresses"
        '
        'MomentDiagramToolStripMenuItem
        '
        Me.MomentDiagramToolStripMenuItem.Name = "MomentDiagramToolStripMenuItem"
        Me.MomentDiagramToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.MomentDiagramToolStripMenuItem.Text = "Shear and moment"
        '
        'LateralTrussAndStrutForcesToolStripMenuItem
        '
        Me.LateralTrussAndStrutForcesToolStripMenuItem.Name = "LateralTrussAndStrutForcesToolStripMenuItem"
        Me.LateralTrussAndStrutForcesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.LateralTrussAndStrutForcesToolStripMenuItem.Text = "Brace forces"
        '
        'LargeDisplacementToolStripMenuItem
        '
        Me.LargeDisplacementToolStripMenuItem.Name = "LargeDisplacementToolStripMenuItem"
        Me.LargeDisplacementToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.LargeDisplacementToolStripMenuItem.Text = "Large displacement analysis"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(819, 477)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(835, 516)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UT Bridge V2.2"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents GeometryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CurvatureToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SkewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KeyPointsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SupportsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SplicesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProfilesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MeshToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DefinitionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CreateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnalysisToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ActivationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ErectionSequenceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ElevationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StiffenersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AssignationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RunToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpacingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SegmentsToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MaterialToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DefinitionToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ParametersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LateralTrussesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TemporarySupportsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TemporarySupportsToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DappedEndsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChartsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DisplacementsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StressesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MomentDiagramToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExtraKeyPointsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeckPlacementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeckToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PlacementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StudsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FeaturesToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents LoadsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PointLoadsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CombinationsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WindLoadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpringsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpringsToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents KframesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AdditionalSupportsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LargeDisplacementAnalysisToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LargeDisplacementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModalDynamicAnalysisToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KframesToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents InteriorDiaphragmsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StrutsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExternalStiffenersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExternalDiaphragmsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExternalKframesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExternalKframesToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents UniformLoadsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InteriorXframesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InteriorXframesToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents LateralTrussAndStrutForcesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TemperatureLoadsToolStripMenuItem As ToolStripMenuItem
End Class
