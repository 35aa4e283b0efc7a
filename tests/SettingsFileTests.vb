Imports System.IO

''' <summary>Save Settings and Load Settings (IM3523), opened from the main window's Tool menu, and their INI file.</summary>
Public Class SettingsFileTests

    ''' <summary>Sets the type of a panel in the grids as a user does: enter the cell, pick from its list, leave.</summary>
    Private Shared Sub PickType(ByVal f As Form_SaveSetting, ByVal panel As Integer, ByVal type As String)
        ' Panels are spread 32 per grid, and column 1 of each grid holds the type. For example,
        ' panel 62 gives (61)\32 = 1, so DgvPanel1, and row 61 Mod 32 = 29.
        Dim grid As DataGridView = {f.DgvPanel0, f.DgvPanel1, f.DgvPanel2, f.DgvPanel3}((panel - 1) \ 32)
        ' The current cell has to be set before BeginEdit so that the editing control belongs to
        ' this panel's row.
        grid.CurrentCell = grid(1, (panel - 1) Mod 32)
        grid.BeginEdit(True)
        ' While the type cell is being edited, its editing control is a ComboBox. The DirectCast
        ' would throw for any other kind of cell.
        Dim box As ComboBox = DirectCast(grid.EditingControl, ComboBox)
        ' If the type is not in the list, FindStringExact gives -1, and that clears the selection
        ' instead of failing.
        box.SelectedIndex = box.FindStringExact(type)
        ' EndEdit commits the picked value to the cell, which is where the form reads it when
        ' saving.
        grid.EndEdit()
    End Sub

    ''' <summary>The stand-in's answers for settings of each group the file carries (:FREQ? … :KEYL?).</summary>
    Private Shared Function Current(ByVal sim As SimulatedInstrument) As String
        ' The answers are joined with single spaces in this fixed order. After the setup commands
        ' below, that gives "2000 1 Z 50 MEDIUM OFF,OFF 0 3,4 OFF ON", which is the Setup
        ' constant.
        Return String.Join(" ", {":FREQ?", ":LEV:VOLT?", ":PAR1?", ":DCR:LFR?", ":RANG:SYNC:SPEE? 3", ":BIN:FLIM:ABS? 4",
                                 ":CORR:CABL?", ":CORR:OPEN:DATA:SPOT? 2", ":BEEP:KEY?", ":KEYL?"}.Select(Function(q) sim.Query(q)))
    End Function

    ''' <summary>Name and contents of panels 1 and 2 (each loaded after a reset), then which run continuously.</summary>
    Private Shared Function Panels(ByVal sim As SimulatedInstrument) As String()
        ' Each panel is read after *RST and :LOAD, so its name and settings come only from what
        ' the panel stored. This overwrites the current setup, so it has to run after the last
        ' check of Current.
        Return {1, 2}.Select(Function(n) sim.Query("*RST;:LOAD " & n & ";:SAVE:NAME? " & n) & " " & Current(sim)).
            Concat({sim.Query(":CONT:EXEC? 1;:CONT:EXEC? 2")}).ToArray()
    End Function

    ''' <summary>The current setup the test gives the instrument, as Current reads it.</summary>
    Private Const Setup As String = "2000 1 Z 50 MEDIUM OFF,OFF 0 3,4 OFF ON"

    <Fact>
    Public Sub SavedSettingsComeBackAfterChangeAndLoad()
        ' The fixed temp path is deleted first so that a file left by an earlier run cannot
        ' satisfy the checks.
        Dim ini As String = Path.Combine(Path.GetTempPath(), "toolstest_settings.ini")
        Dim texts As New List(Of String)
        File.Delete(ini)
        Using sim As New SimulatedInstrument("IM3523")
            ' Panel 1 is stored as ALL with 5000 Hz, CS, SLOW speed on range 3 and cable length 1.
            sim.Query(":FREQ 5000;:PAR1 CS;:RANG:SYNC:SPEE 3,SLOW;:CORR:CABL 1;:SAVE:TYPE ALL;:SAVE 1,FIRST")
            ' After a preset, panel 2 is stored as HARDWARE with 120 Hz, 0.5 V and BIN limits.
            ' Continuous execution is switched on for panel 1.
            sim.Query(":PRES;:FREQ 120;:LEV:VOLT 0.5;:BIN:FLIM:ABS 4,1,2;:SAVE:TYPE HARDWARE;:SAVE 2,SECOND;:CONT:EXEC 1,ON")
            ' This last preset leaves the current setup that the Setup constant describes.
            sim.Query(":PRES;:FREQ 2000;:DCR:LFR 50;:CORR:OPEN:DATA:SPOT 2,3,4;:BEEP:KEY OFF;:KEYL ON")
            Program.Start(Sub(main)
                              sim.UseLan(main)
                              ' The file dialog and the "OK" message are queued before Save is
                              ' clicked because the click opens them modally, in that order.
                              Ui.WhenShown(Of Form_SaveSetting)(Sub(f)
                                                                    PickType(f, 1, "ALL")
                                                                    PickType(f, 2, "HARDWARE")
                                                                    Ui.ChooseFile(ini)
                                                                    Ui.Answer("OK", texts)
                                                                    f.Btn_Save.PerformClick()
                                                                    f.Btn_Exit.PerformClick()
                                                                End Sub)
                              main.SaveSettingsToolStripMenuItem.PerformClick()
                              ' Saving reads each panel by loading it; the current setup is put back.
                              Assert.Equal(Setup, Current(sim))
                              ' Everything the file should restore is changed here: both panels
                              ' are re-saved as OTHER, continuous execution is off, and beep and
                              ' key lock are inverted. Only the load can bring the expected values
                              ' back.
                              sim.Query("*RST;:CONT:EXEC 1,OFF;:BEEP:KEY ON;:KEYL OFF;:FREQ 100;:CORR:CABL 2;:SAVE:TYPE ALL;:SAVE 1,OTHER;:SAVE 2,OTHER")
                              Ui.WhenShown(Of Form_LoadSetting)(Sub(f)
                                                                    Ui.ChooseFile(ini)
                                                                    Ui.Answer("OK", texts)
                                                                    f.Btn_Load.PerformClick()
                                                                    f.Btn_Exit.PerformClick()
                                                                End Sub)
                              main.LoadSettingsToolStripMenuItem.PerformClick()
                          End Sub)
            Assert.Equal({"Settings saved.", "Settings loaded."}, texts)
            ' The load also puts back the current setup, not just the panels.
            Assert.Equal(Setup, Current(sim))
            ' "ON;OFF" shows that loading restored continuous execution for panel 1, which had
            ' been switched off before loading.
            Assert.Equal({"""FIRST"" 5000 1 CS 60 SLOW OFF,OFF 1 0,0 OFF ON", """SECOND"" 120 0.5 Z 60 MEDIUM 1,2 0 0,0 OFF ON", "ON;OFF"}, Panels(sim))
        End Using
        ' A plain INI file (no byte order mark), HARDWARE panels without adjustment section.
        Assert.Equal("[Special]", Text.Encoding.ASCII.GetString(File.ReadAllBytes(ini), 0, 9))
        Dim saved As New InitialFile(ini)
        ' The exact names and their order are compared, so any extra, missing or reordered section
        ' fails the test.
        Assert.Equal({"Special", "Panel", "ContMeasSetting", "SubSetting", "CommonSetting0", "AdjustSetting0", "CommonSetting1", "AdjustSetting1", "CommonSetting2"}, saved.GetSectionNames())
        ' Panel types are written as numbers: 1 for ALL, 2 for HARDWARE, and 0 for panel 3, which
        ' was never stored.
        Assert.Equal({"V1.00", "ON", "1", "FIRST", "2", "0"}, {saved.GetString("Special", "Version", ""), saved.GetString("Special", "KEYLock", ""),
                     saved.GetString("Panel", "TYPE1", ""), saved.GetString("Panel", "NAME1", ""), saved.GetString("Panel", "TYPE2", ""), saved.GetString("Panel", "TYPE3", "")})
        File.Delete(ini)
    End Sub

    <Fact>
    Public Sub WrongChoicesAreRefusedWithTheFormsMessage()
        Dim ini As String = Path.Combine(Path.GetTempPath(), "toolstest_refused.ini")
        Dim texts As New List(Of String)
        File.Delete(ini)
        Using sim As New SimulatedInstrument("IM3523")
            ' Panels 1 and 3 become stored panels on the instrument, so the form demands a type
            ' for each of them.
            sim.Query(":SAVE 1,A;:SAVE 3,C")
            Program.Start(Sub(main)
                              sim.UseLan(main)
                              Ui.WhenShown(Of Form_SaveSetting)(Sub(f)
                                                                    ' 60 panels ALL or HARDWARE pass the count, but stored panel 3 is left OFF.
                                                                    PickType(f, 1, "ALL")
                                                                    ' Panel 1 plus panels 4 to 62 makes 1 + 59 = 60
                                                                    ' panels, exactly the limit. The first Save is
                                                                    ' therefore refused only because panel 3 has no
                                                                    ' type.
                                                                    For n As Integer = 4 To 62
                                                                        PickType(f, n, "HARDWARE")
                                                                    Next
                                                                    Ui.ChooseFile(ini)
                                                                    Ui.Answer("OK", texts)
                                                                    f.Btn_Save.PerformClick()
                                                                    ' A 61st is one too many.
                                                                    PickType(f, 3, "HARDWARE")
                                                                    Ui.ChooseFile(ini)
                                                                    Ui.Answer("OK", texts)
                                                                    f.Btn_Save.PerformClick()
                                                                    f.Btn_Exit.PerformClick()
                                                                End Sub)
                              main.SaveSettingsToolStripMenuItem.PerformClick()
                          End Sub)
        End Using
        ' Neither refused Save wrote the file.
        Assert.False(File.Exists(ini))
        ' On another model, each menu item shows its refusal before opening any form, so only one
        ' message answer is queued before each click.
        Using sim As New SimulatedInstrument("IM3570")
            Program.Start(Sub(main)
                              sim.UseLan(main)
                              Ui.Answer("OK", texts)
                              main.SaveSettingsToolStripMenuItem.PerformClick()
                              Ui.Answer("OK", texts)
                              main.LoadSettingsToolStripMenuItem.PerformClick()
                          End Sub)
        End Using
        Assert.Equal({"Choose a save type for every stored panel." & vbCrLf & "No.3", "No more than 60 panels can be saved as ALL or HARD.",
                      "This function is available for the IM3523 only.", "This function is available for the IM3523 only."}, texts)
    End Sub

End Class
