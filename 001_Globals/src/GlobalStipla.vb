''' <summary>
''' Declares the input and result records for the plate, stiffened-panel and girder buckling models,
''' and the module-wide instances that hold them. StartStipla builds each model through NewStipla,
''' which sets the common header, the steel material, seven-slot result arrays and an empty detail
''' list. It then overwrites only the geometry and stresses that model uses, leaving every other
''' field at zero. NewResult gives every field of a result record a fresh seven-slot string array by
''' reflection. Until StartStipla runs, all these instances hold zeros and their arrays are Nothing.
''' </summary>
Public Module GlobalStipla

    Public Enum enumProgram
        Dnv = 401
        DnvP2 = 402
        DnvPS = 403
        DnvG = 404
    End Enum

    <Serializable()> Public Structure DnvGraphPoint
        Dim x As Single
        Dim y As Single
    End Structure

    ''' <summary>
    ''' One structure serves every model, and each model fills only its own fields. The array and
    ''' list fields are references, so assigning one sStipla to another shares them rather than
    ''' duplicating them.
    ''' </summary>
    <Serializable()> Public Structure sStipla
        Dim ax As Single
        Dim bc As Single
        Dim be1 As Single
        Dim be2 As Single
        Dim beff As Single
        Dim bhole As Single
        Dim cx As Single
        Dim fyk As Single
        Dim id As String
        Dim item As Integer
        Dim l As Single
        Dim l1 As Single
        Dim l2 As Single
        Dim lg As Single
        Dim lk As Single
        Dim lp As Single
        Dim lt As Single
        ''' <summary>
        ''' Starts as GlobalMaterial.MatSteel. CalcMaterialStipla later picks the yield strength for
        ''' thickness t from the grade's bands.
        ''' </summary>
        Dim Mat As GlobalMaterial.sMat
        Dim mc1 As Single
        Dim mc2 As Single
        Dim Mg1 As Single
        Dim Mg2 As Single
        Dim Mg3 As Single
        Dim ms2 As Single
        Dim p2 As Single
        Dim pdA As Single
        Dim pdC As Single
        Dim profPSDB As GlobalProfile.sProf
        Dim progDescription As String
        Dim progName As String
        Dim ProgVersion As Single
        Dim proj As String
        Dim resBuckling() As String
        Dim resDetail1 As List(Of GlobalVariables.sProfRecord)
        Dim resLateral() As String
        Dim resLateral1() As String
        Dim resLateral2() As String
        Dim resLateral3() As String
        Dim resLateral4() As String
        Dim respCalc As Integer
        Dim respContstiff As Boolean
        Dim respDetailStress As Boolean
        Dim respEpsilon As Boolean
        Dim respGirdCont As Boolean
        Dim respGirdLgt0 As Boolean
        Dim respGirdRec As Boolean
        Dim respLateral As Boolean
        Dim respOptZ As Boolean
        Dim respPoint2 As Boolean
        Dim respStiffCont As Boolean
        Dim respStiffness As Boolean
        Dim respStiffRec As Boolean
        Dim respTranLong As Integer
        Dim resStress() As String
        Dim s As Single
        Dim s1 As Single
        Dim s2 As Single
        Dim sigx1 As Single
        Dim sigx2 As Single
        Dim sigx3 As Single
        Dim sigxA As Single
        Dim sigxB As Single
        Dim sigy1 As Single
        Dim sigy2 As Single
        Dim sigy3 As Single
        Dim sigyA As Single
        Dim sigyC As Single
        Dim sigysd As Single
        Dim t As Single
        Dim tau As Single
        Dim tau1 As Single
        Dim tau2 As Single
        Dim tau3 As Single
        Dim UFmaxBuckling As Single
        Dim zz As Single
    End Structure

    'Ergebnistexte: Slot 0 Formel, 1 Werte, 2 Ausnutzung, 3 Grenze, 4 zulaessige Ausnutzung
    <Serializable()> Public Structure sResPS
        Dim OS_PlThick() As String
        Dim OS_StShear() As String
        Dim OS_StYieldPl() As String
        Dim OS_StYieldSt() As String
        Dim OS_StZp1() As String
        Dim OS_StZst() As String
        Dim RP_Pl1Buck() As String
        Dim RP_Pl2Buck() As String
        Dim RP_PlLateral() As String
        Dim RP_PlShear() As String
        Dim RP_StBuck() As String
        Dim RP_StBuckPl1() As String
        Dim RP_StBuckPl2() As String
        Dim RP_StBuckSt1() As String
        Dim RP_StBuckSt2() As String
        Dim RP_StDeform() As String
        Dim RP_StShear() As String
        Dim RP_StStiff() As String
    End Structure

    ''' <summary>
    ''' NewResult stores a String array into every public field by reflection. Any field added here
    ''' must therefore also be a String array, or SetValue throws.
    ''' </summary>
    <Serializable()> Public Structure sResG
        Dim OS_GiShear() As String
        Dim OS_GiYieldPl() As String
        Dim OS_GiYieldSt() As String
        Dim OS_GiZpl() As String
        Dim OS_GiZst() As String
        Dim RP_GiBuck() As String
        Dim RP_GiBuckPl1() As String
        Dim RP_GiBuckPl2() As String
        Dim RP_GiBuckShear() As String
        Dim RP_GiBuckSimpl1() As String
        Dim RP_GiBuckSimpl2() As String
        Dim RP_GiBuckSimpl3() As String
        Dim RP_GiBuckSimpl4() As String
        Dim RP_GiBuckSimpl5() As String
        Dim RP_GiBuckSt1() As String
        Dim RP_GiBuckSt2() As String
        Dim RP_GiSectControl769() As String
        Dim RP_GiSectControl770() As String
        Dim RP_GiSectControl771() As String
        Dim RP_GiSectControl772() As String
        Dim RP_GiSectControl773() As String
        Dim RP_GiSectControl774() As String
    End Structure

    ''' <summary>
    ''' These stay zeroed structures until StartStipla assigns them.
    ''' </summary>
    Public dnvP1, dnvP2, dnvPS, dnvG, dnvPSDB As sStipla
    Public dnvPSDBList As New List(Of sStipla)

    Public ResPS As sResPS
    Public ResG As sResG
    Public ResPSList As New List(Of sResPS)

    'Ausnutzung ueber z (Diagramm)
    Public uf_1s, uf_1p, uf_2s, uf_2p As New List(Of DnvGraphPoint)

    ''' <summary>
    ''' Vorgabewerte aller Modelle: Eingaben, Werkstoff aus der Werkstofftabelle, Ergebnisfelder
    ''' </summary>
    Public Sub StartStipla()
        ' l, s and t are set in separate With blocks per model. Fields a model leaves unset remain
        ' 0.
        dnvP1 = NewStipla("DNV P1: Plate", "Buckling of unstiffened plate, DNV-RP-C201 Ch 5")
        With dnvP1
            .l = 2400 : .s = 800 : .t = 12
            .sigxA = 100 : .sigxB = 100 : .sigyA = 20 : .sigyC = 20 : .tau = 20
            .pdA = 0.05 : .pdC = 0.05
        End With

        dnvP2 = NewStipla("DNV P2: Plate", "Plate with varying longitudinal stress, DNV-RP-C201")
        With dnvP2
            ' Only four fields are set for this model, so l and the y and shear stresses remain 0.
            .s = 800 : .t = 12 : .sigxA = -100 : .sigxB = -50
        End With

        dnvPS = NewStipla("DNV PS: Stiffened panel", "Buckling of stiffened panel, DNV-RP-C201 Ch 7")
        With dnvPS
            .l = 3000 : .s1 = 700 : .s2 = 700 : .t = 12 : .lg = 5000 : .lt = 5000
            .sigx1 = 100 : .sigx2 = 100 : .sigx3 = 100
            .sigy1 = 20 : .sigy2 = 20 : .sigy3 = 20
            .tau1 = 20 : .tau2 = 20 : .tau3 = 20
            .p2 = 0.05 : .respStiffCont = True : .respStiffRec = True : .respStiffness = True
            ' lk copies l, so this must come after l is assigned (3000 here). Placed earlier, it
            ' would copy 0.
            .lk = .l : .mc1 = 12 : .mc2 = 24 : .ms2 = 12
            .profPSDB = GlobalProfile.ProfPSstiff
        End With

        dnvG = NewStipla("DNV G: Girder", "Buckling of girder, DNV-RP-C201 Ch 7")
        With dnvG
            .l1 = 3000 : .l2 = 3000 : .lg = 6000 : .lp = 6000 : .lt = 6000 : .s = 700 : .t = 12
            .sigx1 = 100 : .sigx2 = 100 : .sigx3 = 100
            .sigy1 = 20 : .sigy2 = 20 : .sigy3 = 20
            .tau1 = 20 : .tau2 = 20 : .tau3 = 20
            .p2 = 0.05 : .respGirdCont = True : .respContstiff = True : .respGirdRec = True
            ' As with the panel, lk takes l1 (3000) and must follow its assignment.
            .lk = .l1 : .mc1 = 12 : .mc2 = 24 : .ms2 = 12
        End With

        ' This is a structure copy, but its result arrays and resDetail1 list are the same objects
        ' as dnvPS's. Writing a slot through either one changes both.
        dnvPSDB = dnvPS
        dnvPSDB.item = 0
        ' The single list entry is another copy of dnvPS that also shares those arrays.
        dnvPSDBList = New List(Of sStipla) From {dnvPS}
        ResPSList = New List(Of sResPS)
        ResPS = NewResult(Of sResPS)()
        ResG = NewResult(Of sResG)()
    End Sub

    ''' <summary>
    ''' A result record whose text arrays all have the slots 0 to 6
    ''' </summary>
    Private Function NewResult(Of T As Structure)() As T
        ' The instance is boxed first because FieldInfo.SetValue on an unboxed structure would
        ' change a temporary copy. Writing into the box keeps each change, and CType unboxes the
        ' filled result.
        Dim res As ValueType = New T
        ' Dim fields in a Structure are Public, so GetFields returns all of them.
        For Each f As Reflection.FieldInfo In GetType(T).GetFields()
            ' A new array is created per field, so no two fields share slots 0 to 6.
            f.SetValue(res, New String(6) {})
        Next
        Return CType(res, T)
    End Function

    Private Function NewStipla(name As String, description As String) As sStipla
        Dim dnv As New sStipla
        With dnv
            .progName = name
            .progDescription = description
            ' Val reads only the leading number of the version text. For example, "2.5" gives 2.5,
            ' "1.2.3" gives 1.2, and text that does not start with a digit gives 0.
            .ProgVersion = CSng(Val(Main.ProgVersion))
            .proj = "Project"
            .id = "1"
            .Mat = GlobalMaterial.MatSteel
            ' New String(6) makes seven slots, indexed 0 to 6.
            .resBuckling = New String(6) {}
            .resStress = New String(6) {}
            .resLateral = New String(6) {}
            .resLateral1 = New String(6) {}
            .resLateral2 = New String(6) {}
            .resLateral3 = New String(6) {}
            .resLateral4 = New String(6) {}
            .resDetail1 = New List(Of GlobalVariables.sProfRecord)
        End With
        ' The structure is returned by value, but its arrays and list are references that travel
        ' with it.
        Return dnv
    End Function

End Module
