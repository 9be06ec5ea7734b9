' Writes and restores a whole project, or a database, as objects serialized one after another into
' a single file with BinaryFormatter. The stream holds no names or counts for these objects, so
' each Open method must read back exactly what its Save method wrote, in the same order and cast
' to the same types. Both directions work on the shared module-level globals: opening overwrites
' the program's current state, and saving writes whatever it holds. Reading goes through
' ModelBinder, and the Open methods report the outcome to their caller through the ByRef fileError
' flag.
Option Strict On
Imports System.IO
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary

Public Module GlobalFile




    ''' <summary>
    ''' Writes eleven objects in the order OpenFile expects: the main record, the setup and the
    ''' material, four design records, three single profiles, and then the profile list. Nothing is
    ''' caught here, so a failed write reaches the caller.
    ''' </summary>
    Public Sub SaveFile(Filename As String)

        Dim binary1 As BinaryFormatter = New BinaryFormatter()

        Using stream1 As New FileStream(Filename, FileMode.OpenOrCreate)

            binary1.Serialize(stream1, Main)
            binary1.Serialize(stream1, SetupStipla)
            binary1.Serialize(stream1, MatSteel)

            binary1.Serialize(stream1, dnvP1)
            binary1.Serialize(stream1, dnvP2)
            binary1.Serialize(stream1, dnvPS)
            binary1.Serialize(stream1, dnvG)

            binary1.Serialize(stream1, ProfPSstiff)
            binary1.Serialize(stream1, ProfGstiff)
            binary1.Serialize(stream1, ProfGgird)
            binary1.Serialize(stream1, ProfListSteel)
        End Using

    End Sub
    ''' <summary>
    ''' Writes six objects in the order OpenFileDNVPSDB reads them. The first three match SaveFile,
    ''' so both kinds of file begin the same way. Errors are not caught here.
    ''' </summary>
    Public Sub SaveFileDNVPSDB(Filename As String)

        Dim binary1 As BinaryFormatter = New BinaryFormatter()
        Using stream1 As New FileStream(Filename, FileMode.OpenOrCreate)

            binary1.Serialize(stream1, Main)
            binary1.Serialize(stream1, SetupStipla)
            binary1.Serialize(stream1, MatSteel)

            binary1.Serialize(stream1, dnvPSDB)
            binary1.Serialize(stream1, dnvPSDBList)
            binary1.Serialize(stream1, ProfListSteel)
        End Using

    End Sub
    ''' <summary>
    ''' Reads the six objects back into the globals one at a time, so if a read fails partway, the
    ''' globals read before it keep their new values. On success it stores the file name and clears
    ''' fileError. On any exception it shows a message and sets fileError.
    ''' </summary>
    Public Sub OpenFileDNVPSDB(ByRef fileError As Boolean, Filename As String)

        Try

            Dim binary1 As BinaryFormatter = New BinaryFormatter() With {.Binder = New ModelBinder()}
            Using stream1 As New FileStream(Filename, FileMode.Open)

                ' Main is replaced as a whole from the file, which is why the file name is stored
                ' only after the Using block; set earlier, it would be overwritten.
                Main = CType(binary1.Deserialize(stream1), sMain)
                SetupStipla = CType(binary1.Deserialize(stream1), GlobalSetupStipla.sSetupStipla)
                MatSteel = CType(binary1.Deserialize(stream1), sMat)

                dnvPSDB = CType(binary1.Deserialize(stream1), sStipla)

                dnvPSDBList = CType(binary1.Deserialize(stream1), List(Of sStipla))

                ProfListSteel = CType(binary1.Deserialize(stream1), List(Of sProf))

            End Using

            Main.FileNameDNVPSDB = Filename

            fileError = False

        Catch ex As FileNotFoundException

            ' These handlers come before the IOException handler because FileNotFoundException and
            ' DirectoryNotFoundException derive from IOException and would otherwise never be
            ' reached.
            MessageBox.Show("Error: File not found " & Filename & " ", "DNVPS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            fileError = True

        Catch ex As DirectoryNotFoundException
            MessageBox.Show("Error: Path not found  " & Filename & " ", "DNVPS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            fileError = True

        Catch ex As UnauthorizedAccessException
            MessageBox.Show("Error: Access denied " & Filename & " ", "DNVPS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            fileError = True

        Catch ex As IOException
            MessageBox.Show("Error: File is in use or I/O error " & Filename & " ", "DNVPS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            fileError = True

        Catch ex As Exception
            ' Anything else ends up here, including a SerializationException from ModelBinder and
            ' an InvalidCastException when an object in the stream is not of the expected type.
            MessageBox.Show(" General  Error in " & Filename & " ", "DNVPS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            fileError = True
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same scheme as OpenFileDNVPSDB for the eleven objects of SaveFile. The message
    ''' caption comes from Main.ProgName, which after a failure partway through already holds the
    ''' value read from the file.
    ''' </summary>
    Public Sub OpenFile(ByRef fileError As Boolean, Filename As String)
        Dim binary1 As BinaryFormatter = New BinaryFormatter() With {.Binder = New ModelBinder()}

        Try
            Using stream1 As New FileStream(Filename, FileMode.Open)

                Main = CType(binary1.Deserialize(stream1), sMain)
                SetupStipla = CType(binary1.Deserialize(stream1), GlobalSetupStipla.sSetupStipla)

                MatSteel = CType(binary1.Deserialize(stream1), GlobalMaterial.sMat)
                dnvP1 = CType(binary1.Deserialize(stream1), sStipla)
                dnvP2 = CType(binary1.Deserialize(stream1), sStipla)
                dnvPS = CType(binary1.Deserialize(stream1), sStipla)
                dnvG = CType(binary1.Deserialize(stream1), sStipla)

                ProfPSstiff = CType(binary1.Deserialize(stream1), sProf)
                ProfGstiff = CType(binary1.Deserialize(stream1), sProf)
                ProfGgird = CType(binary1.Deserialize(stream1), sProf)

                ProfListSteel = CType(binary1.Deserialize(stream1), List(Of sProf))

            End Using
            Main.FileName = Filename
            fileError = False

        Catch ex As FileNotFoundException

            MessageBox.Show("Error: File not found " & Filename & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            fileError = True

        Catch ex As DirectoryNotFoundException

            MessageBox.Show("Error: Path not found  " & Filename & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            fileError = True

        Catch ex As UnauthorizedAccessException

            MessageBox.Show("Error: Access denied " & Filename & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            fileError = True

        Catch ex As IOException

            MessageBox.Show("Error: File is in use or I/O error " & Filename & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            fileError = True

        Catch ex As Exception

            MessageBox.Show(" General  Error in " & Filename & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            fileError = True
        End Try

    End Sub

    ''' <summary>
    ''' Lets a project or database file bring back only the program's own records, lists and
    ''' arrays of them, strings and plain numbers. Any other type stops the reading.
    ''' </summary>
    Private Class ModelBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' The formatter calls this for each type named in the stream. Type.GetType returns Nothing
        ''' for a name it cannot resolve, and IsModelType rejects Nothing, so unknown types are
        ''' refused as well; the exception ends Deserialize.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            Dim t As Type = Type.GetType(typeName & ", " & assemblyName)
            If Not IsModelType(t) Then Throw New System.Runtime.Serialization.SerializationException("Unexpected type " & typeName)
            Return t
        End Function

        Private Shared Function IsModelType(t As Type) As Boolean
            If t Is Nothing Then Return False
            If t.IsArray Then Return IsModelType(t.GetElementType())
            ' List(Of T) is the only generic type that passes, and only when T passes too: List(Of
            ' sProf) is accepted, while a Dictionary(Of String, sMatDat) would be refused.
            If t.IsGenericType Then Return t.GetGenericTypeDefinition() Is GetType(List(Of )) AndAlso IsModelType(t.GetGenericArguments()(0))
            ' Any type declared in the assembly that holds sMain passes, so the program's own
            ' structures are accepted without being listed one by one.
            Return t.IsPrimitive OrElse t Is GetType(String) OrElse t.Assembly Is GetType(sMain).Assembly
        End Function
    End Class
End Module
