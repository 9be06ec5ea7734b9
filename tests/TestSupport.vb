Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once per test run and answers the modal windows that a job opens.
''' </summary>
Public Module TestSupport

    Private Started As Boolean

    Public Sub StartOnce()
        If Started Then Return
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "plate-tests-" & Process.GetCurrentProcess().Id))
        Stipla1.StiplaStart.StartStipla1(GlobalStipla.enumProgram.Dnv)
        Started = True
    End Sub

    ''' <summary>
    ''' Runs action. Each message box that opens meanwhile is closed and its text returned; any
    ''' other modal window is handed once to answer, or closed when there is none.
    ''' </summary>
    Public Function WithDialogs(action As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim ticker As New Timer With {.Interval = 100}
        AddHandler ticker.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Not f.Modal OrElse answered.Contains(f) Then Continue For
                    answered.Add(f)
                    If f.GetType().Name = "MessageBoxForm" Then
                        messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)).Trim())
                        f.Close()
                    ElseIf answer IsNot Nothing Then
                        ' Answered from the message loop, so that the timer goes on closing the
                        ' message boxes that the answer itself opens.
                        Dim modal = f
                        f.BeginInvoke(New MethodInvoker(Sub() answer(modal)))
                    Else
                        f.Close()
                    End If
                Next
            End Sub
        ticker.Start()
        Try
            action()
        Finally
            ticker.Stop()
            ticker.Dispose()
        End Try
        Return messages
    End Function

    ''' <summary>
    ''' Types text into a box and leaves it, as a user does, so that its Validated handler runs.
    ''' </summary>
    Public Sub Enter(box As TextBox, text As String)
        box.Focus()
        box.Text = text
        box.Modified = True
        Dim m = GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Opens a check in a new main window, as the Check menu does, and returns its input form.
    ''' </summary>
    Public Function OpenCheck(program As Integer) As Form
        Dim w As New Stipla1.frmMain()
        w.ShowCheck(program)
        Return CType(w.SplitContainer1.Panel1.Controls(0), Form)
    End Function

    ''' <summary>
    ''' Counts the pixels that are not white, every second one in each direction, in area (the whole
    ''' image when none is given).
    ''' </summary>
    Public Function Inked(image As Image, Optional area As Rectangle? = Nothing) As Integer
        Dim bm = CType(image, Bitmap)
        Dim r = If(area, New Rectangle(Point.Empty, bm.Size))
        Dim n = 0
        For x = r.Left To r.Right - 1 Step 2
            For y = r.Top To r.Bottom - 1 Step 2
                If bm.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

End Module
