Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
''' <summary>
''' sProf defines a cross section 
''' </summary>
Public Module GlobalProfile
    ''' <summary>
    ''' Type of cross-section
    ''' </summary>
    <Serializable()> _
    Public Structure sProf
        ''' <summary>
        ''' 0 for no Effective Area  (type sProfEff), 1 for Effective Area of cross section (type sProfEff)
        ''' </summary>
        Public respEff As Integer
        ''' <summary>
        ''' 0 for no shownig of Effective Area, 1 for display of Effective Area
        ''' </summary>
        Public respShow As Integer
        ''' <summary>
        ''' List of type sProfRecord, to list dimensions of sProf
        ''' </summary>
        Public dimRecord As List(Of GlobalVariables.sProfRecord)
        ''' <summary>
        ''' List of type sProfRecord, to list section properties of sProf
        ''' </summary>
        Public propRecord As List(Of GlobalVariables.sProfRecord)
        ''' <summary>
        '''  List of type sProfRecord, to list effective area of sProf
        ''' </summary>
        Public effRecord As List(Of GlobalVariables.sProfRecord)
        ''' <summary>
        ''' List of type sProfRecord, to list capacity of sProf
        ''' </summary>
        Public capRecord As List(Of GlobalVariables.sProfRecord)
        ''' <summary>
        ''' Name of profile
        ''' </summary>
        Public Name As String
        ''' <summary>
        ''' Name of material of profile
        ''' </summary>
        Public NameMat As String
        ''' <summary>
        ''' Name of material std of profile
        ''' </summary>
        Public NameMatStandard As String
        ''' <summary>
        ''' Id de discriminazione del profilo; values stored in GlobalData.vb
        ''' </summary>
        Public Id As Integer
        ''' <summary>
        ''' Id di discriminazione della Group di profili; values stored in GlobalData.vb
        ''' </summary>
        Public IdGr As Integer
        Public IdCc As Integer
        ''' <summary>
        ''' Id di discriminazione de piatto: values stored in CalcPlate in module GlobalCalcPlate
        ''' </summary>
        Public IdStiff As Integer
        ''' <summary>
        ''' rotate by 90 degree or not
        ''' </summary>
        Public Rotate As Boolean
        ''' <summary>
        ''' respCopehole yes or not
        ''' </summary>
        Public respCopehole As Boolean
        ''' <summary>
        ''' Standard di riferimento del profilo
        ''' 1 = true Eurocodes, 0 = USA std
        ''' </summary>
        Public Standard As String
        Public Used As Boolean
        ''' <summary>
        ''' peso specifico del profilo [kN/m]
        ''' </summary>
        Public g As Single
        ''' <summary>
        ''' Superfice esposta al fuoco [m2/m]
        ''' </summary>
        Public f As Single

        Public Mat As GlobalMaterial.sMat
        ''' <summary>
        ''' Name of Material 
        ''' </summary>
        Public MatName As String
        ''' <summary>
        ''' Name of Material Standard
        ''' </summary>
        Public MatNameStandard As String
        ''' <summary>
        ''' Yeld stress [kN/cm2]
        ''' </summary>
        Public fyk As Single
        ''' <summary>
        ''' Ultimate stress [kN/cm2]
        ''' </summary>
        Public fuk As Single
        ''' <summary>
        ''' coefficiente materiale sqrt(235/fyk)
        ''' </summary>
        Public epsilon As Single
        ''' <summary>
        '''  Beta w from  Table 4.1 of EN 1993-1-8:2005
        ''' </summary>
        Public betaweld As Single
        ''' <summary>
        ''' gamma M0 
        ''' </summary>
        Public gm0 As Single
        ''' <summary>
        ''' fattore per la limitazione del contributo dell'anima all'inerzia del profilo, a flessione assiale in direzione z 
        ''' se neta = 1 --> nessuna limitazione
        ''' </summary>
        Public neta As Single
        ''' <summary>
        ''' coefficiente per il calcolo dell area di taglio 
        '''  1 per area ridotta
        '''  2 per area intera
        ''' </summary>
        Public shearfactor As Single
        ''' <summary>
        ''' Larghezza profilo dimensione piu grande [mm]
        ''' </summary>
        Public b As Single
        ''' <summary>
        ''' Larghezza profilo alla base [mm]
        ''' </summary>
        Public b1 As Single
        ''' <summary>
        ''' Larghezza profilo in cima [mm]
        ''' </summary>
        Public b2 As Single
        ''' <summary>
        ''' Altezza profilo [mm]
        ''' </summary>
        Public h As Single
        ''' <summary>
        ''' dimensione a del profilo [mm]
        ''' </summary>
        Public a As Single
        ''' <summary>
        ''' dimensione d del profilo [mm]
        ''' </summary>
        Public d As Single
        ''' <summary>
        ''' Spessore parete [mm]
        ''' </summary>
        Public tw As Single
        ''' <summary>
        ''' Spessore generico del profilo [mm]
        ''' </summary>
        Public t As Single
        ''' <summary>
        ''' Spessore flangia in un punto generico [mm]
        ''' </summary>
        Public tf As Single
        ''' <summary>
        ''' spessore flangia inferiore
        ''' </summary>
        Public tf1 As Single
        ''' <summary>
        ''' spessore flangia superiore
        ''' </summary>
        Public tf2 As Single
        ''' <summary>
        '''  Eccentrivita della forma tapered esterna [mm]
        ''' </summary>
        Public et As Single
        Public es As Single
        ''' <summary>
        ''' Distanza dall'estremita del profilo alla mezzerria della parete
        ''' </summary>
        Public c As Single
        ''' <summary>
        ''' Eccentricita dalla mezzeria del profilo in direzione y
        ''' </summary>
        Public cy As Single
        ''' <summary>
        ''' Eccentricita dalla mezzeria del profilo in direzione z
        ''' </summary>
        Public cz As Single
        ''' <summary>
        ''' Eccentricita estremita superiore alla meta dell'altezza del profilo 
        ''' </summary>
        Public cu As Single
        ''' <summary>
        ''' Eccentricita dalla mezzeria del profilo in direzione u
        ''' </summary>
        Public eu As Single
        ''' <summary>
        ''' Eccentricita estremita al di sotto della meta dell'altezza del profilo 
        ''' </summary>
        Public cv As Single
        ''' <summary>
        ''' Eccentricita dalla mezzeria del profilo in direzione v
        ''' </summary>
        Public ev As Single
        Public tana As Single
        ''' <summary>
        ''' Raggio generico [mm]
        ''' </summary>
        Public r As Single
        ''' <summary>
        ''' Raggio del profilo fra anima e flangia inferiore nr. 1 [mm]
        ''' </summary>
        Public r1 As Single
        ''' <summary>
        ''' Raggio del profilo fra anima e flangia superiore nr. 2 [mm]
        ''' </summary>
        Public r2 As Single
        ''' <summary>
        ''' tmax = max (tf, tw)
        ''' </summary>
        Public tmax As Single
        ''' <summary>
        ''' Raggio esterno della trave saldata in punto generico [mm]
        ''' </summary>
        Public rw1o As Single
        ''' <summary>
        ''' Raggio interno della trave saldata in punto generico [mm]
        ''' </summary>
        Public rw1i As Single
        ''' <summary>
        ''' Raggio esterno della trave saldata in punto generico [mm]
        ''' </summary>
        Public rw2o As Single
        ''' <summary>
        ''' Raggio interno della trave saldata in punto generico [mm]
        ''' </summary>
        Public rw2i As Single
        ''' <summary>
        ''' Perimetro libero (ex hall 1 )
        ''' </summary>
        Public plb As Single
        ''' <summary>
        ''' Perimetro libero totale
        ''' </summary>
        Public plbe As Single
        ''' <summary>
        ''' Perimetro totale di una faccia (ex Hall 2)
        ''' </summary>
        Public plt As Single
        Public webSlendSymbol As String
        Public webSlendValue As String
        Public webSlendComment As String
        Public flangeSlendSymbol As String
        Public flangeSlendValue As String
        Public flangeSlendComment As String
        ''' <summary>
        ''' per calcolo weld
        ''' </summary>
        Public stg As Single
        Public stF As Single
        Public se As Single
        Public ae As Single
        Public zp As Single
        Public wep As Single
        Public wes As Single
        Public ts As Single
        Public hw As Single
        Public staw As Single
        Public staf As Single
        Public stiz As Single
        '''  LSH profile
        Public ProfName As String
        ''' <summary>
        ''' Completa il nome del profile + le misure di base, ex  'LSH 200x92x36' 
        ''' </summary>
        Public FullName As String
        ''' <summary>
        ''' Spessore netto
        ''' </summary>
        Public tnom As Single
        ''' <summary>
        ''' Spessore dimensionale (Dimensional = Nominal +/- 0,3 mm
        ''' </summary>
        Public tdim As Single
        ''' <summary>
        ''' Larghezza totale esterna
        ''' </summary>
        Public bo As Single
        ''' <summary>
        ''' Larghezza di costruzione = larghezza dove passa il bullone
        ''' </summary>
        Public bu As Single
        Public deln As Single
        Public Omlott As Single
        ' lunghezza nella quale passa il bullone, corrisponde spessore lamiera
        Public bp As Single ' width of opening for construction profile
        Public bpu As Single
        ' 1= LSH for column, 0 = LSH for girdes
        Public Vagor As Integer
        Public Tackbr As Single
        ''' <summary>
        ''' Momento di inerzia totale della forma CB non piena per M1 [mm4]
        ''' </summary>
        Public Ixs As Single
        Public MRs As Single
        Public RRs As Single
        ''' <summary>
        ''' Momento di inerzia totale della forma CB non piena per M1 per il 20% dell'anima
        ''' </summary>
        Public Ixb As Single
        Public MRb As Single
        Public RRb As Single
        Public egt As Single
        ''' <summary>
        ''' larghezza flangia [mm] per M1 (CB full size)
        ''' </summary>
        Public bufl As Single
        Public buw As Single
        Public bugl As Single
        Public bojn As Single
        Public reak As Single
        ''' <summary>
        ''' larghezza required perr avere beam rd >= shearRd su girders, o distanza passaggio dei bulloni su columns = h-2tf
        ''' = 80% h
        ''' </summary>
        Public skru As Single
        ''' <summary>
        ''' Effective area for section class 4
        ''' </summary>
        Public Aeff As Single
        ''' <summary>
        ''' Distanza del centroide rispetto al centro della forma
        ''' </summary>
        Public dx As Single
        Public hhh As Single
        Public b111 As Single
        Public b222 As Single
        Public c22 As Single
        Public bbb As Single
        Public bb As Single
        Public bt As Single
        Public k As Single
        Public sa As Single
        Public hsa As Single
        Public bsa As Single
        Public Tunn As List(Of GlobalProfile.sTunn)
        ''' <summary>
        ''' Tunnel thickness ON (true) or OFF (false)
        ''' </summary>
        Public respTunnthick As Boolean
        ''' <summary>
        ''' list of rectangles   definig the i-th part (formed with the same material of the profile)
        ''' </summary>
        Public iRect As List(Of GlobalProfile.sRect)
        ''' <summary>
        ''' list of Rectangle  to compose a profile
        ''' </summary>
        Public Rect As List(Of GlobalProfile.sRect)
        Public RectN As List(Of GlobalProfile.sRect)
        Public RectMy1 As List(Of GlobalProfile.sRect)
        Public RectMy2 As List(Of GlobalProfile.sRect)
        Public RectMz As List(Of GlobalProfile.sRect)
        Public RectEff As List(Of GlobalProfile.sRect)
        Public RectWeld As List(Of GlobalProfile.sRect)
        ' coordinata massima y e z del profilo
        Public ymin As Single
        Public ymax As Single
        Public zmin As Single
        Public zmax As Single
        Public bmax As Single
        Public hmax As Single
        Public wmax As Single

        Public cw As Single

        Public cf1 As Single

        Public cf2 As Single

        Public ScWy As Single
        Public ScWz As Single
        Public ScF1y As Integer
        Public ScF2y As Integer
        ' safety coeff of compressed flange
        Public ScF1z As Integer
        Public ScF2z As Integer
        ' safety coeff of compressed flange
        Public ScW As Integer
        Public ScWypos As Integer
        Public ScWyneg As Integer
        ' safety coeff of Web
        Public ScN As Integer
        Public ScMypos As Integer
        Public ScMyneg As Integer
        Public ScMz As Integer
        ' eccentricita' delle forze sul profilo
        Public ey As Single
        Public eys As Single
        ' eccentricita' delle forze sul profilo
        Public ez As Single
        ' distanza centroide-calcestruzzo (posizione NA su fire)
        Public ezs As Single
        ' distanza centroide-calcestruzzo (posizione NA plastico)
        ' distanza fra baricentro e bordo acciaio
        Public eyel As Single
        ' distanza fra baricentro e GRF stage1
        Public eypl As Single
        ' distanza fra baricentro e GRF stage2
        Public ezel As Single
        ' distanza fra baricentro e GRF stage1 full size
        Public ezpl As Single
        ' distanza fra baricentro e GRF stage2 full size
        Public ezeffN As Single
        ' distanza asse baricentrico effettiva
        Public ezeffMy1 As Single
        ' distanza asse baricentrico effettiva
        Public ezeffMy2 As Single
        ' distanza asse baricentrico effettiva
        Public eyeffMz As Single
        ' distanza asse baricentrico effettiva
        Public Ax As Single
        ' Area totale del profilo, might be non geometriccal
        Public Axeff As Single
        ' Area effective del profilo, might be non geometriccal
        Public Ay As Single
        ' Area totale del profilo, might be non geometriccal
        Public Az As Single
        Public Iy As Double
        '  momento Inerzia y
        Public It As Double
        '  momento Inerzia torsione
        Public Ip As Double
        Public IyeffMy1 As Double
        ' momento inerzia rispetto baricentro solo area efficace
        Public IyeffMy2 As Double
        Public Izeff As Double
        ' momento inerzia rispetto baricentro solo area efficace
        Public Iz As Double
        Public Iu As Double
        '  momento Inerzia per angle case
        Public Iv As Double
        '  momento Inerzia per angle case
        Public Iyz As Double
        '  momento Inerzia rotazionale angle case
        Public I1 As Double
        '  momento Inerzia min per angle case
        Public I2 As Double
        '  momento Inerzia max per angle case
        Public alfa As Single
        '  angle of the principal moment of inertia for Angle case
        Public Ix As Double
        '  momento Inerzia torsionale primario
        Public Iw As Double
        '  momento Inerzia warping
        Public Wt As Single
        ' resistance modulus torsionale
        Public Ww As Single
        ' resistance modulus warping
        Public Wypos As Single
        ' resistance modulus
        Public Wyneg As Single
        ' resistance modulus
        Public Wely1 As Single
        ' resistance modulus of y-y winth GRF
        Public Wely2 As Single
        ' resistance modulus of y-y acc full size
        Public WelyMin As Single
        ' resistance modulus min y-y
        Public Weffypos As Single
        ' resistance modulus of y-y effective area
        Public Weffyneg As Single
        ' resistance modulus of y-y effective area
        Public Weffy1pos As Single
        ' resistance modulus of y-y effective area
        Public Weffy2pos As Single
        ' resistance modulus of y-y effective area
        Public Weffy1neg As Single
        ' resistance modulus of y-y effective area
        Public Weffy2neg As Single
        ' resistance modulus of y-y effective area
        Public Weffz As Single
        ' resistance modulus of z-z effective area
        Public Wply As Single
        ' resistance modulus plastic
        Public Welz1 As Single
        ' resistance modulus of z-z
        Public Welz3 As Single
        ' resistance modulus of z-z
        Public WelzMin As Single
        ' resistance modulus min z-z
        Public Wplz As Single
        ' resistance modulus plastic
        Public Ax_Weld As Single
        Public Ay_Weld As Single
        Public Az_Weld As Single
        Public Iy_Weld As Double
        ' inertia profile weld
        Public Iz_Weld As Double
        ' inertia profile weld
        Public ey_weld As Single
        ' eccentricity y direct.
        Public ez_weld As Single
        ' eccentricity y direct.
        Public Wely1_weld As Single
        Public Wely2_weld As Single
        Public weldlength1 As Single
        ' length weld base
        Public weldlength2 As Single
        ' length weld flange
        Public stressPoint As List(Of GlobalProfile.sStress)
        ' list of stress point (sStress defined in GlobalProfile)
        Public bucklingCurveY As String
        Public bucklingCurveZ As String
        ' buckling Curve to axis y and z
        ' capacity
        Public NtRd As Single
        Public NcRd As Single
        Public MyRdpos As Single
        Public MyRdneg As Single
        Public MzRd As Single
        Public VzRd As Single
        Public VyRd As Single
        Public VplzRd As Single
        Public VplyRd As Single
    End Structure

    ''' <summary>
    ''' Type of cross-section
    ''' Effectove cross-section parameters
    ''' </summary>
    Public Structure sProfEff
        Public eyEff As Single
        Public ezEff As Single
        Public AxEff As Single
        Public IyEff As Single
        Public IzEff As Single
    End Structure
    ''' <summary>
    ''' Profile section composed by rectangles
    ''' rectangles are represented by b, h, y , z  ( width, height, y, z coordinate with zero to midheigth and midwidth )
    ''' one bool to insert check or not
    ''' </summary>
    <Serializable()> _
    Public Structure sRect
        Public b As Single
        Public h As Single
        Public y As Single
        Public z As Single
        ' coordinate of the center of the sub plate  from the center of profile section
        Public Check As Boolean
        ''' <summary>
        ''' number to identify each rectangle
        ''' </summary>
        Public Number As Integer
    End Structure

    ''' <summary>
    ''' point stress on the section
    ''' </summary>
    <Serializable()> _
    Public Structure sStress
        ''' <summary>
        ''' point unique identification
        ''' </summary>
        Public id As String
        Public yy As Single
        Public zz As Single
        Public dir As String
        '  direction of the weld
        ' = YNEG  Y negative direction     = YPOS  Y positive  
        '          = ZNEG  Z negative direction = ZPOS  Z positive 
        Public welda As Single
        ' weld size
        Public N As Single
        Public V As Single
        Public SigN As Single
        ' normal stress from N
        Public SigMy As Single
        Public SigMz As Single
        Public Tauy As Single
        ' tangential stress from Y
        Public Tauz As Single
        Public Sigv As Single
        ' Von mises Normal stress
        Public Tauv As Single
        Public Taup As Single
        ' Von mises tauv stress
        Public SigvM As Single
        ' Von mises total stress SQRT(Sigv^2+3Tauv^2)
        Public UF_EC41a As Single
        Public UF_EC41b As Single
        Public UF_EC42 As Single
    End Structure

    ' ***************************************************************************
    ' -   Profile tables of Steel
    ' ***************************************************************************
    Public ProfData As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData101 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData102 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData103 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData104 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData131 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData132 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData141 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData142 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData143 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData144 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData161 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData162 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData163 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData164 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    Public ProfData165 As Dictionary(Of String, sProf) = New Dictionary(Of String, sProf)
    ''' <summary>
    ''' List of profile ofr Steel section
    ''' </summary>
    Public ProfListSteel As List(Of sProf) = New List(Of sProf)
    ''' <summary>
    ''' backup list of profile used in ProfManagerSteel
    ''' </summary>
    Public ProfListSteelbu As List(Of sProf) = New List(Of sProf)
    ''' <summary>
    ''' Profile Selected
    ''' </summary>
    Public Prof As sProf
    ''' <summary>
    ''' Profile backup selected
    ''' </summary>
    Public ProfBu As sProf
    ''' <summary>
    ''' Open steel profile selected
    ''' </summary>
    Public ProfOpen As sProf
    ''' <summary>
    ''' Profile Plate stiffner selected
    ''' </summary>
    Public ProfPSstiff As sProf
    ''' <summary>
    ''' Profile Global stiffner selected
    ''' </summary>
    Public ProfGstiff As sProf
    ''' <summary>
    ''' Profile Global girder stiffner selected
    ''' </summary>
    Public ProfGgird As sProf
    Public dnvPSProfList As List(Of sProf)
    ''' <summary>
    '''  Profile HE200 selected  for section column
    ''' </summary>
    Public Prof100 As sProf
    ''' <summary>
    '''  Profile HE200 selected  for section girder
    ''' </summary>
    Public Prof110 As sProf
    ''' <summary>
    ''' Profile UPN200 selected
    ''' </summary>
    Public Prof130 As sProf
    ''' <summary>
    ''' Profile RHS200x200x5 selected
    ''' </summary>
    Public Prof140 As sProf
    ''' <summary>
    ''' Profile L200x100x10 selected
    ''' </summary>
    Public Prof150 As sProf
    Public Prof160 As sProf
    Public Prof165 As sProf
    ''' <summary>
    ''' List of Record Dimension  to print in table   sProfRecord  defined in GlobalVariables.vb
    ''' </summary>
    Public sProfRecord As List(Of GlobalVariables.sProfRecord) = New List(Of GlobalVariables.sProfRecord)
    ' ***************************************************************************
    ' -   Read profile list of Steel
    ' ***************************************************************************
    Public Sub ReadProfListSteel()
        ' read table Profiles  ProfListSteel.dat  saved by Menu File in ProgramDatafolder
        Dim dataFile As String
        dataFile = Main.ProgramDatafolder + "ProfListSteel.dat"
        Dim binaryFmt As New BinaryFormatter
        Try
            Using inFile As New FileStream(dataFile, FileMode.Open)
                ProfListSteel = CType(binaryFmt.Deserialize(inFile), List(Of sProf))
            End Using
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        End Try
    End Sub
    ' ***************************************************************************
    ' -   Save profile list
    ' ***************************************************************************
    ''' <summary>
    ''' Save profile list vale of List(Of sProf) ProfListSteel
    ''' </summary>
    Public Sub SaveProfListSteel()
        Dim datafile As String
        datafile = Main.ProgramDatafolder + "ProfListSteel.dat"
        Try
            Using outFile As New FileStream(datafile, FileMode.OpenOrCreate)
                Dim binaryFmt As New BinaryFormatter
                binaryFmt.Serialize(outFile, ProfListSteel)
            End Using
        Catch exp As Exception
            MessageBox.Show(" Error in " & datafile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        End Try
        ProfPSstiff = ProfListSteel(0)
    End Sub
    ' ***************************************************************************
    ' -   Function to start profile list 
    ' -   Complete table profile of Steel
    ' ***************************************************************************
    ''' <summary>
    ''' Start Profiles Parameters
    ''' </summary>
    Public Sub StartProfiles()


        Prof.dimRecord = New List(Of GlobalVariables.sProfRecord)
        Prof.propRecord = New List(Of GlobalVariables.sProfRecord)
        Prof.effRecord = New List(Of GlobalVariables.sProfRecord)
        Prof.capRecord = New List(Of GlobalVariables.sProfRecord)
        Prof.iRect = New List(Of sRect)
        Prof.Rect = New List(Of sRect)
        Prof.RectN = New List(Of sRect)
        Prof.RectMy1 = New List(Of sRect)
        Prof.RectMy2 = New List(Of sRect)
        Prof.RectMz = New List(Of sRect)
        Prof.RectEff = New List(Of sRect)
        Prof.RectWeld = New List(Of sRect)
        Prof.stressPoint = New List(Of GlobalProfile.sStress)

        Prof100.dimRecord = New List(Of GlobalVariables.sProfRecord)
        Prof100.propRecord = New List(Of GlobalVariables.sProfRecord)
        Prof100.effRecord = New List(Of GlobalVariables.sProfRecord)
        Prof100.capRecord = New List(Of GlobalVariables.sProfRecord)
        Prof100.iRect = New List(Of sRect)
        Prof100.Rect = New List(Of sRect)
        Prof100.RectEff = New List(Of sRect)
        Prof100.RectN = New List(Of sRect)
        Prof100.RectMy1 = New List(Of sRect)
        Prof100.RectMy2 = New List(Of sRect)
        Prof100.RectMz = New List(Of sRect)
        Prof100.RectWeld = New List(Of sRect)
        Prof100.stressPoint = New List(Of GlobalProfile.sStress)

        Prof130.dimRecord = New List(Of GlobalVariables.sProfRecord)
        Prof130.propRecord = New List(Of GlobalVariables.sProfRecord)
        Prof130.effRecord = New List(Of GlobalVariables.sProfRecord)
        Prof130.capRecord = New List(Of GlobalVariables.sProfRecord)
        Prof130.iRect = New List(Of sRect)
        Prof130.Rect = New List(Of sRect)
        Prof130.RectN = New List(Of sRect)
        Prof130.RectMy1 = New List(Of sRect)
        Prof130.RectMy2 = New List(Of sRect)
        Prof130.RectMz = New List(Of sRect)
        Prof130.RectEff = New List(Of sRect)
        Prof130.RectWeld = New List(Of sRect)
        Prof130.stressPoint = New List(Of GlobalProfile.sStress)

        Prof140.dimRecord = New List(Of GlobalVariables.sProfRecord)
        Prof140.propRecord = New List(Of GlobalVariables.sProfRecord)
        Prof140.effRecord = New List(Of GlobalVariables.sProfRecord)
        Prof140.capRecord = New List(Of GlobalVariables.sProfRecord)
        Prof140.iRect = New List(Of sRect)
        Prof140.Rect = New List(Of sRect)
        Prof140.RectN = New List(Of sRect)
        Prof140.RectMy1 = New List(Of sRect)
        Prof140.RectMy2 = New List(Of sRect)
        Prof140.RectMz = New List(Of sRect)
        Prof140.RectEff = New List(Of sRect)
        Prof140.RectWeld = New List(Of sRect)
        Prof140.stressPoint = New List(Of GlobalProfile.sStress)

        Prof160.dimRecord = New List(Of GlobalVariables.sProfRecord)
        Prof160.propRecord = New List(Of GlobalVariables.sProfRecord)
        Prof160.effRecord = New List(Of GlobalVariables.sProfRecord)
        Prof160.capRecord = New List(Of GlobalVariables.sProfRecord)
        Prof160.iRect = New List(Of sRect)
        Prof160.Rect = New List(Of sRect)
        Prof160.RectN = New List(Of sRect)
        Prof160.RectMy1 = New List(Of sRect)
        Prof160.RectMy2 = New List(Of sRect)
        Prof160.RectMz = New List(Of sRect)
        Prof160.RectEff = New List(Of sRect)
        Prof160.RectWeld = New List(Of sRect)
        Prof160.stressPoint = New List(Of GlobalProfile.sStress)

        Prof165.dimRecord = New List(Of GlobalVariables.sProfRecord)
        Prof165.propRecord = New List(Of GlobalVariables.sProfRecord)
        Prof165.effRecord = New List(Of GlobalVariables.sProfRecord)
        Prof165.capRecord = New List(Of GlobalVariables.sProfRecord)
        Prof165.iRect = New List(Of sRect)
        Prof165.Rect = New List(Of sRect)
        Prof165.RectN = New List(Of sRect)
        Prof165.RectMy1 = New List(Of sRect)
        Prof165.RectMy2 = New List(Of sRect)
        Prof165.RectMz = New List(Of sRect)
        Prof165.RectEff = New List(Of sRect)
        Prof165.RectWeld = New List(Of sRect)
        Prof165.stressPoint = New List(Of GlobalProfile.sStress)

        ProfBu.dimRecord = New List(Of GlobalVariables.sProfRecord)
        ProfBu.propRecord = New List(Of GlobalVariables.sProfRecord)
        ProfBu.effRecord = New List(Of GlobalVariables.sProfRecord)
        ProfBu.capRecord = New List(Of GlobalVariables.sProfRecord)
        ProfBu.iRect = New List(Of sRect)
        ProfBu.Rect = New List(Of sRect)
        ProfBu.RectN = New List(Of sRect)
        ProfBu.RectMy1 = New List(Of sRect)
        ProfBu.RectMy2 = New List(Of sRect)
        ProfBu.RectMz = New List(Of sRect)
        ProfBu.RectEff = New List(Of sRect)
        ProfBu.RectWeld = New List(Of sRect)
        ProfBu.stressPoint = New List(Of GlobalProfile.sStress)

        ' stiffener profiles
        ProfPSstiff.Rect = New List(Of sRect)
        ProfPSstiff.RectWeld = New List(Of sRect)
        ProfPSstiff.stressPoint = New List(Of GlobalProfile.sStress)
        ProfGstiff.Rect = New List(Of sRect)
        ProfGstiff.RectWeld = New List(Of sRect)
        ProfGstiff.stressPoint = New List(Of GlobalProfile.sStress)
        ProfGgird.Rect = New List(Of sRect)
        ProfGgird.RectWeld = New List(Of sRect)
        ProfGgird.stressPoint = New List(Of GlobalProfile.sStress)

        Prof160 = ProfData163("L 200x90x9x12")
        Prof165 = ProfData165("BF 200x12")
        Prof100 = ProfData101("HEA 200")
        dnvPSProfList = New List(Of sProf)
    End Sub

    ''' <summary>
    ''' Open steel profiles from the csv tables and store them
    ''' in the ProfData dictionaries
    ''' </summary>
    Public Sub ReadProfilesSteel()
        ReadProfHI()
        ReadProfU()
        ReadProfRHS()
        ReadProfL()
        ReadProfLship_ISO()
        ReadProfLship_JIS()
        ReadProfBF()
    End Sub

    Public Sub ReadProfBF()
        Dim i As Integer
        Dim Prof1 As GlobalProfile.sProf
        Prof1 = New GlobalProfile.sProf
        ' reading file...
        Dim ProfCsv As List(Of String)
        Dim x As String()
        Dim dataFile As String = Main.ProgramDatafolder + "Prof_BF.csv"
        Try
            ProfCsv = File.ReadAllLines(dataFile).ToList()
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End Try

        Dim csvsize As Integer = ProfCsv.Capacity
        ProfCsv.RemoveRange(0, 4)  ' remove title at start file

        For i = 0 To ProfCsv.Count - 1
            Prof1.dimRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.propRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.effRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.capRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.iRect = New List(Of sRect)
            Prof1.Rect = New List(Of sRect)
            Prof1.RectN = New List(Of sRect)
            Prof1.RectMy1 = New List(Of sRect)
            Prof1.RectMy2 = New List(Of sRect)
            Prof1.RectMz = New List(Of sRect)
            x = ProfCsv(i).Split(";"c)
            If x(2) = "S" Then
                Prof1.Name = x(0)
                Prof1.Id = CInt(x(1))
                Prof1.IdStiff = 6
                Prof1.h = CSng(GlobalVariables.convertDecimal(x(3)))
                Prof1.c = CSng(GlobalVariables.convertDecimal(x(4)))
                Prof1.tw = CSng(GlobalVariables.convertDecimal(x(5)))
                ' spessore medio the5 centerline to centerline................is always Web thickness..................
                Prof1.r = CSng(GlobalVariables.convertDecimal(x(6)))
                Prof1.Ax = CSng(GlobalVariables.convertDecimal(x(7)))
                Prof1.f = CSng(GlobalVariables.convertDecimal(x(8)))
                ' ex F

                Prof1.b = Prof1.c + Prof1.tw

                Prof1.ez = CSng(GlobalVariables.convertDecimal(x(9)))
                Prof1.Iy = CDbl(GlobalVariables.convertDecimal(x(10))) * 10000
                Prof1.Name = Prof1.Name & " " & Prof1.h & "x" & Prof1.tw
                ProfData165.Add(Prof1.Name, Prof1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' adding the U profiles
    ''' </summary>
    Public Sub ReadProfU()
        Dim i As Integer
        ' reading file...
        Dim ProfCsv As List(Of String)
        Dim Prof1 As sProf
        Prof1 = New sProf
        Dim x As String()
        Dim dataFile As String = Main.ProgramDatafolder + "Prof_U.csv"
        Try
            ProfCsv = File.ReadAllLines(dataFile).ToList()
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End Try

        ProfCsv.RemoveRange(0, 4)  ' remove title at start file

        For i = 0 To ProfCsv.Count - 1
            Prof1.dimRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.propRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.effRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.capRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.iRect = New List(Of sRect)
            Prof1.Rect = New List(Of sRect)
            Prof1.RectN = New List(Of sRect)
            Prof1.RectMy1 = New List(Of sRect)
            Prof1.RectMy2 = New List(Of sRect)
            Prof1.RectMz = New List(Of sRect)
            Prof1.RectEff = New List(Of sRect)
            Prof1.RectWeld = New List(Of sRect)
            Prof1.stressPoint = New List(Of GlobalProfile.sStress)
            x = ProfCsv(i).Split(";"c)
            If x(2) = "S" Then
                Prof1.Name = x(0)
                Prof1.Id = CInt(x(1))
                Prof1.IdStiff = 10
                Prof1.respCopehole = True
                Prof1.h = CSng(GlobalVariables.convertDecimal(x(3)))
                Prof1.b1 = CSng(GlobalVariables.convertDecimal(x(4)))
                Prof1.b2 = Prof1.b1
                Prof1.tw = CSng(GlobalVariables.convertDecimal(x(5)))
                Prof1.tf1 = CSng(GlobalVariables.convertDecimal(x(6)))
                Prof1.tf2 = Prof1.tf1
                Prof1.r1 = CSng(GlobalVariables.convertDecimal(x(7)))
                Prof1.r2 = CSng(GlobalVariables.convertDecimal(x(8)))
                Prof1.et = CSng(CDbl(GlobalVariables.convertDecimal(x(9))) * 10)
                Prof1.es = CSng(CDbl(GlobalVariables.convertDecimal(x(10))) * 10)
                Prof1.Ax = CSng(CDbl(GlobalVariables.convertDecimal(x(11))) * 100)
                Prof1.f = CSng(GlobalVariables.convertDecimal(x(12)))
                Prof1.Iy = CDbl(GlobalVariables.convertDecimal(x(13))) * 10000 ' in mm4  database in   [cm^4]*10000=[mm4]
                Prof1.Wely1 = CSng(CDbl(GlobalVariables.convertDecimal(x(14))) * 1000)
                Prof1.Wply = CSng(CDbl(GlobalVariables.convertDecimal(x(15))) * 1000)
                Prof1.Az = CSng(CDbl(GlobalVariables.convertDecimal(x(16))) * 100)
                Prof1.Iz = CDbl(GlobalVariables.convertDecimal(x(17))) * 10000
                Prof1.Welz1 = CSng(CDbl(GlobalVariables.convertDecimal(x(18))) * 1000)
                Prof1.Wplz = CSng(CDbl(GlobalVariables.convertDecimal(x(19))) * 1000)

                Prof1.Ix = CDbl(GlobalVariables.convertDecimal(x(20))) * 10000
                Prof1.Iw = CDbl(GlobalVariables.convertDecimal(x(21))) * 1000000000

                Prof1.bucklingCurveY = "c"
                Prof1.bucklingCurveZ = "c"
                ' 
                Dim prd As GlobalVariables.sProfRecord
                '  Profile record value
                prd.Symbol = "h = "
                prd.Value = Format(Prof1.h, "#0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "b = "
                prd.Value = Format(Prof1.b1, "#0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "tw = "
                prd.Value = Format(Prof1.tw, "#0.0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "tf = "
                prd.Value = Format(Prof1.tf1, "#0.0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "r = "
                prd.Value = Format(Prof1.r1, "#0.0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "ey = "
                prd.Value = Format(Prof1.et, "#0.0") & " mm"
                Prof1.dimRecord.Add(prd)

                '
                prd.Symbol = "S ="
                prd.Value = Format(Prof1.f, "#0.000") & " m2/m"
                Prof1.dimRecord.Add(prd)

                ' end record

                ' adding profile to each series
                Select Case Prof1.Id
                    Case 131
                        ' series 131  rolled UPE without Cope hole on web 
                        Prof1.IdGr = 130
                        Prof1.IdCc = 13
                        ProfData131.Add(Prof1.Name, Prof1)

                    Case 132
                        ' series 132  rolled UPE with Cope hole on web radius 15mm
                        Prof1.IdGr = 130
                        Prof1.IdCc = 13
                        ProfData132.Add(Prof1.Name, Prof1)


                End Select
            End If


        Next
        Prof130 = ProfData131("UPE 200")
    End Sub

    Public Sub ReadProfHI()
        Dim i As Integer
        ' reading file...
        Dim ProfCsv As List(Of String)
        Dim Prof1 As sProf = New sProf
        Dim x As String()
        Dim dataFile As String = Main.ProgramDatafolder + "Prof_HI.csv"
        Try
            ProfCsv = File.ReadAllLines(dataFile).ToList()
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End Try

        ProfCsv.RemoveRange(0, 4)  ' remove title at start file

        For i = 0 To ProfCsv.Count - 1
            Prof1.dimRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.propRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.effRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.capRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.iRect = New List(Of sRect)
            Prof1.Rect = New List(Of sRect)
            Prof1.RectN = New List(Of sRect)
            Prof1.RectMy1 = New List(Of sRect)
            Prof1.RectMy2 = New List(Of sRect)
            Prof1.RectMz = New List(Of sRect)
            Prof1.RectEff = New List(Of sRect)
            Prof1.RectWeld = New List(Of sRect)
            Prof1.stressPoint = New List(Of GlobalProfile.sStress)
            x = ProfCsv(i).Split(";"c)
            ' 
            Prof1.Name = x(0)
            Prof1.Id = CInt(x(1))
            Prof1.IdStiff = 9
            Prof1.respCopehole = True
            Prof1.h = CSng(GlobalVariables.convertDecimal(x(2)))
            Prof1.b1 = CSng(GlobalVariables.convertDecimal(x(3)))
            Prof1.b2 = Prof1.b1
            Prof1.tw = CSng(GlobalVariables.convertDecimal(x(4)))
            Prof1.tf1 = CSng(GlobalVariables.convertDecimal(x(5)))
            Prof1.tf2 = Prof1.tf1
            Prof1.r1 = CSng(GlobalVariables.convertDecimal(x(6)))

            Prof1.f = CSng(GlobalVariables.convertDecimal(x(8)))
            Prof1.Ax = CSng(GlobalVariables.convertDecimal(x(9)))
            Prof1.Az = CSng(GlobalVariables.convertDecimal(x(10)))
            Prof1.Iy = CDbl(GlobalVariables.convertDecimal(x(12))) * 1000000
            Prof1.Wely1 = CSng(CDbl(GlobalVariables.convertDecimal(x(14))) * 1000)
            Prof1.Wply = CSng(CDbl(GlobalVariables.convertDecimal(x(15))) * 1000)
            Prof1.Iz = CDbl(GlobalVariables.convertDecimal(x(16))) * 1000000
            Prof1.Welz1 = CSng(CDbl(GlobalVariables.convertDecimal(x(18))) * 1000)
            Prof1.Wplz = CSng(CDbl(GlobalVariables.convertDecimal(x(19))) * 1000)
            Prof1.Ix = CDbl(GlobalVariables.convertDecimal(x(20))) * 1000
            Prof1.Iw = CDbl(GlobalVariables.convertDecimal(x(22))) * 1000000

            ' 
            Dim prd As GlobalVariables.sProfRecord
            '  Profile record value
            prd.Symbol = "h ="
            prd.Value = Format(Prof1.h, "#0") & " mm"
            Prof1.dimRecord.Add(prd)
            '
            prd.Symbol = "b ="
            prd.Value = Format(Prof1.b1, "#0") & " mm"
            Prof1.dimRecord.Add(prd)
            '
            prd.Symbol = "tw ="
            prd.Value = Format(Prof1.tw, "#0.0") & " mm"
            Prof1.dimRecord.Add(prd)
            '
            prd.Symbol = "tf ="
            prd.Value = Format(Prof1.tf1, "#0.0") & " mm"
            Prof1.dimRecord.Add(prd)
            '
            prd.Symbol = "r ="
            prd.Value = Format(Prof1.r1, "#0.0") & " mm"
            Prof1.dimRecord.Add(prd)
            '
            prd.Symbol = "S ="
            prd.Value = Format(Prof1.f, "#0.000") & " m2/m"
            Prof1.dimRecord.Add(prd)
            ' end record
            If Prof1.h > Prof1.b1 Then ' like HEA,
                Prof1.bucklingCurveY = "a"
                Prof1.bucklingCurveZ = "b"
            Else
                Prof1.bucklingCurveY = "b"
                Prof1.bucklingCurveZ = "c"
            End If

            Select Case Prof1.Id
                Case 101
                    ' series 101 rolled HE
                    Prof1.IdGr = 100
                    Prof1.IdCc = 10
                    ProfData101.Add(Prof1.Name, Prof1)
                Case 102
                    ' series 102 welded HE with constant unbevelled flanges, equal for ea/tf 20 - 40
                    Prof1.IdGr = 110
                    Prof1.IdCc = 10
                    ProfData102.Add(Prof1.Name, Prof1)
                Case 103
                    ' series 103 welded HE with  bevelled flanges, ea/tf < 20
                    Prof1.IdGr = 110
                    Prof1.IdCc = 10
                    ProfData103.Add(Prof1.Name, Prof1)
                Case 104
                    ' series 104 welded HE with  bevelled flanges, ea/tf from 20 to 40
                    Prof1.IdGr = 110
                    Prof1.IdCc = 10
                    ProfData104.Add(Prof1.Name, Prof1)
            End Select

        Next
        Prof110 = ProfData101("HEA 200")
    End Sub
    ''' <summary>
    '''  Open L profiles and store into
    '''  ProfData161 and ProfData162
    ''' </summary>
    Public Sub ReadProfL()
        ' reading file...
        Dim i As Integer
        Dim ProfT As List(Of String)
        Dim x As String()
        Dim ProfL As GlobalProfile.sProf = New GlobalProfile.sProf
        Dim dataFile As String = Main.ProgramDatafolder + "Prof_L.csv"
        Dim JLcsvsize As Integer
        Try
            ProfT = File.ReadAllLines(dataFile).ToList()
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End Try
        JLcsvsize = ProfT.Capacity
        ProfT.RemoveRange(0, 7)  ' remove title at start file
        For i = 0 To ProfT.Count - 1
            ProfL.dimRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.propRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.effRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.capRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.iRect = New List(Of sRect)
            ProfL.Rect = New List(Of sRect)
            ProfL.RectN = New List(Of sRect)
            ProfL.RectMy1 = New List(Of sRect)
            ProfL.RectMy2 = New List(Of sRect)
            ProfL.RectMz = New List(Of sRect)
            ProfL.RectEff = New List(Of sRect)
            ProfL.RectWeld = New List(Of sRect)
            ProfL.stressPoint = New List(Of GlobalProfile.sStress)
            x = ProfT(i).Split(";"c)
            If x(3) = "S" Then
                ProfL.Name = x(0)
                ProfL.Id = CInt(x(1))
                ProfL.IdStiff = 0
                ProfL.respCopehole = False
                ProfL.h = CSng(GlobalVariables.convertDecimal(x(6)))
                ProfL.b = CSng(GlobalVariables.convertDecimal(x(7)))
                ProfL.tw = CSng(GlobalVariables.convertDecimal(x(8)))
                ProfL.tf = ProfL.tw
                ProfL.r1 = CSng(GlobalVariables.convertDecimal(x(9)))      ' raggio della flangia con la sua incastonatura nella parete
                ProfL.r2 = ProfL.r1 / 2     ' raggio dell' estremita della flangia simile a dito esterno
                ProfL.Ax = CSng(GlobalVariables.convertDecimal(x(10)))
                ProfL.cy = CSng(GlobalVariables.convertDecimal(x(11)))
                ProfL.cz = CSng(GlobalVariables.convertDecimal(x(12)))
                ProfL.Iy = CDbl(GlobalVariables.convertDecimal(x(18))) * 10000 ' in mm4  database in   [cm^4]*10000=[mm4]      
                If ProfL.Id = 161 Then
                    ProfL.Iz = ProfL.Iy
                Else
                    ProfL.Iz = CDbl(GlobalVariables.convertDecimal(x(19))) * 10000 ' in mm4  database in   [cm^4]*10000=[mm4]
                End If

                ProfL.Iu = CDbl(GlobalVariables.convertDecimal(x(20))) * 10000 ' in mm4  database in   [cm^4]*10000=[mm4]
                ProfL.Iv = CDbl(GlobalVariables.convertDecimal(x(21))) * 10000 ' in mm4  database in   [cm^4]*10000=[mm4]
                ProfL.ez = ProfL.h - ProfL.cz   ' distanza nodo-acciaio

                ProfL.Name = ProfL.Name & " " & ProfL.h & "x" & ProfL.b & "x" & ProfL.tw
                ProfL.IdCc = 15
                If ProfL.Id = 161 Then

                    ProfL.IdGr = 160
                    ProfData161.Add(ProfL.Name, ProfL)
                ElseIf ProfL.Id = 162 Then
                    ProfL.IdGr = 160
                    ProfData162.Add(ProfL.Name, ProfL)

                End If

            End If
        Next
    End Sub
    ''' <summary>
    '''  Open ship L profiles (ISO) and store into
    '''  ProfData163
    ''' </summary>
    Public Sub ReadProfLship_ISO()
        ' reading file...
        Dim i As Integer
        Dim Prof1 As List(Of String)
        Dim x As String()
        Dim ProfL As GlobalProfile.sProf = New GlobalProfile.sProf
        Dim dataFile As String = Main.ProgramDatafolder + "Prof_LShip_ISO.csv"
        Dim JLcsvsize As Integer
        Try
            Prof1 = File.ReadAllLines(dataFile).ToList()
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End Try
        JLcsvsize = Prof1.Capacity
        Prof1.RemoveRange(0, 4)  ' remove title at start file
        For i = 0 To Prof1.Count - 1
            ProfL.dimRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.propRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.effRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.capRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.iRect = New List(Of sRect)
            ProfL.Rect = New List(Of sRect)
            ProfL.RectN = New List(Of sRect)
            ProfL.RectMy1 = New List(Of sRect)
            ProfL.RectMy2 = New List(Of sRect)
            ProfL.RectMz = New List(Of sRect)
            ProfL.RectEff = New List(Of sRect)
            ProfL.RectWeld = New List(Of sRect)
            ProfL.stressPoint = New List(Of GlobalProfile.sStress)
            x = Prof1(i).Split(";"c)
            If x(2) = "S" Then
                ProfL.Name = x(0)
                ProfL.Id = CInt(x(1))
                ProfL.IdStiff = 0
                ProfL.h = CSng(GlobalVariables.convertDecimal(x(3)))
                ProfL.b = CSng(GlobalVariables.convertDecimal(x(4)))
                ProfL.tw = CSng(GlobalVariables.convertDecimal(x(5)))
                ProfL.tf = CSng(GlobalVariables.convertDecimal(x(6)))
                ProfL.r1 = CSng(GlobalVariables.convertDecimal(x(7)))      ' raggio della flangia con la sua incastonatura nella parete
                ProfL.r2 = ProfL.r1 / 2     ' raggio dell' estremita della flangia simile a dito esterno
                ProfL.Ax = CSng(CDbl(GlobalVariables.convertDecimal(x(8))) * 100)
                ProfL.cz = CSng(CDbl(GlobalVariables.convertDecimal(x(9))) * 10)
                ProfL.Iy = CDbl(GlobalVariables.convertDecimal(x(10))) * 10000 ' in mm4  database in   [cm^4]*10000=[mm4]           
                ProfL.ez = ProfL.h - ProfL.cz   ' distanza nodo-acciaio
                ProfL.Name = ProfL.Name & " " & ProfL.h & "x" & ProfL.b & "x" & ProfL.tw & "x" & ProfL.tf
                ProfL.IdGr = 162
                ProfL.IdCc = 15
                ProfData163.Add(ProfL.Name, ProfL)

            End If
        Next

    End Sub
    ''' <summary>
    '''  Open ship L profiles (JIS) and store into
    '''  ProfData164
    ''' </summary>
    Public Sub ReadProfLship_JIS()
        ' reading file...
        Dim i As Integer
        Dim Prof1 As List(Of String)
        Dim x As String()
        Dim ProfL As GlobalProfile.sProf = New GlobalProfile.sProf
        Dim dataFile As String = Main.ProgramDatafolder + "Prof_LShip_JIS.csv"
        Dim JLcsvsize As Integer
        Try
            Prof1 = File.ReadAllLines(dataFile).ToList()
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End Try
        JLcsvsize = Prof1.Capacity
        Prof1.RemoveRange(0, 4)  ' remove title at start file
        For i = 0 To Prof1.Count - 1
            ProfL.dimRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.propRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.effRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.capRecord = New List(Of GlobalVariables.sProfRecord)
            ProfL.iRect = New List(Of sRect)
            ProfL.Rect = New List(Of sRect)
            ProfL.RectN = New List(Of sRect)
            ProfL.RectMy1 = New List(Of sRect)
            ProfL.RectMy2 = New List(Of sRect)
            ProfL.RectMz = New List(Of sRect)
            ProfL.RectEff = New List(Of sRect)
            ProfL.RectWeld = New List(Of sRect)
            ProfL.stressPoint = New List(Of GlobalProfile.sStress)
            x = Prof1(i).Split(";"c)
            If x(2) = "S" Then
                ProfL.Name = x(0)
                ProfL.Id = CInt(x(1))
                ProfL.IdStiff = 0
                ProfL.h = CSng(GlobalVariables.convertDecimal(x(3)))
                ProfL.b = CSng(GlobalVariables.convertDecimal(x(4)))
                ProfL.tw = CSng(GlobalVariables.convertDecimal(x(5)))
                ProfL.tf = CSng(GlobalVariables.convertDecimal(x(6)))
                ProfL.r1 = CSng(GlobalVariables.convertDecimal(x(7)))      ' raggio della flangia con la sua incastonatura nella parete
                ProfL.r2 = ProfL.r1 / 2     ' raggio dell' estremita della flangia simile a dito esterno
                ProfL.Ax = CSng(CDbl(GlobalVariables.convertDecimal(x(8))) * 100)
                ProfL.cz = CSng(CDbl(GlobalVariables.convertDecimal(x(9))) * 10)
                ProfL.cy = CSng(CDbl(GlobalVariables.convertDecimal(x(10))) * 10)
                ProfL.Iy = CDbl(GlobalVariables.convertDecimal(x(11))) * 10000 ' in mm4  database in   [cm^4]*10000=[mm4]      
                ProfL.Iz = CDbl(GlobalVariables.convertDecimal(x(12))) * 10000 ' in mm4  database in   [cm^4]*10000=[mm4]      
                ProfL.Iw = CDbl(GlobalVariables.convertDecimal(x(13))) * 10000
                ProfL.ez = ProfL.h - ProfL.cz   ' distanza nodo-acciaio
                ProfL.Name = ProfL.Name & " " & ProfL.h & "x" & ProfL.b & "x" & ProfL.tw & "x" & ProfL.tf
                ProfL.IdGr = 164
                ProfL.IdCc = 15
                ProfData164.Add(ProfL.Name, ProfL)

            End If
        Next

    End Sub
    ''' <summary>
    ''' Open RHS profiles, calculate their section properties
    ''' and store them into ProfData141 to ProfData144
    ''' </summary>
    Public Sub ReadProfRHS()
        Const pi As Single = 3.141593F
        Dim i As Integer
        ' reading file...
        Dim ProfT As List(Of String)
        Dim x As String()
        Dim dataFile As String = Main.ProgramDatafolder + "Prof_RHS.csv"
        Dim Prof1 As sProf = New sProf
        Try
            ProfT = File.ReadAllLines(dataFile).ToList()
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Exit Sub
        End Try

        ProfT.RemoveRange(0, 4)  ' remove title at start file
        For i = 0 To ProfT.Count - 1
            Prof1.dimRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.propRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.effRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.capRecord = New List(Of GlobalVariables.sProfRecord)
            Prof1.iRect = New List(Of sRect)
            Prof1.Rect = New List(Of sRect)
            Prof1.RectN = New List(Of sRect)
            Prof1.RectMy1 = New List(Of sRect)
            Prof1.RectMy2 = New List(Of sRect)
            Prof1.RectMz = New List(Of sRect)
            Prof1.RectEff = New List(Of sRect)
            Prof1.RectWeld = New List(Of sRect)
            Prof1.stressPoint = New List(Of GlobalProfile.sStress)
            x = ProfT(i).Split(";"c)
            If x(2) = "S" Then
                Dim Hsa As Single
                Dim Bsa As Single
                Dim sa As Single
                Dim ro As Single   ' outer corner radius
                Dim ri As Single   ' inner corner radius
                Dim rm As Single   ' mean corner radius
                Dim Am As Single   ' area enclosed by the midline
                Dim Cm As Single   ' perimeter of the midline
                Dim hsp As Single
                Dim Ao As Single   ' area of the outer corner spandrel
                Dim Ai As Single   ' area of the inner corner spandrel
                Dim zo As Single
                Dim zi As Single
                Dim yo As Single
                Dim yi As Single
                Dim Iao As Single  ' own inertia of the outer corner spandrel
                Dim Iai As Single  ' own inertia of the inner corner spandrel
                Dim Surf As Single
                Dim Area As Single
                Dim Iy As Single
                Dim Iz As Single
                Dim Wely As Single
                Dim Welz As Single
                Dim Wply As Single
                Dim Wplz As Single
                Dim It As Single
                Dim Wt As Single
                Prof1.Name = x(0)
                Prof1.Id = CInt(x(1))
                Prof1.IdStiff = 7
                Hsa = CSng(x(3))
                Bsa = CSng(x(4))
                sa = CSng(GlobalVariables.convertDecimal(x(5)))
                If (Prof1.Id = 140) Or (Prof1.Id = 141) Then
                    ro = CSng(1.5 * sa)
                    ri = sa
                Else
                    If sa <= 6 Then  ' like euronorm                        
                        ro = 2 * sa
                        ri = sa
                    ElseIf sa <= 10 Then
                        ro = CSng(2.5 * sa)
                        ri = CSng(1.5 * sa)
                    Else
                        ro = 3 * sa
                        ri = 2 * sa
                    End If
                End If
                rm = (ro + ri) / 2

                Am = CSng((Bsa - sa) * (Hsa - sa) - rm ^ 2 * (4 - pi))
                Cm = 2 * (Bsa - sa + (Hsa - sa)) - 2 * rm * (4 - pi)
                hsp = 2 * Am * sa / Cm
                Ao = CSng((1 - pi / 4) * ro ^ 2)
                Ai = CSng((1 - pi / 4) * ri ^ 2)
                ' distance of the centroid of the corner spandrels from the axes
                zo = Hsa / 2 - 0.22336765F * ro
                zi = (Hsa - 2 * sa) / 2 - 0.22336765F * ri
                yo = Bsa / 2 - 0.22336765F * ro
                yi = (Bsa - 2 * sa) / 2 - 0.22336765F * ri
                Iao = CSng(0.007545044024785341 * ro ^ 4)
                Iai = CSng(0.007545044024785341 * ri ^ 4)
                Surf = CSng(0.002 * (Hsa + Bsa - 4 * ro + pi * ro))    ' [m2/m]
                Area = CSng((2 * sa * (Bsa + Hsa - 2 * sa) - (4 - pi) * (ro ^ 2 - ri ^ 2)) / 100)    ' [cm2]
                Iy = CSng(Bsa * Hsa ^ 3 - (Bsa - 2 * sa) * (Hsa - 2 * sa) ^ 3)
                Iy = CSng(Iy / 12 - 4 * (Iao + Ao * zo ^ 2) + 4 * (Iai + Ai * zi ^ 2))
                Iy = CSng(Iy / 10000.0)  'cm4
                Iz = CSng(Hsa * Bsa ^ 3 - (Hsa - 2 * sa) * (Bsa - 2 * sa) ^ 3)
                Iz = CSng(Iz / 12 - 4 * (Iao + Ao * yo ^ 2) + 4 * (Iai + Ai * yi ^ 2))
                Iz = CSng(Iz / 10000.0)  'cm4
                Wely = 2 * Iy / Hsa * 10
                Welz = 2 * Iz / Bsa * 10
                Wply = CSng(Bsa * Hsa ^ 2 / 4 - (Bsa - 2 * sa) * (Hsa - 2 * sa) ^ 2 / 4)
                Wply = Wply - 4 * Ao * zo + 4 * Ai * zi
                Wply = Wply / 1000
                Wplz = CSng(Hsa * Bsa ^ 2 / 4 - (Hsa - 2 * sa) * (Bsa - 2 * sa) ^ 2 / 4)
                Wplz = Wplz - 4 * Ao * yo + 4 * Ai * yi
                Wplz = Wplz / 1000
                It = CSng((sa ^ 3 * Cm / 3 + 2 * hsp * Am) / 10000)
                Wt = 10 * (It / (sa + hsp / sa))

                Prof1.h = Hsa
                Prof1.b = Bsa
                Prof1.b1 = Bsa
                Prof1.b2 = Bsa
                Prof1.t = sa
                Prof1.tw = sa
                Prof1.tf1 = sa
                Prof1.tf2 = sa
                Prof1.r1 = ri
                Prof1.r2 = ro
                Prof1.f = Surf
                Prof1.Ax = Area * 100
                Prof1.Ay = 2 * (Bsa - 2 * sa) * sa
                Prof1.Az = 2 * (Hsa - 2 * sa) * sa
                Prof1.Iy = Iy * 10000 'Iy in mm4
                Prof1.Wely1 = Wely * 1000 ' resistance modulus
                Prof1.Wply = Wply * 1000
                Prof1.Iz = Iz * 10000
                Prof1.Welz1 = Welz * 1000
                Prof1.Wplz = Wplz * 1000
                Prof1.Ix = It * 10000
                Prof1.ezel = Prof1.h / 2
                Prof1.IdGr = 140
                Prof1.IdCc = 14
                Prof1.respCopehole = False

                ' adding profile to each series
                Select Case Prof1.Id
                    Case 141
                        Prof1.bucklingCurveY = "a"
                        Prof1.bucklingCurveZ = "a"
                        ProfData141.Add(Prof1.Name, Prof1)
                    Case 142
                        Prof1.bucklingCurveY = "a"
                        Prof1.bucklingCurveZ = "a"
                        ProfData142.Add(Prof1.Name, Prof1)
                    Case 143
                        Prof1.bucklingCurveY = "c"
                        Prof1.bucklingCurveZ = "c"
                        ProfData143.Add(Prof1.Name, Prof1)
                    Case 144
                        Prof1.bucklingCurveY = "c"
                        Prof1.bucklingCurveZ = "c"
                        ProfData144.Add(Prof1.Name, Prof1)
                End Select

                Dim prd As GlobalVariables.sProfRecord
                '  Profile record value
                prd.Symbol = "h = "
                prd.Value = Format(Prof1.h, "#0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "b = "
                prd.Value = Format(Prof1.b, "#0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "t = "
                prd.Value = Format(Prof1.t, "#0.0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "ro = "
                prd.Value = Format(Prof1.r2, "#0.0") & " mm"
                Prof1.dimRecord.Add(prd)
                '
                prd.Symbol = "S ="
                prd.Value = Format(Prof1.f, "#0.000") & " m2/m"
                Prof1.dimRecord.Add(prd)
                ' end record

            End If
        Next
        Prof140 = ProfData141("SHSh 200x200x10")
    End Sub
    ''' <summary>
    ''' Start the profile list of steel with three BF profiles
    ''' </summary>
    Public Sub StartProfListSteel()
        Dim prf As New sProf
        prf = ProfData165.Values(12)

        prf = CType(mMaterial.CalcMaterialProf(prf, GlobalMaterial.MatSection), sProf)
        ProfListSteel.Add(prf)
        prf = ProfData165.Values(15)
        prf = CType(mMaterial.CalcMaterialProf(prf, GlobalMaterial.MatSection), sProf)
        ProfListSteel.Add(prf)
        prf = ProfData165.Values(19)
        prf = CType(mMaterial.CalcMaterialProf(prf, GlobalMaterial.MatSection), sProf)
        ProfListSteel.Add(prf)
    End Sub

    ''' <summary>
    ''' it is called as   GlobalProfile.OpenProfListSteel
    ''' Open profile list of Steel and store into
    ''' List(sProf) ProfListSteel
    ''' </summary>
    Public Sub OpenProfListSteel()
        ' read table Profiles  ProfListSteel.dat  saved by Menu File in ProgramDatafolder
        Dim dataFile As String
        dataFile = DatafolderMain + "ProfListSteel.dat"
        Dim binaryFmt As New BinaryFormatter
        Try
            Using inFile As New FileStream(dataFile, FileMode.Open)
                ProfListSteel = CType(binaryFmt.Deserialize(inFile), List(Of sProf))
            End Using
        Catch exp As Exception
            MessageBox.Show(" Error in " & dataFile & " ", Main.ProgName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        End Try
    End Sub
    <Serializable()> _
    Public Structure sTunn
        Public y As Single
        Public z As Single
        Public t As Single
    End Structure
    Public Structure sBup1
        Public b As Single
        Public h As Single
        Public y As Single
        Public z As Single
        Public Check As Boolean

    End Structure
End Module
