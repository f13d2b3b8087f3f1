' Runs the main measurement window as a live single-curve current plot. On load it writes default
' settings to the user registry when they are missing, reads them into shared fields, builds the
' graph, fills a filter table and starts the communication, reading and timer threads. Each new
' value enters through redraw_graph, which appends a point, grows, scrolls or clears the x range,
' and rescales and repaints only on some calls. updatemeasure, updateframe and buffer_error handle
' device replies, link status and buffer state. The context menu and the save and open handlers
' all work on CurveList(0), so CreateGraph must run before them.
Imports System.IO
Imports ZedGraph
Imports System.Threading


Partial Public Class FRM_Main
    Inherits System.Windows.Forms.Form

    'Form Main Load Case
    Private Sub FRM_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim loop_i As Integer
        Dim language_short As String
        ' Defaults are written only when X_repeat_width is absent, so that one value decides for
        ' all of them; any other value missing later falls back to the defaults passed to GetValue
        ' below.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "X_repeat_width", Nothing) Is Nothing Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "X_repeat_width", "100")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "beginn_zero", "false")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "time_delay", "50")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "Lambda", "500")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "delay_display", "500")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "averaging_samples", "10")
            ' Uses the first two letters of the culture name, so "de-AT" gives "DE", "zh-CN" gives
            ' "CN", and any other culture, including "en-US", gives "EN".
            language_short = Strings.Left(Application.CurrentCulture.Name, 2)
            Select Case language_short
                Case "de"
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "DE")
                Case "en"
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "EN")
                Case "zh"
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "CN")
                Case Else
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "EN")
            End Select


        End If
        'TextBox Filter width
        RemoveHandler ToolStripTextBox1.TextChanged, AddressOf ToolStripTextBox1_TextChanged
        ' TextChanged was detached just above so that putting the stored Lambda value into
        ' ToolStripTextBox1 does not fire its handler during load; it is attached again after the
        ' reads. The registry strings are assigned to typed fields through Visual Basic implicit
        ' conversion.
        repeat_xwidth = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "X_repeat_width", "100")
        time_delay = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "time_delay", "50")
        begin_zero = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "beginn_zero", "false")
        ToolStripTextBox1.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "Lambda", "500")
        delay_display = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "delay_display", "500")
        language = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "language", "EN")
        average_samples = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\TZA500", "averaging_samples", "10")
        AddHandler ToolStripTextBox1.TextChanged, AddressOf ToolStripTextBox1_TextChanged
        'Create Graph
        CreateGraph(zg1)
        ' Runs after CreateGraph so the sizing applies to the configured control; Resize calls it
        ' again later.
        SetSize_Graph()
        'Language
        MOD_Language.language_change(language, "MAIN")
        'Status Strip
        ToolStripStatusLabel1.Text = MOD_Language.CON_Status(language, 0)
        ToolStripTextBox2.Text = time_delay
        ' grey_out(0) is the same call updateframe makes for the red-LED state, so controls start
        ' in that state before any device link is reported.
        grey_out(0)
        'Init array filter

        For loop_i = 0 To 203
            ' Each of the 204 columns starts with row 0 set to 1 and rows 1 to 5 set to 0.
            Filter_array(0, loop_i) = 1
            Filter_array(1, loop_i) = 0
            Filter_array(2, loop_i) = 0
            Filter_array(3, loop_i) = 0
            Filter_array(4, loop_i) = 0
            Filter_array(5, loop_i) = 0
        Next

        ' Must follow the loop; placed before it, this value would be reset to 1.
        Filter_array(0, 2) = 2000
        NoFilterToolStripMenuItem.Checked = True
        'Open communication thread
        Dim Com_thread As Thread = New Thread(AddressOf MOD_Communication.OpenDevice)
        Com_thread.Start()
        Dim Read_thread As Thread = New Thread(AddressOf MOD_Communication.Read_Device)
        Read_thread.Start()
        Dim Timer_thread As Thread = New Thread(AddressOf MOD_Timer.acquisition_timer)
        Timer_thread.Priority = ThreadPriority.Highest
        Timer_thread.Start()
    End Sub

    ''' <summary>
    ''' Only one view is laid out: the graph when zg1 is visible, otherwise the LCD-style display.
    ''' </summary>
    Private Sub FRM_Main_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If zg1.Visible = True Then
            SetSize_Graph()
        Else
            SetSize_LCD()
        End If

    End Sub

    Private Sub FRM_Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Both flags are set on every close request, even one that is later cancelled.
        MOD_Communication.termination = True
        MOD_Timer.termination = True
    End Sub

    ''' <summary>
    ''' Only the final AxisChange goes through zgc; all other settings use zg1 directly. The pane
    ''' gets one red curve backed by an empty PointPairList, which redraw_graph and both file
    ''' handlers later reach as CurveList(0).
    ''' </summary>
    Private Sub CreateGraph(zgc As ZedGraphControl)
        'Paremeter Graph
        Dim myPane As GraphPane = zg1.GraphPane
        Dim point_list As New PointPairList
        ' y Axis
        Dim c1 As LineItem = myPane.AddCurve("Channel 1", point_list, Color.Red, SymbolType.None)
        myPane.Legend.IsVisible = False
        c1.Symbol.Fill = New Fill(Color.White)


        myPane.XAxis.MajorGrid.IsVisible = True

        'left Axis: update line parameter
        myPane.YAxis.Scale.FontSpec.FontColor = Color.Red
        myPane.YAxis.Title.FontSpec.FontColor = Color.Red
        'set sign 0 ...
        myPane.YAxis.MajorTic.IsOpposite = False
        myPane.YAxis.MinorTic.IsOpposite = False
        myPane.YAxis.MajorGrid.IsZeroLine = False

        'change graphtion of y-axis
        myPane.YAxis.Scale.Align = ZedGraph.AlignP.Inside

        myPane.YAxis.Scale.FormatAuto = True
        ' With begin_zero set, the y axis is fixed at 0 from the start. redraw_graph then leaves
        ' MinAuto off so this floor holds.
        If begin_zero = True Then
            myPane.YAxis.Scale.Min = 0
        End If

        myPane.Chart.Fill = New Fill(Color.White, _
           Color.LightGray, 45.0F)

        zg1.IsShowHScrollBar = False
        zg1.IsShowVScrollBar = False
        zg1.IsAutoScrollRange = True
        zg1.IsShowPointValues = True
        ' Clears any points before the first draw so the x index in redraw_graph starts at 0.
        Graph_clear()
        zg1.Invalidate()
        'Update graph
        zgc.AxisChange()

    End Sub
    ''' <summary>
    ''' Adds one measured value y to the first curve and updates the view. The x value is the point
    ''' count before the add, so after Graph_clear the points are numbered 0, 1, 2 and so on. The
    ''' axes are rescaled and repainted only when the throttle counter allows it.
    ''' </summary>
    Public Sub redraw_graph(ByVal y As Double)
        Dim point_list As IPointListEdit

        If zg1.GraphPane.CurveList.Count > 0 Then

            Dim li As LineItem = DirectCast(zg1.GraphPane.CurveList(0), LineItem)
            If (li IsNot Nothing) Then
                point_list = DirectCast(li.Points, IPointListEdit)
                If (point_list IsNot Nothing) Then


                    ' Read before Add, so the first point after a clear lands at x = 0.
                    Dim x As Double = point_list.Count

                    point_list.Add(x, y)





                    Dim x_scale As Scale = zg1.GraphPane.XAxis.Scale
                    'select time line
                    If Not Modus_repeat = True Then
                        ' Growth mode: with Max 100 and MajorStep 20, the point x = 81 pushes Max
                        ' to 101, keeping one major step of free space on the right.
                        If x > x_scale.Max - x_scale.MajorStep Then
                            x_scale.Max = x_scale.MajorStep + x
                            x_scale.Min = 0
                        End If
                    ElseIf Modus_scroll = True Then
                        ' Scroll mode: once repeat_xwidth points exist, the view shows the last
                        ' repeat_xwidth units. For example, width 100 and x = 150 give the range
                        ' 50 to 150.
                        If point_list.Count >= repeat_xwidth Then
                            zg1.GraphPane.XAxis.Scale.Min = CInt(x) - repeat_xwidth
                            zg1.GraphPane.XAxis.Scale.Max = CInt(x)

                        End If
                    Else
                        ' Repeat mode without scrolling: when the count reaches repeat_xwidth, the
                        ' curve is cleared, including the point just added, and drawing starts
                        ' again at x = 0.
                        If point_list.Count >= repeat_xwidth Then
                            Graph_clear()
                        End If
                    End If
                    'select auto scale

                    If interval_loop_counter <= 0 And interval_loop_block = False Then
                        'redraw graph
                        If context_menue_autoscale = True Then
                            ' Rescale and repaint happen only when the counter has reached 0 and
                            ' no block is set; otherwise it drops by one at each call. With
                            ' interval_loop_set = 2 the calls go repaint, 1, 0, repaint, so every
                            ' third value is drawn. While blocked, the counter keeps falling below
                            ' 0, and drawing resumes on the first call after the block is lifted.
                            zg1.GraphPane.YAxis.Scale.MaxAuto = True


                            ' With begin_zero set, MinAuto stays off so the minimum of 0 set
                            ' elsewhere holds.
                            If begin_zero = False Then
                                zg1.GraphPane.YAxis.Scale.MinAuto = True
                            End If
                        Else
                            zg1.GraphPane.YAxis.Scale.MaxAuto = False
                            zg1.GraphPane.YAxis.Scale.MinAuto = False
                        End If
                        zg1.AxisChange()
                        zg1.GraphPane.YAxis.Title.IsOmitMag = True
                        ' Mag is the power of ten ZedGraph takes out of the tick labels. Since
                        ' IsOmitMag hides it, the title shows the unit instead, with raw values
                        ' read as nA: Mag 3 shows µA. Any other Mag keeps the previous title.
                        Select Case zg1.GraphPane.YAxis.Scale.Mag
                            Case 0
                                zg1.GraphPane.YAxis.Title.Text = "nA"
                            Case 3
                                zg1.GraphPane.YAxis.Title.Text = "µA"
                            Case 6
                                zg1.GraphPane.YAxis.Title.Text = "mA"
                            Case 9
                                zg1.GraphPane.YAxis.Title.Text = "A"
                        End Select
                        zg1.Invalidate()
                        interval_loop_counter = interval_loop_set
                    Else
                        interval_loop_counter -= 1
                    End If
                Else
                    Return
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Places the graph below the toolbar area at (10, 52) and fills the rest of the client area.
    ''' For example, an 800×600 client area with a 25-pixel ToolStrip1 gives a size of 780×515.
    ''' </summary>
    Private Sub SetSize_Graph()

        Dim graph_location As New Point(10, 52)
        zg1.Location = graph_location

        ' Leave a small margin around the outside of the control
        Dim graph_size As New Size(ClientRectangle.Width - 20, _
                            ClientRectangle.Height - ToolStrip1.Height - 60)

        zg1.Size = graph_size
    End Sub
    ''' <summary>
    ''' Sets how many calls redraw_graph skips between repaints. time_delay 50 gives 1000/500 = 2,
    ''' time_delay 20 gives 5, and 100 or more gives 0, which repaints on every value.
    ''' </summary>
    Private Sub set_redraw_interval()
        If time_delay < 100 Then
            interval_loop_set = 1000 / (10 * time_delay)
        Else
            interval_loop_set = 0
        End If
    End Sub
    ''' <summary>
    ''' Runs each time the graph's menu opens. It removes ZedGraph's built-in entries by key, then
    ''' appends 11 items from the language tables: column 1 is Name, column 2 is the Tag that
    ''' Context_Menue dispatches on, and column 3 is the visible Text. Items 6, 9, 10 and 11 show
    ''' check marks taken from the flags that Context_Menue toggles.
    ''' </summary>
    Private Sub MyContextMenuBuilder(cont As ZedGraphControl, menu As ContextMenuStrip, mousePt As Point, objState As ZedGraphControl.ContextMenuObjectState) Handles zg1.ContextMenuBuilder
        'delete menue points
        zg1.ContextMenuStrip.Items.RemoveByKey("copy")
        zg1.ContextMenuStrip.Items.RemoveByKey("page_setup")
        zg1.ContextMenuStrip.Items.RemoveByKey("print")
        zg1.ContextMenuStrip.Items.RemoveByKey("save_as")
        zg1.ContextMenuStrip.Items.RemoveByKey("set_default")
        zg1.ContextMenuStrip.Items.RemoveByKey("save_default")
        zg1.ContextMenuStrip.Items.RemoveByKey("show_val")
        zg1.ContextMenuStrip.Items.RemoveByKey("undo_all")
        zg1.ContextMenuStrip.Items.RemoveByKey("unzoom")
        'Add user menu
        For loop_i As Integer = 1 To 11
            Dim myMenuItem As New ToolStripMenuItem()
            myMenuItem.Name = MOD_Language.Context_menue_fill(language, loop_i, 1)
            myMenuItem.Tag = MOD_Language.Context_menue_fill(language, loop_i, 2)
            myMenuItem.Text = MOD_Language.Context_menue_fill(language, loop_i, 3)
            If loop_i = 6 Then
                If context_menue_show_val = True Then myMenuItem.Checked = True
            End If
            If loop_i = 9 Then
                If context_menue_autoscale = True Then myMenuItem.Checked = True
            End If
            If loop_i = 10 Then
                If context_menue_manuellscale = True Then myMenuItem.Checked = True
            End If
            If loop_i = 11 Then
                If begin_zero = True Then myMenuItem.Checked = True
            End If

            menu.Items.Add(myMenuItem)
            AddHandler myMenuItem.Click, AddressOf Context_Menue
        Next


    End Sub
    ''' <summary>
    ''' Acts on the Tag of the clicked item, so menu items with the same Tag behave the same
    ''' whatever their text or language.
    ''' </summary>
    Private Sub Context_Menue(sender As Object, e As EventArgs)
        Dim clicked_item As ToolStripItem = DirectCast(sender, ToolStripItem)
        Select Case CStr(clicked_item.Tag)
            Case "Copy"
                zg1.Copy(False)
            Case "page_setup"
                zg1.DoPageSetup()
            Case "print"
                zg1.DoPrint()
            Case "save_as"
                zg1.SaveAs()
            Case "set_default"
                zg1.RestoreScale(zg1.GraphPane)
            Case "show_val"
                'activate show value
                If zg1.IsShowPointValues = False Then
                    zg1.IsShowPointValues = True
                    context_menue_show_val = True
                Else
                    zg1.IsShowPointValues = False
                    context_menue_show_val = False
                End If
            Case "undo_all"
                zg1.ZoomOutAll(zg1.GraphPane)
            Case "unzoom"
                zg1.ZoomOut(zg1.GraphPane)

            Case "Autoscale"
                ' Autoscale toggle. Turning it off sets the manual flag, so redraw_graph stops
                ' auto-scaling. Turning it on enables auto maximum and either pins the minimum to
                ' 0 or makes it automatic, depending on begin_zero.
                If context_menue_autoscale = True Then
                    context_menue_autoscale = False
                    context_menue_manuellscale = True
                    zg1.AxisChange()
                Else
                    zg1.GraphPane.YAxis.Scale.MaxAuto = True
                    If begin_zero = True Then
                        zg1.GraphPane.YAxis.Scale.Min = 0
                    Else
                        zg1.GraphPane.YAxis.Scale.MinAuto = True
                    End If
                    zg1.GraphPane.YAxis.Scale.MaxAuto = True
                    zg1.AxisChange()
                    zg1.Invalidate()

                    context_menue_manuellscale = False
                    context_menue_autoscale = True
                End If

            Case "Manuscale"
                zg1.GraphPane.YAxis.Scale.FormatAuto = True
                ' Disables the main form while the scale form is open. Show does not wait for that
                ' form to close.
                Me.Enabled = False
                FRM_MScale.Show()
            ' Toggles the zero floor. Turning it off hands the minimum back to auto-scaling;
            ' turning it on fixes Min at 0.
            Case "Begin_zero"
                If begin_zero = True Then
                    begin_zero = False
                    zg1.GraphPane.YAxis.Scale.MinAuto = True
                Else
                    zg1.GraphPane.YAxis.Scale.Min = 0
                    begin_zero = True
                End If
                zg1.AxisChange()
                zg1.Invalidate()
        End Select

    End Sub
    ''' <summary>
    ''' Sends a device reply to a handler by its first one or two characters. The checks are
    ''' separate Ifs, so one reply can reach more than one handler when several prefixes match.
    ''' </summary>
    Public Sub updatemeasure(Return_String As String)
        If Strings.Left(Return_String, 1) = "V" Then MOD_Communication.Return_Gain(Return_String)
        If Strings.Left(Return_String, 1) = "B" Then MOD_Communication.Return_Bandwith(Return_String)
        If Strings.Left(Return_String, 1) = "I" Then MOD_Communication.Return_Measure(Return_String)
        If Strings.Left(Return_String, 1) = "C" Then MOD_Communication.Return_Invert(Return_String)
        If Strings.Left(Return_String, 1) = "N" Then MOD_Communication.Return_Invert(Return_String)
        If Strings.Left(Return_String, 1) = "F" Then MOD_Communication.Return_Invert(Return_String)
        If Strings.Left(Return_String, 1) = "A" Then MOD_Communication.Return_Autozero(Return_String)
        If Strings.Left(Return_String, 1) = "R" Then MOD_Communication.Return_Autozero(Return_String)
        If Strings.Left(Return_String, 1) = "S" Then MOD_Communication.Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 2) = "Da" Then MOD_Communication.Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 2) = "De" Then MOD_Communication.Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 1) = "T" Then MOD_Communication.Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 1) = "O" Then MOD_Communication.Return_OPMInfo(Return_String)

        If Strings.Left(Return_String, 1) = "G" Then MOD_Communication.Return_UsableGains(Return_String)
        If Strings.Left(Return_String, 2) = "DE" Then MOD_Communication.Return_Detektor_Error(Return_String)
        If Strings.Left(Return_String, 1) = "L" Then MOD_Communication.Return_LambdaCorrection(Return_String)
        ' While a detector error is flagged, any reply that does not start with "DE" clears it by
        ' passing "DETOK".
        If MOD_Communication.DET_ERR = True And Strings.Left(Return_String, 2) <> "DE" Then MOD_Communication.Return_Detektor_Error("DETOK")

    End Sub
    ''' <summary>
    ''' Shows the status text for the given index and keeps the index in Device_Comm_Status so
    ''' settings_init can rebuild the text after a language change. LED 1 shows red with
    ''' grey_out(0), LED 2 shows green with grey_out(1), and any other value changes only the text.
    ''' </summary>
    Public Sub updateframe(LED As Integer, status As Integer)
        ToolStripStatusLabel1.Text = MOD_Language.CON_Status(language, status)
        Device_Comm_Status = status
        If LED = 1 Then
            ToolStripStatusLabel1.Image = My.Resources.LedRed
            grey_out(0)
        End If
        If LED = 2 Then
            ToolStripStatusLabel1.Image = My.Resources.LedGreen
            grey_out(1)
        End If


    End Sub
    ''' <summary>
    ''' Code 1 makes repaints sparser and blocks them. Code 2 lifts the block. Code 3 shows an error
    ''' and stops the acquisition timer. Other codes do nothing. The extra step from each code 1
    ''' stays until set_redraw_interval sets the value again.
    ''' </summary>
    Public Sub buffer_error(err As Integer)
        If err = 1 Then
            interval_loop_set += 1
            interval_loop_block = True
        End If
        If err = 2 Then
            interval_loop_block = False
        End If

        If err = 3 Then
            MOD_Language.ERROR_Messages(language, err)
            MOD_Timer.timer_active = False
        End If
    End Sub
    ''' <summary>
    ''' Applies changed settings: the timer interval comes from time_delay for the graph view or
    ''' delay_display for the display view. On a language change, labels 2 and 3 keep their text
    ''' after the first space. For "Gain: 10", IndexOf gives 5 and the 1-based Mid from 7 gives
    ''' "10", which is added after the translated prefix.
    ''' </summary>
    Public Sub settings_init(lang_change As Boolean)
        If begin_zero Then zg1.GraphPane.YAxis.Scale.Min = 0
        If zg1.Visible = True Then
            MOD_Timer.Interval = time_delay
        End If
        If lbl_powerdisplay.Visible = True Then
            MOD_Timer.Interval = delay_display
        End If
        If lang_change Then
            Dim condition_string As String
            zg1.GraphPane.XAxis.Scale.Max = 1
            zg1.GraphPane.XAxis.Scale.Min = 0
            Dim state_string As String = Mid(ToolStripStatusLabel3.Text, ToolStripStatusLabel3.Text.IndexOf(" ") + 2)
            condition_string = Mid(ToolStripStatusLabel2.Text, ToolStripStatusLabel2.Text.IndexOf(" ") + 2)
            MOD_Language.language_change(language, "ALL")
            ToolStripStatusLabel2.Text = ToolStripStatusLabel2.Text & condition_string
            ToolStripStatusLabel3.Text = ToolStripStatusLabel3.Text & state_string
        End If
        zg1.AxisChange()
        zg1.Invalidate()
        ToolStripStatusLabel1.Text = MOD_Language.CON_Status(language, Device_Comm_Status)
        ToolStripTextBox2.Text = time_delay
    End Sub

    ''' <summary>
    ''' Writes the first curve to a file. Any runtime error jumps to the handler and shows error
    ''' message 1.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
        On Error GoTo ERR_handler
        Dim loop_i As Integer
        Dim save_file As New SaveFileDialog()
        Dim li As LineItem = TryCast(zg1.GraphPane.CurveList(0), LineItem)
        If li Is Nothing Then Return
        Dim point_list As IPointList = li.Points
        ' The "$I" command goes to the device before the file is chosen or written, even if the
        ' dialog is then cancelled.
        MOD_Communication.Send_Device("$I")
        ' Only the first save asks for a path. Later saves overwrite File_Path without a dialog,
        ' in the CSV layout when its extension is .CSV and in the TZA layout otherwise.
        If File_Path = "" Then

            save_file.Filter = "TZA files (*.TZA)|*.TZA|All files (*.*)|*.*|CSV files (*.CSV)|*.CSV"
            save_file.FilterIndex = 1
            save_file.RestoreDirectory = True
            save_file.AddExtension = True

            If save_file.ShowDialog() <> DialogResult.OK Then
                Return
            End If

            File_Path = save_file.FileName

        Else
            save_file.FileName = File_Path
            If UCase(Path.GetExtension(File_Path)) = ".CSV" Then save_file.FilterIndex = 3
        End If

        ' False means an existing file is overwritten, not appended to.
        Dim myStreamWriter As New StreamWriter(save_file.FileName, False)
        If myStreamWriter Is Nothing Or point_list Is Nothing Then Return

        ' Two header lines come first; the open handler skips exactly two lines for this reason.
        myStreamWriter.Write("Date and time :" & DateTime.Now.ToLocalTime())
        myStreamWriter.Write(vbNewLine)
        myStreamWriter.Write("Unit: nA")
        myStreamWriter.Write(vbNewLine)
        ' Values are rounded to 2 decimals. For 1.234 and 5.678, the CSV layout gives "0;1.23" and
        ' "1;5.68" on separate lines, while the TZA layout gives "1.23;5.68;" on one line. The
        ' number format follows the current culture.
        For loop_i = 0 To point_list.Count - 1
            If Not point_list(loop_i) Is Nothing Then

                If save_file.FilterIndex = 3 Then
                    myStreamWriter.Write(loop_i)
                    myStreamWriter.Write(";")
                    myStreamWriter.Write(Math.Round(point_list(loop_i).Y, 2))
                    myStreamWriter.Write(vbNewLine)
                Else
                    myStreamWriter.Write(Math.Round(point_list(loop_i).Y, 2))
                    myStreamWriter.Write(";")
                End If
            End If

        Next
        myStreamWriter.Dispose()
        myStreamWriter.Close()
        Exit Sub
