Imports System.Threading

''' <summary>
''' Forms that stand alone: frmTiming listing timed sections and clearing them on Reset. Needs DISPLAY.
''' </summary>
Public Class FormsTests

    ''' <summary>
    ''' Pumps messages until the list shows the wanted section names (the Total row is always last).
    ''' </summary>
    Private Shared Function WaitForSections(ByVal frm As frmTiming, ByVal ParamArray astrWanted() As String) As String()
        Dim astrShown() As String = Nothing
        WaitFor(Function()
                    astrShown = (From lvi As ListViewItem In frm.lvTiming.Items Select lvi.Text).ToArray()
                    Return astrShown.SequenceEqual(astrWanted)
                End Function, 3000)
        Return astrShown
    End Function

    <Fact>
    Public Sub Timing_ListsATimedSectionAndResetClearsIt()
        Using frm As New frmTiming
            frm.Show()
            frm.StartTiming("frmRotations", "Load")
            Thread.Sleep(50)
            frm.EndTiming("frmRotations", "Load")

            Assert.Equal({"frmRotations: Load", "Total"}, WaitForSections(frm, "frmRotations: Load", "Total"))
            Assert.Equal("100", frm.lvTiming.Items(0).SubItems(2).Text)

            frm.butReset.PerformClick()
            Assert.Equal({"Total"}, WaitForSections(frm, "Total"))
        End Using
    End Sub

End Class
