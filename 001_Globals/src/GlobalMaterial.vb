' Loads a table of steel grades from a semicolon-separated file into MatSteelData, picks a default
' grade for the current material, and saves or restores that material as a binary file in
' Main.ProgramDatafolder. ReadMaterialSteelData must run before StartMaterialSteel, which takes
' its grade from the filled dictionary, and both need the data folder that StartProgram sets.
' ReadMaterialSteel copies the restored material into each design record and into MatSection.
Imports System.IO
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary

Public Module GlobalMaterial

    ''' <summary>
    ''' Keyed by NameStandard. A repeated key makes Add throw, which stops the reading of the
    ''' remaining rows.
    ''' </summary>
    Public MatSteelData As Dictionary(Of String, sMatDat) = New Dictionary(Of String, sMatDat)
    Public MatSteel As New sMat
    Public MatSteelBu As New sMat
    Public MatSection As New sMat
    Public MatSectionBU As New sMat
    <Serializable()> Public Structure sMatDat
        Dim Name As String
        Dim Standard As String
        Dim NameStandard As String
        Dim fyklist As List(Of sfyk)
    End Structure
    <Serializable()> Public Structure sfyk
        Dim t As Single
        Dim fyk As Single
        Dim fuk As Single
    End Structure

    <Serializable()> Public Structure sMat
        Dim MatData As sMatDat
        Dim Ek As Double
        Dim dens As Single
        Dim Name As String
        Dim Standard As String
        Dim NameStandard As String
        Dim fyk As Single
        Dim epsilon As Single
        Dim Userfyk As Single
    End Structure
    ''' <summary>
    ''' Each row holds a name, a standard and then tokens of three slash-separated numbers, ending
    ''' with 0/0/0. For example, A;B;1/2/3;4/5/6;0/0/0 gives the key "A / B" with two sfyk entries.
    ''' CType converts the numbers using the current culture's decimal separator.
    ''' </summary>
    Public Sub ReadMaterialSteelData()

        Dim matList = New List(Of String)()

        Dim file1 As String = Main.ProgramDatafolder & "MaterialSteelData.csv"
        Try
            matList = File.ReadAllLines(file1).ToList
        Catch ex As Exception
            MessageBox.Show(" Error in " & file1 & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Try

        ' Drops three header lines. Math.Min keeps a file with fewer lines than that from
        ' throwing. If the file could not be read, the list is empty and no grades are added.
        matList.RemoveRange(0, Math.Min(3, matList.Count))
        Dim parts As String()
        Dim i As Integer = 0
        Dim sep As String = ";"
        Try
            While i < matList.Count

                Dim sv = matList(i).Split(sep)
                Dim matdat As New sMatDat
                matdat.fyklist = New List(Of sfyk)
                Dim fyk As sfyk


                matdat.Name = sv(0)
                matdat.Standard = sv(1)
                ' Every name containing User gets the same key, so a second such row would be a
                ' duplicate key.
                If matdat.Name.Contains("User") = True Then
                    matdat.NameStandard = "User"
                Else
                    matdat.NameStandard = matdat.Name & " / " & matdat.Standard
                End If

                Dim k As Integer = 0

                ' A row without the 0/0/0 end marker runs past its last field and throws. This
                ' stops the loading of the rows after it, while the rows already added stay.
                While sv(2 + k) <> "0/0/0"

                    parts = sv(2 + k).Split("/"c)

                    fyk = New sfyk() With {
                        .t = CType(parts(0), Single),
                        .fyk = CType(parts(1), Single),
                        .fuk = CType(parts(2), Single)
                        }
                    matdat.fyklist.Add(fyk)

                    k = k + 1
                End While
                MatSteelData.Add(matdat.NameStandard, matdat)
                i = i + 1
            End While

        Catch ex As Exception
            MessageBox.Show(" Error in converting " & file1 & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Try
    End Sub
    Public Sub StartMaterialSteel()
        If Main.Demo Then
            ' ElementAtOrDefault yields an empty sMatDat when the dictionary has too few entries,
            ' for example fewer than three grades outside demo mode.
            MatSteel.MatData = MatSteelData.Values.ElementAtOrDefault(0)
        Else
            MatSteel.MatData = MatSteelData.Values.ElementAtOrDefault(2)
        End If

        MatSteel.Ek = 210000.0
        MatSteel.dens = 7850
        MatSteel.Userfyk = 355

        ' sMat is a structure, so this assignment copies it, but the copy shares the same fyklist
        ' object.
        MatSection = MatSteel

    End Sub

    Public Sub SaveMaterialSteel()
        Dim Filename As String = Main.ProgramDatafolder & "MaterialSteel.dat"
        Try
            Using stream1 As New FileStream(Filename, FileMode.OpenOrCreate)
                Dim binary1 As BinaryFormatter = New BinaryFormatter()

                binary1.Serialize(stream1, MatSteel)
            End Using
        Catch ex As Exception
            MessageBox.Show(" Error in " & Filename & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Try


    End Sub
    Public Sub ReadMaterialSteel()
        Dim Filename As String
        Try
            Filename = Main.ProgramDatafolder & "MaterialSteel.dat"
            Using stream1 As New FileStream(Filename, FileMode.Open)
                Dim binary1 As BinaryFormatter = New BinaryFormatter()

                MatSteel = CType(binary1.Deserialize(stream1), sMat)
            End Using
        Catch ex As Exception
            MessageBox.Show(" Error in " & Filename & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Try

        ' These copies run even when the read failed, in which case the design records get the
        ' material that MatSteel already held.
        dnvP1.Mat = MatSteel
        dnvP2.Mat = MatSteel
        dnvPS.Mat = MatSteel
        dnvPSDB.Mat = MatSteel
        dnvG.Mat = MatSteel

        MatSection = MatSteel

    End Sub
End Module
