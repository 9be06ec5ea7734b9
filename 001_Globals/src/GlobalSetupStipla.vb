' Holds one module-wide set of calculation settings, and provides default values and a binary file
' round-trip for it. StartSetupStipla writes every field, and ReadSetupStipla calls it when the
' file is missing or cannot be read. As a result, SetupStipla always holds a complete set after a
' read. SaveSetupStipla stores whatever SetupStipla holds at the time of the call.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Module GlobalSetupStipla

    ''' <summary>
    ''' Serializable is required because BinaryFormatter writes the whole structure. Adding or
    ''' changing fields can make older files fail to deserialize, and ReadSetupStipla then silently
    ''' falls back to the defaults.
    ''' </summary>
    <Serializable()> Public Structure sSetupStipla
        Dim gm As Single 'Materialfaktor
        Dim n0Basic As Single 'Basis-Ausnutzung
        Dim CvmLRFD As Single
        Dim CvmWSD As Single
        Dim GirderReductionMomenFactor As Single
        Dim respLRFD As Boolean 'True = LRFD, False = WSD
        Dim respPlateFix As Boolean
        Dim respStiffShear As Boolean
        Dim respStiffMethod As Integer '1 = kein Zugfeld, 2 = intern verankert, 3 = extern verankert
        Dim respGirdMethod As Integer
        Dim respGirdMethod12 As Integer
        Dim respGirdShear As Boolean
        Dim respGirdWeb1 As Boolean
        Dim respGirdWeb2 As Boolean
    End Structure

    Public Enum stiffnerLateelBuckling
        Automatic = 2 'intern verankertes Zugfeld
    End Enum

    Public SetupStipla As sSetupStipla
    Public SetupStiplaBU As sSetupStipla

    ''' <summary>
    ''' Sets each of the 14 fields, with LRFD selected and every factor except gm at 1.0. This also
    ''' acts as the recovery path for ReadSetupStipla.
    ''' </summary>
    Public Sub StartSetupStipla()
        With SetupStipla
            .gm = 1.15
            .n0Basic = 1.0
            .CvmLRFD = 1.0
            .CvmWSD = 1.0
            .GirderReductionMomenFactor = 1.0
            .respLRFD = True
            .respPlateFix = True
            .respStiffShear = True
            .respStiffMethod = 1
            .respGirdMethod = 1
            .respGirdMethod12 = 1
            .respGirdShear = True
            .respGirdWeb1 = True
            .respGirdWeb2 = False
        End With
    End Sub

    Public Sub SaveSetupStipla()
        ' The folder string is joined to the file name with no separator added.
        Dim Filename As String = Main.ProgramDatafolder & "SetupStipla.dat"
        Try
            ' FileMode.Create truncates an existing file before writing.
            Using stream1 As New FileStream(Filename, FileMode.Create)
                Dim binary1 As BinaryFormatter = New BinaryFormatter()
                binary1.Serialize(stream1, SetupStipla)
            End Using
        Catch ex As Exception
            ' Any failure is only reported to the user, so the caller cannot tell that the save
            ' did not happen.
            MessageBox.Show(" Error in " & Filename & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Try
    End Sub

    Public Sub ReadSetupStipla()
        Dim Filename As String = Main.ProgramDatafolder & "SetupStipla.dat"
        ' A missing file is not an error: it gives the default settings.
        If Not File.Exists(Filename) Then
            StartSetupStipla()
            Exit Sub
        End If
        Try
            Using stream1 As New FileStream(Filename, FileMode.Open)
                Dim binary1 As BinaryFormatter = New BinaryFormatter()
                ' CType unboxes the result, so a file holding any other type throws here and is
                ' handled by the Catch below.
                SetupStipla = CType(binary1.Deserialize(stream1), sSetupStipla)
            End Using
        Catch ex As Exception
            ' SetupStipla is assigned only after Deserialize succeeds, so a failed read never
            ' leaves a mix of old and new values. It is replaced by the defaults.
            StartSetupStipla()
        End Try
    End Sub

End Module
