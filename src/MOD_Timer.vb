''' <summary>
''' Runs a loop, meant for its own thread, that sends "$E" to the device about every Interval
''' milliseconds while timer_active is set and break is clear, until termination is set. Each wait
''' sleeps through most of the interval, then spins on the performance counter until a precomputed
''' deadline; other code steers it only through these shared fields.
''' </summary>
Module MOD_Timer
    Private Declare Function QueryPerformanceCounter Lib "Kernel32" (ByRef X As Long) As Short
    Private Declare Function QueryPerformanceFrequency Lib "Kernel32" (ByRef X As Long) As Short
    Public termination As Boolean = False
    Public break As Boolean = False
    Public Interval As Long
    Public timer_active As Boolean

    Public Sub acquisition_timer()
        Dim processor_freq As Long, elapsed_time As Long
        Dim timer_count As Long, timer_value As Long, start_interval As Long
        elapsed_time = 0
        QueryPerformanceFrequency(processor_freq)
        Do
            If timer_active Then
                elapsed_time = Interval
                start_interval = Interval
                If elapsed_time < FRM_Main.min_sampling_rate Then elapsed_time = 30
                ' Converts milliseconds to counter ticks; for example, a 10,000,000 Hz counter and
                ' 100 ms give a deadline 1,000,000 ticks ahead.
                timer_count = processor_freq * elapsed_time / 1000
                QueryPerformanceCounter(timer_value)
                timer_value = timer_value + timer_count
                If elapsed_time < 500 Then
                    System.Threading.Thread.Sleep(elapsed_time - 1)
                Else
                    Do
                        System.Threading.Thread.Sleep(500)
                        ' Sleeping in 500 ms slices lets a change to Interval or termination be
                        ' noticed quickly; for example, 1200 ms goes to 700, then 200, then sleeps
                        ' 199 ms.
                        elapsed_time = elapsed_time - 500

                    Loop Until elapsed_time < 500 Or Interval <> start_interval Or termination
                    If elapsed_time < 500 And elapsed_time > 1 Then Sleep(elapsed_time - 1)
                End If
                ' This is skipped when an Interval change or termination ended the slices early,
                ' so nothing is sent and the outer loop starts over.
                If elapsed_time < 500 Then
                    Do
                        QueryPerformanceCounter(timer_count)
                    Loop Until timer_count > timer_value
                    If Not break Then Send_Device("$E")
                End If


            Else
                System.Threading.Thread.Sleep(100)
            End If
        Loop Until termination

    End Sub


End Module
