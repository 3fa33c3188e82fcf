''' <summary>The test project's own start (mono IxvoTec.Tests.exe): a red FrmMessagebox answered with Enter
''' while KLANG_FEHLER names a missing file, in a process of its own, as the program runs; the test host
''' outlives an exception on a background thread, a program ends there.</summary>
Friend Module Klangprobe
    Function Main() As Integer
        Testumgebung.Neu()
        FBSetProgrammParameter("KLANG_FEHLER", FBProgramParameterType.STRING, IxvoTec.CommonAppDataFolder & "\Audio\Windows-Fehler.wav", "APPPARAMETER")
        Testumgebung.Dialoge.Add(Function(f)
                                     If TypeOf f Is FrmMessagebox Then f.AcceptButton.PerformClick()
                                     Return True
                                 End Function)
        Global.IxvoTec.My.MyProject.Forms.FrmMessagebox.BackColor = Drawing.Color.Red
        Global.IxvoTec.My.MyProject.Forms.FrmMessagebox.ShowDialog()
        Testumgebung.Warten(1000)
        Return 0
    End Function
End Module
