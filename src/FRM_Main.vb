Imports System.ComponentModel
Imports ZedGraph


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FRM_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Boolean fields start False and Integer fields 0 unless initialized, so right after
    ''' construction scroll mode, repeat mode and Autogain are off and gain is 0.
    ''' </summary>
    Dim Modus_scroll As Boolean                 'Modus_scroll = True: Graph scrollt automatisch weiter
    ''' <summary>
    ''' String fields without an initializer, such as this one, language and detector_name, hold
    ''' Nothing until assigned.
    ''' </summary>
    Dim File_Path As String                     'Vorbelegung des Filterordners
    ''' <summary>
    ''' VB array bounds are inclusive upper indices: rows 0 to 6 and points 0 to 204, giving 7 × 205
    ''' = 1435 values. A filter with more than 205 coefficients does not fit into one row.
    ''' </summary>
    Public Filter_array(6, 204) As Double       'Array für FIR-Filter Max. 7 Filter mit zul. 205 Points
    Dim Device_Comm_Status As Integer           'Prüft, ob ein USB-Device verbunden ist und liest Devicestatus
    Public repeat_xwidth As Integer            'Vorbelegung repeat_xwidth (Skalierung der Wiederholungen)
    Dim Modus_repeat As Boolean                 'Sehr wichtig, Diese Variable ist an der Threadsteuerung beteiligt, Refreshrate Console oder Wiederholungen oder Scrollen
    Public begin_zero As Boolean                'Normal False, bei True erfolgt die Messung bei 0 beginnend
    Public time_delay As Integer                'Zeitverzögerung zwischen zwei Messungen
    Public delay_display As Integer             'Timerdelay im Zusammenhang mit Wiederholungen
    Dim interval_loop_set As Integer            'TimerInterval des TimerInter_LOOP wird gesetzt
    Dim interval_loop_counter As Integer        'Counter für TimerInter_LOOP, Wenn Counter>=interval_loop dann Messung
    Public Autogain As Boolean                  'Variable zum Speichern Gain: Manuell / Automatisch
    Public gain As Integer                      'Vorbelegung Gain
    Public average_samples As Integer           'Variable, um die Glättung einzustellen
    Public averaging_mode As Boolean = False    'schaltet die Mittelwertbildung an (Mittelwertvariable ist average_samples)
    Public language As String                   'legt fest, auf welche Sprache das Programm umgestellt wird
    ''' <summary>
    ''' Together with the next flag the defaults select automatic scaling on load; nothing here
    ''' keeps the two flags opposite to each other.
    ''' </summary>
    Public context_menue_autoscale As Boolean = True   'soll eine (evtl. enthaltende) Datei autoskaliert werden beim Laden
    Public context_menue_manuellscale As Boolean = False 'soll eine Datei manuell skaliert werden beim Laden
    Public detector_name As String              'Name des verwendeten Detektors
    Public min_wavelength As Integer = 0        'minimale Wellenlänge (die Quelle selbst betreffend, z. B. LED minimale Wellenlänge)
    Public max_wavelength As Integer = 1600     'maximale Wellenlänge (die Quelle selbst betreffend, z. B. LED maximale Wellenlänge)
    Public min_wavelength_Detector As Integer = 0   'minimale Wellenlänge (ab der der Detektor reagiert)
    ''' <summary>
    ''' Both detector limits start at 0, an empty range, unlike the default source range of 0 to
    ''' 1600; they hold real limits only after being assigned.
    ''' </summary>
    Public max_wavelength_Detector As Integer = 0   'maximale Wellenlänge (bis wann der Detektor reagiert)


    'NEUE KONSTANTEN:
    Public LastAllowedGain As Integer = 6       'Ermittelt die letzte zulässige Gainstufe (Fixwert) #Konstante
    ''' <summary>
    ''' Field initializers run before InitializeComponent in New, so this holds the client width
    ''' from before the designer sets the form size.
    ''' </summary>
    Dim Form_width_init As Int64 = ClientSize.Width   'Vorbelegung Window width
    Dim context_menue_show_val As Boolean = True       'Zeigt ursprünglichen Autoscale-Wert an
    ''' <summary>
    ''' Starts at 1, while the first row of Filter_array has index 0.
    ''' </summary>
    Dim Filter_counter As Integer = 1           'Zählervariable für die Filter
    Dim interval_loop_block As Boolean = False  'Steuert die Übergabe zur USB_Bufferroutine aus dem Timer_Inter_LOOP
    '##################### CONSTs für OEM ##########################
    Public Const min_sampling_rate As Integer = 50   'minimale zulässige Samplingrate (default) #Konstante
    ''' <summary>
    ''' Same value as default_graph_width, so the default width sits exactly at the lower limit.
    ''' </summary>
    Public min_graph_width As Integer = 10      'minimale zulässige Graphbreite (default) #Konstante
    Public Const max_inputbuffer As Integer = 1000    'Maximale Größe des Inputbuffers #Konstante
    ''' <summary>
    ''' Same value as max_inputbuffer (1000), so the alert limit equals the full buffer size;
    ''' raising max_inputbuffer alone does not move it.
    ''' </summary>
    Public Const threshold_inputbuffer_alert As Integer = 1000   'Grenzwert Inputbuffer Warnung aktiv #Konstante
    ''' <summary>
    ''' Lies below threshold_inputbuffer_alert (500 against 1000), so a fill level between 500 and
    ''' 1000 crosses neither limit; keep this value the lower of the two.
    ''' </summary>
    Public Const threshold_inputbuffer_disarm As Integer = 500   'Grenzwert Inputbuffer Warnung Aufhebung #Konstante
    ''' <summary>
    ''' Lies inside the default source range of min_wavelength 0 to max_wavelength 1600.
    ''' </summary>
    Public default_wavelength As Integer = 500   'default Wellenlänge #Konstante
    ''' <summary>
    ''' Both default sampling rates (100) are twice min_sampling_rate (50).
    ''' </summary>
    Public default_samplingrate_graph As Integer = 100 'Defaultsamplingrate für Graphdarstellung #Konstante
    Public default_samplingrate_LCD As Integer = 100 'Defaultsamplingrate für LCD #Konstante
    Public default_graph_width As Integer = 10      'default Graphbreite #Konstante

    '############################################

    Public Autogain_up_threshold As Integer = 90   'Bestimmt ab welchem len_div_x gain hochgestellt Wert wird, da Messbereich überschritten wird
    ''' <summary>
    ''' Far below Autogain_up_threshold (8 against 90), which leaves a wide band where neither limit
    ''' is crossed; keep the down limit smaller than the up limit.
    ''' </summary>
    Public Autogain_down_threshold As Integer = 8  'Bestimmt ab welchem len_div_x gain herabgestelt werden kann

    'Callbacks, über die die Threads aus MOD_Communication das Fenster aktualisieren
    Public Delegate Sub setcallback_Conn(LED As Integer, status As Integer)
    Public Delegate Sub setcallback_Buff_error(err As Integer)
    Public Delegate Sub setcallback_measure(Return_String As String)

    ''' <summary>
    ''' All field initializers of this class run before this body, so none of them can use the
    ''' designer controls; those fields stay Nothing until InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind through Handles clauses; assigning another control to
    ''' one of these fields moves those handlers to the new control and detaches them from the old
    ''' one.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ÖffnenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SpeichernToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DruckenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KopierenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernunterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeitenansichtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InhaltToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents VerstärkungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Level1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErfassungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinzelsequenzToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WiederholuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeiteEinrichtenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Level6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutonullToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutonullResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InvertingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoninvertingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
