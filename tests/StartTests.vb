<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub WindowOpensWithItsTabsAndThePollingList()
        ' Disposing the session at the end of the Using block also runs when an assertion throws.
        Using run As New Session()
            Assert.Equal("Mission Control for Orbiter", run.Form.Text)
            Assert.True(run.Form.Visible)
            ' Captions are compared in order, so renaming or reordering a tab fails this check.
            Assert.Equal({"Orbiter", "Staging", "Tracking", "Fuel", "Flight"}, run.Form.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
            ' Entering sets Button1 to SlateBlue and leaving restores SkyBlue.
            Mouse(run.Form.Button1, "OnMouseEnter", EventArgs.Empty)
            Assert.Equal(Color.SlateBlue, run.Form.Button1.BackColor)
            Mouse(run.Form.Button1, "OnMouseLeave", EventArgs.Empty)
            Assert.Equal(Color.SkyBlue, run.Form.Button1.BackColor)
            ' The expected poll keys are matched in exact order and count, so any change to the
            ' polling list must update this array.
            Assert.Equal({"ORB:SIMTIME", "ORB:TimeAccel", "SHIP:FOCUS:Name", "SHIP:FOCUS:Elements1", "SHIP:FOCUS:Alt", "SHIP:FOCUS:EQUPOS", "SHIP:FOCUS:NavModeStates", "SHIP:FOCUS:Status2:1", "SHIP:FOCUS:Attitude"}, orbiterMC.nRequests.Cast(Of String).ToArray())
        End Using
    End Sub
End Class
