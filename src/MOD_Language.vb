''' <summary>
''' Switches the program's visible text and fonts between German ("DE"), English ("EN") and Chinese
''' ("CN"), and supplies translated strings on request. language_change writes captions and fonts
''' straight into the application's forms, one group of forms per Frame value. The string functions
''' only return text for callers to place, while ERROR_Messages fills the message dialog itself,
''' shows it and disables the main window. Every routine recognises only the three codes "DE", "EN"
''' and "CN", so all callers must pass the same code for the screens, dialogs and menus to agree.
''' The four private font fields are the only module state; they are created once and shared by
''' every control that receives them.
''' </summary>
Module MOD_Language
    ''' <summary>
    ''' One Font instance is handed to every control below in all branches, and this module never
    ''' disposes it.
    ''' </summary>
    Private EU_Font_grp As New Drawing.Font("Tahoma", 8, System.Drawing.FontStyle.Regular)
    ''' <summary>
    ''' Must name the same family as EU_Font_grp. Otherwise, after a switch to DE or EN, the graph
    ''' titles would show in a different typeface from the menu and tool strips.
    ''' </summary>
    Private EU_Font As String = "Tahoma"
    ''' <summary>
    ''' Family name used for the graph titles in the CN branch. Keep it equal to the family of
    ''' CN_Font_grp so that the graph and the strips match.
    ''' </summary>
    Private CN_Font As String = "KaiTi_GB2312"
    ''' <summary>
    ''' Chinese text uses a 10 pt font against 8 pt for the European languages, so control sizes can
    ''' change when switching between them.
    ''' </summary>
    Private CN_Font_grp As New Drawing.Font("KaiTi_GB2312", 10, System.Drawing.FontStyle.Regular)

    ''' <summary>
    ''' language must be exactly "DE", "EN" or "CN". Frame must be "ALL", "MAIN", "ABOUT", "INFO",
    ''' "MSCALE", "PREF" or "MSG". Any other value changes nothing.
    ''' </summary>
    Public Sub language_change(ByVal language As String, ByVal Frame As String)

        ' The three language blocks are separate If statements with the same frame structure. A
        ' control added to one branch has to be added to the other two, or it keeps the previous
        ' language's text.
        If language = "DE" Then                                 'Sprache 
            ' Each frame block is its own If, not an ElseIf. So "ALL" runs through every block in
            ' this order: MAIN, ABOUT, INFO, MSCALE, PREF and MSG. A single frame name runs just
            ' one block.
            If Frame = "ALL" Or Frame = "MAIN" Then             'Hauptfenster

                ' Only direct children of FRM_Main are scanned, so a strip inside a container
                ' panel keeps its old font. MenuStrip and StatusStrip both derive from ToolStrip,
                ' so the second test matches them too. For a MenuStrip that sets the same font a
                ' second time.
                For Each main_control As Control In FRM_Main.Controls
                    ' A ToolStrip that is neither a MenuStrip nor a StatusStrip is caught only by
                    ' the second test below. Removing that test would leave the toolbar on its old
                    ' font.
                    If TypeOf main_control Is MenuStrip Then         'Wenn Objekt vom typ Menue ist 
                        DirectCast(main_control, MenuStrip).Font = EU_Font_grp
                    End If
                    If TypeOf main_control Is ToolStrip Then         'Wenn Objekt vom typ ToolStrip
                        DirectCast(main_control, ToolStrip).Font = EU_Font_grp
                    End If
                Next

                ' ZedGraph FontSpec takes a family name as a string, which is why the string
                ' fields exist next to the Font objects.
                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = EU_Font
                ' Only the family of the three titles changes; their sizes and the axis scale
                ' labels keep their current settings. Nothing in this module redraws the graph
                ' after the change.
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = EU_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = EU_Font


                ' Setting an item's font directly stops it from following its strip's font. That
                ' is why every language branch assigns this button's font again after the strip
                ' loop.
                FRM_Main.ToolStripButton1.Font = EU_Font_grp
                'Main_Toolstrip_Menues
                FRM_Main.DateiToolStripMenuItem.Text = "&Datei"
                ' The ampersand marks the access key and is not shown. "Ö&ffnen" displays as
                ' Öffnen with F underlined, so Alt+F reaches it from the keyboard once the menu is
                ' open.
                FRM_Main.ÖffnenToolStripMenuItem.Text = "Ö&ffnen"
                FRM_Main.SpeichernToolStripMenuItem.Text = "&Speichern"
                FRM_Main.SpeichernunterToolStripMenuItem.Text = "Speichern &unter"
                FRM_Main.ExportierenToolStripMenuItem.Text = "&Exportieren"
                FRM_Main.DruckenToolStripMenuItem.Text = "&Drucken"
                FRM_Main.SeiteEinrichtenToolStripMenuItem.Text = "Seite ein&richten"
                FRM_Main.SeitenansichtToolStripMenuItem.Text = "&Seitenansicht"
                FRM_Main.BeendenToolStripMenuItem.Text = "&Beenden"
                FRM_Main.BearbeitenToolStripMenuItem.Text = "&Bearbeiten"
                FRM_Main.KopierenToolStripMenuItem.Text = "&Kopieren"
                FRM_Main.EinstellungenToolStripMenuItem.Text = "&Einstellungen"
                FRM_Main.ErfassungToolStripMenuItem.Text = "&Erfassung"
                ' The three mode captions are in German except for the English mode names, and the
                ' matching toolbar buttons below use the same mixed wording.
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "Start &Logger Modus"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Start Scroll Mo&dus"
                FRM_Main.WiederholuToolStripMenuItem.Text = "Start &Repeat Modus"
                FRM_Main.StopToolStripMenuItem.Text = "&Stop"
                FRM_Main.LöschenToolStripMenuItem.Text = "Lösche&n"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "&Verstärkung"
                ' The six gain items run from x1 to x100.000, each step ten times the one before.
                ' The dot is the German thousands separator, so "x1.000" means one thousand.
                FRM_Main.Level1ToolStripMenuItem.Text = "Verstärkung x1"
                FRM_Main.Level2ToolStripMenuItem.Text = "Verstärkung x10"
                FRM_Main.Level3ToolStripMenuItem.Text = "Verstärkung x100"
                FRM_Main.Level4ToolStripMenuItem.Text = "Verstärkung x1.000"
                FRM_Main.Level5ToolStripMenuItem.Text = "Verstärkung x10.000"
                FRM_Main.Level6ToolStripMenuItem.Text = "Verstärkung x100.000"
                FRM_Main.AutogainToolStripMenuItem.Text = "&Auto"
                ' Bandwidth has no access key here, while the neighbouring Filter item has one.
                FRM_Main.BandwidthToolStripMenuItem.Text = "Bandbreite"
                FRM_Main.FilterToolStripMenuItem.Text = "&Filter"
                FRM_Main.LoadFilterToolStripMenuItem.Text = "F&ilter Laden"
                FRM_Main.DeleteFilterToolStripMenuItem.Text = "Fi&lter Löschen"
                FRM_Main.NoFilterToolStripMenuItem.Text = "Kein Filter"
                FRM_Main.OptionsToolStripMenuItem.Text = "Optionen"
                ' These two captions stay identical in German and in the item names, so only the
                ' EN and CN branches actually change them.
                FRM_Main.AutonullToolStripMenuItem.Text = "Autonull"
                FRM_Main.AutonullResetToolStripMenuItem.Text = "Autonull Reset"
                FRM_Main.InvertingToolStripMenuItem.Text = "Invertieren"
                FRM_Main.NoninvertingToolStripMenuItem.Text = "Nicht Invertieren"
                FRM_Main.HilfeToolStripMenuItem.Text = "&Hilfe"
                FRM_Main.InhaltToolStripMenuItem.Text = "I&nhalt"
                FRM_Main.IndexToolStripMenuItem.Text = "&Index"
                FRM_Main.SuchenToolStripMenuItem.Text = "&Suchen"
                FRM_Main.InfoToolStripMenuItem.Text = "Inf&o..."
                FRM_Main.TZAInfoToolStripMenuItem1.Text = "TZA Info"

                ' Caption for the wavelength field on the toolbar; its unit label is
                ' ToolStripLabel2, set below to "nm".
                FRM_Main.ToolStripLabel1.Text = "Wellenlänge:"

                'Main_Toolstrip_Buttons
                FRM_Main.ÖffnenToolStripButton.Text = "Ö&ffnen"
                FRM_Main.SpeichernToolStripButton.Text = "&Speichern"
                FRM_Main.DruckenToolStripButton.Text = "&Drucken"
                FRM_Main.KopierenToolStripButton.Text = "&Kopieren"
                ' This is the button whose font was set directly above; its caption is set after
                ' that font assignment.
                FRM_Main.ToolStripButton1.Text = "Logger Modus"
                FRM_Main.ToolStripButton7.Text = "Scroll Modus"
                FRM_Main.ToolStripButton2.Text = "Repeat Modus"
                FRM_Main.ToolStripButton4.Text = "Stop"
                FRM_Main.ToolStripButton3.Text = "Graph löschen"
                FRM_Main.ToolStripButton5.Text = "Graph"
                FRM_Main.ToolStripButton6.Text = "LCD Anzeige"
                FRM_Main.ToolStripButton8.Text = "Mittelwertbildung"
                'Statusleiste 
                FRM_Main.ToolStripStatusLabel3.Text = "Bandbreite "
                FRM_Main.ToolStripStatusLabel2.Text = "Verstärkung "
                FRM_Main.ToolStripLabel4.Text = "ms"
                FRM_Main.ToolStripLabel2.Text = "nm"
                'Graph
                FRM_Main.zg1.GraphPane.Title.Text = "TZA500"
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "Punkte"
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "nA"

                ' Caption in front of the repeat-rate field, whose unit label ToolStripLabel4 is
                ' set to "ms" just above.
                FRM_Main.ToolStripLabel3.Text = "Wiederholrate:"
            End If

            If Frame = "ALL" Or Frame = "ABOUT" Then            'Über das Programm
                ' Setting Font on the form reaches every child control that has not set its own
                ' Font, because a WinForms control takes its parent's font unless it has its own.
                FRM_About.Font = EU_Font_grp
                FRM_About.Text = "Über das Programm"

            End If
            ' The Info window is titled the same, leading space included, in every language; only
            ' its labels and button change.
            If Frame = "ALL" Or Frame = "INFO" Then             'Info zum Gerät
                FRM_Info.Font = EU_Font_grp
                FRM_Info.Text = " TZA 500 -Info-"
                ' Only the caption labels are written here; this module puts no device values into
                ' the Info window.
                FRM_Info.Lbl_Device.Text = "Gerät:"
                FRM_Info.Lbl_Serial.Text = "Serien Nr.:"
                FRM_Info.Lbl_DoM.Text = "Herstellungsdatum:"
                FRM_Info.LbL_Det.Text = "Detektor:"
                ' DE uses "Fertig" on the Info and axis-scale buttons, while the Preferences
                ' dialog keeps "OK".
                FRM_Info.Btn_OK.Text = "Fertig"
            End If

            If Frame = "ALL" Or Frame = "MSCALE" Then           'Achsenskalierung
                ' The whole scale dialog takes the 8 pt European font, including the combo box
                ' whose items are rebuilt below.
                FRM_MScale.Font = EU_Font_grp
                FRM_MScale.Text = "Y - Achse"
                FRM_MScale.Lbl_Min.Text = "Min"
                FRM_MScale.Lbl_Max.Text = "Max"
                ' Clearing the list also drops the current selection. The three units are added in
                ' the same order in every language, so a given index means the same unit whatever
                ' the language.
                FRM_MScale.Combo_MScale.Items.Clear()
                ' Index 0 is nW, index 1 is µW and index 2 is mW, each unit a thousand times the
                ' one before it. After a switch SelectedIndex is -1 until a value is chosen again.
                FRM_MScale.Combo_MScale.Items.Add("nW")
                FRM_MScale.Combo_MScale.Items.Add("µW")
                FRM_MScale.Combo_MScale.Items.Add("mW")
                FRM_MScale.Btn_OK.Text = "Fertig"
            End If
            If Frame = "ALL" Or Frame = "PREF" Then             'Einstellungen
                FRM_Preferences.Font = EU_Font_grp
                ' The dialog title, group boxes and labels are set one by one; a new control on
                ' this dialog keeps its design-time text unless a line is added in all three
                ' branches.
                FRM_Preferences.Text = "Einstellungen"
                FRM_Preferences.Group_YAxis.Text = "Y-Achse"
                FRM_Preferences.CHK_set_beginzero.Text = "Beginne immer bei Null"
                FRM_Preferences.Group_XAxis.Text = "Graph (X-Achse)"
                ' The longer German captions widen these labels under AutoSize, so the dialog
                ' layout must leave room for the longest language.
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "Graphenbreite (Repeat- und Scrollmodus)"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "Wiederholrate"
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "ms"
                FRM_Preferences.Group_LCDdisplay.Text = "Digitalanzeige"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "Wiederholrate"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "ms"
                FRM_Preferences.Group_Language.Text = "Sprache"
                ' The language group box and the label inside it receive the same word in every
                ' branch.
                FRM_Preferences.Lbl_Language_Language.Text = "Sprache"
                FRM_Preferences.Group_Averaging.Text = "Mittelwertbildung"
                FRM_Preferences.Lbl_Average.Text = "Anzahl der Messwerte über die gemittelt werden soll"

                ' The OK button reads "OK" in DE and EN alike; only the Cancel button is
                ' translated here.
                FRM_Preferences.BTN_set_OK.Text = "OK"
                FRM_Preferences.BTN_Set_Cancel.Text = "Abbruch"
            End If
            If Frame = "ALL" Or Frame = "MSG" Then              'Dialoge
                FRM_Dialog.Font = EU_Font_grp
                ' These two captions stay as they are in DE and EN; only the CN branch gives them
                ' other text.
                FRM_About.LabelVersion.Text = "Version"
                FRM_About.LabelCopyright.Text = "Copyright"
                ' The dialog title does not depend on the language; ERROR_Messages fills only the
                ' dialog's text box, not this title.
                FRM_Dialog.Text = "TZA500"
            End If
        End If
        ' The three language values exclude one another, so at most one of the three language
        ' blocks runs per call, even though all three tests are made.
        If language = "EN" Then                                 'Sprache 

            ' The frame structure is the same as in the DE branch, block for block and in the same
            ' order.
            If Frame = "ALL" Or Frame = "MAIN" Then             'Hauptfenster

                For Each main_control As Control In FRM_Main.Controls
                    If TypeOf main_control Is MenuStrip Then
                        DirectCast(main_control, MenuStrip).Font = EU_Font_grp
                    End If
                    If TypeOf main_control Is ToolStrip Then
                        DirectCast(main_control, ToolStrip).Font = EU_Font_grp
                    End If
                Next

                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = EU_Font
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = EU_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = EU_Font


                FRM_Main.ToolStripButton1.Font = EU_Font_grp
                'Main_Toolstrip_Menues
                FRM_Main.DateiToolStripMenuItem.Text = "&File"
                FRM_Main.ÖffnenToolStripMenuItem.Text = "O&pen"
                FRM_Main.SpeichernToolStripMenuItem.Text = "&Save"
                FRM_Main.SpeichernunterToolStripMenuItem.Text = "Save &as"
                FRM_Main.ExportierenToolStripMenuItem.Text = "&Export"
                FRM_Main.DruckenToolStripMenuItem.Text = "&Print"
                FRM_Main.SeiteEinrichtenToolStripMenuItem.Text = "Pa&ge setup"
                FRM_Main.SeitenansichtToolStripMenuItem.Text = "Pre&view"
                FRM_Main.BeendenToolStripMenuItem.Text = "Ex&it"
                FRM_Main.BearbeitenToolStripMenuItem.Text = "&Edit"
                FRM_Main.KopierenToolStripMenuItem.Text = "&Copy"
                FRM_Main.EinstellungenToolStripMenuItem.Text = "&Preferences"
                FRM_Main.ErfassungToolStripMenuItem.Text = "&Acquisition"
                ' The lower case in "logger", "scroll" and "repeat" differs from the toolbar
                ' buttons below, which use "Logger Mode" and so on.
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "Start &logger Mode"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Start scroll Mo&de"
                FRM_Main.WiederholuToolStripMenuItem.Text = "Start &repeat Mode"
                FRM_Main.StopToolStripMenuItem.Text = "&Stop"
                ' In English this item reads "Clear Graph", the same meaning as the toolbar button
                ' "Clear graph" below.
                FRM_Main.LöschenToolStripMenuItem.Text = "&Clear Graph"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "&Gain"
                FRM_Main.Level1ToolStripMenuItem.Text = "Gain x1"
                FRM_Main.Level2ToolStripMenuItem.Text = "Gain x10"
                FRM_Main.Level3ToolStripMenuItem.Text = "Gain x100"
                ' The English gain captions keep the German dot as thousands separator, so
                ' "x1.000" here also means one thousand.
                FRM_Main.Level4ToolStripMenuItem.Text = "Gain x1.000"
                FRM_Main.Level5ToolStripMenuItem.Text = "Gain x10.000"
                FRM_Main.Level6ToolStripMenuItem.Text = "Gain x100.000"
                ' With "&Auto Gain" the caption is longer than in DE, where the item reads only
                ' "&Auto".
                FRM_Main.AutogainToolStripMenuItem.Text = "&Auto Gain"
                FRM_Main.BandwidthToolStripMenuItem.Text = "Bandwidth"
                FRM_Main.FilterToolStripMenuItem.Text = "&Filter"
                FRM_Main.LoadFilterToolStripMenuItem.Text = "Load filter"
                FRM_Main.DeleteFilterToolStripMenuItem.Text = "Delete filter"
                FRM_Main.NoFilterToolStripMenuItem.Text = "No Filter"
                FRM_Main.OptionsToolStripMenuItem.Text = "Options"
                ' The two zero items have no access key in either European language.
                FRM_Main.AutonullToolStripMenuItem.Text = "Auto zero"
                FRM_Main.AutonullResetToolStripMenuItem.Text = "Auto zero reset"
                FRM_Main.InvertingToolStripMenuItem.Text = "Inverting"
                FRM_Main.NoninvertingToolStripMenuItem.Text = "Non inverting"
                FRM_Main.HilfeToolStripMenuItem.Text = "&Help"
                FRM_Main.InhaltToolStripMenuItem.Text = "C&ontents"
                FRM_Main.IndexToolStripMenuItem.Text = "&Index"
                FRM_Main.SuchenToolStripMenuItem.Text = "&Search"
                FRM_Main.InfoToolStripMenuItem.Text = "Inf&o..."
                FRM_Main.TZAInfoToolStripMenuItem1.Text = "TZA Info"
                ' The label keeps its trailing colon, as in the DE branch.
                FRM_Main.ToolStripLabel1.Text = "Wavelength:"

                'Main_Toolstrip_Buttons
                FRM_Main.ÖffnenToolStripButton.Text = "O&pen"
                FRM_Main.SpeichernToolStripButton.Text = "&Save"
                FRM_Main.DruckenToolStripButton.Text = "&Print"
                FRM_Main.KopierenToolStripButton.Text = "&Copy"
                ' These captions match the DE ones except that "Modus" becomes "Mode", so the
                ' button widths change only slightly.
                FRM_Main.ToolStripButton1.Text = "Logger Mode"
                FRM_Main.ToolStripButton7.Text = "Scroll Mode"
                FRM_Main.ToolStripButton2.Text = "Repeat Mode"
                FRM_Main.ToolStripButton4.Text = "Stop"
                FRM_Main.ToolStripButton3.Text = "Clear graph"
                FRM_Main.ToolStripButton5.Text = "Graph"
                FRM_Main.ToolStripButton6.Text = "LCD Display"
                FRM_Main.ToolStripButton8.Text = "Averaging"
                'Statusleiste 
                FRM_Main.ToolStripStatusLabel3.Text = "Bandwidth "
                FRM_Main.ToolStripStatusLabel2.Text = "Gain "
                ' The two unit labels are the same in DE and EN; only the CN branch translates
                ' them.
                FRM_Main.ToolStripLabel4.Text = "ms"
                FRM_Main.ToolStripLabel2.Text = "nm"
                'Graph
                FRM_Main.zg1.GraphPane.Title.Text = "TZA500"
                ' Only the X-axis title changes in English; the graph title and "nA" are repeated
                ' unchanged from the DE branch.
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "Points"
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "nA"

                ' The DE branch labels this field as a repeat rate, while English calls it a
                ' sampling period; both sit before the same "ms" unit label.
                FRM_Main.ToolStripLabel3.Text = "Sampling period:"
            End If

            If Frame = "ALL" Or Frame = "ABOUT" Then            'Über das Programm
                FRM_About.Font = EU_Font_grp
                FRM_About.Text = "About"

            End If
            If Frame = "ALL" Or Frame = "INFO" Then             'Info zum Gerät
                FRM_Info.Font = EU_Font_grp
                FRM_Info.Text = " TZA 500 -Info-"
                FRM_Info.Lbl_Device.Text = "Device:"
                FRM_Info.Lbl_Serial.Text = "Serial No.:"
                FRM_Info.Lbl_DoM.Text = "Date of manufacture:"
                FRM_Info.LbL_Det.Text = "Detector:"
                ' English uses "OK" where the German branch used "Fertig".
                FRM_Info.Btn_OK.Text = "OK"
            End If

            If Frame = "ALL" Or Frame = "MSCALE" Then           'Achsenskalierung
                FRM_MScale.Font = EU_Font_grp
                ' The European font is set again, so a window last switched to CN returns to the 8
                ' pt font.
                FRM_MScale.Text = "Y - Axis"
                FRM_MScale.Lbl_Min.Text = "Min"
                FRM_MScale.Lbl_Max.Text = "Max"
                ' The items and their order are the same as in DE, so a unit index chosen before
                ' the switch still names the same unit after it.
                FRM_MScale.Combo_MScale.Items.Clear()
                FRM_MScale.Combo_MScale.Items.Add("nW")
                FRM_MScale.Combo_MScale.Items.Add("µW")
                FRM_MScale.Combo_MScale.Items.Add("mW")
                ' In EN this button reads "OK", the same as the Preferences OK button.
                FRM_MScale.Btn_OK.Text = "OK"
            End If
            If Frame = "ALL" Or Frame = "PREF" Then             'Einstellungen

                FRM_Preferences.Font = EU_Font_grp
                ' The English dialog title also appears unchanged in the CN branch.
                FRM_Preferences.Text = "Preferences"
                FRM_Preferences.Group_YAxis.Text = "Y-Axis"
                ' The English check box text is shorter than the German one, so the check box may
                ' shrink when switching to EN.
                FRM_Preferences.CHK_set_beginzero.Text = "Start at zero"
                FRM_Preferences.Group_XAxis.Text = "Graph (x-axis)"
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "Graph width (Repeat- and scroll mode)"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "Sampling rate"
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "ms"
                FRM_Preferences.Group_LCDdisplay.Text = "LCD Display"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "Sampling rate"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "ms"
                FRM_Preferences.Group_Language.Text = "Language"
                FRM_Preferences.Lbl_Language_Language.Text = "Language"
                FRM_Preferences.Group_Averaging.Text = "Averaging"
                ' This label gets the same font as the rest of the dialog; only its text length
                ' changes with the language.
                FRM_Preferences.Lbl_Average.Text = "Number of samples to average"
                FRM_Preferences.BTN_set_OK.Text = "OK"
                FRM_Preferences.BTN_Set_Cancel.Text = "Cancel"
            End If

            If Frame = "ALL" Or Frame = "MSG" Then              'Dialoge
                FRM_Dialog.Font = EU_Font_grp
                FRM_About.LabelVersion.Text = "Version"
                FRM_About.LabelCopyright.Text = "Copyright"
                ' The same title is written in every branch.
                FRM_Dialog.Text = "TZA500"
            End If

        End If
        ' The toolbar button captions in this branch are assigned in English.
        If language = "CN" Then                                 'Sprache 

            ' The same block order as the other branches, but every font set from here on is
            ' CN_Font_grp or CN_Font.
            If Frame = "ALL" Or Frame = "MAIN" Then             'Hauptfenster

                ' Same scan as in the other languages, but with the Chinese font, so switching
                ' language always replaces the strip fonts.
                For Each main_control As Control In FRM_Main.Controls
                    If TypeOf main_control Is MenuStrip Then
                        ' CN_Font_grp is 10 pt against 8 pt, so strips that size themselves grow
                        ' taller after this loop, and they shrink again only when a European
                        ' branch sets EU_Font_grp.
                        DirectCast(main_control, MenuStrip).Font = CN_Font_grp
                    End If
                    If TypeOf main_control Is ToolStrip Then
                        DirectCast(main_control, ToolStrip).Font = CN_Font_grp
                    End If
                Next
                ' Uses the CN family string; the graph title sizes stay unchanged, as in the other
                ' branches.
                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = CN_Font
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = CN_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = CN_Font
                ' Set after the strip loop, as in the other branches. Without it this button would
                ' keep the European font it was given directly before.
                FRM_Main.ToolStripButton1.Font = CN_Font_grp
                'Main_Toolstrip_Menues
                FRM_Main.DateiToolStripMenuItem.Text = "文件"
                FRM_Main.ÖffnenToolStripMenuItem.Text = "打开"
                FRM_Main.SpeichernToolStripMenuItem.Text = "储存"
                FRM_Main.SpeichernunterToolStripMenuItem.Text = "另存为"
                FRM_Main.ExportierenToolStripMenuItem.Text = "导出"
                FRM_Main.DruckenToolStripMenuItem.Text = "打印"
                FRM_Main.SeiteEinrichtenToolStripMenuItem.Text = "页面设置"
                FRM_Main.SeitenansichtToolStripMenuItem.Text = "预览"
                FRM_Main.BeendenToolStripMenuItem.Text = "退出"
                FRM_Main.BearbeitenToolStripMenuItem.Text = "编辑"
                FRM_Main.KopierenToolStripMenuItem.Text = "复制"
                FRM_Main.EinstellungenToolStripMenuItem.Text = "参数选择"
                FRM_Main.ErfassungToolStripMenuItem.Text = "测量"
                ' The Chinese mode captions keep the English words Logger, Scroll and Repeat in
                ' front of the Chinese text.
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "logger测量模式"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Scroll测量模式"
                FRM_Main.WiederholuToolStripMenuItem.Text = "Repeat测量模式"
                FRM_Main.StopToolStripMenuItem.Text = "停止"
                FRM_Main.LöschenToolStripMenuItem.Text = "清除图表"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "增益"
                ' The Chinese gain captions write the factors 1 to 100000 without any thousands
                ' separator, unlike DE and EN.
                FRM_Main.Level1ToolStripMenuItem.Text = "1倍增益"
                FRM_Main.Level2ToolStripMenuItem.Text = "10倍增益"
                FRM_Main.Level3ToolStripMenuItem.Text = "100倍增益"
                FRM_Main.Level4ToolStripMenuItem.Text = "1000倍增益"
                FRM_Main.Level5ToolStripMenuItem.Text = "10000倍增益"
                FRM_Main.Level6ToolStripMenuItem.Text = "100000倍增益"
                FRM_Main.AutogainToolStripMenuItem.Text = "自动设定增益"
                FRM_Main.BandwidthToolStripMenuItem.Text = "带宽"
                ' Filter, Load, Delete and No filter all share the same Chinese filter term, so a
                ' change of that term means changing four lines.
                FRM_Main.FilterToolStripMenuItem.Text = "滤光片"
                FRM_Main.LoadFilterToolStripMenuItem.Text = "载入滤光片"
                FRM_Main.DeleteFilterToolStripMenuItem.Text = "删除滤光片"
                FRM_Main.NoFilterToolStripMenuItem.Text = "不使用滤光片"
                FRM_Main.OptionsToolStripMenuItem.Text = "选项"
                ' The reset caption repeats the auto-zero text and adds a word after a space.
                FRM_Main.AutonullToolStripMenuItem.Text = "自动清零"
                FRM_Main.AutonullResetToolStripMenuItem.Text = "自动清零 重置"
                FRM_Main.InvertingToolStripMenuItem.Text = "反相"
                FRM_Main.NoninvertingToolStripMenuItem.Text = "同相"
                FRM_Main.HilfeToolStripMenuItem.Text = "帮助"
                FRM_Main.InhaltToolStripMenuItem.Text = "内容"
                FRM_Main.IndexToolStripMenuItem.Text = "索引"
                FRM_Main.SuchenToolStripMenuItem.Text = "搜索"
                FRM_Main.InfoToolStripMenuItem.Text = "信息"
                FRM_Main.TZAInfoToolStripMenuItem1.Text = "TZA 信息"

                ' Unlike DE and EN, this caption has no colon.
                FRM_Main.ToolStripLabel1.Text = "波长"
                'Main_Toolstrip_Buttons
                FRM_Main.ÖffnenToolStripButton.Text = "O&pen"
                FRM_Main.SpeichernToolStripButton.Text = "&Save"
                FRM_Main.DruckenToolStripButton.Text = "&Print"
                FRM_Main.KopierenToolStripButton.Text = "&Copy"
                FRM_Main.ToolStripButton1.Text = "Logger Mode"
                FRM_Main.ToolStripButton7.Text = "Scroll Mode"
                FRM_Main.ToolStripButton2.Text = "Repeat Mode"
                FRM_Main.ToolStripButton4.Text = "Stop"
                FRM_Main.ToolStripButton3.Text = "Clear graph"
                FRM_Main.ToolStripButton5.Text = "Graph"
                FRM_Main.ToolStripButton6.Text = "LCD Display"
                FRM_Main.ToolStripButton8.Text = "Averaging"
                'Statusleiste 
                FRM_Main.ToolStripStatusLabel3.Text = "滤光片半宽度 "
                FRM_Main.ToolStripStatusLabel2.Text = "增益 "
                ' Only the CN branch translates the "ms" and "nm" unit labels.
                FRM_Main.ToolStripLabel4.Text = "毫秒"
                FRM_Main.ToolStripLabel2.Text = "纳米"
                'Graph
                FRM_Main.zg1.GraphPane.Title.Text = "TZA500"
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "点"
                ' The Y-axis unit stays "nA" in every language, while the X-axis title is
                ' translated.
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "nA"

                ' This caption ends with a colon, like the DE and EN versions.
                FRM_Main.ToolStripLabel3.Text = "采样周期:"
            End If

            If Frame = "ALL" Or Frame = "ABOUT" Then            'Über das Programm
                ' The larger Chinese font goes to the About window, whose title below is in
                ' English.
                FRM_About.Font = CN_Font_grp
                ' The About title is the English text here, the same as in the EN branch.
                FRM_About.Text = "About"

            End If
            If Frame = "ALL" Or Frame = "INFO" Then             'Info zum Gerät
                FRM_Info.Font = CN_Font_grp
                FRM_Info.Text = " TZA 500 -Info-"
                FRM_Info.Lbl_Device.Text = "设备"
                FRM_Info.Lbl_Serial.Text = "序列号:"
                FRM_Info.Lbl_DoM.Text = "生产日期:"
                FRM_Info.LbL_Det.Text = "探测器:"
                ' All OK buttons in the CN branch get the same Chinese caption, including the
                ' Preferences OK button below.
                FRM_Info.Btn_OK.Text = "确定"
            End If

            If Frame = "ALL" Or Frame = "MSCALE" Then           'Achsenskalierung
                FRM_MScale.Font = CN_Font_grp
                ' The scale dialog's title stays in English, while its labels and items are
                ' Chinese.
                FRM_MScale.Text = "Y - Axis"
                FRM_MScale.Lbl_Min.Text = "最小"
                FRM_MScale.Lbl_Max.Text = "最大"
                FRM_MScale.Combo_MScale.Items.Clear()
                ' Chinese unit names replace nW, µW and mW in the same order, so index 0, 1 and 2
                ' still mean the same three units.
                FRM_MScale.Combo_MScale.Items.Add("纳瓦")
                FRM_MScale.Combo_MScale.Items.Add("微瓦")
                FRM_MScale.Combo_MScale.Items.Add("毫瓦")
                FRM_MScale.Btn_OK.Text = "确定"
            End If
            If Frame = "ALL" Or Frame = "PREF" Then             'Einstellungen

                FRM_Preferences.Font = CN_Font_grp
                ' The Preferences title is English here, while the groups and labels below are
                ' Chinese.
                FRM_Preferences.Text = "Preferences"
                FRM_Preferences.Group_YAxis.Text = "Y轴"
                ' The CN check box text is much shorter than the DE and EN ones, so its width
                ' changes with the language.
                FRM_Preferences.CHK_set_beginzero.Text = "置零"
                FRM_Preferences.Group_XAxis.Text = "图表(X轴)"
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "图表宽度"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "采样率"
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "毫秒"
                FRM_Preferences.Group_LCDdisplay.Text = "LCD 显示"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "采样率"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "毫秒"
                FRM_Preferences.Group_Language.Text = "语言"
                ' Averaging is set before the language label here, unlike the other branches. The
                ' same controls are written in all three branches.
                FRM_Preferences.Group_Averaging.Text = "平均"
                FRM_Preferences.Lbl_Average.Text = "平均值取样数"
                FRM_Preferences.Lbl_Language_Language.Text = "语言"
                FRM_Preferences.BTN_set_OK.Text = "确定"
                ' The Cancel button gets a Chinese caption, while the dialog title above stays
                ' English.
                FRM_Preferences.BTN_Set_Cancel.Text = "取消"
            End If
            If Frame = "ALL" Or Frame = "MSG" Then              'Dialoge
                FRM_Dialog.Font = CN_Font_grp
                FRM_About.LabelVersion.Text = "版本"
                FRM_About.LabelCopyright.Text = " 版权"
                FRM_Dialog.Text = "TZA500"
            End If

        End If
    End Sub

    ''' <summary>
    ''' The same code has to describe the same situation in all three languages, because callers
    ''' pass only the number.
    ''' </summary>
    Public Sub ERROR_Messages(ByVal language As String, ByVal ERROR_Code As Integer)
        ' If the language or the code (1 to 11) is not recognised, this stays empty, and the
        ' dialog is still shown with no text while the main window is disabled.
        Dim Fehlermeldung As String = ""

        ' As in language_change, the three language tests are separate If blocks, and at most one
        ' of them matches.
        If language = "DE" Then
            ' Codes 1 and 2 concern files, 3 and 6 the detector, 4 the filter curves, 5 the
            ' sampling rate, 7 to 10 wavelength limits and 11 too much power on the detector.
            Select Case ERROR_Code
                Case 1
                    Fehlermeldung = "Die Datei konnte nicht gespeichert werden. Bitte überprüfen Sie das Laufwerk!"
                Case 2
                    Fehlermeldung = "Die Datei liegt in einem falschen Format vor oder ist beschädigt!"
                Case 3
                    ' Codes 3 and 6 are opposites, one for a detector removed and one for a
                    ' detector attached.
                    Fehlermeldung = "Der Detektor wurde entfernt. Bitte Verbinden Sie das Gerät mit einem Detektor!"
                Case 4
                    ' The limit of 5 filter curves is written into the text of all three languages
                    ' and must be changed in each of them together.
                    Fehlermeldung = "Die Maximale Menge von 5 Filterkurven wurde überschritten. Bitte löschen Sie vorher eine Kurve und versuchen Sie es erneut."
                ' Code 5 asks the user to lower the sampling rate because the computer cannot keep
                ' up.
                Case 5
                    Fehlermeldung = "Dieses System ist zu langsam für die gewählte Abtastrate. Bitte reduzieren Sie diesen Wert."
                Case 6
                    Fehlermeldung = "Ein Detektor wurde an das Gerät angeschlossen. Bitte prüfen Sie die ausgewählte Wellenlänge!"
                Case 7
                    ' Codes 7 and 8 are a pair for a filter range that does not match the detector
                    ' range; they differ only in which end of the range was cut.
                    Fehlermeldung = "Der Wellenlängenbereich des Filters und des Detektors stimmen nicht überein. Der verwendbare Wellenlängenbereich wurde auf den gemeinsamen Bereich nach oben geändert!"
                Case 8
                    Fehlermeldung = "Der Wellenlängenbereich des Filters und des Detektors stimmen nicht überein. Der verwendbare Wellenlängenbereich wurde auf den gemeinsamen Bereich nach unten geändert!"
                Case 9
                    ' Codes 9 and 10 report that a wavelength below or above the allowed range was
                    ' corrected, 9 for too low and 10 for too high.
                    Fehlermeldung = "Der zulässige Wellenlängenbereich wurde unterschritten. Der Wert wurde automatisch angepasst!"
                Case 10
                    Fehlermeldung = "Der zulässige Wellenlängenbereich wurde überschritten. Der Wert wurde automatisch angepasst!"
                Case 11
                    ' Code 11 warns that the power on the detector is above the linear range and
                    ' asks for a filter.
                    Fehlermeldung = "Die Leistung auf dem Detektor ist zu hoch. Der lineare Messbereich wird überschritten. Bitte verwenden Sie einen Filter!"
            End Select

        End If
        ' The English texts keep the same code numbering as the DE texts above.
        If language = "EN" Then
            Select Case ERROR_Code
                Case 1
                    Fehlermeldung = "The file could not be saved. Please check the drive!"
                Case 2
                    Fehlermeldung = "The file has the wrong format or is damaged!"
                Case 3
                    Fehlermeldung = "The detector is disconnected. Please connect a detector to the device!"
                Case 4
                    Fehlermeldung = "The maximum of 5 filter curves has been exceeded. Please delete one curve and try again."
                Case 5
                    Fehlermeldung = "This computer is too slow for the chosen sampling rate. Please decrease this value."
                Case 6
                    Fehlermeldung = "A detector was connected to the device. Please check the wavelength!"
                Case 7
                    ' In EN, code 7 names the lower end and code 8 the upper end of the range that
                    ' was cut.
                    Fehlermeldung = "The wavelength range of the selected filter and the detector do not fit. The lower end of the wavelength range has been truncated to fit the shared area!"
                Case 8
                    Fehlermeldung = "The wavelength range of the selected filter and the detector do not fit. The upper end of the wavelength range has been truncated to fit the shared area"
                Case 9
                    Fehlermeldung = "The allowed wavelength chosen was too low. The value was set automaticaly!"
                Case 10
                    Fehlermeldung = "The allowed wavelength range was exceeded. The value was set automaticaly!"
                Case 11
                    Fehlermeldung = "The Power an on the detector is to high. The linear range of the dectect was droped out. Please use a filter!"
            End Select

        End If
        ' The Chinese texts follow the same numbering and the same grouping of codes as DE and EN.
        If language = "CN" Then
            Select Case ERROR_Code
                Case 1
                    Fehlermeldung = "文件无法保存, 请检查驱动器!"
                Case 2
                    Fehlermeldung = "文件格式不对或者文件已损坏!"
                Case 3
                    Fehlermeldung = "检测不到探测器, 请确认探测器已连接!"
                Case 4
                    ' The limit of five filter curves also appears here as the digit 5 inside the
                    ' Chinese text.
                    Fehlermeldung = "最多只能选择5种滤光片, 请删除其中一种并重试."
                Case 5
                    Fehlermeldung = "采样率设置过高, 请重新设置采用率."
                Case 6
                    Fehlermeldung = "探测器已连接, 请检测波长!"
                Case 7
                    ' Codes 7 and 8 differ here in naming the short-wave or the long-wave part
                    ' that was cut.
                    Fehlermeldung = "所选滤光片校准波长范围与探测器校准波长范围不匹配, 短波部分已被略去."
                Case 8
                    Fehlermeldung = "所选滤光片校准波长范围与探测器校准波长范围不匹配, 长波部分已被略去."
                Case 9
                    Fehlermeldung = "所选波长过小, 波长已被自动设置."
                Case 10
                    Fehlermeldung = "所选波长过大, 波长已被自动设置."
                Case 11
                    Fehlermeldung = "功率超出测量范围, 请选用衰减片."

            End Select

        End If

        ' The text is put into the dialog before it is shown, so it appears with the message
        ' already filled in. The dialog title is not touched here; it comes from language_change
        ' with "MSG" or "ALL".
        FRM_Dialog.DLG_txt.Text = Fehlermeldung
        ' There is only the one dialog. A second call while it is still open replaces its text, so
        ' the first message is lost.
        FRM_Dialog.Show()
        ' Show() does not block, so disabling the main window is what keeps the message in front
        ' until it is answered. Nothing in this module enables FRM_Main again; that has to happen
        ' when the dialog closes.
        FRM_Main.Enabled = False
    End Sub

    ''' <summary>
    ''' For a valid menupoint 1 to 11, menusub 1 and 2 return a key that is identical in all three
    ''' languages, and menusub 3 returns the visible caption. For example, ("DE", 4, 3) gives "Bild
    ''' speichern als..." while ("CN", 4, 1) gives "save_as". Any other language, menupoint or
    ''' menusub gives "".
    ''' </summary>
    Public Function Context_menue_fill(ByVal language As String, ByVal menupoint As Integer, ByVal menusub As Integer) As String

        ' Starts empty, and only the matching assignment below replaces it, so any value no branch
        ' matches returns "".
        Dim back_string As String = ""
        ' Every menupoint is tested with its own If, so all eleven tests run; menupoint can equal
        ' only one of them.
        If language = "EN" Then
            ' Menupoints 1 to 11 are the items in order: copy, page setup, print, save image,
            ' default scale, show values, undo all, unzoom, autoscale, manual scale, start at
            ' zero.
            If menupoint = 1 Then                       'Kopieren in die Zwischenablage
                If menusub = 1 Then
                    ' In EN, menupoint 1 returns "Copy" for menusub 1, 2 and 3 alike, since the
                    ' key and the English caption are the same word.
                    back_string = "Copy"
                End If
                If menusub = 2 Then
                    back_string = "Copy"
                End If
                If menusub = 3 Then
                    back_string = "Copy"
                End If
            End If
            If menupoint = 2 Then
                If menusub = 1 Then
                    back_string = "page_setup"
                End If
                If menusub = 2 Then
                    back_string = "page_setup"
                End If
                If menusub = 3 Then
                    ' The English caption differs from the key "page_setup" only in case and
                    ' spacing; the keys stay lower case with underscores.
                    back_string = "Page Setup"
                End If
            End If
            If menupoint = 3 Then                       'Drucken
                If menusub = 1 Then
                    back_string = "print"
                End If
                If menusub = 2 Then
                    back_string = "print"
                End If
                If menusub = 3 Then
                    back_string = "Print..."
                End If
            End If
            ' Example: ("EN", 4, 1) gives "save_as", and ("EN", 4, 3) gives "Save Image As...".
            If menupoint = 4 Then                       'Grafik speichern als
                If menusub = 1 Then
                    back_string = "save_as"
                End If
                If menusub = 2 Then
                    back_string = "save_as"
                End If
                If menusub = 3 Then
                    back_string = "Save Image As..."
                End If
            End If
            ' The key "set_default" is the same in all three languages; only the menusub 3 caption
            ' is translated.
            If menupoint = 5 Then
                If menusub = 1 Then
                    back_string = "set_default"
                End If
                If menusub = 2 Then
                    back_string = "set_default"
                End If
                If menusub = 3 Then
                    back_string = "Set Scale to Default"
                End If
            End If
            ' The key "show_val" is the same in all three languages; only the menusub 3 caption is
            ' translated.
            If menupoint = 6 Then
                If menusub = 1 Then
                    back_string = "show_val"
                End If
                If menusub = 2 Then
                    back_string = "show_val"
                End If
                If menusub = 3 Then
                    back_string = "Show Point Values"
                End If
            End If
            If menupoint = 7 Then
                If menusub = 1 Then
                    back_string = "undo_all"
                End If
                If menusub = 2 Then
                    back_string = "undo_all"
                End If
                If menusub = 3 Then
                    back_string = "Undo all Zoom/Pan"
                End If
            End If
            If menupoint = 8 Then
                If menusub = 1 Then
                    back_string = "unzoom"
                End If
                If menusub = 2 Then
                    back_string = "unzoom"
                End If
                If menusub = 3 Then
                    back_string = "Un-zoom"
                End If
            End If
            If menupoint = 9 Then
                If menusub = 1 Then
                    ' Keys 9 to 11 start with a capital letter, unlike the lower-case keys of
                    ' items 2 to 8. Code comparing a key must use the exact spelling.
                    back_string = "Autoscale"
                End If
                If menusub = 2 Then
                    back_string = "Autoscale"
                End If
                If menusub = 3 Then
                    back_string = "Y-Axis Autoscale"
                End If
            End If
            If menupoint = 10 Then
                If menusub = 1 Then
                    ' "Manuscale" is the key for manual Y-axis scaling in every language.
                    back_string = "Manuscale"
                End If
                If menusub = 2 Then
                    back_string = "Manuscale"
                End If
                If menusub = 3 Then
                    back_string = "Y-Axis manuell scale"
                End If
            End If
            If menupoint = 11 Then
                If menusub = 1 Then
                    ' "Begin_zero" is the key for starting the Y-axis at zero in every language.
                    back_string = "Begin_zero"
                End If
                If menusub = 2 Then
                    back_string = "Begin_zero"
                End If
                If menusub = 3 Then
                    back_string = "Y-Axis starts at zero"
                End If
            End If
        End If

        ' The DE block returns the same keys as EN for menusub 1 and 2; only the menusub 3
        ' captions differ.
        If language = "DE" Then
            If menupoint = 1 Then                       'Kopieren in die Zwischenablage
                If menusub = 1 Then
                    back_string = "Copy"
                End If
                If menusub = 2 Then
                    back_string = "Copy"
                End If
                If menusub = 3 Then
                    ' In DE, menupoint 1 shows "Kopieren" but still returns the key "Copy" for
                    ' menusub 1 and 2.
                    back_string = "Kopieren"
                End If
            End If
            If menupoint = 2 Then
                If menusub = 1 Then
                    back_string = "page_setup"
                End If
                If menusub = 2 Then
                    back_string = "page_setup"
                End If
                If menusub = 3 Then
                    back_string = "Seite einrichten..."
                End If
            End If
            If menupoint = 3 Then                       'Drucken
                If menusub = 1 Then
                    back_string = "print"
                End If
                If menusub = 2 Then
                    back_string = "print"
                End If
                If menusub = 3 Then
                    back_string = "Drucken..."
                End If
            End If
            If menupoint = 4 Then                       'Grafik speichern als
                If menusub = 1 Then
                    back_string = "save_as"
                End If
                If menusub = 2 Then
                    back_string = "save_as"
                End If
                If menusub = 3 Then
                    ' Example: ("DE", 4, 2) gives the key "save_as", while ("DE", 4, 3) gives this
                    ' German caption.
                    back_string = "Bild speichern als..."
                End If
            End If
            If menupoint = 5 Then
                If menusub = 1 Then
                    back_string = "set_default"
                End If
                If menusub = 2 Then
                    back_string = "set_default"
                End If
                If menusub = 3 Then
                    back_string = "Maßstab auf Standardwert setzen"
                End If
            End If
            If menupoint = 6 Then
                If menusub = 1 Then
                    back_string = "show_val"
                End If
                If menusub = 2 Then
                    back_string = "show_val"
                End If
                If menusub = 3 Then
                    back_string = "Punktwerte anzeigen"
                End If
            End If
            If menupoint = 7 Then
                If menusub = 1 Then
                    back_string = "undo_all"
                End If
                If menusub = 2 Then
                    back_string = "undo_all"
                End If
                If menusub = 3 Then
                    back_string = "Alle Zoom-/Schwenkaktionen Rückgängig"
                End If
            End If
            If menupoint = 8 Then
                If menusub = 1 Then
                    back_string = "unzoom"
                End If
                If menusub = 2 Then
                    back_string = "unzoom"
                End If
                If menusub = 3 Then
                    back_string = "Letzte Zoomaktion Rückgängig"
                End If
            End If
            If menupoint = 9 Then
                If menusub = 1 Then
                    back_string = "Autoscale"
                End If
                If menusub = 2 Then
                    back_string = "Autoscale"
                End If
                If menusub = 3 Then
                    back_string = "Automatische Skalierung der Y-Achse"
                End If
            End If
            If menupoint = 10 Then
                If menusub = 1 Then
                    back_string = "Manuscale"
                End If
                If menusub = 2 Then
                    back_string = "Manuscale"
                End If
                If menusub = 3 Then
                    back_string = "Manuelle Skaliereung der Y-Achse"
                End If
            End If
            If menupoint = 11 Then
                If menusub = 1 Then
                    back_string = "Begin_zero"
                End If
                If menusub = 2 Then
                    back_string = "Begin_zero"
                End If
                If menusub = 3 Then
                    back_string = "Beginn der Y-Achsen bei Null"
                End If
            End If
        End If
        ' The CN block returns the same keys as EN and DE for menusub 1 and 2; only the menusub 3
        ' captions are Chinese.
        If language = "CN" Then
            If menupoint = 1 Then                       'Kopieren in die Zwischenablage
                If menusub = 1 Then
                    back_string = "Copy"
                End If
                If menusub = 2 Then
                    back_string = "Copy"
                End If
                If menusub = 3 Then
                    ' In CN, menupoint 1 shows a Chinese caption but still returns the key "Copy"
                    ' for menusub 1 and 2.
                    back_string = "复制"
                End If
            End If
            If menupoint = 2 Then
                If menusub = 1 Then
                    back_string = "page_setup"
                End If
                If menusub = 2 Then
                    back_string = "page_setup"
                End If
                If menusub = 3 Then
                    back_string = "页面设置"
                End If
            End If
            If menupoint = 3 Then                       'Drucken
                If menusub = 1 Then
                    back_string = "print"
                End If
                If menusub = 2 Then
                    back_string = "print"
                End If
                If menusub = 3 Then
                    back_string = "打印"
                End If
            End If
            If menupoint = 4 Then                       'Grafik speichern als
                If menusub = 1 Then
                    back_string = "save_as"
                End If
                If menusub = 2 Then
                    back_string = "save_as"
                End If
                If menusub = 3 Then
                    back_string = "图片另存为"
                End If
            End If
            If menupoint = 5 Then
                If menusub = 1 Then
                    back_string = "set_default"
                End If
                If menusub = 2 Then
                    back_string = "set_default"
                End If
                If menusub = 3 Then
                    back_string = "恢复默认设置"
                End If
            End If
            If menupoint = 6 Then
                If menusub = 1 Then
                    back_string = "show_val"
                End If
                If menusub = 2 Then
                    back_string = "show_val"
                End If
                If menusub = 3 Then
                    back_string = "显示数值"
                End If
            End If
            If menupoint = 7 Then
                If menusub = 1 Then
                    back_string = "undo_all"
                End If
                If menusub = 2 Then
                    back_string = "undo_all"
                End If
                If menusub = 3 Then
                    back_string = "撤消缩放/平移"
                End If
            End If
            If menupoint = 8 Then
                If menusub = 1 Then
                    back_string = "unzoom"
                End If
                If menusub = 2 Then
                    back_string = "unzoom"
                End If
                If menusub = 3 Then
                    back_string = "恢复缩放"
                End If
            End If
            If menupoint = 9 Then
                If menusub = 1 Then
                    back_string = "Autoscale"
                End If
                If menusub = 2 Then
                    back_string = "Autoscale"
                End If
                If menusub = 3 Then
                    back_string = "Y轴自动设置"
                End If
            End If
            If menupoint = 10 Then
                If menusub = 1 Then
                    back_string = "Manuscale"
                End If
                If menusub = 2 Then
                    back_string = "Manuscale"
                End If
                If menusub = 3 Then
                    back_string = "Y轴手动设置"
                End If
            End If
            If menupoint = 11 Then
                If menusub = 1 Then
                    back_string = "Begin_zero"
                End If
                If menusub = 2 Then
                    back_string = "Begin_zero"
                End If
                If menusub = 3 Then
                    back_string = "Y轴置零"
                End If
            End If
        End If
        ' Nothing else assigns back_string, so a value that no branch matched comes back as "".
        Return back_string
    End Function
    ''' <summary>
    ''' The result is a fragment meant to sit between a caption and a point number, so it starts and
    ''' ends with a space. For example, ("EN", "3.2") gives " is 3.2 at Point No. ". An unknown
    ''' language gives "".
    ''' </summary>
    Public Function graph_pointevent(ByVal language As String, ByVal text1 As String) As String    'Message text bei Punktwertanzeige
        ' Stays empty for any language other than DE, EN or CN.
        Dim back_string As String = ""
        If language = "DE" Then
            ' text1 is placed unchanged between the two German pieces; no number formatting
            ' happens here.
            back_string = " beträgt " & text1 & " bei Meßpunkt Nr. "
        End If
        If language = "EN" Then
            back_string = " is " & text1 & " at Point No. "
        End If
        If language = "CN" Then
            ' The Chinese fragment orders its words differently from DE and EN, but text1 is still
            ' placed between two pieces that each keep a space at the outer ends.
            back_string = " 通道 " & text1 & " 点值为 "

        End If
        ' Returns the single fragment; the caption in front and the point number after it are
        ' supplied by the caller.
        Return back_string

    End Function

    ''' <summary>
    ''' Codes 3, 4 and 5 share one text in every language. Codes outside 0 to 8 give "". An unknown
    ''' language gives "" and leaves the menu font unchanged.
    ''' </summary>
    Public Function CON_Status(ByVal language As String, ByVal Message As Integer) As String


        ' Stays empty for an unknown language or for a Message outside 0 to 8.
        Dim back_string As String = ""
        If language = "DE" Then
            ' Calling this also sets the graph's context-menu font as a side effect.
            ' zg1.ContextMenuStrip must already exist, because the font is assigned before the
            ' message is looked up.
            FRM_Main.zg1.ContextMenuStrip.Font = EU_Font_grp
            ' Code 0 means not connected and 6 means connected. Codes 1 to 5 are failures at
            ' successive setup steps, and 7 and 8 are later failures.
            Select Case Message
                Case 0
                    ' Only code 0 in DE and EN starts with a space, so a caller joining it to
                    ' other text gets a gap that the other codes do not have.
                    back_string = " TZA 500 nicht verbunden"
                Case 1
                    ' The German texts keep the English setup-step names and add only the German
                    ' word for failed.
                    back_string = "SetBaudRate Fehlgeschlagen"
                Case 2
                    back_string = "SetDataCharacteristics Fehlgeschlagen"
                Case 3
                    back_string = "SetFlowControl Fehlgeschlagen"
                Case 4
                    back_string = "SetFlowControl Fehlgeschlagen"
                Case 5
                    back_string = "SetFlowControl Fehlgeschlagen"
                Case 6
                    ' Code 6 is the only message for success; every other code from 0 to 8 reports
                    ' a problem.
                    back_string = "TZA500 Verbunden"
                Case 7
                    back_string = "Verbindungstest Fehlgeschlagen"
                Case 8
                    ' DE reports a general communication error for code 8, while EN reports a
                    ' failed write for the same code.
                    back_string = "Kommunikationsfehler"


            End Select

        End If

        If language = "EN" Then
            ' The same side effect as in DE: the graph's context-menu font is set before the
            ' message is chosen.
            FRM_Main.zg1.ContextMenuStrip.Font = EU_Font_grp
            Select Case Message
                Case 0
                    back_string = " TZA 500 not Connected"
                Case 1
                    back_string = "SetBaudRate Failed"
                Case 2
                    back_string = "SetDataCharacteristics Failed"
                Case 3
                    back_string = "SetFlowControl Failed"
                Case 4
                    back_string = "SetFlowControl Failed"
                Case 5
                    back_string = "SetFlowControl Failed"
                Case 6
                    back_string = "TZA500 connected"
                Case 7
                    back_string = "Test Failed"
                Case 8
                    ' Example: ("EN", 8) gives "Write Failed", and ("EN", 9) gives "" because no
                    ' case matches.
                    back_string = "Write Failed"


            End Select

        End If

        If language = "CN" Then
            ' The CN branch gives the context menu the larger Chinese font, so the graph's context
            ' menu changes size whenever CON_Status is called with a different language.
            FRM_Main.zg1.ContextMenuStrip.Font = CN_Font_grp
            Select Case Message
                Case 0
                    ' Unlike the DE and EN texts for code 0, this one has no leading space.
                    back_string = "TZA500 未连接"
                Case 1
                    back_string = "波特率设置失败"
                Case 2
                    back_string = "数据格式设置失败"
                Case 3
                    back_string = "流量控制设置失败"
                Case 4
                    back_string = "流量控制设置失败"
                Case 5
                    back_string = "流量控制设置失败"
                Case 6
                    back_string = "TZA500 已连接"
                Case 7
                    back_string = "测试失败"
                Case 8
                    back_string = "写入失败"


            End Select

        End If

        Return back_string
    End Function

    ''' <summary>
    ''' An unknown language gives "".
    ''' </summary>
    Public Function disclaimer(ByVal language As String) As String
        ' Stays empty unless the language is exactly one of the three codes.
        Dim back_string As String = ""

        If language = "DE" Then
            ' The pieces are joined with no separator, so each piece must end with its own space.
            ' The source line breaks add no newlines to the text.
            back_string = "Dieses Programm ist eine Anwedungssoftware " & _
            "für den TZA500. Dieses Programm ist ausschließlich für die Einbindung " & _
            "des OPM in eigene Projekte. Eine weiterführende Verwendung ist unzulässig! Bei Fragen " & _
            "oder Bugs wenden Sie sich bitte an Dortetor Engineering. Die Verwendung dieses Programms " & _
            "geschieht auf eigene Gefahr. Für Schäden, die durch die Verwendung dieses Programms entstanden sind, " & _
            "wird nicht gehaftet!"
        End If

        If language = "EN" Then
            ' The English text keeps its double spaces after some sentences; like the German text
            ' it is one paragraph without line breaks.
            back_string = "This program is a utility software for a TZA500. It is " & _
            "exclusively for the usage in own projects.  Any other purposes are not " & _
            "suitable!  If you have any questions or Bugs please contact Dortetor " & _
            "Engineering. The use of this program is at your own risk."

        End If
        If language = "CN" Then
            ' The Chinese pieces use Chinese punctuation and are joined with no separator, the
            ' same as in the other languages.
            back_string = "本程序只为TZA500开发并使用, 不得用于其它用途! " & _
            "对于此软件的应用或使用中的问题请与Dortetor Engineering联系. " & _
            "用户必须自行担负所有可能因使用本程序而发生的风险！"

        End If
        ' The text is returned as one string; placing and wrapping it is left to the caller.
        Return back_string
    End Function


End Module
