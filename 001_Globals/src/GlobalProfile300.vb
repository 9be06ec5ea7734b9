Public Module GlobalProfile300
    Public Prof300, Prof301 As GlobalProfile.sProf

    Public Sub StartProfiles300()
        ' For the flat bar, only the record lists and the iRect, Rect and RectWeld lists are
        ' created. RectN, RectMy1, RectMy2 and RectMz are left as they were.
        With Prof301
            .dimRecord = New List(Of GlobalVariables.sProfRecord)()
            .propRecord = New List(Of GlobalVariables.sProfRecord)()
            .capRecord = New List(Of GlobalVariables.sProfRecord)()
            .effRecord = New List(Of GlobalVariables.sProfRecord)()
            .iRect = New List(Of GlobalProfile.sRect)()
            .Rect = New List(Of GlobalProfile.sRect)()
            .RectWeld = New List(Of GlobalProfile.sRect)()
            .stressPoint = New List(Of GlobalProfile.sStress)()

            .Id = 301
            .IdStiff = 5
            ' The cope flag is off for the flat bar, unlike every profile set in StartProfiles200.
            .respCopehole = False 'Schweisslochausklinkung automatisch
            .h = 200
            .t = 20
            ' With these values the name is "Fb 200x20", and dimRecord then holds h and t.
            .Name = "Fb " & .h & "x" & .t
            'Bemassung
            .dimRecord.Clear()
            Dim myApp As New GlobalVariables.sProfRecord
            myApp.Symbol = "h ="
            myApp.inp = .h
            .dimRecord.Add(myApp)
            myApp.Symbol = "t ="
            myApp.inp = .t
            .dimRecord.Add(myApp)
        End With

        ' Prof300 takes the flat bar's values only after Prof301 has been completely filled.
        Prof300 = Prof301
    End Sub

    Public Enum Pid
        Prof303 = 303
        Prof310 = 310
        Prof320 = 320
    End Enum

End Module
