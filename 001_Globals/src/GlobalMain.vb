' Holds the program-wide state that other modules read and change: the serializable sMain record
' of names, file names, dialog filters and folders, along with folder paths, loose scratch globals
' and drawing settings. StartProgram fills this state at start-up. It branches on Main.respProgram
' and, inside the branches, on Main.Demo and Main.Database, so those must be set before it runs.
' Because the Open methods replace Main from a file, the values set here hold for a new project
' until a file is opened.
Option Strict On
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary

Public Module GlobalMain


    Public respCalc As Boolean
    Public Main As sMain
    Public aaa As Integer
    Public ssss As Single
    Public dddd As Double
    Public sss As String

    Public DeciSep As String
    Public demo As Boolean
    Public LicCheck As Boolean
    ''' <summary>
    ''' Shares its name with the ByRef parameter of OpenFile and OpenFileDNVPSDB, and that parameter
    ''' hides this field inside those methods.
    ''' </summary>
    Public fileError As Boolean


    Public DatafolderWeld As String
    Public DatafolderMain As String
    Public DatafolderUser As String
    Public ProgramFolder As String


    Public fileArr() As String
    Public fileArrSection() As String

    ''' <summary>
    ''' Serializable because the Save methods write it with BinaryFormatter, and every project and
    ''' database file begins with it. Its fields are strings, Booleans or an Integer, which
    ''' ModelBinder accepts; a field holding a value of a type ModelBinder refuses would stop such
    ''' files from opening.
    ''' </summary>
    <Serializable()>
    Public Structure sMain
        Dim Demo As Boolean
        Dim Database As Boolean

        Dim LicenseFile As String
        Dim LicenseCode As String
        Dim LicenseCodeDemo As String
        Dim LicenseCodeDatabase As String

        ''' <summary>
        ''' Chooses the StartProgram branch: 0, 110, 400 to 410, 450 to 460, 500 to 510 or 600. Any
        ''' other value leaves the record unchanged.
        ''' </summary>
        Dim respProgram As Integer

        Dim ProgName As String
        Dim ProgNameDatabaseDNVPS As String
        Dim ProgDescription As String
        Dim ProgVersion As String

        Dim ProgHeading As String
        Dim ProgHeading2 As String
        Dim ProgHeading3a As String
        Dim ProgHeading3d As String
        Dim ProgHeading4 As String
        Dim infoPeltaza As String

        Dim TheoryManual As String
        Dim DatabaseManual As String
        Dim UpdateInfo As String

        Dim FileName As String
        Dim FilePath As String
        Dim FileNamePath As String
        ''' <summary>
        ''' FileExtension1 holds a bare extension without a dot, and FileExtension2 holds a
        ''' file-dialog filter in the form description|pattern; the DNVPSDB pair follows the same
        ''' scheme.
        ''' </summary>
        Dim FileExtension1 As String
        Dim FileExtension2 As String

        Dim FileNameDNVPSDB As String
        Dim FileNamePathDNVPSDB As String
        Dim FileExtensionDNVPSDB1 As String
        Dim FileExtensionDNVPSDB2 As String

        Dim ProgramDatafolder As String
        Dim ProgramExefolder As String

        Dim ProgTitleSection As String
        Dim FileNameSection As String
        Dim FilePathSection As String
        Dim FileNamePathSection As String

        Dim ProgTitleTimberSection As String
        Dim FileNameTimberSection As String
        Dim FilePathTimberSection As String
        Dim FileNamePathTimberSection As String

    End Structure


    Public Const TitleSection As String = "Section"
    Public Const ProgTitleBeam As String = "Beam"

    Public Const Prog1 As String = "BEAM "
    Public Const Prog2 As String = "Beam program based on Eurocode"
    Public Const Prog3a As String = "Version 2.0 "
    Public Const Prog3d As String = "Version 2.0 demo version"
    Public Const Prog4 As String = "© 2025 PeltaZa AB"

    Public LoadCombinations As ArrayList = New ArrayList

    Public InitializeDrawing As Boolean


    Public PanDist As Point = New Point()
    ''' <summary>
    ''' Styles the shared pens, then fills the data folders and the fields of Main for the program
    ''' chosen by respProgram. Fields that a branch does not assign keep the values they already
    ''' had.
    ''' </summary>
    Public Sub StartProgram()

        FontSize = 9

        ' Arrow caps of width and height 3, scaled by the width of the pen using them. A single
        ' instance is shared by every pen that gets a cap.
        Dim Endcap3 As New Drawing2D.AdjustableArrowCap(3, 3)
        Dim Endcap4 As New Drawing2D.AdjustableArrowCap(4, 4)

        ' DimPen gets arrows at both ends, DimPenS only at its start, and DimPenE only at its end.
        DimPen.CustomEndCap = Endcap3
        DimPen.CustomStartCap = Endcap3
        DimPenS.CustomStartCap = Endcap3
        DimPenE.CustomEndCap = Endcap3
        stressPenEblack.CustomEndCap = Endcap3
        stressPenEred.CustomEndCap = Endcap3
        FramePen.DashStyle = Drawing2D.DashStyle.Dash
        DashPen.DashStyle = Drawing2D.DashStyle.Dash
        DashPenRed.DashStyle = Drawing2D.DashStyle.Dash
        DashDotPen.DashStyle = Drawing2D.DashStyle.DashDot
        ' Setting DashPattern switches the pen to a custom dash style of 10 drawn and 5 blank,
        ' with each length a multiple of the pen width.
        DashDotPen.DashPattern = New Single() {10, 5}
        DashDotDotPen.DashStyle = Drawing2D.DashStyle.DashDotDot

        ProgramFolder = Application.StartupPath

        ' The data folders built here end with a backslash so callers can append a bare file name,
        ' as ReadMaterialSteelData does with Main.ProgramDatafolder.
        DatafolderWeld = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\Weld\"


        DatafolderMain = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\"
        ' The second assignment is the one kept, so DatafolderMain points to the local application
        ' data folder rather than the roaming one.
        DatafolderMain = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\PeltaZa 2025\"


        Select Case Main.respProgram

            ' In this branch FilePath and ProgramDatafolder are each assigned twice and the later
            ' values stand, so FilePath ends up as DatafolderMain.
            Case 0
                Main.LicenseFile = "AllLicense"
                Main.LicenseCode = "<ALL_LICENSE_CODE>"
                Main.ProgramDatafolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\Weld\"
                Main.FilePath = "c:\temp"
                Main.FileName = "NewFile"
                Main.FilePath = DatafolderMain
                Main.ProgramDatafolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\Weld\"

                Main.ProgName = "Weld"
                Main.ProgHeading = "WELD "
                Main.ProgHeading2 = "Weld program based on EC 1993-1-8"
                Main.TheoryManual = "Weld Theory Manual.pdf"
                Main.UpdateInfo = "Weld Update information.pdf"
                Main.ProgHeading3a = "Version 1.0 betaversion"
                Main.ProgHeading3d = "Version 1.0 demo version"
                Main.ProgHeading4 = Prog4
                Main.ProgVersion = CStr(100)
            Case 110
                Main.FileNameSection = "NewFile"

            Case 600

            ' Sets defaults for both kinds of file: a project named NewFile at c:\NewFile with the
            ' stip extension, and a database named NewFile with the dnvpsdb extension. LicenseFile
            ' is assigned twice and ends with the .lic suffix.
            Case 400 To 410
                Main.ProgName = "STIPLA: "
                Main.ProgNameDatabaseDNVPS = "DNVPS-Database"
                Main.ProgVersion = "3.0"
                Main.FileNameDNVPSDB = "NewFile"
                Main.FileNamePathDNVPSDB = Nothing   ' no file yet: Save asks for Save as
                Main.FileExtensionDNVPSDB1 = "dnvpsdb"
                Main.FileExtensionDNVPSDB2 = "Database files (*.dnvpsdb)|*.dnvpsdb"
                Main.LicenseFile = "StiplaLicense"
                Main.LicenseCode = "<STIPLA_LICENSE_CODE>"
                Main.LicenseCodeDemo = "<STIPLA_LICENSE_CODE_DEMO>"
                Main.LicenseCodeDatabase = "<STIPLA_LICENSE_CODE_DATABASE>"

                Main.infoPeltaza = Prog4

                Main.LicenseFile = "StiplaLicense.lic"
                Main.TheoryManual = "Stipla DNV TheoryVerification Manual.pdf"
                Main.DatabaseManual = "Stipla Database Manual.pdf"
                Main.UpdateInfo = "Stipla DNV Update Information.pdf"

                Main.FileName = "NewFile"
                Main.FileNamePath = "c:\" & Main.FileName
                Main.FileExtension1 = "stip"
                Main.FileExtension2 = "Stipla files (*.stip)|*.stip"

                ' Demo is tested first, so it takes precedence over Database: with both True, the
                ' demo folders are used. ProgramDatafolder decides where the material files are
                ' read and written.
                If Main.Demo = True Then
                    Main.ProgramDatafolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\StiplaDemo\"
                    Main.ProgramExefolder = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) + "\PeltaZa 2025\StiplaDemo\"
                Else
                    If Main.Database = True Then
                        Main.ProgramDatafolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\StiplaDB\"
                        Main.ProgramExefolder = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) + "\PeltaZa 2025\StiplaDB\"
                    Else
                        Main.ProgramDatafolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\Stipla\"
                        Main.ProgramExefolder = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) + "\PeltaZa 2025\Stipla\"
                    End If

                End If

            Case 450 To 460
            ' In this branch only Demo picks the data folder, and ProgramExefolder is left as it
            ' was. FilePath again ends up as DatafolderMain.
            Case 500 To 510
                Main.LicenseFile = "WeldLicense"
                Main.LicenseCode = "<WELD_LICENSE_CODE>"
                Main.LicenseCodeDemo = "<WELD_LICENSE_CODE_DEMO>"
                Main.LicenseFile = "WeldLicense.lic"
                Main.FilePath = "c:\temp"
                Main.FileName = "NewFile"
                Main.FilePath = DatafolderMain
                Main.FileExtension1 = "weld"
                Main.FileExtension2 = "weld files (*.weld)|*.weld"
                If Main.Demo = True Then
                    Main.ProgramDatafolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\WeldDemo\"
                Else
                    Main.ProgramDatafolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PeltaZa 2025\Weld\"

                End If

                Main.ProgName = "Weld"
                Main.ProgHeading = "WELD "
                Main.ProgHeading2 = "Weld program based on EC 1993-1-8"
                Main.TheoryManual = "Weld Theory Manual.pdf"
                Main.UpdateInfo = "Weld Updateinformation.pdf"
                Main.ProgHeading3a = "Version 1.0"
                Main.ProgHeading3d = "Version 1.0 demo version"
                Main.ProgHeading4 = "© 2024 PeltaZa AB, www.peltaza.example"
                Main.ProgVersion = CStr(100)

        End Select

    End Sub


End Module
