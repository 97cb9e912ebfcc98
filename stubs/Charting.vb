' Stand-in for the chart control of System.Windows.Forms.DataVisualization, whose Mono build
' throws NotImplementedException from Chart.BeginInit. It keeps what the program sets and only
' paints each series' points as small markers: no axes, labels, legends or stacking. Only the
' members BalanceTable.Designer.vb and graphwrite use. Compiled in only where the build is not on
' Windows.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        StackedColumn = 11
    End Enum

    Public Enum ChartDashStyle
        Dot = 4
    End Enum

    Public Enum LabelAutoFitStyles
        DecreaseFont = 2
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private _dataSource As Object
        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Titles As New Collection(Of Title)

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                _dataSource = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Each series' rows of the bound table, x from XValueMember and y from YValueMembers, rows
        ' with an empty y skipped; x scaled to AxisX Minimum..Maximum, y to the data's range.
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim table As DataTable = TryCast(_dataSource, DataTable)
            If table Is Nothing OrElse ChartAreas.Count = 0 Then
                Return
            End If
            Dim axisX As Axis = ChartAreas(0).AxisX
            Dim points As New List(Of KeyValuePair(Of Series, PointF))
            For Each s As Series In Series
                If table.Columns.Contains(s.XValueMember) AndAlso table.Columns.Contains(s.YValueMembers) Then
                    For Each row As DataRow In table.Rows
                        If Not String.IsNullOrEmpty(row(s.YValueMembers).ToString) Then
                            points.Add(New KeyValuePair(Of Series, PointF)(s, New PointF(CSng(row(s.XValueMember)), CSng(row(s.YValueMembers)))))
                        End If
                    Next
                End If
            Next
            ' Minimum and Maximum start as NaN, and any comparison with NaN is false, so nothing
            ' is painted unless the program sets both. The library instead works out an unset axis
            ' range from the data.
            If points.Count = 0 OrElse Not axisX.Maximum > axisX.Minimum Then
                Return
            End If
            Dim ymin As Single = points.Min(Function(p) p.Value.Y)
            Dim ymax As Single = points.Max(Function(p) p.Value.Y)
            If ymax = ymin Then
                ymin -= 1
                ymax += 1
            End If
            For Each p As KeyValuePair(Of Series, PointF) In points
                Dim px As Single = 5 + CSng((p.Value.X - axisX.Minimum) / (axisX.Maximum - axisX.Minimum)) * (Width - 10)
                Dim py As Single = Height - 5 - (p.Value.Y - ymin) / (ymax - ymin) * (Height - 10)
                ' A series with no MarkerColor is painted in the control's ForeColor, whereas the
                ' library gives each series its own palette color.
                Using brush As New SolidBrush(If(p.Key.MarkerColor.IsEmpty, ForeColor, p.Key.MarkerColor))
                    e.Graphics.FillEllipse(brush, px - 3, py - 3, 6, 6)
                End Using
            Next
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Series
            Get
                For Each s As Series In Me
                    If s.Name = name Then
                        Return s
                    End If
                Next
                Throw New ArgumentException(name)
            End Get
        End Property
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property Position As New ElementPosition
    End Class

    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property LabelStyle As New LabelStyle
        Public Property IsLabelAutoFit As Boolean = True
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid
        Public Property LabelAutoFitStyle As LabelAutoFitStyles
        Public Property LabelAutoFitMaxFontSize As Integer
        Public Property LabelAutoFitMinFontSize As Integer
        Public Property Title As String = ""
        Public Property TitleFont As Font
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property LineDashStyle As ChartDashStyle
    End Class

    Public Class LabelStyle
        Public Property Interval As Double
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Legend
        Public Property Name As String
        Public ReadOnly Property Position As New ElementPosition

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class ElementPosition
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        ''' <summary>
        ''' Left unset, this is Point (the enum's zero value), whereas the library's Series defaults
        ''' to Column.
        ''' </summary>
        Public Property ChartType As SeriesChartType
        Public Property XValueMember As String = ""
        Public Property YValueMembers As String = ""
        Public Property MarkerColor As Color
        Public Property LegendText As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Title
        Public Property Text As String
        Public Property Font As Font

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class

End Namespace
