''' <summary>
''' File>Connect to WITS data stream, fed by the WITS stand-in (stubs/Wits) through the first
''' serial port's loopback.
''' </summary>
Public Class WitsTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    ''' <summary>
    ''' Records for 2001 to 2050 fill ROP at the hole depth and gas at the lagged depth; the
    ''' record whose ROP the code rejects leaves ROP at 2051 at -999.25; choosing the menu again
    ''' and Cancel stops the timer and closes the port.
    ''' </summary>
    <Fact>
    Public Sub WitsRecordsFillRopAndGas()
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder)
        Dim Table As String = IO.Path.Combine(Folder, "wits.txt")
        IO.File.WriteAllLines(Table, Enumerable.Range(1, 50).Select(Function(i) (2000 + i) & ".0 " & (10 + i) & ".5 " & (100 + 3 * i)).Concat({"2051.0 -5 -300"}))
        Dim StandIn As String = IO.Path.GetFullPath(UI.DataPath("../../../../../stubs/Wits/bin/Debug/net48/WitsStandIn.exe"))
        ' The port as a new machine leaves it (cooked, with echo), and the device already sending
        ' before the program opens it.
        Process.Start("stty", "-F /dev/ttyS0 sane").WaitForExit()
        Dim Sender As Process = Process.Start(New ProcessStartInfo("mono", """" & StandIn & """ /dev/ttyS0 """ & Table & """ 50") With {.UseShellExecute = False})
        Try
            UI.OnShown(Of frmSetWitsDataCurves)(Sub(D)
                                                    D.cmbSelectROPCurve.SelectedItem = UI.Curve("ROP")
                                                    D.cmbSelectGasCurve.SelectedItem = UI.Curve("GAS")
                                                    D.cmbSerialPorts.Text = "/dev/ttyS0"
                                                    UI.Click(D.btnOK)
                                                End Sub)
            Threading.Thread.Sleep(1500)
            UI.Choose("TestWitsToolStripMenuItem_Click")
            Dim Until As Date = Now.AddSeconds(30)
            Do While CDbl(UI.Curve("ROP").Item(2025.0)) <> 35.5 AndAlso Now < Until
                Threading.Thread.Sleep(500)
                UI.CallMember(Main, "tmrWits_Tick", Main, EventArgs.Empty)
            Loop
            Assert.Equal(20.5, CDbl(UI.Curve("ROP").Item(2010.0)))
            Assert.Equal(130.0, CDbl(UI.Curve("GAS").Item(2010.0)))
            Assert.Equal(35.5, CDbl(UI.Curve("ROP").Item(2025.0)))
            Assert.Equal(-999.25, CDbl(UI.Curve("ROP").Item(2051.0)))
        Finally
            Sender.Kill()
        End Try
        UI.OnShown(Of frmSetWitsDataCurves)(Sub(D) UI.Click(D.btnCancel))
        UI.Choose("TestWitsToolStripMenuItem_Click")
        Assert.False(Main.tmrWits.Enabled)
        Assert.False(Main.WitsPortInterface.IsOpen)
    End Sub

End Class
