' Stand-in for the ChartFX chart control and its enums (outside code that can't be had here): keeps the series values it is given and draws them as lines with axes, grid, title and series legend.
Namespace ChartfxLib

	' Values as frmVoltageTest passes them in numbers for the names frmPhasingPID uses.
	Public Enum CfxAxisIndex
		AXIS_Y = 0
		AXIS_Y2 = 1
		AXIS_X = 2
	End Enum

	Public Enum CfxTitle
		CHART_TOPTIT = 2
	End Enum

	Public Enum CfxGallery
		LINES = 1
	End Enum

	Public Enum CfxPointType
		MK_NONE = 0
	End Enum

	Public Enum CfxBorderStyle
		BBS_FRAMETHIN3SUNKEN = 13
	End Enum

	Public Enum CfxAxesStyle
		CAS_FLATFRAME = 3
	End Enum

	Public Enum CfxCod
		COD_VALUES = 1
	End Enum

	Public Enum CfxDataMask
		CD_ALLDATA = -1
	End Enum

	''' <summary>One axis of the chart. Min and Max stay Nothing until set; the axis then scales to its data.</summary>
	Public Class Axis
		Public Property Grid As Boolean
		Public Property Min As Double?
		Public Property Max As Double?
		Public Property Visible As Boolean = True
		Public Property Title As String = ""
	End Class

End Namespace

Namespace SfxBar

	Public Enum BarWndDockedPos
		TGFP_TOP = 258
	End Enum

	Public Enum BarWndSizeable
		BAS_NONE = 0
	End Enum

	''' <summary>A box of the chart (series legend, legend, data editor, tool bar).</summary>
	Public Class BarWnd
		Public Property Visible As Boolean
		Public Property Moveable As Boolean = True
		Public Property Sizeable As BarWndSizeable
		Public Property Docked As BarWndDockedPos = BarWndDockedPos.TGFP_TOP
		Public Property ShowWhenInactive As Boolean
		Public Property AutoSize As Boolean
	End Class

End Namespace