ERR_handler:
        MOD_Language.ERROR_Messages(language, 1)

    End Sub

    ''' <summary>
    ''' Loads a file in the TZA layout into the first curve, replacing its points. Any runtime error
    ''' shows error message 2.
    ''' </summary>
    Private Sub ÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        On Error GoTo ERR_handler
        Dim lineCount As Integer
        Dim open_file As New OpenFileDialog()
        Dim li As LineItem = TryCast(zg1.GraphPane.CurveList(0), LineItem)
        If li Is Nothing Then Return
        Dim point_list As IPointListEdit = li.Points
        If point_list Is Nothing Then Return
        open_file.Filter = "TZA files (*.TZA)|*.TZA|All files (*.*)|*.*"
        open_file.FilterIndex = 1
        open_file.RestoreDirectory = True
        If open_file.ShowDialog() <> DialogResult.OK Then
            Return
        End If


        Dim myStreamReader As New StreamReader(open_file.FileName, False)
        If myStreamReader Is Nothing Or point_list Is Nothing Then Return

        Dim LineText As String
        Dim Z As Integer
        Dim xn As Double

        Graph_clear()
        ' Skips the two header lines that the save handler writes.
        For lineCount = 0 To 1
            LineText = myStreamReader.ReadLine
        Next
        'read
        LineText = myStreamReader.ReadToEnd()

        ' The loop runs once for each ";" plus once more. For "1.23;5.68;" it adds (0, 1.23) and
        ' (1, 5.68), and the last pass finds no ";" and adds nothing. Each value is the text
        ' before the first ";" and is converted by double_parser.
        For lineCount = 0 To StringCount(LineText, ";", StringComparison.Ordinal)
            Z = InStr(LineText, ";")
            If Z > 1 Then
                point_list.Add(lineCount, double_parser(Strings.Left(LineText, Z - 1)))
                LineText = Strings.Right(LineText, Len(LineText) - Z)
            End If
        Next
        myStreamReader.Dispose()
        myStreamReader.Close()

        ' Widens the x range like growth mode in redraw_graph, using the point count plus one as
        ' the right edge.
        xn = point_list.Count + 1
        Dim x_scale As Scale = zg1.GraphPane.XAxis.Scale
        If xn > x_scale.Max - x_scale.MajorStep Then
            x_scale.Max = x_scale.MajorStep + xn
            x_scale.Min = 0
        End If

        zg1.AxisChange()

        zg1.GraphPane.YAxis.Title.IsOmitMag = True
        Select Case zg1.GraphPane.YAxis.Scale.Mag
            Case 0
                zg1.GraphPane.YAxis.Title.Text = "nA"
            Case 3
                zg1.GraphPane.YAxis.Title.Text = "µA"
            Case 6
                zg1.GraphPane.YAxis.Title.Text = "mA"
            Case 9
                zg1.GraphPane.YAxis.Title.Text = " A"

        End Select
        zg1.Invalidate()
        Exit Sub
ERR_handler:
        MOD_Language.ERROR_Messages(language, 2)

    End Sub

End Class
