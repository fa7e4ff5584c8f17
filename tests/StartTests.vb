<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub WindowOpensWithItsTabsAndThePollingList()
        Using form As orbiterMC.Form1 = StartForm()
            Assert.Equal("Mission Control for Orbiter", form.Text)
            Assert.True(form.Visible)
            Dim tabs As TabControl = form.Controls.Find("TabControl1", True)(0)
            Assert.Equal({"Orbiter", "Staging", "Tracking", "Fuel", "Flight"}, tabs.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
            Assert.Equal({"ORB:SIMTIME", "ORB:TimeAccel", "SHIP:FOCUS:Name", "SHIP:FOCUS:Elements1", "SHIP:FOCUS:Alt", "SHIP:FOCUS:EQUPOS", "SHIP:FOCUS:NavModeStates", "SHIP:FOCUS:Status2:1", "SHIP:FOCUS:Attitude"}, orbiterMC.nRequests.Cast(Of String).ToArray())
        End Using
    End Sub
End Class
