Option Explicit On
Imports System.Globalization

''' <summary>
''' The window's start and its plot area: the axis on GroupBox_Plot with pan (scroll bars) and
''' zoom, the dispatch of the plot check boxes to their drawers, the plot colours and the
''' capture of the plot. The drawing is kept in a bitmap shown as the group box's background, so
''' it stays when the window repaints.
''' </summary>
Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    ''' <summary>The plot as drawn; GroupBox_Plot shows it.</summary>
    Private PlotImage As Bitmap

    Private Sub RelayCharacteristic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        digitSeparator = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        vScrollBar1 = New VScrollBar
        hScrollBar1 = New HScrollBar
        MyImpedanceDialog = New ColorDialog
        MyCharacteristicDialog = New ColorDialog
        ZoomFactor = 1
        XPanValue = 70
        RPanValue = 35
        Dim Answer As Object = InitiateObjects()
        If Answer <> "OK" Then
            MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
            Exit Sub
        End If
        ' The plotted loops start at the first loop (L1N), the one the fault loop list shows.
        PlotLoop = ComboBox_FaultLoop.SelectedIndex + 1
        PlotLoop_deb = "1"
        Answer = CreateAxis(Nothing, True)
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

#Region " Plot "
    ''' <summary>
    ''' Draws the axis and then what the plot check boxes ask for: the calculated characteristic,
    ''' the static zones, the fault impedances with the line, and the samples (PlotPolarCoordinates
    ''' checks its own boxes). With Superimpose checked the earlier drawing stays. Mode is "" or
    ''' "Selected" (only the selected samples). Returns "OK" or the first drawer's error text.
    ''' </summary>
    Public Function Plot(ByVal Mode As String) As Object
        Dim Axis As Graphics = Nothing
        Dim Res As Object = "OK"
        Try
            Res = CreateAxis(Axis, Not CheckBox_Superimpose.Checked)
            If Res <> "OK" Then Return Res
            If CheckBox_PlotCalculatedCharacteristic.Checked Then
                Res = PlotCalculatedCharacteristic(Axis)
                If Res <> "OK" Then Return Res
            End If
            If CheckBox_PlotStaticCharacteristic.Checked Then
                Res = PlotStaticCharacteristic(Axis)
                If Res <> "OK" Then Return Res
            End If
            If CheckBox_PlotFaultImpedance.Checked Then
                Res = PlotImpedanceCurves(Axis)
                If Res <> "OK" Then Return Res
                Res = PlotLineImpedance(Axis)
                If Res <> "OK" Then Return Res
            End If
            Res = PlotPolarCoordinates(Mode, Axis)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".Plot: " & ex.Message, True)
            Res = ex.Message
        Finally
            If Axis IsNot Nothing Then Axis.Dispose()
            GroupBox_Plot.Invalidate()
        End Try
        Return Res
    End Function

    ''' <summary>
    ''' Gives Axis, a Graphics on the plot whose origin is the R/X origin: pan puts it at
    ''' (100 - horizontal bar) % of the width and (100 - vertical bar) % of the height, zoom is
    ''' the page scale. Clear wipes the plot and draws the axes with their scale marks.
    ''' </summary>
    Public Function CreateAxis(ByRef Axis As Graphics, ByVal Clear As Boolean) As Object
        Dim Res As Object = "OK"
        Try
            Dim W As Integer = GroupBox_Plot.Width
            Dim H As Integer = GroupBox_Plot.Height
            If PlotImage Is Nothing OrElse PlotImage.Width <> W OrElse PlotImage.Height <> H Then
                PlotImage = New Bitmap(W, H)
                Clear = True
            End If
            GroupBox_Plot.BackgroundImage = PlotImage
            If ZoomFactor < 1 Then ZoomFactor = 1

            Axis = Graphics.FromImage(PlotImage)
            Axis.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Axis.PageUnit = GraphicsUnit.Pixel
            Axis.PageScale = ZoomFactor
            If Not PageScaleDraws() Then Axis.ScaleTransform(ZoomFactor, ZoomFactor)
            R0 = CSng(W * (100 - XPanValue) / 100 / ZoomFactor)
            X0 = CSng(H * (100 - RPanValue) / 100 / ZoomFactor)
            Axis.TranslateTransform(R0, X0)

            If Clear Then
                Axis.Clear(Color.White)
                Dim Left As Single = -R0, Right As Single = W / ZoomFactor - R0
                Dim Top As Single = -X0, Bottom As Single = H / ZoomFactor - X0
                Dim AxisPen As New Pen(Color.Black, 1 / ZoomFactor)
                Dim GridPen As New Pen(Color.Gainsboro, 1 / ZoomFactor)
                Dim Brush As New SolidBrush(Color.Black)
                Dim AxisFont As New Font("Arial", 7 / ZoomFactor)
                Dim ScaleR As Single, ScaleX As Single
                Res = GetScaleFactor(ScaleR, ScaleX)
                If Res <> "OK" Then Return Res
                ' A mark every tenth of the scale: the scale value lies half a width from the origin.
                Dim StepR As Single = CSng(W / 20), StepX As Single = CSng(W / 20) * ScaleX / ScaleR
                Dim k As Integer
                For k = CInt(Math.Ceiling(Left / StepR)) To CInt(Math.Floor(Right / StepR))
                    If k <> 0 Then
                        Axis.DrawLine(GridPen, k * StepR, Top, k * StepR, Bottom)
                        If k Mod 2 = 0 Then Axis.DrawString(Format(k * StepR / ScaleR, "0.##"), AxisFont, Brush, k * StepR, 2 / ZoomFactor)
                    End If
                Next
                For k = CInt(Math.Ceiling(Top / StepX)) To CInt(Math.Floor(Bottom / StepX))
                    If k <> 0 Then
                        Axis.DrawLine(GridPen, Left, k * StepX, Right, k * StepX)
                        If k Mod 2 = 0 Then Axis.DrawString(Format(-k * StepX / ScaleX, "0.##"), AxisFont, Brush, 2 / ZoomFactor, k * StepX)
                    End If
                Next
                Axis.DrawLine(AxisPen, Left, 0, Right, 0)
                Axis.DrawLine(AxisPen, 0, Top, 0, Bottom)
                Axis.DrawString("R", AxisFont, Brush, Right - 30 / ZoomFactor, -14 / ZoomFactor)
                Axis.DrawString("jX", AxisFont, Brush, -16 / ZoomFactor, Top + 14 / ZoomFactor)
                AxisPen.Dispose() : GridPen.Dispose() : Brush.Dispose() : AxisFont.Dispose()
            End If
            GroupBox_Plot.Invalidate()
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CreateAxis: " & ex.Message, True)
            Res = ex.Message
        End Try
        Return Res
    End Function

    ''' <summary>
    ''' Whether a bitmap's Graphics scales drawing by its PageScale; Mono's GDI+ leaves it out, so
    ''' the zoom goes into the world transform there. The drawers keep reading PageScale.
    ''' </summary>
    Private Shared Function PageScaleDraws() As Boolean
        Static Result As Integer = -1
        If Result < 0 Then
            Using Probe As New Bitmap(4, 4), g As Graphics = Graphics.FromImage(Probe)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                g.PageScale = 2
                g.FillRectangle(Brushes.Black, 0, 0, 1, 1)
                g.Flush()
                Result = IIf(Probe.GetPixel(1, 1).R = 0, 1, 0)
            End Using
        End If
        Return Result = 1
    End Function

    ''' <summary>Zoom 1 and the start position of both scroll bars, without drawing.</summary>
    Public Function SetDefaultScale() As Object
        Try
            ZoomFactor = 1
            First = True
            hScrollBar1.Value = 70
            vScrollBar1.Value = 35
            First = False
            XPanValue = 70
            RPanValue = 35
        Catch ex As Exception
            First = False
            WriteToLogFile(ErrorLogFile, Me.Name & ".SetDefaultScale: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    Private Sub AddMyScrollEventHandlers()
        AddHandler hScrollBar1.ValueChanged, AddressOf ScrollBar_ValueChanged
        AddHandler vScrollBar1.ValueChanged, AddressOf ScrollBar_ValueChanged
    End Sub

    ''' <summary>Pans: the bars' values move the origin, then the plot is drawn again.</summary>
    Private Sub ScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        XPanValue = hScrollBar1.Value
        RPanValue = vScrollBar1.Value
        If First Then Exit Sub
        Dim Answer As Object = Plot("")
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub

    Private Sub Button_Home_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Home.Click
        Dim Answer As Object = SetDefaultScale()
        If Answer = "OK" Then Answer = Plot("")
        If Answer <> "OK" Then MsgBox(Answer, MsgBoxStyle.Exclamation, "DAP 640")
    End Sub
#End Region

#Region " Colours and capture "
    Private Function SetImpedanceColor() As Object
        Try
            If MyImpedanceDialog.ShowDialog() = DialogResult.OK Then Return Plot("")
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SetImpedanceColor: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    Private Function SetCharacteristicColor() As Object
        Try
            If MyCharacteristicDialog.ShowDialog() = DialogResult.OK Then Return Plot("")
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".SetCharacteristicColor: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    ''' <summary>Puts a copy of the plot on the clipboard.</summary>
    Private Function CapturePlottingImage() As Object
        Try
            If PlotImage Is Nothing Then Return "Nothing plotted"
            Dim Capture As New Bitmap(PlotImage)
            My.Computer.Clipboard.SetImage(Capture)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".CapturePlottingImage: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function
#End Region

End Class
