' Stand-in for the chart control System.Windows.Forms.DataVisualization.Charting.Chart (Mono's
' version of that library is unfinished: adding a series or chart area, DataBind and SaveImage throw).
' Only what NorlaLor uses: a chart whose series read their points from the chart's DataSource
' (DataTable, DataView or BindingSource) by XValueMember and YValueMembers, drawn plainly as lines,
' columns, areas or pie slices in OnPaint, and SaveImage, which writes that drawing as an image.
' A new chart holds one area "ChartArea1" and one series "Series1", as the designer gives a chart.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Data
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        Line = 3
        Column = 10
        StackedColumn = 11
        Area = 13
        StackedArea = 14
        Pie = 17
    End Enum

    Public Enum MarkerStyle
        None = 0
        Square = 1
        Circle = 2
        Diamond = 3
        Triangle = 4
        Cross = 5
        Star4 = 6
        Star5 = 7
        Star6 = 8
        Star10 = 9
    End Enum

    Public Enum AxisType
        Primary = 0
        Secondary = 1
    End Enum

    Public Enum AxisEnabled
        Auto = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum ChartImageFormat
        Jpeg = 0
        Png = 1
        Bmp = 2
        Tiff = 3
        Gif = 4
        Emf = 5
    End Enum

    ''' <summary>Items of a chart's collections, found by name or by index; Add(name) returns the new item.</summary>
    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Inherits Collections.ObjectModel.Collection(Of T)

        Public Overloads Function Add(name As String) As T
            Dim item As New T With {.Name = name}
            Add(item)
            Return item
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Dim found = Me.FirstOrDefault(Function(i) i.Name = name)
                If found Is Nothing Then Throw New ArgumentException("No element named " & name)
                Return found
            End Get
        End Property
    End Class

    Public MustInherit Class ChartNamedElement
        Public Property Name As String
    End Class

    Public Class Axis
        Public Property Interval As Double
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
    End Class

    Public Class DataPoint
        Public Property XValue As Object
        Public Property YValues As Double()
        Public Sub New(x As Object, y As Double())
            XValue = x
            YValues = y
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collections.ObjectModel.Collection(Of DataPoint)
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Color As Color = Color.Empty
        Public Property XValueMember As String = ""
        Public Property YValueMembers As String = ""
        Public Property YAxisType As AxisType = AxisType.Primary
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property IsValueShownAsLabel As Boolean
        Public Property ToolTip As String = ""
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Chart
        Inherits Control

        Public ReadOnly Property Series As New ChartNamedElementCollection(Of Series)
        Public ReadOnly Property ChartAreas As New ChartNamedElementCollection(Of ChartArea)

        ''' <summary>The picture SaveImage wrote last. The code copies it to the clipboard, from which Mono's
        ''' Clipboard.GetImage hands nothing back, so the Excel stand-in's PasteSpecial takes it from here.</summary>
        Friend Shared Property Imagen As Bitmap

        Private _origen As Object
        ''' <summary>Setting it redraws the chart once the code has set its series, as the chart does.</summary>
        Public Property DataSource As Object
            Get
                Return _origen
            End Get
            Set(value As Object)
                _origen = value
                Invalidate()
            End Set
        End Property

        Private Shared ReadOnly Colores As Color() = {Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.Firebrick, Color.MediumPurple, Color.Goldenrod}

        ''' <summary>
        ''' Unlike the library Chart, whose parameterless constructor leaves ChartAreas and Series
        ''' empty, this one adds "ChartArea1" and "Series1" itself.
        ''' </summary>
        Public Sub New()
            ChartAreas.Add("ChartArea1")
            Series.Add("Series1")
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        ''' <summary>Fills each series' points from DataSource, as the chart does before it draws.</summary>
        Public Sub DataBind()
            Dim vista = Filas()
            If vista Is Nothing Then Return
            For Each s In Series
                If s.XValueMember = "" AndAlso s.YValueMembers = "" Then Continue For
                s.Points.Clear()
                Dim ys = s.YValueMembers.Split(","c).Select(Function(m) m.Trim()).Where(Function(m) m <> "").ToArray()
                For Each fila As DataRowView In vista
                    Dim x = If(s.XValueMember <> "", fila(s.XValueMember), s.Points.Count + 1)
                    s.Points.Add(New DataPoint(x, ys.Select(Function(m) Numero(fila(m))).ToArray()))
                Next
            Next
        End Sub

        Private Function Filas() As DataView
            Dim origen = DataSource
            If TypeOf origen Is BindingSource Then origen = CType(origen, BindingSource).List
            If TypeOf origen Is DataTable Then Return CType(origen, DataTable).DefaultView
            If TypeOf origen Is DataSet AndAlso CType(origen, DataSet).Tables.Count > 0 Then Return CType(origen, DataSet).Tables(0).DefaultView
            Return TryCast(origen, DataView)
        End Function

        Private Shared Function Numero(v As Object) As Double
            Dim d As Double
            If v Is Nothing OrElse IsDBNull(v) OrElse Not Double.TryParse(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then Return 0
            Return d
        End Function

        Public Sub SaveImage(imageStream As Stream, format As ChartImageFormat)
            ' Emf is written as PNG here, while the library Chart writes an EMF metafile for that
            ' format.
            Dim formatos = {Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Png, Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Tiff, Imaging.ImageFormat.Gif, Imaging.ImageFormat.Png}
            Dim bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
            Using g = Graphics.FromImage(bmp)
                Dibujar(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            bmp.Save(imageStream, formatos(format))
            Imagen = bmp
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dibujar(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>
        ''' Drawing uses only ChartType, Color, YAxisType and the points. MarkerStyle,
        ''' IsValueShownAsLabel, ToolTip, the axis Interval and Enabled, AxisY2 and Enable3D are
        ''' stored but have no effect, unlike the library Chart, which honours them.
        ''' </summary>
        Private Sub Dibujar(g As Graphics, r As Rectangle)
            DataBind()
            g.Clear(BackColor)
            Dim visibles = Series.Where(Function(s) s.Points.Count > 0).ToList()
            If visibles.Count = 0 OrElse r.Width < 20 OrElse r.Height < 20 Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim area = Rectangle.Inflate(r, -10, -10)
            ' When any series is a pie, only the first pie series is drawn and every other series
            ' is skipped, whereas the library Chart draws each series in its own chart area.
            Dim tarta = visibles.FirstOrDefault(Function(s) s.ChartType = SeriesChartType.Pie)
            If tarta IsNot Nothing Then
                Dim lado = Math.Min(area.Width, area.Height)
                Dim circulo As New Rectangle(area.X, area.Y, lado, lado)
                Dim total = tarta.Points.Sum(Function(p) Math.Abs(p.YValues(0)))
                Dim inicio = 0.0F
                For i = 0 To tarta.Points.Count - 1
                    If total = 0 Then Exit For
                    Dim barrido = CSng(360 * Math.Abs(tarta.Points(i).YValues(0)) / total)
                    Using b As New SolidBrush(Colores(i Mod Colores.Length))
                        g.FillPie(b, circulo, inicio, barrido)
                    End Using
                    inicio += barrido
                Next
                Return
            End If
            ' One slot per X value of the first series; stacked series pile up, each axis scales its own series.
            Dim n = visibles.Max(Function(s) s.Points.Count)
            Dim apilado(n - 1) As Double
            Dim alturas As New Dictionary(Of Series, Double())
            For Each s In visibles
                Dim base(n - 1) As Double
                For i = 0 To s.Points.Count - 1
                    Dim y = If(s.Points(i).YValues.Length > 0, s.Points(i).YValues(0), 0)
                    If s.ChartType = SeriesChartType.StackedColumn OrElse s.ChartType = SeriesChartType.StackedArea Then
                        apilado(i) += y
                        base(i) = apilado(i)
                    Else
                        base(i) = y
                    End If
                Next
                alturas(s) = base
            Next
            Dim maximo = Function(eje As AxisType) Math.Max(1, visibles.Where(Function(s) s.YAxisType = eje).SelectMany(Function(s) alturas(s)).DefaultIfEmpty(0).Max())
            Dim ancho = area.Width / n
            g.DrawLine(Pens.Gray, area.Left, area.Bottom, area.Right, area.Bottom)
            ' Stacked series are drawn from the top of the pile down, so each shows above the one under it.
            Dim orden = visibles.Where(Function(s) s.ChartType = SeriesChartType.StackedColumn OrElse s.ChartType = SeriesChartType.StackedArea).Reverse().
                Concat(visibles.Where(Function(s) s.ChartType <> SeriesChartType.StackedColumn AndAlso s.ChartType <> SeriesChartType.StackedArea))
            For Each s In orden
                Dim color = If(s.Color.IsEmpty, Colores(Series.IndexOf(s) Mod Colores.Length), s.Color)
                Dim escala = area.Height / maximo(s.YAxisType)
                ' Negative values are clipped to the baseline, while the library Chart draws them
                ' below zero.
                Dim puntos = alturas(s).Select(Function(y, i) New PointF(CSng(area.Left + ancho * (i + 0.5)), CSng(area.Bottom - Math.Max(0, y) * escala))).ToArray()
                Select Case s.ChartType
                    Case SeriesChartType.Line, SeriesChartType.Point
                        Using p As New Pen(color, 2)
                            If puntos.Length > 1 Then g.DrawLines(p, puntos)
                        End Using
                        Using b As New SolidBrush(color)
                            For Each pt In puntos
                                g.FillEllipse(b, pt.X - 3, pt.Y - 3, 6, 6)
                            Next
                        End Using
                    Case SeriesChartType.Area, SeriesChartType.StackedArea
                        Dim poligono = {New PointF(puntos.First().X, area.Bottom)}.Concat(puntos).Concat({New PointF(puntos.Last().X, area.Bottom)}).ToArray()
                        Using b As New SolidBrush(color)
                            g.FillPolygon(b, poligono)
                        End Using
                    Case Else
                        Using b As New SolidBrush(color)
                            For Each pt In puntos
                                g.FillRectangle(b, CSng(pt.X - ancho * 0.35), pt.Y, CSng(ancho * 0.7), area.Bottom - pt.Y)
                            Next
                        End Using
                End Select
            Next
        End Sub

    End Class

End Namespace
