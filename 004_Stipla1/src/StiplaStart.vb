' Main sets the check program through StartStipla1 before frmMain is created, because the form's
' constructor reads respProgram. StartStipla1 copies bundled data files into ProgramDatafolder
' where they are missing, and loads the material and profile tables from the .dat files there or
' from built-in defaults. It then picks default stiffener and girder profiles, reads the setup and
' starts the model.
Imports System.IO

''' <summary>
''' Programmstart: Daten, Werkstoffe, Profile, Setup und Modelle, dann das Hauptfenster
''' </summary>
Public NotInheritable Class StiplaStart

    <STAThread()>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        StartStipla1(GlobalStipla.enumProgram.Dnv)
        Application.Run(New frmMain())
    End Sub

    Public Shared Sub StartStipla1(ByVal program As Integer)
        GlobalMain.Main.respProgram = program
        StartProgram()

        ' Die mitgelieferten Tabellen in den Datenordner kopieren, wenn sie dort fehlen
        Directory.CreateDirectory(GlobalMain.Main.ProgramDatafolder)
        For Each dataFile As String In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(GetType(StiplaStart).Assembly.Location), "Data"))
            ' The folder and file name are joined without a separator, so ProgramDatafolder must
            ' end in one. A file that already exists in the data folder is never overwritten.
            Dim target As String = GlobalMain.Main.ProgramDatafolder & Path.GetFileName(dataFile)
            If Not File.Exists(target) Then File.Copy(dataFile, target)
        Next

        ReadMaterialSteelData()
        If File.Exists(GlobalMain.Main.ProgramDatafolder & "MaterialSteel.dat") Then
            ReadMaterialSteel()
        Else
            StartMaterialSteel()
        End If

        ReadProfilesSteel()
        StartProfiles()
        StartProfiles200()
        StartProfiles300()
        If File.Exists(GlobalMain.Main.ProgramDatafolder & "ProfListSteel.dat") Then
            ReadProfListSteel()
        Else
            StartProfListSteel()
            ' Die Wulstflachstaehle der Tabelle erhalten ihre Querschnittswerte
            For i As Integer = 0 To GlobalProfile.ProfListSteel.Count - 1
                Dim prof As GlobalProfile.sProf = GlobalProfile.ProfListSteel(i)
                Profile.mCalcProf160.CalcProf160(prof)
                GlobalProfile.ProfListSteel(i) = prof
            Next
        End If
        ' The profile list must not be empty here. Both stiffeners take its first entry and the
        ' girder takes its last, so a one-entry list gives all three the same profile.
        GlobalProfile.ProfPSstiff = GlobalProfile.ProfListSteel(0)
        GlobalProfile.ProfGstiff = GlobalProfile.ProfListSteel(0)
        GlobalProfile.ProfGgird = GlobalProfile.ProfListSteel(GlobalProfile.ProfListSteel.Count - 1)

        ReadSetupStipla()
        StartStipla()
    End Sub

End Class
