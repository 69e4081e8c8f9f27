Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one thread with a message loop, as the program does: My.Forms
''' default instances belong to the thread that made them.
''' </summary>
Module UI

    Private host As Control

    Sub New()
        ' The thread must not touch this module while its constructor runs: it hands the control back.
        Dim made As Control = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                made = New Control()
                                made.CreateControl()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
        host = made
        ' Each run starts with no notes left by an earlier one.
        If IO.Directory.Exists(Global.ねこふせん.texts) Then IO.Directory.Delete(Global.ねこふせん.texts, True)
    End Sub

    Public Sub Run(ByVal work As Action)
        host.Invoke(work)
    End Sub

    Public Function Run(Of T)(ByVal work As Func(Of T)) As T
        Return CType(host.Invoke(work), T)
    End Function

    ''' <summary>The program's main window, loaded as the program's start loads it.</summary>
    Public Function Main() As Global.ねこふせん.Form1
        Return Run(Function()
                       Dim f = Global.ねこふせん.My.MyProject.Forms.Form1
                       f.Show()
                       Return f
                   End Function)
    End Function

End Module