Namespace AxChartfxLib

	''' <summary>
	''' A line chart. OpenDataEx opens nSeries series of nValues points (unset points are not drawn),
	''' ThisSerie picks the series that Value(i) fills, CloseData draws them. Series go on the Y axis
	''' unless MultiYAxis puts them on AXIS_Y2, which has its own scale on the right.
	''' </summary>
	Public Class AxChartFX
		Inherits UserControl
		Implements ISupportInitialize

		Private Shared ReadOnly SeriesColors() As Color = {Color.Blue, Color.Red, Color.Green, Color.Magenta, Color.DarkOrange, Color.Teal}

		Private Data()() As Double = {}
		Private ReadOnly Axes As New Dictionary(Of ChartfxLib.CfxAxisIndex, ChartfxLib.Axis)
		Private ReadOnly Titles As New Dictionary(Of ChartfxLib.CfxTitle, String)
		Private ReadOnly SeriesAxes As New Dictionary(Of Integer, ChartfxLib.CfxAxisIndex)

		''' <summary>Series legend texts by series number.</summary>
		Public ReadOnly SerLeg As New Dictionary(Of Integer, String)

		Public Property OcxState As System.Windows.Forms.AxHost.State
		''' <summary>
		''' DataSourceAdo is only stored, and no data is ever read from it, whereas ChartFX fills
		''' the chart from a bound ADO source.
		''' </summary>
		Public Property DataSourceAdo As Object
		''' <summary>
		''' Gallery, Chart3D and MarkerShape are only stored, and OnPaint always draws flat lines
		''' without markers. In ChartFX these pick the chart type, a 3D view and point markers.
		''' </summary>
		Public Property Gallery As ChartfxLib.CfxGallery = ChartfxLib.CfxGallery.LINES
		Public Property Chart3D As Boolean
		Public Property MarkerShape As ChartfxLib.CfxPointType
		Public Shadows Property BorderStyle As ChartfxLib.CfxBorderStyle
		Public Property AxesStyle As ChartfxLib.CfxAxesStyle
		Public Property Border As Boolean
		''' <summary>
		''' AllowDrag, AllowEdit, ContextMenus, ShowTips and AllowResize are only stored. The stub
		''' offers no dragging or editing of points, no context menu, no tips and no resizing,
		''' whereas ChartFX turns these on for the user.
		''' </summary>
		Public Property AllowDrag As Boolean
		Public Property AllowEdit As Boolean
		Public Property ContextMenus As Boolean
		Public Property ShowTips As Boolean
		Public Property AllowResize As Boolean
		Public Property RealTimeStyle As Integer
		Public Property MaxValues As Integer
		Public Property ThisSerie As Integer
		Public ReadOnly Property SerLegBoxObj As New SfxBar.BarWnd
		''' <summary>
		''' LegendBoxObj, DataEditorObj and ToolBarObj keep their settings but are never drawn, so
		''' setting ToolBar to True shows no tool bar here, unlike ChartFX.
		''' </summary>
		Public ReadOnly Property LegendBoxObj As New SfxBar.BarWnd
		Public ReadOnly Property DataEditorObj As New SfxBar.BarWnd
		Public ReadOnly Property ToolBarObj As New SfxBar.BarWnd

		Public Sub New()
			SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
			BackColor = Color.White
		End Sub

		Public Sub set_SerLeg(ByVal Index As Integer, ByVal Text As String)
			SerLeg(Index) = Text
		End Sub

		Public Property SerLegBox As Boolean
			Get
				Return SerLegBoxObj.Visible
			End Get
			Set(ByVal Value As Boolean)
				SerLegBoxObj.Visible = Value
				Invalidate()
			End Set
		End Property

		Public Property ToolBar As Boolean
			Get
				Return ToolBarObj.Visible
			End Get
			Set(ByVal Value As Boolean)
				ToolBarObj.Visible = Value
			End Set
		End Property

		Public Property RGBBk As Color
			Get
				Return BackColor
			End Get
			Set(ByVal Value As Color)
				BackColor = Value
			End Set
		End Property

		Public ReadOnly Property Axis(ByVal Index As ChartfxLib.CfxAxisIndex) As ChartfxLib.Axis
			Get
				If Not Axes.ContainsKey(Index) Then Axes(Index) = New ChartfxLib.Axis
				Return Axes(Index)
			End Get
		End Property

		Public Property Title(ByVal Index As ChartfxLib.CfxTitle) As String
			Get
				Dim Text As String = ""
				Titles.TryGetValue(Index, Text)
				Return Text
			End Get
			Set(ByVal Value As String)
				Titles(Index) = Value
				Invalidate()
			End Set
		End Property

		Public Property MultiYAxis(ByVal Series As Integer) As ChartfxLib.CfxAxisIndex
			Get
				Dim Index As ChartfxLib.CfxAxisIndex = ChartfxLib.CfxAxisIndex.AXIS_Y
				SeriesAxes.TryGetValue(Series, Index)
				Return Index
			End Get
			Set(ByVal Value As ChartfxLib.CfxAxisIndex)
				SeriesAxes(Series) = Value
			End Set
		End Property

		''' <summary>Point Index of series ThisSerie.</summary>
		Public Property Value(ByVal Index As Integer) As Double
			Get
				Return Data(ThisSerie)(Index)
			End Get
			Set(ByVal Value As Double)
				Data(ThisSerie)(Index) = Value
			End Set
		End Property

		''' <summary>Starts new data: nSeries series of nValues points, none set yet.</summary>
		Public Sub OpenDataEx(ByVal Type As ChartfxLib.CfxCod, ByVal nSeries As Integer, ByVal nValues As Integer)
			ReDim Data(nSeries - 1)
			For Series As Integer = 0 To nSeries - 1
				Data(Series) = New Double(nValues - 1) {}
				For Point As Integer = 0 To nValues - 1
					Data(Series)(Point) = Double.NaN
				Next
			Next
		End Sub

		Public Sub CloseData(ByVal Type As ChartfxLib.CfxCod)
			Invalidate()
		End Sub

		''' <summary>
		''' Mask is ignored, so every call drops all series and points, unlike ChartFX, which clears
		''' only the kinds of data the mask names.
		''' </summary>
		Public Sub ClearData(ByVal Mask As ChartfxLib.CfxDataMask)
			Data = New Double()() {}
			Invalidate()
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

		Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
			MyBase.OnPaint(e)
			Dim G As Graphics = e.Graphics
			Dim Row As Integer = 4
			Dim TopTitle As String = Title(ChartfxLib.CfxTitle.CHART_TOPTIT)
			If TopTitle <> "" Then
				Using TitleFont As New Font(Font, FontStyle.Bold)
					Dim TitleSize As SizeF = G.MeasureString(TopTitle, TitleFont)
					G.DrawString(TopTitle, TitleFont, Brushes.Black, (Width - TitleSize.Width) / 2, Row)
					Row += CInt(TitleSize.Height) + 4
				End Using
			End If
			Dim SeriesCount As Integer = Data.Length
			For Each Index As Integer In SerLeg.Keys
				SeriesCount = Math.Max(SeriesCount, Index + 1)
			Next
			If SerLegBox And SeriesCount > 0 Then
				Dim X As Single = 8
				For Series As Integer = 0 To SeriesCount - 1
					Dim Text As String = ""
					SerLeg.TryGetValue(Series, Text)
					Using LegendPen As New Pen(SeriesColors(Series Mod SeriesColors.Length), 2)
						G.DrawLine(LegendPen, X, Row + Font.Height \ 2, X + 20, Row + Font.Height \ 2)
					End Using
					G.DrawString(Text, Font, Brushes.Black, X + 24, Row)
					X += 24 + G.MeasureString(Text, Font).Width + 16
				Next
				Row += Font.Height + 4
			End If
			If Axis(ChartfxLib.CfxAxisIndex.AXIS_Y).Title <> "" Or Axis(ChartfxLib.CfxAxisIndex.AXIS_Y2).Title <> "" Then
				G.DrawString(Axis(ChartfxLib.CfxAxisIndex.AXIS_Y).Title, Font, Brushes.Black, 4, Row)
				Dim RightTitle As String = Axis(ChartfxLib.CfxAxisIndex.AXIS_Y2).Title
				G.DrawString(RightTitle, Font, Brushes.Black, Width - 4 - G.MeasureString(RightTitle, Font).Width, Row)
				Row += Font.Height + 2
			End If

			Dim UsesY2 As Boolean = False
			For Series As Integer = 0 To Data.Length - 1
				If MultiYAxis(Series) = ChartfxLib.CfxAxisIndex.AXIS_Y2 Then UsesY2 = True
			Next
			Dim ShowY2 As Boolean = UsesY2 And Axis(ChartfxLib.CfxAxisIndex.AXIS_Y2).Visible
			Dim Plot As New Rectangle(64, Row + Font.Height \ 2, Width - 64 - If(ShowY2, 64, 16), Height - Row - Font.Height \ 2 - Font.Height - 12)
			If Plot.Width < 10 Or Plot.Height < 10 Then Exit Sub

			Dim Points As Integer = 0
			For Each Series() As Double In Data
				Points = Math.Max(Points, Series.Length)
			Next
			Dim XMax As Integer = Math.Max(Points - 1, 1)
			Dim YMin, YMax, Y2Min, Y2Max As Double
			AxisRange(ChartfxLib.CfxAxisIndex.AXIS_Y, YMin, YMax)
			AxisRange(ChartfxLib.CfxAxisIndex.AXIS_Y2, Y2Min, Y2Max)

			Const Divisions As Integer = 5
			For Division As Integer = 0 To Divisions
				Dim Y As Single = Plot.Bottom - Plot.Height * Division / Divisions
				If Axis(ChartfxLib.CfxAxisIndex.AXIS_Y).Grid And Division > 0 Then G.DrawLine(Pens.LightGray, Plot.Left, Y, Plot.Right, Y)
				If Axis(ChartfxLib.CfxAxisIndex.AXIS_Y).Visible Then DrawLabel(G, (YMin + (YMax - YMin) * Division / Divisions).ToString("G4"), Plot.Left - 4, Y, True)
				If ShowY2 Then DrawLabel(G, (Y2Min + (Y2Max - Y2Min) * Division / Divisions).ToString("G4"), Plot.Right + 4, Y, False)
				Dim X As Single = Plot.Left + Plot.Width * Division / Divisions
				If Axis(ChartfxLib.CfxAxisIndex.AXIS_X).Grid And Division > 0 Then G.DrawLine(Pens.LightGray, X, Plot.Top, X, Plot.Bottom)
				If Axis(ChartfxLib.CfxAxisIndex.AXIS_X).Visible Then
					Dim Label As String = (XMax * Division / Divisions).ToString("G4")
					G.DrawString(Label, Font, Brushes.Black, X - G.MeasureString(Label, Font).Width / 2, Plot.Bottom + 2)
				End If
			Next
			G.DrawRectangle(Pens.Black, Plot)
			Dim XTitle As String = Axis(ChartfxLib.CfxAxisIndex.AXIS_X).Title
			G.DrawString(XTitle, Font, Brushes.Black, Plot.Left + (Plot.Width - G.MeasureString(XTitle, Font).Width) / 2, Plot.Bottom + Font.Height + 2)

			G.SetClip(Plot)
			For Series As Integer = 0 To Data.Length - 1
				Dim Low, High As Double
				If MultiYAxis(Series) = ChartfxLib.CfxAxisIndex.AXIS_Y2 Then
					Low = Y2Min : High = Y2Max
				Else
					Low = YMin : High = YMax
				End If
				Using SeriesPen As New Pen(SeriesColors(Series Mod SeriesColors.Length), 1.5F)
					For Point As Integer = 1 To Data(Series).Length - 1
						Dim V0 As Double = Data(Series)(Point - 1)
						Dim V1 As Double = Data(Series)(Point)
						If Not Double.IsNaN(V0) And Not Double.IsNaN(V1) Then
							G.DrawLine(SeriesPen, CSng(Plot.Left + Plot.Width * (Point - 1) / XMax), CSng(Plot.Bottom - Plot.Height * (V0 - Low) / (High - Low)),
								CSng(Plot.Left + Plot.Width * Point / XMax), CSng(Plot.Bottom - Plot.Height * (V1 - Low) / (High - Low)))
						End If
					Next
				End Using
			Next
			G.ResetClip()
		End Sub

		''' <summary>The range of an axis: its Min and Max where set, else those of the points of its series and a margin.</summary>
		Private Sub AxisRange(ByVal Index As ChartfxLib.CfxAxisIndex, ByRef Low As Double, ByRef High As Double)
			Low = Double.MaxValue
			High = Double.MinValue
			For Series As Integer = 0 To Data.Length - 1
				If MultiYAxis(Series) = Index Then
					For Each V As Double In Data(Series)
						If Not Double.IsNaN(V) Then
							Low = Math.Min(Low, V)
							High = Math.Max(High, V)
						End If
					Next
				End If
			Next
			If Low > High Then
				Low = 0
				High = 1
			End If
			Dim Margin As Double = (High - Low) * 0.05
			Low = If(Axis(Index).Min, Low - Margin)
			High = If(Axis(Index).Max, High + Margin)
			If High <= Low Then High = Low + 1
		End Sub

		Private Sub DrawLabel(ByVal G As Graphics, ByVal Text As String, ByVal X As Single, ByVal Y As Single, ByVal RightAligned As Boolean)
			Dim Size As SizeF = G.MeasureString(Text, Font)
			G.DrawString(Text, Font, Brushes.Black, If(RightAligned, X - Size.Width, X), Y - Size.Height / 2)
		End Sub

	End Class

End Namespace
