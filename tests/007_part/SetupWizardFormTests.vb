Imports ScbSoftware.Windows.Forms

Public Class SetupWizardFormTests

    Private Shared Function Wizard(ByVal form As Form) As AdvancedWizard
        Return CType(form.Controls("AdvancedWizard1"), AdvancedWizard)
    End Function

    Private Shared Function ShownPage(ByVal form As Form) As String
        Return Wizard(form).WizardPages.Cast(Of Control)().Single(Function(page) page.Visible).Name
    End Function

    Private Shared Sub Press(ByVal form As Form, ByVal button As String)
        CType(Wizard(form).Controls.Find(button, True).Single(), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub NextAndBackStepThroughTheElevenPagesInOrderAndStopAtTheEnds()
        Using form As New SetupWizardForm()
            form.Show()
            Assert.Equal("WizardPage1", ShownPage(form))
            Press(form, "Back")
            Assert.Equal("WizardPage1", ShownPage(form))
            For page As Integer = 2 To 11
                Press(form, "Next")
                Assert.Equal("WizardPage" & page, ShownPage(form))
            Next
            Press(form, "Next")
            Assert.Equal("WizardPage11", ShownPage(form))
            For page As Integer = 10 To 1 Step -1
                Press(form, "Back")
                Assert.Equal("WizardPage" & page, ShownPage(form))
            Next
        End Using
    End Sub

    <Theory>
    <InlineData("Finish")>
    <InlineData("Cancel")>
    Public Sub FinishOnTheLastPageAndCancelCloseTheWizard(ByVal button As String)
        Using form As New SetupWizardForm()
            form.Show()
            For page As Integer = 2 To 11
                Press(form, "Next")
            Next
            Press(form, button)
            Assert.True(form.IsDisposed)
        End Using
    End Sub

End Class
